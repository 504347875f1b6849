Imports SharedState

Namespace MideBex
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Workbook, sheet, range and body-text fields; within this code they are only ever cleared, by
    ''' 复原.
    ''' </summary>
    Dim _workbookName2 As String, _sheetName2 As String, _rangeAddress As String, _savedBodyText As String
    ''' <summary>
    ''' Form size saved by 显示进度 before it shrinks the window and put back by 隐藏进度, so 显示进度 has to
    ''' run before 隐藏进度.
    ''' </summary>
    Dim _savedHeight As Object, _savedWidth As Object

    ''' <summary>
    ''' Ticking Check3 clears Check1, but unticking Check3 leaves Check1 as it is.
    ''' </summary>
    Private Sub Check3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check3.Click
        On Error Resume Next
        If Check3.Checked = True Then
            Check1.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' On each Check4 click, if the body HTML has no "&lt;STYLE " before "&lt;BODY", ticking Check4
    ''' either ticks Check2 (when it is clear) or joins a "&lt;/HEAD&gt; " plus CRLF plus
    ''' "&lt;BODY&gt;" seam into "&lt;BODY&gt;". Unticking Check4 clears Check2 and removes every
    ''' "&lt;P/&gt; " from the body.
    ''' </summary>
    Private Sub Check4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check4.Click
        On Error Resume Next
        Dim doc As Object, x As String
        ' Under On Error Resume Next, a failure here leaves doc as Nothing, and the later
        ' doc.write calls then fail and are skipped without notice.
        doc = CallByName(WebBrowser1.Document.DomDocument.createElement, "text/html", CallType.Get)
        x = WebBrowser1.Document.Body.InnerHtml
        If x Like "*<STYLE *<BODY*" = False Then
            If Check4.Checked = True Then
                If Check2.Checked = False Then
                    doc.write(Space(1))
                    doc = Nothing
                    Check2.Checked = True
                Else
                    ' The Like test only needs "</HEAD> " somewhere before "<BODY>", but Replace
                    ' needs the exact text "</HEAD> " & vbCrLf & "<BODY>". With other whitespace
                    ' in between, the body is written back unchanged.
                    If x Like "*</HEAD> *<BODY>*" = True Then
                        x = Replace(x, "</HEAD> " & vbCrLf & "<BODY>", "<BODY>")
                        WebBrowser1.Document.Body.InnerHtml = x
                        doc = Nothing
                    Else
                        doc.write(Space(1))
                        doc = Nothing
                    End If
                End If
            End If
        End If
        If Check4.Checked = False Then
            Check2.Checked = False
            x = WebBrowser1.Document.Body.InnerHtml
            x = Replace(x, "<P/> ", "")
            WebBrowser1.Document.Body.InnerHtml = x
            doc = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds a preview from the form's inputs. It strips layout tags from the browser body to make
    ''' the title template, splits Text3 into recipients and reads their values from the shared
    ''' arrays. It then puts those values into the body and title and shows 邮件预览. When Check2 is
    ''' ticked, 填充 runs first and 恢复 runs last, so the two calls bracket these edits.
    ''' </summary>
    Public Sub 预览D()
        On Error Resume Next
        Dim 邮件预览 As New 邮件预览
        Dim t, j, g, c, hs, hb, jx, zd, sx, x, y, z, zh As String, h As Long
        Dim s As String
        If Check2.Checked = True Then
            填充()                      '插入头尾
        End If
        s = WebBrowser1.Document.Body.InnerHtml
        ' Replace is case-sensitive here, so only these exact spellings are removed; the stripped
        ' text c is the title template.
        s = Replace(s, "&nbsp", "")
        s = Replace(s, "<Br clear=all>", "")
        s = Replace(s, "<div>", "")
        s = Replace(s, "</div>", "")
        s = Replace(s, "<P>", "")
        s = Replace(s, "</P>", "")
        s = Replace(s, "<H3>发件人：例如，自己的部门名称", "")
        c = s
        PidForm = CB1.SelectedIndex
        PidStr = CB1.Text
        PidTitle = CB1.Text
        PidEmail = "syrinia"

        zh = ""
        hs = ""
        t = ""
        j = ""
        g = ""
        x = ""
        Result = ""
        PidUrl = Nothing
        sx = Text3.Text
        ' Splitting "a@x" & vbCrLf & "b@y" gives two elements, so PidNumber is 2. An empty Text3
        ' still gives one element, so PidNumber is 1.
        PidUrl = Split(sx, vbCrLf) '将“收件人”文本框换行内容分离为数组
        PidNumber = UBound(PidUrl) + 1 '获取收件人数
        ' The loop starts at 1, so index 0 of the shared arrays is never read. Each pass
        ' overwrites hs, t, j, g and x, so after the loop they hold the last recipient's values,
        ' unless a non-empty Result ends the loop early.
        For h = 1 To PidNumber '循环收件人数
            hs = PidNameX(h) '获取姓名
            t = PidEmailX(h) '获取邮箱
            j = PidFormat(h) '获取变量
            g = PidProperty(h) '获取属性
            x = PidValue(h)
            EmptyValue = hs
            If Check2.Checked = True Then         '中格式
                If Check4.Checked = True Then
                    格式()                   '将其他变量替换为引用的变量
                Else
                    预览值()
                End If
            End If
            If Result <> "" Then Exit For
        Next
        y = Text1.Text '获取“主体”文本框内容

        '替换“主体”文本框中的变量为相应属性值
        zd = Replace(c, "——", vbCrLf & "——", 1)
        If Text3.Text <> "" Then
            ' Each Replace has a count of 1: the first CRLF becomes t, then the first lone CR
            ' becomes j, then the first lone LF becomes g. Example: "A" & vbCrLf & "B" & vbLf &
            ' "C" becomes "A" & t & "B" & g & "C".
            jx = Replace(y, vbCrLf, t, 1)
            sx = Replace(jx, vbCr, j, 1)
            PidNewText = Replace(sx, vbLf, g, 1)

            PidNewText = Replace(PidNewText, "【值】", x, 1)
            z = Replace(zd, vbCrLf, t, 1)
            hb = Replace(z, vbCr, j, 1)
            zh = Replace(hb, vbLf, g, 1)
            zh = Replace(zh, "【值】", x, 1)
            PidNewTitle = zh
        Else
            PidNewText = y
            PidNewTitle = zd
        End If
        ' With Check2 ticked, the title takes PidStrX in place of its first "——" (Check4 ticked)
        ' or its first "<P/> ——" (Check4 clear).
        If Check2.Checked = True Then    '中格式中的变量采用固定值
            EmptyValue = t
            If Check4.Checked = True Then
                PidNewTitle = Replace(PidNewTitle, "——", PidStrX, 1)
            Else
                PidNewTitle = Replace(PidNewTitle, "<P/> ——", PidStrX, 1)
            End If
        End If

        ' Both warnings are only messages; the preview window opens either way.
        If Text3.Text Like "*@*" = False Then
            MsgBox("您的" & ChrW(&H201C) & "收件人" & ChrW(&H201D) & "中没有属性，请分别！", vbExclamation, "警告！")
        End If
        If Check2.Checked = True Then
            If PidStrX = "" Then
                MsgBox("您的" & ChrW(&H201C) & "主题" & ChrW(&H201D) & "中没有属性，请...！", vbExclamation, "警告！")
            End If
        End If
        邮件预览.Show()
        邮件预览.TopMost = True
        ' PidStrX is cleared after the preview so the next run starts without the old value.
        PidStrX = ""
        If Check2.Checked = True Then   '主体中是否存在中格式变量
            恢复()
        End If
    End Sub

    Private Sub OpenHelpForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim a As New 中帮助
        a.Show()
        a.TopMost = True
    End Sub

    ''' <summary>
    ''' When PidIniPath is positive the file dialog is skipped. Otherwise GetOpenFilename, with
    ''' multi-select on, returns an array of paths, or False on cancel, which TypeName reports as
    ''' "Boolean".
    ''' </summary>
    Private Sub BrowseAttachments(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim a As New 中附件
        On Error Resume Next
        PidFrom = "中分发"
        If PidIniPath > 0 Then
            Me.Hide()
            a.Show()
        Else
            Me.Hide()
            PidUrl2 = OfficeAddIn.AddInHost.ThisAddIn.Application.GetOpenFilename("Excel文件(*.xls),*.xls", , "选择收件人表格", , True)
            If TypeName(PidUrl2) = "Boolean" Then
                a.Show()
                Exit Sub
            End If
            Dim i As Object
            Dim z As Long, y As Long = 0
            ' Each full path is stored at index y along with its last "\" segment, so "C:\d\a.xls"
            ' gives "a.xls". The arrays from 复原 end at index 100000; an index past that raises an
            ' error that On Error Resume Next skips.
            For Each i In PidUrl2              '遍历PidUrl2数组
                PidMailPath(y) = CStr(i)
                z = UBound(Split(i, "\"))         '获取文件名
                PidMailName(y) = Split(i, "\")(z)      '写入文件名数组
                y = y + 1
            Next

            '文件计数
            TitleLabel.Text = "共" & CStr(y) & "个收件人表格"

            a.Show()
        End If
    End Sub

    ''' <summary>
    ''' All three handlers that open a child form set PidFrom to "中分发" and hide this form first.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Hide()
        PidFrom = "中分发"
        ResultForm.Show()
        Text3.ForeColor = y3.ForeColor
    End Sub

    Private Sub OpenSenderForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Hide()
        PidFrom = "中分发"
        Dim a As New 中发人
        a.Show()
    End Sub

    ''' <summary>
    ''' Resets the form: it clears the shared counters and replaces every shared array with a fresh
    ''' 100001-slot array, dropping earlier recipients and files. It also restores the placeholder
    ''' texts, tick boxes and browser body.
    ''' </summary>
    Public Sub 复原()
        On Error Resume Next
        _workbookName2 = ""
        _sheetName2 = ""
        _rangeAddress = ""
        _savedBodyText = ""
        PidStrX = ""
        PidIniPath = 0
        PidCount = 0
        PidIndex = 0
        PidMailPath = New String(100000) {}
        PidMailName = New String(100000) {}
        PidFormatY = New String(100000) {}
        PidNameX = New String(100000) {}
        PidEmailX = New String(100000) {}
        PidFormat = New String(100000) {}
        PidProperty = New String(100000) {}
        PidValue = New String(100000) {}
        Text3.Text = "双击选择收件人或者在此输入收件人邮箱地址，多人时换行分开" & vbCrLf & "可以使用中软件来填写，点帮助可以查看使用说明"
        Text1.Text = "【写邮件主体内容】" & vbCrLf & "请输入邮件主体：(此行不发送)" & vbCrLf & "　此邮件需要收件人______在______之前______。"
        ' Placeholder text takes y1's colour; the recipient handler switches Text3 to
        ' y3's colour.
        Text3.ForeColor = y1.ForeColor
        Text1.ForeColor = y1.ForeColor
        TextBox1.Text = ""
        Text4.Text = ""
        L8.Text = "邮件总数：0"
        Check1.Checked = False
        Check2.Checked = False
        Check3.Checked = False
        Check4.Checked = False
        Check7.Checked = False
        WebBrowser1.Document.Body.InnerHtml = "<P><FONT size=3>写邮件主体内容</FONT></P><P><FONT size=3>请输入邮件主体：</FONT></P><P><FONT size=3>这封邮件需要收件人___________在_________________之前完成_____________________。</FONT></P>"
    End Sub


    ''' <summary>
    ''' Shrinks the window to 450 by 145 and shows only the progress bar and its labels.
    ''' </summary>
    Public Sub 显示进度()
        _savedWidth = Me.Width
        _savedHeight = Me.Height
        Me.Width = 450
        Me.Height = 145
        Me.Text = "执行中....."
        ProgressBar1.Visible = True
        L2.Visible = True
        L3.Visible = True
        L8.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button5.Visible = False
        Button9.Visible = False
        Label1.Visible = False
        Text1.Visible = False
        Text3.Visible = False
    End Sub
    ''' <summary>
    ''' Restores the saved size and the controls that 显示进度 hid, and puts a fixed note in TitleLabel.
    ''' </summary>
    Public Sub 隐藏进度()
        Me.Width = _savedWidth
        Me.Height = _savedHeight
        Me.Text = "群发邮件"
        ProgressBar1.Visible = False
        Button3.Visible = True
        Button4.Visible = True
        Button5.Visible = True
        Button9.Visible = True
        Label1.Visible = True
        Text1.Visible = True
        Text3.Visible = True
        L2.Visible = False
        L3.Visible = False
        L8.Visible = True
        TitleLabel.Text = "*请保持Outlook状态，只有这样才能群发邮件！"
    End Sub
    ''' <summary>
    ''' Closing is cancelled: the form is reset and hidden instead, so the same instance can be
    ''' shown again.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        复原()
        Me.Hide()
        e.Cancel = True
    End Sub
End Class
End Namespace
