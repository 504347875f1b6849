Imports Excel = Microsoft.Office.Interop.Excel
Namespace MideBex
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    Friend WithEvents zts As System.Windows.Forms.PictureBox
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents PrimaryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SecondaryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents hf As System.Windows.Forms.PictureBox
    Friend WithEvents cx As System.Windows.Forms.PictureBox
    Friend WithEvents lj As System.Windows.Forms.PictureBox
    Friend WithEvents tp As System.Windows.Forms.PictureBox
    Friend WithEvents yl As System.Windows.Forms.PictureBox
    Friend WithEvents dm As System.Windows.Forms.PictureBox
    Friend WithEvents sj As System.Windows.Forms.PictureBox
    Friend WithEvents CB1 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents L3 As System.Windows.Forms.Label
    Friend WithEvents L8 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents Check8 As System.Windows.Forms.CheckBox
    Friend WithEvents Check5 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' 填充 takes two range addresses from TextBox1 and Text4. It selects each non-empty one in turn
    ''' and runs a replace on that selection. Because of On Error Resume Next, a bad address never
    ''' raises an error to the caller.
    ''' </summary>
    Sub 填充()
        On Error Resume Next
        Dim ca1, ca4 As String
        ca1 = TextBox1.Text
        ca4 = Text4.Text
        With OfficeIntegration.AddInHost.ThisAddIn.Application
            .DisplayAlerts = False
            If ca1 <> "" Then
                .Range(ca1).Select()
                .Selection.Replace(What:="", Replacement:="", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, MatchByte:=False, ReplaceFormat:=False)
            End If
            If ca4 <> "" Then
                .Range(ca4).Select()
                .Selection.Replace(What:="", Replacement:="", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, MatchByte:=False, ReplaceFormat:=False)
            End If
            .DisplayAlerts = True
        End With
    End Sub
    ''' <summary>
    ''' 恢复 reads the same two boxes as 填充, but it replaces across every cell of the active sheet
    ''' instead of only the chosen ranges. It does so only when at least one box holds an address.
    ''' </summary>
    Sub 恢复()
        On Error Resume Next
        Dim ca1, ca4 As String
        ca1 = TextBox1.Text
        ca4 = Text4.Text
        With OfficeIntegration.AddInHost.ThisAddIn.Application
            .DisplayAlerts = False
            If ca1 <> "" Or ca4 <> "" Then
                ' This call passes SearchFormat where 填充 passes MatchByte; the other arguments
                ' match.
                .Cells.Replace(What:="", Replacement:="", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
            End If
            .DisplayAlerts = True
        End With
    End Sub

    ''' <summary>
    ''' Click fires after Check1's state has already toggled, so the prompt appears only when the
    ''' click has just checked it. Yes clears Check3 so both options are never left on together. No
    ''' unchecks Check1 again. Unchecking Check1 needs no prompt.
    ''' </summary>
    Private Sub Check1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.Click
        On Error Resume Next
        If Check1.Checked = True Then
            If MsgBox("允许自动换行可能在会导致数字类单元格重新被打乱,确认执行吗？", vbYesNo + vbQuestion, "HBG信息所") = vbYes Then
                Me.Check3.Checked = False
            Else
                Me.Check1.Checked = False
            End If
        End If

    End Sub

    Private Sub Check2_Click(sender As System.Object, e As System.EventArgs) Handles Check2.Click
        On Error Resume Next
        Dim 样式表 As Object
        ' The member chain is late bound. If any step is missing, errors are ignored and 样式表
        ' stays Nothing, so the later addrule call does nothing.
        样式表 = Me.WebBrowser1.Document.DomDocument.selection.styleSheets
        Dim htmlText As String
        htmlText = Me.WebBrowser1.Document.Body.InnerHtml
        ' With the * wildcards, this matches any body containing that fragment directly after a 0.
        ' Such content skips the branch that adds the table rule.
        If Not htmlText Like "*0<?mso-application progid=*" Then
            If Check2.Checked = True Then
                Me.Check4.Enabled = True
                If Check4.Checked = False Then
                    样式表.addrule("body table")
                    样式表 = Nothing
                End If
            End If
        End If
        ' Unchecking Check2 clears Check4 and removes every "visibility:hidden" and "mso-hide:all"
        ' from the body HTML. Writing the HTML back makes the browser reparse the body. Any rule
        ' added through addrule is left untouched here.
        If Check2.Checked = False Then
            Me.Check4.Checked = False
            htmlText = Me.WebBrowser1.Document.Body.InnerHtml
            htmlText = Replace(htmlText, "visibility:hidden", "") ' 替换文字
            htmlText = Replace(htmlText, "mso-hide:all", "") ' 替换文字
            Me.WebBrowser1.Document.Body.InnerHtml = htmlText
            样式表 = Nothing
        End If
    End Sub

End Class
End Namespace
