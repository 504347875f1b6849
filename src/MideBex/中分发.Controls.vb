Imports SharedState
Namespace MideBex
Partial Class 中分发
    Inherits System.Windows.Forms.Form

    ' The screen's other controls.
    Friend WithEvents Button3, Button4, Button5, Button7 As System.Windows.Forms.Button
    Friend WithEvents Check1, Check2, Check3, Check4 As System.Windows.Forms.CheckBox
    Friend WithEvents Text1, Text3, Text4, TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Picture1, PictureBox1, ct, xhx, xt, bjs As System.Windows.Forms.PictureBox
    Friend WithEvents Check7 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton1, RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Picture2, PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1, Label3, Label4, Label5, Label9, Label10, Label11, bjds, y2, y1, y3 As System.Windows.Forms.Label

    ''' <summary>The screen's tooltips.</summary>
    Private Function GetToolTip() As ToolTip
        If ToolTip1 Is Nothing Then ToolTip1 = New ToolTip()
        Return ToolTip1
    End Function

    ''' <summary>
    ''' 预览值 for the preview without formats: the row of the picked range whose first cell is the
    ''' recipient (EmptyValue), its cells to the right as text in PidStrX and Result (empty when the
    ''' recipient is not there).
    ''' </summary>
    Sub 预览值()
        On Error Resume Next
        PidStrX = ""
        Result = ""
        With OfficeAddIn.AddInHost.ThisAddIn.Application
            .Workbooks(_workbookName2).Sheets(_sheetName2).Select()
            .Range(_rangeAddress).Select()
            Dim 首行 As Long = .Selection.Row, 首列 As Long = .Selection.Column
            For 行 As Long = 首行 To 首行 + .Selection.Rows.Count - 1
                If .Cells(行, 首列).Text = EmptyValue Then
                    For 右 As Long = 首列 + 1 To 首列 + .Selection.Columns.Count - 1
                        PidStrX &= .Cells(行, 右).Text & "        "
                    Next
                    PidStrX &= "</br>"
                    Result = PidStrX
                    Exit For
                End If
            Next
        End With
    End Sub
End Class
End Namespace
