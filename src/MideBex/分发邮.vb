Namespace MideBex
Partial Public Class 分发邮
    Inherits System.Windows.Forms.Form

    ' The screen's other controls.
    Friend WithEvents GroupBox2, GroupBox3, GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Text1, Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Check3, Check7 As System.Windows.Forms.CheckBox
    Friend WithEvents Button3, Button4, Button7 As System.Windows.Forms.Button
    Friend WithEvents Label1, L1, FooterLabel As System.Windows.Forms.Label

    ''' <summary>The editor gets its document (about:blank, in EditMode) and the screen its defaults.</summary>
    Private Sub 分发邮_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        WebBrowser1.ScriptErrorsSuppressed = True
        WebBrowser1.Url = New Uri("about:blank")
        WebBrowser1.Document.Write("")
        WebBrowser1.Document.ExecCommand("EditMode", False, DBNull.Value)
        复原()
    End Sub

    ''' <summary>
    ''' The recipient's cells for 预览D: in the picked cell's column, the row whose cell is the
    ''' recipient (EmptyValue), its cells to the right as table cells in CellContentHtml and, as a
    ''' row, in Result (empty when the recipient is not there).
    ''' </summary>
    Public Sub 单元格内容yl()
        On Error Resume Next
        SharedState.MailSettings.CellContentHtml = ""
        SharedState.MailSettings.Result = ""
        With OfficeAddIn.AddInHost.ThisAddIn.Application
            .Workbooks(_workbookName).Sheets(_sheetName).Select()
            Dim 列 As Long = .Range(_cellAddress).Column
            For 行 As Long = .Range(_cellAddress).Row To .ActiveSheet.UsedRange.Row + .ActiveSheet.UsedRange.Rows.Count - 1
                If .Cells(行, 列).Text = SharedState.MailSettings.EmptyValue Then
                    For 右 As Long = 列 + 1 To .ActiveSheet.UsedRange.Column + .ActiveSheet.UsedRange.Columns.Count - 1
                        SharedState.MailSettings.CellContentHtml &= "<td>" & .Cells(行, 右).Text & "</td>"
                    Next
                    SharedState.MailSettings.Result = "<tr>" & SharedState.MailSettings.CellContentHtml & "</tr>"
                    Exit For
                End If
            Next
        End With
    End Sub

    ' The tool strip's edit commands, as OT邮箱 has them for the same buttons: each runs one
    ' editor command on the selection.
    Private Sub ToolStripButton21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton21.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67038), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton22.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67050), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton23.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67066), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton24.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(67088), False, DBNull.Value)
    End Sub

    Private Sub ToolStripButton34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton34.Click
        On Error Resume Next
        WebBrowser1.Document.ExecCommand(StringResources.StringLookup.GetString(68244), False, DBNull.Value)
    End Sub
End Class
End Namespace
