Namespace MideBex
Partial Public Class ES邮箱
    Inherits System.Windows.Forms.Form

    ' The screen's other controls.
    Friend WithEvents Check4 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1, Text4, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1, dm, sj, cx, hf, lj, tp,
        xhx, xt, zts, bjs, yl As System.Windows.Forms.PictureBox
    Friend WithEvents CB1, CBZH, CBHJ As System.Windows.Forms.ComboBox
    Friend WithEvents RecipientLabel, FooterLabel, bjds As System.Windows.Forms.Label
    Friend WithEvents Timer1, Timer2, Timer3 As System.Windows.Forms.Timer

    Private Declare Function GetForegroundWindow Lib "user32" () As Integer
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short

    ''' <summary>What the picker's outcome starts as before each pick.</summary>
    Private Const 发件人A As String = ""

    ''' <summary>
    ''' The editor gets its document (about:blank, in EditMode), the combos their items and the
    ''' screen its defaults.
    ''' </summary>
    Private Sub ES邮箱_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        WebBrowser1.ScriptErrorsSuppressed = True
        WebBrowser1.Url = New Uri("about:blank")
        WebBrowser1.Document.Write("")
        WebBrowser1.Document.ExecCommand("EditMode", False, DBNull.Value)
        For Each 宽 In {"20%", "30%", "40%", "50%", "60%", "70%", "80%", "90%", "99%"}
            CB1.Items.Add(宽)
        Next
        CB1.SelectedIndex = 7
        For Each 字号 In {"9", "10", "12", "14", "16", "18", "20", "24"}
            CBZH.Items.Add(字号)
        Next
        CBZH.Text = "选择字号"
        For Each 行距 In {"1", "1.5", "2", "2.5", "3"}
            CBHJ.Items.Add(行距)
        Next
        CBHJ.Text = "选择行距"
        复原()
    End Sub

    ''' <summary>
    ''' 预览值 for the preview without formats: the row of the content range whose first cell is the
    ''' recipient (EmptyValue), its cells to the right as text in Subject, which {m} takes, and in
    ''' Result (empty when the recipient is not there).
    ''' </summary>
    Sub 预览值()
        On Error Resume Next
        SharedState.MailSettings.Subject = ""
        SharedState.MailSettings.Result = ""
        With OfficeAddIn.AddInHost.ThisAddIn.Application
            .Workbooks(_cachedSubject).Sheets(_cachedSender).Select()
            .Range(_cachedRecipients).Select()
            Dim 首行 As Long = .Selection.Row, 首列 As Long = .Selection.Column
            For 行 As Long = 首行 To 首行 + .Selection.Rows.Count - 1
                If .Cells(行, 首列).Text = SharedState.MailSettings.EmptyValue Then
                    For 右 As Long = 首列 + 1 To 首列 + .Selection.Columns.Count - 1
                        SharedState.MailSettings.Subject &= .Cells(行, 右).Text & "        "
                    Next
                    SharedState.MailSettings.Result = SharedState.MailSettings.Subject
                    Exit For
                End If
            Next
        End With
    End Sub

    Private Sub Text1_GotFocus(sender As Object, e As EventArgs) Handles Text1.GotFocus
        On Error Resume Next
        If Text1.Text = "业代办的邮件最好是纯文本内容，以免出错" Then Text1.ForeColor = y2.ForeColor
    End Sub

    Private Sub Text1_LostFocus(sender As Object, e As EventArgs) Handles Text1.LostFocus
        On Error Resume Next
        If Text1.Text = "" Then
            Text1.Text = "业代办的邮件最好是纯文本内容，以免出错"
            Text1.ForeColor = y1.ForeColor
        End If
    End Sub

    Private Sub Text3_Click(sender As Object, e As EventArgs) Handles Text3.Click
        On Error Resume Next
        Me.Hide()
        SharedState.MailSettings.RecipientsForm.Show()
        Text3.ForeColor = y2.ForeColor
    End Sub

    Private Sub Text3_GotFocus(sender As Object, e As EventArgs) Handles Text3.GotFocus
        On Error Resume Next
        If Text3.Text = "姓名#地点#E-mail#手机;" Then
            Text3.Text = ""
            Text3.ForeColor = y2.ForeColor
        End If
    End Sub

    Private Sub Text3_LostFocus(sender As Object, e As EventArgs) Handles Text3.LostFocus
        On Error Resume Next
        If Text3.Text = "" Then
            Text3.Text = "姓名#地点#E-mail#手机;"
            Text3.ForeColor = y1.ForeColor
        End If
    End Sub

    ''' <summary>
    ''' Text3 holds the recipients as "姓名#地点#E-mail#手机;" entries: each entry's fields go to the
    ''' recipient arrays that the preview reads, the first entry at index 1.
    ''' </summary>
    Private Sub Text3_TextChanged(sender As Object, e As EventArgs) Handles Text3.TextChanged
        On Error Resume Next
        If Text3.Text <> "姓名#地点#E-mail#手机;" Then Text3.ForeColor = y2.ForeColor
        Dim entries = Split(Text3.Text, ";")
        For i = 0 To UBound(entries)
            Dim fields = Split(entries(i) & "####", "#")
            SharedState.MailSettings.RecipientNames(i + 1) = fields(0)
            SharedState.MailSettings.RecipientAddresses(i + 1) = fields(1)
            SharedState.MailSettings.RecipientEmails(i + 1) = fields(2)
            SharedState.MailSettings.RecipientPhones(i + 1) = fields(3)
            SharedState.MailSettings.RecipientTexts(i + 1) = fields(4)
        Next
    End Sub

    ''' <summary>
    ''' The content range that 单元格格式D and 预览值 read (workbook, sheet, address), as typed into
    ''' Text4, on the active sheet.
    ''' </summary>
    Private Sub Text4_TextChanged(sender As Object, e As EventArgs) Handles Text4.TextChanged
        On Error Resume Next
        _cachedRecipients = Text4.Text
        _cachedSubject = OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveWorkbook.Name
        _cachedSender = OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveSheet.Name
    End Sub
End Class
End Namespace
