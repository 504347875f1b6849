Namespace MideBex
Partial Class EX邮箱
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Second range address entered by the user; 填充 and 恢复 read it together with TextBox1.
    ''' </summary>
    Friend WithEvents Text4 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tp As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Check7 As System.Windows.Forms.CheckBox
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Picture2 As System.Windows.Forms.PictureBox
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows the message body; the Check2 handler reads and rewrites its body HTML and switches its
    ''' document's design mode.
    ''' </summary>
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents bjds As System.Windows.Forms.Label
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Check8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents Check5 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Runs the same Excel Replace over each entered range in turn and skips any box that is empty;
    ''' LookAt 2 is xlPart and SearchOrder 1 is xlByRows.
    ''' </summary>
    Public Sub 填充()
        ' Because errors are resumed, a bad address only skips its own steps, so DisplayAlerts is
        ' still set back to True at the end.
        On Error Resume Next
        Dim one As String
        Dim two As String
        one = TextBox1.Text
        two = Text4.Text
        ' Keeps Excel from raising prompts while Replace runs.
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = False
        ' This parses as (one = "") = False, so the block runs only when the box holds text.
        If one = "" = False Then
            ' Range takes an A1-style address such as "B2:D10"; the Select makes it the Selection
            ' that the next line acts on.
            OfficeIntegration.AddInHost.ThisAddIn.Application.Range(one).Select()
            OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Replace("", "", 2, 1, False, False, False)

        End If

        If two = "" = False Then
            OfficeIntegration.AddInHost.ThisAddIn.Application.Range(two).Select()
            OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Replace("", "", 2, 1, False, False, False)

        End If
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    ''' <summary>
    ''' Unlike 填充, this works on every cell of the active sheet rather than on the entered ranges,
    ''' and it runs once if either box holds text.
    ''' </summary>
    Public Sub 恢复()
        On Error Resume Next
        Dim one As String
        Dim two As String
        one = TextBox1.Text
        two = Text4.Text

        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = False
        If one = "" = False Or two = "" = False Then
            ' MatchByte is left at its default; the other arguments match those used in 填充.
            OfficeIntegration.AddInHost.ThisAddIn.Application.Cells.Replace("", "", 2, 1, False, , False, False) '恢复
        End If
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = True
    End Sub


    ''' <summary>
    ''' Together with the Check3 handler, this keeps Check1 and Check3 from being on at the same
    ''' time; Check1 stays on only after the user answers Yes.
    ''' </summary>
    Private Sub OnCheck1Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check1.Click
        On Error Resume Next
        If Check1.Checked Then

            If MsgBox("是否全部下载，如还有照片未下载全，再次打开邮件，填充过的照片不会再执行，导致未下载全的照片无法获取，需手动操作，切记！原有的unknow文件夹也会删除！", vbYesNo + vbQuestion, "重要") = vbYes Then
                Check3.Checked = False
            Else

                ' Answering No undoes the click.
                Check1.Checked = False


            End If


        End If
    End Sub

    ''' <summary>
    ''' Runs on Check2 clicks. Editing is turned on only when the body has no "o:p" text and Check4
    ''' is off; Like with * wildcards matches that text anywhere in the body.
    ''' </summary>
    Private Sub Check2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check2.Click

        On Error Resume Next
        Dim doc As Object
        ' Held as Object so that designMode is reached through late binding.
        doc = WebBrowser1.Document.DomDocument

        Dim html As String

        html = WebBrowser1.Document.Body.InnerHtml
        If Not html Like "*o:p*" Then

            If Check2.Checked = True Then
                Check4.Enabled = True
                If Check4.Checked = False Then
                    doc.designMode = "on"
                    doc = Nothing
                End If


            End If


        End If

        ' Turning Check2 off also clears Check4 and strips empty o:p tag pairs, in both the spaced
        ' and unspaced forms, by writing the body back.
        If Not Check2.Checked Then
            Check4.Checked = False
            html = WebBrowser1.Document.Body.InnerHtml
            html = Replace(html, "<o:p></o:p>", "")
            html = Replace(html, "<o: p></o: p>", "")
            WebBrowser1.Document.Body.InnerHtml = html
            doc = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Checking Check3 clears Check1 without the warning that checking Check1 shows.
    ''' </summary>
    Private Sub OnCheck3Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3.Click
        On Error Resume Next
        If Check3.Checked = True Then
            Check1.Checked = False
        End If
    End Sub

End Class
End Namespace
