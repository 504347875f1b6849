Imports Excel = Microsoft.Office.Interop.Excel

Namespace MideBex
Partial Public Class EX邮箱
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks the user for a cell, then searches the rows below it for a cell whose text contains the
    ''' sender label, first in the same column and then one column to the left. If the label is
    ''' found, the first letter of the chosen address is replaced with the column letter of that
    ''' label cell's address.
    ''' </summary>
    Sub 单元格B()
        On Error Resume Next
        ' Alerts are turned off for the whole routine. Because On Error Resume Next skips failing
        ' lines, the restore at the end always runs.
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = False
        Dim 行首 As String
        Dim 列首 As String
        Dim 首 As String
        Dim 对齐 As String
        Dim c2 As String
        Dim rngOutPut As Excel.Range
        ' Type 8 makes Excel return a Range object, with the current selection as the default. If
        ' the user cancels, the assignments from rngOutPut fail and are skipped, so the fields
        ' keep their earlier values.
        rngOutPut = OfficeIntegration.AddInHost.ThisAddIn.Application.InputBox(Title:="提示", prompt:="选择存放HTML文本的单元格", Default:=OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Address, Type:=8)
        _workbookName2 = OfficeIntegration.AddInHost.ThisAddIn.Application.ActiveWorkbook.Name '定位文件名
        _sheetName2 = rngOutPut.Parent.Name
        ' Address(0, 0) gives a relative form such as "C5" rather than "$C$5". The first-character
        ' comparison below depends on the address starting with the column letter.
        _cellAddress = rngOutPut.Address(0, 0) '定位单元格地址
        ' Selecting the cell lets the row and column be read back from Selection on the next
        ' lines.
        OfficeIntegration.AddInHost.ThisAddIn.Application.Range(_cellAddress).Select()
        Dim 行 As Integer
        行 = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Row
        Dim 列 As Integer
        列 = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Column
        对齐 = ""
        c2 = ""
        ' The search covers the rows from the one after the chosen cell up to row 10. For a cell
        ' in row 3, rows 4 to 10 are checked. For a cell in row 10 or below, the loop runs zero
        ' times. Each match overwrites c2, so the lowest matching row wins.
        For y = 行 + 1 To 10 '这里定位范围可以自定义修改！
            If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(y, 列).Value Like "*发件人*" Then
                c2 = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(y, 列).Address(0, 0)
                对齐 = "发件人"
            End If
        Next
        ' The column to the left, where there is one, is searched only when the chosen column gave
        ' no match.
        If 对齐 <> "发件人" And 列 > 1 Then
            For y = 行 + 1 To 10 '这里定位范围可以自定义修改！
                If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(y, 列 - 1).Value Like "*发件人*" Then
                    c2 = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(y, 列 - 1).Address(0, 0)
                    对齐 = "发件人"
                End If
            Next
        End If


        ' An empty 对齐 means neither column held the label. The user then gets a status message
        ' asking them to pick again with F4, and the address is left unchanged.
        If 对齐 = "" And _cellAddress <> "" Then
            AppSession.SessionSettings.StatusText = "所选单元格（B列及前一列）附近没有找到““发件人””关键字，请用F4重新选择"
        Else
            首 = Microsoft.VisualBasic.Left(c2, 1)
            行首 = Microsoft.VisualBasic.Left(_cellAddress, 1)
            ' Only the first character of each string is compared. For example, with "C5" and a
            ' label cell at "B7", 首 is "B" and 行首 is "C", so the address becomes "B5" and a
            ' correction notice is posted.
            If 首 <> 行首 Then
                列首 = Microsoft.VisualBasic.Right(_cellAddress, Microsoft.VisualBasic.Len(_cellAddress) - 1)
                _cellAddress = 首 & 列首
                AppSession.SessionSettings.StatusText = "所选单元格（B列及前一列）附近没有找到““发件人””关键字，已自动纠正为B列对应的单元格，请用F4重新选择"
            End If
        End If
        ' The text box always shows the result, whether it was corrected or not.
        Me.TextBox1.Text = _cellAddress
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    ''' <summary>
    ''' The form is hidden so the user can click cells in Excel while the InputBox is open. It is
    ''' shown again afterwards, and then a new 提示1 window is opened on top of it.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Me.Hide()
        ' The status is cleared first, so any message left after the call comes from this run of
        ' 单元格B.
        AppSession.SessionSettings.StatusText = ""
        Call 单元格B()
        Me.Show()
        Dim 提示 As New 提示1
        提示.Show()
        提示.TopMost = True
    End Sub

    ''' <summary>
    ''' Clicking the address text box repeats the same pick-and-check sequence as the confirm
    ''' picture.
    ''' </summary>
    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        Me.Hide()
        AppSession.SessionSettings.StatusText = ""
        Call 单元格B()
        Me.Show()
        Dim 提示 As New 提示1
        提示.Show()
        提示.TopMost = True
    End Sub

    Private Sub ValidateAmountInput(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB1.LostFocus
        On Error Resume Next
        Dim cc As String
        cc = Me.CB1.Text
        If cc <> "" Then
            If Not cc Like "*;" Then
                Me.CB1.Text = cc + ";"
            End If
        End If
        ' Each copy address ends with ";", so the number of ";" is the number of addresses; over 99
        ' clears the box.
        If UBound(Split(Me.CB1.Text, ";")) > 99 Then
            MsgBox("抄送账号过多（超过99个），将导致未知错误！请更改抄送人设置，只在主送里设置！", vbInformation, "发送系统提醒您")
            Me.CB1.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Each of the nine hover handlers works the same way. The icon under the mouse takes
    ''' dm's back color, and the other eight are reset to bjds's color, so at most
    ''' one icon is highlighted at a time.
    ''' </summary>
    Private Sub OnCtHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ct.MouseMove
        On Error Resume Next
        ct.BackColor = Me.dm.BackColor
        xt.BackColor = Me.bjds.BackColor
        xhx.BackColor = Me.bjds.BackColor
        zts.BackColor = Me.bjds.BackColor
        bjs.BackColor = Me.bjds.BackColor
        tp.BackColor = Me.bjds.BackColor
        lj.BackColor = Me.bjds.BackColor
        cx.BackColor = Me.bjds.BackColor
        hf.BackColor = Me.bjds.BackColor
    End Sub

    ''' <summary>
    ''' Same pattern as the other hover handlers, with cx highlighted.
    ''' </summary>
    Private Sub OnCxHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cx.MouseMove
        On Error Resume Next
        cx.BackColor = Me.dm.BackColor
        xt.BackColor = Me.bjds.BackColor
        xhx.BackColor = Me.bjds.BackColor
        zts.BackColor = Me.bjds.BackColor
        bjs.BackColor = Me.bjds.BackColor
        tp.BackColor = Me.bjds.BackColor
        lj.BackColor = Me.bjds.BackColor
        ct.BackColor = Me.bjds.BackColor
        hf.BackColor = Me.bjds.BackColor
    End Sub

    Private Sub OnHfHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles hf.MouseMove
        On Error Resume Next
        hf.BackColor = Me.dm.BackColor
        xt.BackColor = Me.bjds.BackColor
        xhx.BackColor = Me.bjds.BackColor
        zts.BackColor = Me.bjds.BackColor
        bjs.BackColor = Me.bjds.BackColor
        tp.BackColor = Me.bjds.BackColor
        lj.BackColor = Me.bjds.BackColor
        cx.BackColor = Me.bjds.BackColor
        ct.BackColor = Me.bjds.BackColor
    End Sub

    Private Sub OnLjHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lj.MouseMove
        On Error Resume Next
        lj.BackColor = Me.dm.BackColor
        xt.BackColor = Me.bjds.BackColor
        xhx.BackColor = Me.bjds.BackColor
        zts.BackColor = Me.bjds.BackColor
        bjs.BackColor = Me.bjds.BackColor
        tp.BackColor = Me.bjds.BackColor
        ct.BackColor = Me.bjds.BackColor
        cx.BackColor = Me.bjds.BackColor
        hf.BackColor = Me.bjds.BackColor
    End Sub

    ''' <summary>
    ''' tp takes the highlight here; it also opens 图片2 when clicked.
    ''' </summary>
    Private Sub OnTpHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tp.MouseMove
        On Error Resume Next
        tp.BackColor = Me.dm.BackColor
        xt.BackColor = Me.bjds.BackColor
        xhx.BackColor = Me.bjds.BackColor
        zts.BackColor = Me.bjds.BackColor
        bjs.BackColor = Me.bjds.BackColor
        ct.BackColor = Me.bjds.BackColor
        lj.BackColor = Me.bjds.BackColor
        cx.BackColor = Me.bjds.BackColor
        hf.BackColor = Me.bjds.BackColor
    End Sub

    Private Sub OnXhxHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xhx.MouseMove
        On Error Resume Next
        xhx.BackColor = Me.dm.BackColor
        xt.BackColor = Me.bjds.BackColor
        ct.BackColor = Me.bjds.BackColor
        zts.BackColor = Me.bjds.BackColor
        bjs.BackColor = Me.bjds.BackColor
        tp.BackColor = Me.bjds.BackColor
        lj.BackColor = Me.bjds.BackColor
        cx.BackColor = Me.bjds.BackColor
        hf.BackColor = Me.bjds.BackColor
    End Sub

    ''' <summary>
    ''' xt is highlighted; the other eight icons are reset.
    ''' </summary>
    Private Sub OnXtHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xt.MouseMove
        On Error Resume Next
        xt.BackColor = Me.dm.BackColor
        ct.BackColor = Me.bjds.BackColor
        xhx.BackColor = Me.bjds.BackColor
        zts.BackColor = Me.bjds.BackColor
        bjs.BackColor = Me.bjds.BackColor
        tp.BackColor = Me.bjds.BackColor
        lj.BackColor = Me.bjds.BackColor
        cx.BackColor = Me.bjds.BackColor
        hf.BackColor = Me.bjds.BackColor
    End Sub

    Private Sub OnZtsHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zts.MouseMove
        On Error Resume Next
        zts.BackColor = Me.dm.BackColor
        xt.BackColor = Me.bjds.BackColor
        xhx.BackColor = Me.bjds.BackColor
        ct.BackColor = Me.bjds.BackColor
        bjs.BackColor = Me.bjds.BackColor
        tp.BackColor = Me.bjds.BackColor
        lj.BackColor = Me.bjds.BackColor
        cx.BackColor = Me.bjds.BackColor
        hf.BackColor = Me.bjds.BackColor
    End Sub

    ''' <summary>
    ''' bjs is the highlighted icon in this handler.
    ''' </summary>
    Private Sub OnBjsHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bjs.MouseMove
        On Error Resume Next
        bjs.BackColor = Me.dm.BackColor
        xt.BackColor = Me.bjds.BackColor
        xhx.BackColor = Me.bjds.BackColor
        zts.BackColor = Me.bjds.BackColor
        ct.BackColor = Me.bjds.BackColor
        tp.BackColor = Me.bjds.BackColor
        lj.BackColor = Me.bjds.BackColor
        cx.BackColor = Me.bjds.BackColor
        hf.BackColor = Me.bjds.BackColor
    End Sub

    ''' <summary>
    ''' Switches from the rendered browser to the editable Text2 box. dm is swapped for
    ''' sj so the reverse action can be reached.
    ''' </summary>
    Private Sub ShowPlainTextView(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dm.Click
        On Error Resume Next
        Me.dm.Visible = False
        Me.sj.Visible = True
        Me.WebBrowser1.Visible = False
        Me.Text2.Visible = True
        Dim S1 As String
        Dim S2 As String
        ' The source comes from the browser's body only, so anything outside the body is not
        ' copied.
        S1 = Me.WebBrowser1.Document.Body.InnerHtml
        ' Replace$ compares case-sensitively by default, so only these exact spellings are
        ' removed. Only bare opening tags go: "<P class=x>" or "<PRE>" stay whole.
        S2 = Replace$(S1, "<FORM>", "")
        S2 = Replace$(S2, "</FORM>", "")
        S2 = Replace$(S2, "< FORM", "")
        S2 = Replace$(S2, "< /FORM>", "")
        S2 = Replace$(S2, "<P>", "")
        S2 = Replace$(S2, "</BODY>", "")
        S2 = Replace$(S2, "<BODY>", "")
        S2 = Replace$(S2, "</div>", "")
        S2 = Replace$(S2, "<div>", "")

        Dim S4 As String
        Dim S5 As String
        ' The first 30 characters are cleaned of two marker words. Every occurrence of that exact
        ' 30-character prefix in the text is then replaced with the cleaned version.
        S4 = Microsoft.VisualBasic.Left(S2, 30)
        S5 = Replace$(S4, "淡", "")
        S5 = Replace$(S5, "颜色", "")
        S2 = Replace$(S2, S4, S5)
        Me.Text2.Text = S2
    End Sub

    ''' <summary>
    ''' Reverses ShowPlainTextView. Whatever is in Text2, including the user's edits and the removed
    ''' tag fragments, is written back as the body HTML and rendered.
    ''' </summary>
    Private Sub ShowHtmlView(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sj.Click
        On Error Resume Next
        Me.dm.Visible = True
        Me.sj.Visible = False
        Me.WebBrowser1.Visible = True
        Me.Text2.Visible = False
        Dim S0 As String
        S0 = Me.Text2.Text
        Me.WebBrowser1.Document.Body.InnerHtml = S0
    End Sub

    ''' <summary>
    ''' Each click creates and shows a new, non-modal 图片2 window.
    ''' </summary>
    Private Sub OpenPictureForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tp.Click
        On Error Resume Next
        Dim 说明 As New 图片2
        说明.Show()
    End Sub
End Class
End Namespace
