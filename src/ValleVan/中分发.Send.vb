' Sends personalised HTML mail over SMTP, one message per recipient, from an Excel add-in form,
' and lets the user pick the worksheet range the recipient data comes from. 分发邮件 runs 填充() first.
' For each recipient it fills the subject and body placeholders from the arsjr arrays, optionally
' adds cell content and attachments, sends, and pauses before the next mail; it runs 恢复() at the
' end. Failures are collected in zx and written to a text log. 单元格B reads a range from the user
' and stores its workbook, sheet and address in shared fields, and PictureBox1_Click wraps it
' between hiding and showing the form.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Net.Mail
Imports System.Net

Namespace ValleVan
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    Dim jsgxsj As Long

    Public Sub 分发邮件()
        ' With Resume Next, a failing step is skipped and the loop goes on, and the error stays in
        ' Err until it is read after Send.
        On Error Resume Next
        Dim zx, zt, xpl, cgff, gzbmc, gzbbh, gzbml, fj, th, yc, xpm, gzbs, zt2, nm, w, jla1, xxh As String
        Dim i, ii, t, je, sjrs, rr, u, zfjs, zfjst, sdsj1 As Long
        Dim ri1 As Date
        Dim cg As MsgBoxResult
        Dim SJR, SJR0, SJR1, SJR2, SJR3, SJR4, SJR5 As String
        Dim snx1, snx2, snx3, htm0 As String

        填充()

        zx = ""
        zt = ""
        snx3 = ""
        gzbml = ""
        gzbmc = ""
        SJR2 = ""
        SJR = ""
        fj = ""
        th = ""
        yc = ""
        yall = "" '初始化多附件 用于发送附件的情况
        xpl = ""
        cgff = ""
        sjrs = 0
        ' Turns the attachment counts into last zero-based indexes for arfjx and arfjxt: a count
        ' of 3 gives indexes 0..2, and 0 gives -1, so those loops do not run.
        zfjs = fjzs - 1
        zfjst = fjzst - 1
        htm0 = WebBrowser1.Document.Body.InnerHtml
        ' Replace compares case-sensitively by default, so only these exact uppercase wrapper tags
        ' are removed and the inner body markup is kept.
        htm0 = Replace(htm0, "<HTML>", "")
        htm0 = Replace(htm0, "</HTML>", "")
        htm0 = Replace(htm0, "<HEAD>", "")
        htm0 = Replace(htm0, "</HEAD>", "")
        htm0 = Replace(htm0, "<META name=GENERATOR content=""MSHTML 9.00.8112.16708"">", "")
        htm0 = Replace(htm0, "<BODY>", "")
        htm0 = Replace(htm0, "</BODY>", "")
        snx1 = htm0

        ' An empty port setting falls back to 25, the standard SMTP port.
        If yxt4 = "" Then
            yxt4 = 25
        End If

        ' Seconds to wait after each message; see the wait loop below.
        t = 4

        ' The sender address must contain @ and a server must be set; otherwise nothing is sent,
        ' but 恢复() and Hide still run.
        If (yxt1 Like "*@*" = False) Or yxt3 = "" Then
            MsgBox("发件人信息设置不正确，请重新设置!", vbOKOnly + vbCritical, "提示：")

        Else

            If Check1.Checked = True Then
                gzbmc = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The time parts are not zero-padded, so 9:05:07 gives the folder name 分发工作表957.
                gzbbh = "分发工作表" & DateTime.Now.Hour & DateTime.Now.Minute & DateTime.Now.Second
                gzbml = Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\" & gzbbh
                MkDir(gzbml)
            End If


            '统一版本
            If jcy = False Then
                ' When jcy is False the run is capped at 20 recipients, and yc records the cap so
                ' a notice is shown after the loop.
                If sjrzs > 20 Then
                    sjrzs = 20
                    yc = "B"
                End If
            End If
            '统一版本

            If Check7.Checked = False Then
                ProgressBar1.Value = 0 '初始化进度条
                ProgressBar1.Minimum = 0 '设置进度条最小值
                ProgressBar1.Maximum = sjrzs '设置最大值
            End If

            For i = 1 To sjrzs

                dqfss = i

                L2.Text = "邮件(" & i & ")正在发送中..不要执行其他Excel操作"

                If Check7.Checked = False Then
                    ProgressBar1.Value += 1
                    ' The pause in milliseconds equals the recipient count, e.g. 20 recipients
                    ' gives 20 ms per step.
                    Threading.Thread.Sleep(sjrzs)
                End If

                w = Text1.Text
                If Text3.Text <> "" Then
                    SJR = arsjr1(i)
                    SJR2 = arsjr2(i)
                    SJR3 = arsjr3(i)
                    SJR4 = arsjr4(i)
                    SJR5 = arsjr5(i)
                    ' Placeholders are replaced in a fixed order, e.g. subject "Dear +SJR" with
                    ' arsjr2(i) = "Li" becomes "Dear Li".
                    SJR0 = Replace(w, "+SJR", SJR2)
                    SJR1 = Replace(SJR0, "+XB", SJR3)
                    snx2 = Replace(SJR1, "+ZDY", SJR4)
                    snx2 = Replace(snx2, "+QT", SJR5)

                    htm0 = Replace(snx1, "+SJR", SJR2)
                    SJR0 = Replace(htm0, "+XB", SJR3)
                    SJR1 = Replace(SJR0, "+ZDY", SJR4)
                    snx3 = Replace(SJR1, "+QT", SJR5)
                    htm0 = snx3

                    ' The current address is stored in hqyxdz before 格式() or 值() runs for this
                    ' mail.
                    hqyxdz = SJR
                Else
                    snx2 = w
                    htm0 = snx1
                End If

                If jcy = False Then
                    cgff = "【dorvonix_未注册】"
                    xpl = "【dorvonix】高效办公助手：http://blog.example/ [未注册]" & vbCrLf & vbCrLf
                End If

                ' Both inserts start from snx3, the body already personalised for this recipient,
                ' and use dygqx, which is cleared after every mail.
                If Check2.Checked = True Then

                    If Check4.Checked = True Then

                        格式()
                        ' Cell content is inserted into snx3 before the xpl prefix is added
                        ' below, so the prefix is never searched for the token.
                        htm0 = Replace(snx3, "+DY【单元格内容】+GS【单元格格式】", dygqx)

                    Else

                        值()
                        htm0 = Replace(snx3, "+DYG【单元格内容】", dygqx)

                    End If

                End If

                ' cgff and xpl are only non-empty when jcy is False, so otherwise this adds
                ' nothing.
                If zcm = "" Or zcm = "ftj" Then
                    snx2 = cgff & snx2
                    htm0 = xpl & htm0 & vbCrLf & vbCrLf
                End If

                ' Clearing here means only errors from building and sending this message mark the
                ' recipient as failed.
                Err.Clear()

                Dim mm1 As New MailMessage() '定义Email 信息

                mm1.To.Add(SJR)

                If Len(yxt5) > 0 Then
                    mm1.From = New MailAddress(yxt1, yxt5) '发件人
                Else
                    mm1.From = New MailAddress(yxt1) '发件人
                End If

                mm1.Subject = snx2 '主题

                mm1.Body = htm0        '内容

                mm1.IsBodyHtml = True '是否为格式HTML 文件

                mm1.SubjectEncoding = System.Text.Encoding.UTF8 '主题编码格式

                mm1.BodyEncoding = System.Text.Encoding.UTF8 '正文编码格式

                '设置优先级
                mm1.Priority = MailPriority.Normal

                Dim SmtpMail As New SmtpClient(yxt3, yxt4) '定义Server信息

                ' The login name is the part before @, e.g. "a.b@host" gives "a.b".
                nm = Split(yxt1, "@")(0)

                SmtpMail.Credentials = New NetworkCredential(nm, yxt2)
                ' The login travels inside TLS (STARTTLS); only a server on this machine is spoken to
                ' in the clear.
                SmtpMail.EnableSsl = Not (yxt3 = "127.0.0.1" Or yxt3 = "localhost")

                If fjzst > 0 Then
                    For u = 0 To zfjst Step 1
                        ' Each entry holds two parts joined by the long plus-and-spaces marker,
                        ' and element (1) after the marker is used as the file path.
                        zt2 = Split(arfjxt(u), "+                                 +")(1)
                        Dim attach1 As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(zt2)  '添加附件
                        mm1.Attachments.Add(attach1)
                    Next
                End If

                ' Per-recipient files: a path is attached only when it contains SJR2, e.g. SJR2
                ' "Li" matches "D:\out\Li_report.pdf". Like treats characters such as ?, # and [
                ' in SJR2 as patterns.
                If Check3.Checked = True Then
                    For rr = 0 To zfjs Step 1
                        th = Split(arfjx(rr), "+                                 +")(1)
                        If th Like "*" & SJR2 & "*" Then

                            Dim attach2 As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(th)  '添加附件
                            mm1.Attachments.Add(attach2)
                        End If
                    Next
                Else

                    If Check1.Checked = True Then
                        gzbdz = gzbml & "\"

                        ' Only the first sheet whose name contains SJR2 is copied, because Exit
                        ' For ends the search.
                        For ii = 1 To Globals.ThisAddIn.Application.Sheets.Count Step 1

                            fj = ""

                            If Globals.ThisAddIn.Application.Sheets(ii).Name Like "*" & SJR2 & "*" Then

                                Globals.ThisAddIn.Application.Sheets(ii).Select()
                                xpm = Globals.ThisAddIn.Application.ActiveSheet.Name
                                ' Copy with no target creates a new workbook that becomes active,
                                ' so the SaveAs and Close below act on the copy and not on the
                                ' source.
                                Globals.ThisAddIn.Application.ActiveSheet.Copy()
                                ' The copy is saved in the same format family as the source
                                ' workbook, judged by its extension: Excel's file format 56 is .xls,
                                ' 51 is .xlsx.
                                If gzbmc Like "*.xls" Then
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(gzbdz & xpm & ".xls", 56)
                                    gzbs = xpm & ".xls"
                                Else
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(gzbdz & xpm & ".xlsx", 51)
                                    gzbs = xpm & ".xlsx"
                                End If
                                Globals.ThisAddIn.Application.ActiveWorkbook.Close(True)
                                fj = gzbdz & gzbs
                                Exit For
                            End If
                        Next



                        ' If no sheet matched, fj stays empty and this message has no sheet
                        ' attachment.
                        If fj <> "" Then
                            Dim attach3 As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(fj)  '添加附件
                            mm1.Attachments.Add(attach3)
                        End If

                    Else
                        ' With neither per-recipient option set, every common attachment goes to
                        ' every recipient.
                        For rr = 0 To zfjs Step 1
                            th = Split(arfjx(rr), "+                                 +")(1)
                            If th <> "" Then
                                Dim attach4 As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(th)  '添加附件
                                mm1.Attachments.Add(attach4)
                            End If
                        Next
                    End If

                End If
                SmtpMail.Send(mm1) '发送邮件


                xxh = Err.Description

                ' Any error since Err.Clear counts the recipient as failed, whatever its text.
                If xxh <> "" Then
                    sjrs = sjrs + 1
                    ' Each failed address is logged on one line, followed by padding, an
                    ' underscore and the error text.
                    zx = zx & SJR & "          _" & Err.Description & vbCrLf
                End If

                If t > 0 Then
                    Dim Dtime2 As Date
                    Dtime2 = DateTime.Now

                    ' The wait does not sleep: it spins until DateDiff reports more than t whole
                    ' seconds since Dtime2, so each mail is followed by at least t seconds of
                    ' blocking.
                    Do
                        je -= 1

                        ri1 = DateTime.Now

                        sdsj1 = DateDiff("s", Dtime2, ri1)

                        If sdsj1 > t Then
                            Exit Do
                        End If

                    Loop
                End If

                ' Disposing releases the attachment files. Clearing dygqx makes the next
                ' recipient's cell content start empty.
                mm1.Dispose()
                dygqx = ""
            Next


            Me.Hide()

            If yc = "B" Then

                cg = MsgBox("普通用户可以发送20封邮件,慧办公注册用户可以发送50封邮件！" + Chr(10) + Chr(10) + "【HTM版】不受数量限制，是否下载【HTM版】？", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "提示：")

                If cg = MsgBoxResult.Yes Then

                    System.Diagnostics.Process.Start("http://wpa.qq.com/msgrd?v=3&uin=10000&site=qq&menu=yes")

                End If

            End If


            ' The completed count reported is sjrzs, which includes the failed sends.
            If sjrs > 0 Then
                zx = "如果您使用的是企业邮箱或有Outlook账户,请使用Outlook版本！" & vbCrLf & vbCrLf & "如果与服务器连接失败，尝试关闭浏览器的邮箱/重启电脑" & vbCrLf & zx
                cg = MsgBox("共完成发送：" & sjrzs & "个文件,  失败：" & sjrs & "个！" & vbLf & vbLf & "是否查看邮件发送失败的常见问题？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示")
                If cg = MsgBoxResult.Yes Then

                    System.Diagnostics.Process.Start("http://blog.example/faq.html")

                End If

            Else
                cg = MsgBox("共完成发送：" & sjrzs & "个文件,  失败：" & sjrs & "个！")
            End If

            ' The log file is overwritten on every run (append is False), even when nothing
            ' failed.
            jla1 = AppDomain.CurrentDomain.BaseDirectory & "em\失败信息汇总.txt"

            ' A non-empty tjsbx adds a note that the mail was sent but no matching information was
            ' found in the sheet.
            If tjsbx <> "" Then
                zx = zx & vbCrLf & vbCrLf & tjsbx & "邮件已发送，但未在工作表中找到相应的信息,确定是否在选定的区域内"
            End If

            My.Computer.FileSystem.WriteAllText(jla1, zx, False)

            If sjrs > 0 Then
                ' Notepad opens the log only when at least one send failed.
                Call Shell("notepad """ & jla1 & """", AppWinStyle.NormalFocus)
            End If
        End If

        恢复()

        ' Hiding again here also covers the path where the sender check failed.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Asks for a range with InputBox type 8, which returns a Range. It stores the workbook name in
    ''' nwn, the sheet name in nsn and the address without $ in nrn, looks for a cell containing @
    ''' in rows below the first row up to row 10, and shows the result in TextBox1. txx reports the
    ''' outcome: "A" means no address was found, and "B" means the column letter was changed.
    ''' </summary>
    Public Sub 单元格B()
        On Error Resume Next
        Dim yhynr0, gshz1, gshz2, gshz3, gshz4 As String
        Dim ROW0, COLUMN, cell1 As Integer


        ' Alerts stay off while the range is picked and are turned back on before the Sub ends.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Dim 选区 As Excel.Range

        选区 = Globals.ThisAddIn.Application.InputBox("选择单元格区域", "选择单元格区域", Globals.ThisAddIn.Application.Selection.Address, , , , , 8)
        nwn = Globals.ThisAddIn.Application.ActiveWorkbook.Name '单元格内容

        nsn = 选区.Parent.Name

        nrn = 选区.Address(0, 0)   'Address

        Globals.ThisAddIn.Application.Range(nrn).Select()

        ROW0 = Globals.ThisAddIn.Application.Selection.Row
        COLUMN = Globals.ThisAddIn.Application.Selection.Column
        yhynr0 = ""
        gshz4 = ""

        ' Scans from the row after the selection's first row through row 10, e.g. a first row of 1
        ' scans rows 2..10. If the first row is 10 or below, nothing is scanned. When several
        ' cells match, the last one wins.
        For cell1 = ROW0 + 1 To 10 Step 1

            If Globals.ThisAddIn.Application.Cells(cell1, COLUMN).Text Like "*@*" Then

                gshz4 = Globals.ThisAddIn.Application.Cells(cell1, COLUMN).Address(0, 0)
                yhynr0 = "Y"
            End If

        Next

        If yhynr0 <> "Y" And COLUMN > 1 Then

            ' The column to the left, where there is one, is tried when the selected column holds no
            ' address.
            For cell1 = ROW0 + 1 To 10 Step 1

                If Globals.ThisAddIn.Application.Cells(cell1, COLUMN - 1).Text Like "*@*" Then

                    gshz4 = Globals.ThisAddIn.Application.Cells(cell1, COLUMN - 1).Address(0, 0)

                    yhynr0 = "Y"

                End If

            Next

        End If

        If yhynr0 = "" And nrn <> "" Then
            txx = "A"
        Else
            gshz2 = Strings.Left(gshz4, 1)
            gshz3 = Strings.Left(nrn, 1)

            ' Only the first character is compared and replaced, e.g. nrn "C2:E30" with a match at
            ' "B5" becomes "B2:E30".
            If gshz2 <> gshz3 Then
                gshz1 = Strings.Right(nrn, Len(nrn) - 1)
                nrn = gshz2 & gshz1
                txx = "B"

            End If
        End If
        TextBox1.Text = nrn
        Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    ''' <summary>
    ''' The form is hidden so Excel's range picker can be used. txx is reset so the 提示 window opens
    ''' on top only when 单元格B set "A" or "B".
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Me.Hide()
        txx = ""
        单元格B()
        Me.Show()
        If txx <> "" Then
            Dim 提示窗 As New 提示
            提示窗.Show()

            提示窗.TopMost = True
        End If

    End Sub

End Class
End Namespace
