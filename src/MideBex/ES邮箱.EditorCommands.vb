Imports System.Windows.Forms.SendKeys
Namespace MideBex
Partial Public Class ES邮箱
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exchanges the editor body with the HTML held in AppSession.SessionSettings.SavedHtml, so
    ''' clicking twice restores the original body. The text-size and line-height handlers below also
    ''' write the current body into SavedHtml before editing, so after one of them this swap brings
    ''' back the body as it was before that edit.
    ''' </summary>
    Private Sub cx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cx.Click
        On Error Resume Next
        Dim storedHtml As String
        storedHtml = AppSession.SessionSettings.SavedHtml
        AppSession.SessionSettings.SavedHtml = Me.WebBrowser1.Document.Body.InnerHtml
        Me.WebBrowser1.Document.Body.InnerHtml = storedHtml
    End Sub

    ''' <summary>
    ''' Does exactly the same exchange as the cx handler, so either button swaps the body with the
    ''' same stored copy.
    ''' </summary>
    Private Sub hf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles hf.Click
        On Error Resume Next
        Dim storedHtml As String
        storedHtml = AppSession.SessionSettings.SavedHtml
        AppSession.SessionSettings.SavedHtml = Me.WebBrowser1.Document.Body.InnerHtml
        Me.WebBrowser1.Document.Body.InnerHtml = storedHtml
    End Sub

    Private Sub OpenLinkDialog(ByVal sender As Object, ByVal e As System.EventArgs) Handles lj.Click
        On Error Resume Next

        ' Shown modelessly, so this editor stays usable while the link window is open.
        Dim linkForm As New 链接3
        linkForm.Show()
    End Sub

    Private Sub OpenPreview(ByVal sender As Object, ByVal e As System.EventArgs) Handles yl.Click
        On Error Resume Next
        预览D()
    End Sub

    Private Sub zts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles zts.Click
        On Error Resume Next
        Dim colorForm As New 颜色3
        ' The shared session setting is written before the colour window is shown; the two colour
        ' buttons differ only in this value.
        AppSession.SessionSettings.ColorTarget = "258"
        colorForm.Show()
    End Sub

    Private Sub bjs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bjs.Click
        On Error Resume Next
        Dim colorForm As New 颜色3
        AppSession.SessionSettings.ColorTarget = "254"
        colorForm.Show()
    End Sub

    Private Sub CBZH_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZH.LostFocus
        On Error Resume Next
        ' Whenever the combo box loses focus its text is reset. The SelectedIndexChanged handler
        ' skips its work only when the text equals the placeholder "选择字号".
        Me.CBZH.Text = "12"
    End Sub

    Private Sub CBZH_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZH.SelectedIndexChanged
        On Error Resume Next
        ' The edit is skipped while the combo box still shows its placeholder text; every other
        ' value is used as the new size.
        If CBZH.Text <> "选择字号" Then

            Dim selectedHtml, newHtml, selectedText As String
            Dim selection As mshtml.IHTMLSelectionObject
            Dim document As mshtml.IHTMLDocument2
            document = WebBrowser1.Document.DomDocument
            selection = document.selection
            Dim bodyHtml, originalHtml As String
            Dim parts() As String
            Dim range As mshtml.IHTMLTxtRange
            ' The range is the user's selection; its htmlText and text decide which branch runs
            ' and what gets replaced.
            range = selection.createRange
            selectedHtml = range.htmlText
            selectedText = range.text
            ' Saves the body into SavedHtml before any edit, so the swap buttons can restore it,
            ' and keeps a second copy in originalHtml to detect whether Replace changed anything.
            AppSession.SessionSettings.SavedHtml = Me.WebBrowser1.Document.Body.InnerHtml
            bodyHtml = AppSession.SessionSettings.SavedHtml
            originalHtml = bodyHtml
            Dim styleValue As String
            styleValue = CBZH.Text
            ' A span without a colour leaves newHtml the selection itself, so no text is lost.
            newHtml = selectedHtml

            ' Like is case-sensitive here and * matches any run of characters, so only HTML that
            ' begins with an upper-case SPAN tag carrying a style or class attribute and ends with
            ' a closing SPAN takes this branch.
            If ((((selectedHtml Like "<SPAN style=""*</SPAN>") Or (selectedHtml Like "<SPAN class=*</SPAN>")))) Then
                If ((((selectedHtml Like "<SPAN style=""font:*</SPAN>") Or (selectedHtml Like "<SPAN style=""FONT-FAMILY*</SPAN>")))) Then
                    ' Replaces the fixed font-family text, followed by each of its size endings,
                    ' with the chosen value. The longer endings are tried first; if the plain form
                    ' at the end ran first, it would consume the text and the size variants would
                    ' never match.
                    newHtml = Replace(selectedHtml, "等线 Light (标题)"" size=1>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)"" size=2>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)"" size=3>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)"" size=4>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)"" size=5>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)"" size=6>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)"" size=7>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""> ", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""><FONT size=1>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""><FONT size=2>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""><FONT size=3>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""><FONT size=4>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""><FONT size=5>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""><FONT size=6>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""><FONT size=7>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)"" ", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)"";", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""</SPAN>", styleValue)
                    newHtml = Replace(newHtml, "等线 Light (标题)""", styleValue)
                    ' The edited fragment is put back by a textual search of the whole body, so it
                    ' only takes effect if selectedHtml appears there verbatim.
                    bodyHtml = Replace(bodyHtml, selectedHtml, newHtml)
                    WebBrowser1.Document.Body.InnerHtml = bodyHtml
                    ' After the body is rewritten the old range no longer marks the text, so the
                    ' same plain text is searched for again and selected, keeping the selection on
                    ' the edited words.
                    range.findText(selectedText, (1073741823))
                    range.select
                    range = Nothing
                Else
                    ' The span is split at its colour property. The upper-case spelling is tried
                    ' only when the lower-case one gives a single element, because parts(1) is
                    ' read next.
                    parts = Split(selectedHtml, "color")
                    If (UBound(parts) < 1) Then
                        parts = Split(selectedHtml, "COLOR")
                    End If
                    ' Worked example: for <SPAN style="color:red">hi</SPAN>, parts(0) is <SPAN
                    ' style=" and parts(1) is :red">hi</SPAN>, giving <SPAN
                    ' style="font-size:12pt;color:red">hi</SPAN> when the combo text is 12.
                    newHtml = parts(0) & "font-size:" & styleValue & "pt;color" & parts(1)
                    bodyHtml = Replace(bodyHtml, selectedHtml, newHtml)
                    ' An unchanged body means the fragment was not found verbatim, so the code
                    ' falls back to pasting a wrapped copy over the range instead of rewriting the
                    ' body.
                    If (bodyHtml = originalHtml) Then
                        ' Whole paragraph or DIV blocks are wrapped with their markup kept;
                        ' anything else is rebuilt from plain text, so inline formatting is
                        ' dropped.
                        If ((selectedHtml Like "<P*</P>") Or (selectedHtml Like "<p*</p>") Or (selectedHtml Like "<DIV*</DIV>") Or (selectedHtml Like "<div*</div>")) Then
                            selectedHtml = "<SPAN style=""font-size:" & styleValue & "pt;"">" & selectedHtml & "</SPAN>"
                        Else
                            selectedHtml = "<SPAN style=""font-size:" & styleValue & "pt;"">" & selectedText & "</SPAN>"
                        End If
                        range.pasteHTML(selectedHtml)
                        range = Nothing
                    Else
                        WebBrowser1.Document.Body.InnerHtml = bodyHtml
                        range.findText(selectedText, (1073741823))
                        range.select
                        range = Nothing

                    End If
                End If
            Else
                ' Plain selections with no SPAN wrapper always go through pasteHTML, which
                ' replaces the range in place without touching the rest of the body.
                If ((selectedHtml Like "<P*</P>") Or (selectedHtml Like "<p*</p>") Or (selectedHtml Like "<DIV*</DIV>") Or (selectedHtml Like "<div*</div>")) Then
                    selectedHtml = "<SPAN style=""font-size:" & styleValue & "pt;"">" & selectedHtml & "</SPAN>"
                Else
                    selectedHtml = "<SPAN style=""font-size:" & styleValue & "pt;"">" & selectedText & "</SPAN>"
                End If
                range.pasteHTML(selectedHtml)
                range = Nothing
            End If
        End If
    End Sub

    Private Sub CBHJ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBHJ.LostFocus
        On Error Resume Next
        ' Resetting to the placeholder makes the next SelectedIndexChanged a no-op, because the
        ' handler below ignores this exact text.
        Me.CBHJ.Text = "选择行距"
    End Sub

    Private Sub CBHJ_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBHJ.SelectedIndexChanged

        On Error Resume Next
        If CBHJ.Text <> "选择行距" Then

            Dim selectedHtml, newHtml, selectedText As String
            Dim selection As mshtml.IHTMLSelectionObject
            Dim document As mshtml.IHTMLDocument2
            document = WebBrowser1.Document.DomDocument
            selection = document.selection
            Dim bodyHtml, originalHtml As String
            Dim parts(), tailParts() As String
            Dim range As mshtml.IHTMLTxtRange
            range = selection.createRange
            selectedHtml = range.htmlText
            selectedText = range.text
            AppSession.SessionSettings.SavedHtml = Me.WebBrowser1.Document.Body.InnerHtml
            bodyHtml = AppSession.SessionSettings.SavedHtml
            originalHtml = bodyHtml
            Dim styleValue As String
            styleValue = CBHJ.Text
            ' A span without the property leaves newHtml the selection itself, so no text is lost.
            newHtml = selectedHtml
            If ((((selectedHtml Like "<SPAN style=""*</SPAN>") Or (selectedHtml Like "<SPAN class=*</SPAN>")))) Then
                If ((((selectedHtml Like "<SPAN style=""font:*</SPAN>") Or (selectedHtml Like "<SPAN style=""FONT-FAMILY*</SPAN>")))) Then
                    ' Same flow as the size handler, but it edits the line-height property. Both
                    ' lower-case and capitalised spellings are tried so that parts has a second
                    ' element.
                    parts = Split(selectedHtml, "line-height:")
                    If (UBound(parts) < 1) Then
                        parts = Split(selectedHtml, "Line-height:")
                    End If
                    ' Cuts the old value off at its terminating semicolon and quote. Example: for
                    ' <SPAN style="FONT-FAMILY: x; line-height:1.5;">hi</SPAN> with value 2,
                    ' tailParts(1) is >hi</SPAN> and the result is <SPAN style="FONT-FAMILY: x;
                    ' line-height:2;">hi</SPAN>.
                    tailParts = Split(parts(1), ";""")
                    If (UBound(tailParts) < 1) Then
                        tailParts = Split(parts(1), ";"">")
                    End If
                    newHtml = parts(0) & "line-height:" & styleValue & ";""" & tailParts(1)
                    bodyHtml = Replace(bodyHtml, selectedHtml, newHtml)
                    WebBrowser1.Document.Body.InnerHtml = bodyHtml
                    range.findText(selectedText, (1073741823))
                    range.select
                    range = Nothing
                Else
                    parts = Split(selectedHtml, "line-height:")
                    If (UBound(parts) < 1) Then
                        parts = Split(selectedHtml, "Line-height:")
                    End If
                    ' The old value is cut off up to its semicolon, as the branch above does.
                    newHtml = parts(0) & "line-height:" & styleValue & Mid(parts(1), InStr(parts(1), ";"))
                    bodyHtml = Replace(bodyHtml, selectedHtml, newHtml)
                    ' When no verbatim match was replaced, the selection is wrapped in a new
                    ' line-height span and pasted over the range.
                    If (bodyHtml = originalHtml) Then
                        If ((((selectedHtml Like "<P*</P>") Or (selectedHtml Like "<p*</p>") Or (selectedHtml Like "<DIV*</DIV>") Or (selectedHtml Like "<div*</div>")))) Then
                            selectedHtml = "<SPAN style=""line-height:" & styleValue & ";"">" & selectedHtml & "</SPAN>"
                        Else
                            selectedHtml = "<SPAN style=""line-height:" & styleValue & ";"">" & selectedText & "</SPAN>"
                        End If
                        range.pasteHTML(selectedHtml)
                        range = Nothing
                    Else
                        WebBrowser1.Document.Body.InnerHtml = bodyHtml
                        range.findText(selectedText, (1073741823))
                        range.select
                        range = Nothing

                    End If
                End If
            Else
                If ((((selectedHtml Like "<P*</P>") Or (selectedHtml Like "<p*</p>") Or (selectedHtml Like "<DIV*</DIV>") Or (selectedHtml Like "<div*</div>")))) Then
                    selectedHtml = "<SPAN style=""line-height:" & styleValue & ";"">" & selectedHtml & "</SPAN>"
                Else
                    selectedHtml = "<SPAN style=""line-height:" & styleValue & ";"">" & selectedText & "</SPAN>"
                End If
                range.pasteHTML(selectedHtml)
                range = Nothing
            End If
        End If
    End Sub

    '键盘回车控制
    Private Sub ClearBlankBody(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.GotFocus
        On Error Resume Next
        ' Focus on the browser starts Timer1 at 50 ms; LostFocus below turns it off again.
        Timer1.Enabled = True
        Timer1.Interval = 50
        Dim bodyHtml As String
        bodyHtml = WebBrowser1.Document.Body.InnerHtml
        ' Only the note that 复原 writes is emptied; a body the user wrote is kept.
        If bodyHtml Like "*如要加入背景图片请放到桌面的images文件夹中并命名为test.gif*" Then
            WebBrowser1.Document.Body.InnerHtml = ""
        End If

    End Sub

    Private Sub PollEnterKey(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ' When another window is in the foreground, the fast Timer1 is stopped and
        ' Timer2 takes over at 50 ms. UpdateTimersForFocus reverses this once this form is
        ' in front again.
        If GetForegroundWindow() <> Me.Handle.ToInt32() Then
            Timer1.Enabled = False
            Timer2.Enabled = True
            Timer2.Interval = 50

        End If
        ' GetAsyncKeyState for the Enter key is nonzero when the key is down or was
        ' pressed since the previous query. On a hit, an Alt keystroke is sent, polling slows to
        ' 80 ms and Timer3 is armed to insert the break.
        If GetAsyncKeyState(Keys.Enter) <> 0 Then
            SendKeyPress()
            Timer1.Interval = 80
            Timer3.Enabled = True
            Timer3.Interval = 50

        End If
    End Sub
    Public Sub SendKeyPress()
        On Error Resume Next
        ' In SendKeys syntax "%" is the Alt modifier; it is queued to whichever window has focus.
        System.Windows.Forms.SendKeys.Send("%")
    End Sub
    Public Sub ExecuteDocumentCommand()     '创建换行回车
        With WebBrowser1.Document.DomDocument
            ' Puts a BR at the caret through the late-bound DOM document's selection.
            .selection.createRange.pasteHTML("<BR>")
        End With
    End Sub

    Private Sub UpdateTimersForFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        On Error Resume Next
        ' The foreground handle is compared with this form's handle. Only a match re-enables
        ' Timer1 and stops Timer2; otherwise nothing changes.
        If GetForegroundWindow() = Me.Handle.ToInt32() Then
            Timer1.Enabled = True
            Timer2.Enabled = False
        End If
    End Sub

    Private Sub FinishCommandAndStop(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Runs the break insertion once and then disables Timer3, so each detected Enter
        ' press arms one insertion only.
        ExecuteDocumentCommand()
        Timer3.Enabled = False
    End Sub


    Private Sub DisablePollTimer(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.LostFocus
        On Error Resume Next
        ' Stops Enter polling while the browser is unfocused; GotFocus restarts it.
        Timer1.Enabled = False
    End Sub

End Class
End Namespace
