Namespace MideBex
Partial Public Class ES邮箱
    Inherits Form

    Private _cachedSubject As String
    Private _cachedSender As String
    Private _cachedRecipients As String
    Private _cachedCopies As String
    ''' <summary>
    ''' Form size saved by 显示进度 before it shrinks the window, and read back by 隐藏进度. It is held as
    ''' Object, so restoring it relies on late-bound conversion back to Width and Height.
    ''' </summary>
    Private _savedWidth As Object
    Private _savedHeight As Object

    ''' <summary>
    ''' Ticking Check3 clears Check1. Unticking Check3 leaves Check1 unchanged.
    ''' </summary>
    Private Sub Check3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check3.Click
        On Error Resume Next
        If Check3.Checked = True Then
            Check1.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Drives editing of the browser body through Check4, with Check2 recording the step reached.
    ''' The first tick turns on design mode. Later ticks add a red marker around 代办. Unticking
    ''' strips the marker.
    ''' </summary>
    Private Sub Check4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check4.Click
        On Error Resume Next

        ' Late-bound DOM document, so designMode can be set on it directly.
        Dim 文档 As Object = WebBrowser1.Document.DomDocument

        Dim Tstring As String = WebBrowser1.Document.Body.InnerHtml
        ' Like with * wildcards is a substring test. Any occurrence of background-image in the
        ' body skips all the ticked-state steps, but the untick branch below still runs.
        If Not Tstring Like "*background-image*" Then
            If Check4.Checked Then
                ' First pass: make the page editable and set Check2, so the next click takes the
                ' Else branch.
                If Not Check2.Checked Then
                    文档.designMode = "on"
                    文档 = Nothing
                    Check2.Checked = True
                Else
                    ' Replace with count -1 changes every occurrence. Example: 业代办 becomes 业<font
                    ' color=red>代办</font>. Text without 业代办 instead switches design mode off.
                    If Tstring Like "*业代办*" Then
                        Tstring = Replace(Tstring, "业代办", "业<font color=red>代办</font>", 1, -1)

                        WebBrowser1.Document.Body.InnerHtml = Tstring
                        文档 = Nothing
                    Else
                        文档.designMode = "off"
                        文档 = Nothing
                    End If
                End If
            End If
        End If

        ' The whole marker is removed, including the 代办 text inside it. Example: 业<font
        ' color=red>代办</font> becomes 业.
        If Not Check4.Checked Then
            Check2.Checked = False

            Tstring = WebBrowser1.Document.Body.InnerHtml
            Tstring = Replace(Tstring, "<font color=red>代办</font>", "", 1, -1)
            WebBrowser1.Document.Body.InnerHtml = Tstring
            文档 = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Builds a merged preview. It cleans the browser HTML, writes account settings to
    ''' SharedState.MailSettings, walks the recipient field arrays, fills placeholders into the
    ''' Text1 template and the body, then opens a 邮件预览 window.
    ''' </summary>
    Public Sub 预览D()
        On Error Resume Next
        Dim Tstring As String
        Dim ModelTM As String
        Dim ModelJSRMC As String
        Dim ModelJSRdz As String
        Dim ModelJSRyx As String
        Dim ModelJSRsj As String

        Dim Tind As Long
        Dim Ejsrm As String
        Dim Ejsrdz As String
        Dim Ejsryx As String
        Dim Ejsrsj As String
        Dim TResText As String
        Dim Efrom As String, 预览窗 As New 邮件预览
        Dim Edate As String
        Dim Tusername As String

        ' With Check2 set, 填充 runs before the body is read and 恢复 runs at the very end, bracketing
        ' the preview.
        If Check2.Checked = True Then Call 填充()
        Tstring = WebBrowser1.Document.Body.InnerHtml
        ' Strips marker and colour tags, closing paragraph tags and every single quote, including
        ' quotes in ordinary text.
        Tstring = Replace(Tstring, "<font color=red>代办</font>", "", 1, -1)
        Tstring = Replace(Tstring, "</font>", "", 1, -1)
        Tstring = Replace(Tstring, "<font color=#000000>", "", 1, -1)
        Tstring = Replace(Tstring, "<font color=red>", "", 1, -1)
        Tstring = Replace(Tstring, "'", "", 1, -1)
        Tstring = Replace(Tstring, "<font>", "", 1, -1)
        Tstring = Replace(Tstring, "</p>", "", 1, -1)

        ' Edate carries the cleaned body, which serves as the body template below.
        Edate = Tstring
        SharedState.MailSettings.AccountIndex = CB1.SelectedIndex
        SharedState.MailSettings.AccountName = CB1.Text
        SharedState.MailSettings.AccountText = CB1.Text
        SharedState.MailSettings.DatabasePath = "\HELP\EmailRes.mdb"
        Efrom = ""
        Ejsrm = ""
        Ejsrdz = ""
        Ejsryx = ""
        Ejsrsj = ""
        TResText = ""
        ' Result is reset here so the loop stops only when 格式 or 预览值 sets it non-empty.
        SharedState.MailSettings.Result = ""
        Dim Tli As String
        SharedState.MailSettings.RecipientList = Nothing
        Tli = Text3.Text
        ' RecipientCount is the number of semicolon pieces. The default text 姓名#地点#E-mail#手机;
        ' splits into two pieces, the second empty, giving a count of 2.
        SharedState.MailSettings.RecipientList = Split(Tli, ";")
        SharedState.MailSettings.RecipientCount = UBound(SharedState.MailSettings.RecipientList) + 1
        ' Indices start at 1 into the parallel Recipient arrays that 复原 sizes to 100001 entries.
        ' After the loop, the Ejsr variables and TResText hold the last entry read.
        For Tind = 1 To SharedState.MailSettings.RecipientCount
            Ejsrm = SharedState.MailSettings.RecipientNames(Tind)
            Ejsrdz = SharedState.MailSettings.RecipientAddresses(Tind)
            Ejsryx = SharedState.MailSettings.RecipientEmails(Tind)
            Ejsrsj = SharedState.MailSettings.RecipientPhones(Tind)
            TResText = SharedState.MailSettings.RecipientTexts(Tind)
            ' EmptyValue receives the current name before 格式 or 预览值 runs.
            SharedState.MailSettings.EmptyValue = Ejsrm
            If Check2.Checked = True Then
                If Check4.Checked = True Then
                    格式()
                Else
                    预览值()
                End If
            End If
            If SharedState.MailSettings.Result <> "" Then
                Exit For
            End If
        Next Tind

        Tusername = Text1.Text

        ' {cj} in the body becomes 尊敬的 whether or not recipients are listed.
        ModelTM = Replace(Edate, "{cj}", "尊敬的")

        ' Text1 becomes BodyText and the body becomes MailBody. In both, {d}, {y}, {s} and {T}
        ' take the address, email, phone and text fields. Example: '{d}/{y}' with address A and
        ' email B gives 'A/B'.
        If Not Text3.Text = "" Then
            ModelJSRMC = Replace(Tusername, "{d}", Ejsrdz)
            ModelJSRdz = Replace(ModelJSRMC, "{y}", Ejsryx)
            SharedState.MailSettings.BodyText = Replace(ModelJSRdz, "{s}", Ejsrsj)
            SharedState.MailSettings.BodyText = Replace(SharedState.MailSettings.BodyText, "{T}", TResText)
            ModelJSRyx = Replace(ModelTM, "{d}", Ejsrdz)
            ModelJSRsj = Replace(ModelJSRyx, "{y}", Ejsryx)
            Efrom = Replace(ModelJSRsj, "{s}", Ejsrsj)
            Efrom = Replace(Efrom, "{T}", TResText)
            SharedState.MailSettings.MailBody = Efrom
        Else
            ' With Text3 empty, Text1 passes through unchanged and the body keeps only its {cj}
            ' replacement.
            SharedState.MailSettings.BodyText = Tusername
            SharedState.MailSettings.MailBody = ModelTM
        End If

        If Check2.Checked = True Then
            ' {m} is filled from Subject only in this Check2 mode.
            SharedState.MailSettings.EmptyValue = Ejsrdz
            If Check4.Checked = True Then
                SharedState.MailSettings.MailBody = Replace(SharedState.MailSettings.MailBody, "{m}", SharedState.MailSettings.Subject)
            Else
                SharedState.MailSettings.MailBody = Replace(SharedState.MailSettings.MailBody, "{m}", SharedState.MailSettings.Subject)
            End If
        End If
        ' These checks only warn. The preview window still opens afterwards.
        If Not Text3.Text Like "*@*" Then
            MsgBox("请填写收件人", MsgBoxStyle.Exclamation, "提示")
        End If
        If Check2.Checked = True Then
            If SharedState.MailSettings.Subject = "" Then
                MsgBox("请填写邮件主题", MsgBoxStyle.Exclamation, "提示")
            End If
        End If
        预览窗.Show()
        预览窗.TopMost = True
        ' Subject is cleared after the preview opens, so each preview starts from an empty
        ' subject.
        SharedState.MailSettings.Subject = ""
        If Check2.Checked = True Then 恢复()
    End Sub

    ''' <summary>
    ''' Each click opens a new 中帮助 window and keeps it above other windows.
    ''' </summary>
    Private Sub ShowHelpForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim 帮助窗 As New 中帮助
        帮助窗.Show()
        帮助窗.TopMost = True
    End Sub

    Private Sub OpenAttachmentsForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim 附件窗 As New 中附件
        On Error Resume Next
        ' PromptText is written to shared state before this dialog hides, so it is already set
        ' when the next screen appears.
        SharedState.MailSettings.PromptText = "中的附件"
        Hide()
        附件窗.Show()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        SharedState.MailSettings.PromptText = "中的邮件正文"
        Hide()
        ' Reopens the form stored in RecipientsForm and gives Text3 the colour of y3.
        SharedState.MailSettings.RecipientsForm.Show()
        Text3.ForeColor = y3.ForeColor
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        On Error Resume Next
        SharedState.MailSettings.PromptText = "中的附加名单"
        Hide()
        Dim 发件人窗 As New 中发人
        发件人窗.Show()
    End Sub

    ''' <summary>
    ''' Returns the dialog to its initial state. It clears the cached strings, the subject and the
    ''' counters, replaces each shared field array with a fresh one (indices 0 to 100000), restores
    ''' the default texts, colours and unticked boxes, and puts a note into the browser body.
    ''' </summary>
    Public Sub 复原()
        On Error Resume Next

        _cachedSubject = ""
        _cachedSender = ""
        _cachedRecipients = ""
        _cachedCopies = ""
        SharedState.MailSettings.Subject = ""
        SharedState.MailSettings.RecordCount = 0
        SharedState.MailSettings.InsertCount = 0
        SharedState.MailSettings.AccountCount = 0
        SharedState.MailSettings.ExtraNames = New String(100000) {}
        SharedState.MailSettings.ExtraAddresses = New String(100000) {}
        SharedState.MailSettings.ExtraEmails = New String(100000) {}
        SharedState.MailSettings.RecipientNames = New String(100000) {}
        SharedState.MailSettings.RecipientAddresses = New String(100000) {}
        SharedState.MailSettings.RecipientEmails = New String(100000) {}
        SharedState.MailSettings.RecipientPhones = New String(100000) {}
        SharedState.MailSettings.RecipientTexts = New String(100000) {}
        ' The default line shows the recipient format: fields joined by # and each entry ended by
        ' ;.
        Text3.Text = "姓名#地点#E-mail#手机;"
        Text1.Text = "业代办的邮件最好是纯文本内容，以免出错"
        Text3.ForeColor = y1.ForeColor
        Text1.ForeColor = y1.ForeColor
        TextBox1.Text = ""
        Text4.Text = ""
        L8.Text = ""
        Check1.Checked = False
        Check2.Checked = False
        Check3.Checked = False
        Check4.Checked = False
        Check7.Checked = False
        ' Body access goes through the loaded document. On Error Resume Next skips this step if
        ' none is loaded.
        WebBrowser1.Document.Body.InnerHtml = "如要加入背景图片请放到桌面的images文件夹中并命名为test.gif"

    End Sub

    ''' <summary>
    ''' Saves the current size, then shrinks the window to 450 by 145 showing only the progress
    ''' controls. 隐藏进度 restores the size saved here.
    ''' </summary>
    Public Sub 显示进度()
        _savedWidth = Me.Width
        _savedHeight = Me.Height
        Me.Width = 450
        Me.Height = 145
        Me.Text = "邮件合并进度条"
        ProgressBar1.Visible = True
        RecipientLabel.Visible = True
        FooterLabel.Visible = True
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
    ''' Restores the saved size and the editor controls, hides the progress controls and resets
    ''' FirstLabel.
    ''' </summary>
    Public Sub 隐藏进度()
        Me.Width = _savedWidth
        Me.Height = _savedHeight
        Me.Text = "邮件合并"
        ProgressBar1.Visible = False
        Button3.Visible = True
        Button4.Visible = True
        Button5.Visible = True
        Button9.Visible = True
        Label1.Visible = True
        Text1.Visible = True
        Text3.Visible = True
        RecipientLabel.Visible = False
        FooterLabel.Visible = False
        L8.Visible = True
        FirstLabel.Text = "当前邮箱帐号："
    End Sub

    ''' <summary>
    ''' Resets and hides instead of closing. Cancelling keeps this instance alive so it can be shown
    ''' again.
    ''' </summary>
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        复原()
        Me.Hide()
        e.Cancel = True
    End Sub

End Class
End Namespace
