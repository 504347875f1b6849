Imports Excel = Microsoft.Office.Interop.Excel

Namespace MideBex
Partial Public Class EX邮箱
    Inherits System.Windows.Forms.Form

    ''' <summary>The editor gets its document (about:blank, in EditMode).</summary>
    Private Sub EX邮箱_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        WebBrowser1.ScriptErrorsSuppressed = True
        WebBrowser1.Url = New Uri("about:blank")
        WebBrowser1.Document.Write("")
        WebBrowser1.Document.ExecCommand("EditMode", False, DBNull.Value)
    End Sub

    ''' <summary>Closing only hides the screen, so the same instance opens again.</summary>
    Private Sub EX邮箱_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Builds what the screen's routines make and stores it where TextBox1's picker asks for it
    ''' ("选择存放HTML文本的单元格"): for each row of the content range (Text4), 格式 turns the row whose
    ''' key is that row's first cell into the HTML fragment dp_ba, which goes into the picked cell's
    ''' column, the first row's into the picked cell itself.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        填充()
        With OfficeIntegration.AddInHost.ThisAddIn.Application
            Dim 内容 As Object = .Workbooks(_workbookName).Sheets(_sheetName).Range(ThirdBuffer)
            Dim 存放 As Object = .Workbooks(_workbookName2).Sheets(_sheetName2).Range(_cellAddress)
            SharedState.MailSettings.ContinueMode = "1"
            SharedState.MailSettings.CurrentRow = 内容.Row
            For i As Long = 1 To 内容.Rows.Count
                SharedState.MailSettings.EmptyValue = 内容.Cells(i, 1).Text
                格式()
                存放.Cells(i, 1).Value = SharedState.MailSettings.dp_ba
            Next
        End With
        恢复()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim 帮助 As New 中帮助
        帮助.Show()
        帮助.TopMost = True
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Hide()
        SharedState.MailSettings.RecipientsForm.Show()
        Text3.ForeColor = SummaryLabel.ForeColor
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Me.Hide()
        Dim 发件人 As New 中发人
        发件人.Show()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Me.Hide()
        Dim 附件 As New 中附件
        附件.Show()
    End Sub

    Private Sub Text3_Click(sender As Object, e As EventArgs) Handles Text3.Click
        Me.Hide()
        SharedState.MailSettings.RecipientsForm.Show()
        Text3.ForeColor = SubjectLabel.ForeColor
    End Sub

    ''' <summary>Picks the content range that 单元格格式D reads into Text4.</summary>
    Sub 单元格()
        On Error Resume Next
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = False
        Dim 选区 As Excel.Range = OfficeIntegration.AddInHost.ThisAddIn.Application.InputBox("选择单元格区域", "选择单元格区域", OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Address, Type:=8)
        _workbookName = OfficeIntegration.AddInHost.ThisAddIn.Application.ActiveWorkbook.Name
        _sheetName = 选区.Parent.Name
        ThirdBuffer = 选区.Address(0, 0)
        Text4.Text = ThirdBuffer
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    Private Sub Text4_Click(sender As Object, e As EventArgs) Handles Text4.Click, Picture1.Click
        Me.Hide()
        单元格()
        Me.Show()
    End Sub
End Class
End Namespace
