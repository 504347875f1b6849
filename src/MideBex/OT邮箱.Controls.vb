Namespace MideBex
Partial Class OT邮箱
    Inherits System.Windows.Forms.Form

    ' The screen's other controls.
    Friend WithEvents ToolStripButton1, ToolStripButton2, ToolStripButton3, ToolStripButton6, ToolStripButton11, ToolStripButton12,
        ToolStripButton13, ToolStripButton14, ToolStripButton15, ToolStripButton16, ToolStripButton17, ToolStripButton20,
        ToolStripButton34 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1, ToolStripLabel2, ToolStripLabel3, ToolStripLabel4, ToolStripLabel6, ToolStripLabel7,
        ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripMenuItem2, ToolStripMenuItem3, ToolStripMenuItem4, ToolStripMenuItem5, ToolStripMenuItem7,
        ToolStripMenuItem8, ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Text1, Text3, Text4 As System.Windows.Forms.TextBox
    Friend WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox2, GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1, y1, TitleLabel, L2, L3 As System.Windows.Forms.Label
    Private _colorDialog As ColorDialog

    ''' <summary>The colour picker of the tool strip's fore and back colour buttons.</summary>
    Private Function GetColorDialog() As ColorDialog
        If _colorDialog Is Nothing Then _colorDialog = New ColorDialog()
        Return _colorDialog
    End Function

    ''' <summary>
    ''' The recipient's cells for the preview: in the picked cell's column, the row whose cell is
    ''' the recipient (EmptyValue), its cells to the right as table cells in CellContentHtml and, as
    ''' a row, in Result (empty when the recipient is not there). No cell holds a picture here, so
    ''' OLE_IMG is left as it is.
    ''' </summary>
    Public Sub 单元格内容yl()
        On Error Resume Next
        SharedState.MailSettings.CellContentHtml = ""
        SharedState.MailSettings.Result = ""
        With OfficeAddIn.AddInHost.ThisAddIn.Application
            .Workbooks(_workbookName2).Sheets(_sheetName2).Select()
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
End Class
End Namespace
