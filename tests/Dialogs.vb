' Answers the modal dialogs a person would answer: message boxes (their last button, which is OK,
' No or Cancel, unless told otherwise) and Excel's prompts (from a queue of answers).
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Prompts As New Queue(Of String)
    Public MessageButton As String
    ''' <summary>
    ''' Every 50 ms the timer looks for a dialog to answer; as a Windows Forms timer it ticks only
    ''' while a message loop runs, such as a modal dialog's own loop.
    ''' </summary>
    Private WithEvents _timer As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Answer(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not form.Visible Then Continue For
            If form.GetType().Name = "MessageBoxForm" Then
                ' The message box form's text is read by reflection from its non-public field
                ' msgbox_text.
                Messages.Add(CStr(form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)))
                Dim buttons = form.Controls.OfType(Of Button)().ToList()
                Dim chosen = buttons.FirstOrDefault(Function(b) b.Text = MessageButton)
                ' If no button's text equals MessageButton, including when it is Nothing, the last
                ' button is clicked.
                If chosen Is Nothing Then chosen = buttons.Last()
                chosen.PerformClick()
            ElseIf TypeOf form Is Microsoft.Office.Interop.Excel.PromptDialog AndAlso Prompts.Count > 0 Then
                Dim prompt = CType(form, Microsoft.Office.Interop.Excel.PromptDialog)
                Dim value = Prompts.Dequeue()
                ' A queued Nothing cancels the prompt; answers are used in queue order, one per
                ' prompt shown.
                If value Is Nothing Then
                    prompt.CancelButtonControl.PerformClick()
                Else
                    prompt.Answer.Text = value
                    prompt.OkButton.PerformClick()
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class
