Imports Excel = Microsoft.Office.Interop.Excel

Namespace MideBex
Partial Public Class ES邮箱
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs under On Error Resume Next with Excel's DisplayAlerts switched off, so a failing step
    ''' is passed over and the method carries on; alerts are switched back on only in the last step.
    ''' </summary>
    Public Sub 单元格B()
        On Error Resume Next
        OfficeAddIn.AddInHost.ThisAddIn.Application.DisplayAlerts = False
        Dim Rng As Excel.Range
        ' Type:=8 makes Application.InputBox return a Range reference rather than text; the
        ' default shown in the box is a property read by name from the current selection.
        Rng = OfficeAddIn.AddInHost.ThisAddIn.Application.InputBox(Prompt:=StringResources.StringLookup.wVdcdL3He5(20506), Title:=StringResources.StringLookup.wVdcdL3He5(20524), Default:=CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringResources.StringLookup.wVdcdL3He5(20542), CallType.Get), Type:=8)
        WorkbookName = OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveWorkbook.Name
        ' SheetName is read by name from the range's parent object; WorkbookName and SheetName are
        ' set here but not read anywhere else in this file.
        SheetName = CallByName(Rng.Parent, StringResources.StringLookup.wVdcdL3He5(20560), CallType.Get)
        ' Address(0, 0) gives a relative address with no dollar signs, such as "C5" rather than
        ' "$C$5", which the first-character edits below depend on.
        CellAddress = Rng.Address(0, 0)
        ' Selecting the picked address on the active sheet makes the following Selection reads
        ' describe that cell.
        OfficeAddIn.AddInHost.ThisAddIn.Application.Range(CellAddress).Select()
        Dim i As Integer
        ' i and j are read by property name from the selection; the loops below use i as a row
        ' number and j as a column number.
        i = CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringResources.StringLookup.wVdcdL3He5(20572), CallType.Get)
        Dim j As Integer
        j = CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringResources.StringLookup.wVdcdL3He5(20582), CallType.Get)
        Dim rowIndex As Integer
        Dim C As String
        Dim F As String
        Dim bj As String
        bj = ""
        C = ""
        ' Scans rows i+1 through 10 of column j. There is no Exit For, so C and bj come from the
        ' last matching row, not the first; if i is 10 or more the loop body never runs.
        For rowIndex = i + 1 To 10
            If CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(rowIndex, j), StringResources.StringLookup.wVdcdL3He5(20598), CallType.Get) Like StringResources.StringLookup.wVdcdL3He5(20610) Then

                ' The two trailing 0 arguments are passed to the property read by name, in the
                ' same way as the Address(0, 0) call above.
                C = CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(rowIndex, j), StringResources.StringLookup.wVdcdL3He5(20620), CallType.Get, 0, 0)
                bj = StringResources.StringLookup.wVdcdL3He5(20638)

            End If
        Next
        ' The same scan is repeated one column to the left (j - 1), where there is one, only when
        ' the first pass did not leave bj equal to the compared lookup value.
        If bj <> StringResources.StringLookup.wVdcdL3He5(20644) And j > 1 Then
            For rowIndex = i + 1 To 10
                If CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(rowIndex, j - 1), StringResources.StringLookup.wVdcdL3He5(20650), CallType.Get) Like StringResources.StringLookup.wVdcdL3He5(20662) Then

                    C = CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(rowIndex, j - 1), StringResources.StringLookup.wVdcdL3He5(20672), CallType.Get, 0, 0)

                    bj = StringResources.StringLookup.wVdcdL3He5(20690)
                End If
            Next
        End If

        ' When neither scan matched, bj is still empty and only the outcome code is stored,
        ' leaving CellAddress as picked; otherwise the first characters are compared.
        If bj = "" And Not CellAddress = "" Then
            SharedState.MailSettings.Ls6qYRiA7v = StringResources.StringLookup.wVdcdL3He5(20696)
        Else
            ' Example: C = "D7" and CellAddress = "B12" give F = "D" and G = "B", so CellAddress
            ' becomes "D" + "12" = "D12". Only one character is compared and replaced, so for
            ' "AB12" just the "A" is swapped.
            F = Strings.Left(C, 1)
            Dim G As String
            G = Strings.Left(CellAddress, 1)

            If F <> G Then
                Dim Cell As String
                Cell = Strings.Right(CellAddress, Len(CellAddress) - 1)
                CellAddress = F + Cell
                SharedState.MailSettings.Ls6qYRiA7v = StringResources.StringLookup.wVdcdL3He5(20702)
            End If
        End If

        ' TextBox1 shows the address whether or not it was rewritten.
        TextBox1.Text = CellAddress
        OfficeAddIn.AddInHost.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' The form is hidden while the input box is open so it does not cover the sheet. Ls6qYRiA7v is
    ''' reset to 发件人A before 单元格B, which may overwrite it. The tip window is made topmost after it
    ''' is shown.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Hide()
        SharedState.MailSettings.Ls6qYRiA7v = 发件人A
        单元格B()
        Me.Show()
        Dim tipForm As New 提示1
        tipForm.Show()
        tipForm.TopMost = True

    End Sub

    ''' <summary>
    ''' Clicking the address box itself runs the same pick sequence, so the user can choose the cell
    ''' again.
    ''' </summary>
    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click
        Me.Hide()
        SharedState.MailSettings.Ls6qYRiA7v = 发件人A
        单元格B()
        Me.Show()
        Dim tipForm As New 提示1
        tipForm.Show()
        tipForm.TopMost = True
    End Sub

    ''' <summary>
    ''' Runs on LostFocus. Empty text, and text that already matches the lookup pattern, skip the
    ''' suffix step and go straight to the range check at label 1.
    ''' </summary>
    Private Sub CB1_LostFocus(sender As Object, e As EventArgs) Handles CB1.LostFocus
        On Error Resume Next
        Dim 宽度 As String
        宽度 = CB1.Text
        If 宽度 = "" Then GoTo 1
        If 宽度 Like StringResources.StringLookup.wVdcdL3He5(20708) Then GoTo 1
        CB1.Text = 宽度 + StringResources.StringLookup.wVdcdL3He5(20718)
1:
        ' The number is taken from all but the final character of the text, and * 1 does not
        ' change it. The test is strict: 99 passes and 99.5 is rejected.
        If CDbl(Strings.Left(CB1.Text, Len(CB1.Text) - 1)) * 1 > 99 Then
            MsgBox(StringResources.StringLookup.wVdcdL3He5(20724), vbInformation + vbOKOnly, StringResources.StringLookup.wVdcdL3He5(20740))
            CB1.Text = StringResources.StringLookup.wVdcdL3He5(20748)
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Each of the nine hover handlers gives the hovered picture dm's back colour and
    ''' sets the other eight to bjds's, so only one icon appears highlighted. A new toolbar
    ''' picture must be added to every handler.
    ''' </summary>
    Private Sub HighlightCtOnMouseMove(sender As Object, e As MouseEventArgs) Handles ct.MouseMove
        On Error Resume Next
        ct.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    ''' <summary>
    ''' Highlights cx.
    ''' </summary>
    Private Sub HighlightCxOnMouseMove(sender As Object, e As MouseEventArgs) Handles cx.MouseMove
        On Error Resume Next
        cx.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    ''' <summary>
    ''' Highlights hf.
    ''' </summary>
    Private Sub HighlightHfOnMouseMove(sender As Object, e As MouseEventArgs) Handles hf.MouseMove
        On Error Resume Next
        hf.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
    End Sub

    ''' <summary>
    ''' Highlights lj.
    ''' </summary>
    Private Sub HighlightLjOnMouseMove(sender As Object, e As MouseEventArgs) Handles lj.MouseMove
        On Error Resume Next
        lj.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    ''' <summary>
    ''' Highlights tp; the same picture also has a click handler at the end of the
    ''' class.
    ''' </summary>
    Private Sub HighlightTpOnMouseMove(sender As Object, e As MouseEventArgs) Handles tp.MouseMove
        On Error Resume Next
        tp.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    Private Sub HighlightXhxOnMouseMove(sender As Object, e As MouseEventArgs) Handles xhx.MouseMove
        On Error Resume Next
        xhx.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    Private Sub HighlightXtOnMouseMove(sender As Object, e As MouseEventArgs) Handles xt.MouseMove
        On Error Resume Next
        xt.BackColor = dm.BackColor
        ct.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    Private Sub HighlightZtsOnMouseMove(sender As Object, e As MouseEventArgs) Handles zts.MouseMove
        On Error Resume Next
        zts.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        bjs.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    Private Sub HighlightBjsOnMouseMove(sender As Object, e As MouseEventArgs) Handles bjs.MouseMove
        On Error Resume Next
        bjs.BackColor = dm.BackColor
        xt.BackColor = bjds.BackColor
        xhx.BackColor = bjds.BackColor
        zts.BackColor = bjds.BackColor
        ct.BackColor = bjds.BackColor
        tp.BackColor = bjds.BackColor
        lj.BackColor = bjds.BackColor
        cx.BackColor = bjds.BackColor
        hf.BackColor = bjds.BackColor
    End Sub

    ''' <summary>
    ''' Switches to text editing. The two toggle pictures swap visibility, the browser is hidden,
    ''' and the body's inner HTML passes through nine Replace calls that each delete a lookup string
    ''' before it goes into Text2.
    ''' </summary>
    Private Sub ShowStrippedHtmlText(sender As Object, e As EventArgs) Handles dm.Click
        On Error Resume Next
        dm.Visible = False
        sj.Visible = True
        WebBrowser1.Visible = False
        Text2.Visible = True
        Dim tbt As String
        tbt = WebBrowser1.Document.Body.InnerHtml
        tbt = Replace(tbt, StringResources.StringLookup.wVdcdL3He5(20758), "")
        tbt = Replace(tbt, StringResources.StringLookup.wVdcdL3He5(20774), "")
        tbt = Replace(tbt, StringResources.StringLookup.wVdcdL3He5(20792), "")
        tbt = Replace(tbt, StringResources.StringLookup.wVdcdL3He5(20808), "")
        tbt = Replace(tbt, StringResources.StringLookup.wVdcdL3He5(20826), "")
        tbt = Replace(tbt, StringResources.StringLookup.wVdcdL3He5(20938), "")
        tbt = Replace(tbt, StringResources.StringLookup.wVdcdL3He5(20954), "")
        tbt = Replace(tbt, StringResources.StringLookup.wVdcdL3He5(20972), "")
        tbt = Replace(tbt, StringResources.StringLookup.wVdcdL3He5(21100), "")
        Dim tbtt, tbttt As String
        ' Only the first 30 characters go through two more deletions. tbtt keeps the original head
        ' and tbttt the cleaned head, and Replace then swaps every occurrence of that head across
        ' the whole text, not just the first.
        tbtt = Strings.Left(tbt, 30)
        tbttt = Replace(tbtt, StringResources.StringLookup.wVdcdL3He5(21238), "")
        tbttt = Replace(tbttt, StringResources.StringLookup.wVdcdL3He5(21244), "")
        tbt = Replace(tbt, tbtt, tbttt)
        Text2.Text = tbt
    End Sub

    ''' <summary>
    ''' Reverses the toggle and writes Text2's text back as the body's inner HTML, so edits made in
    ''' Text2 reach the browser. Text deleted by the other handler is not put back.
    ''' </summary>
    Private Sub ShowWebBrowserView(sender As Object, e As EventArgs) Handles sj.Click
        On Error Resume Next
        dm.Visible = True
        sj.Visible = False
        WebBrowser1.Visible = True
        Text2.Visible = False
        Dim ddd As String
        ddd = Text2.Text
        WebBrowser1.Document.Body.InnerHtml = ddd
    End Sub

    ''' <summary>
    ''' Each click creates and shows a new non-modal 图片3 window; earlier windows are not reused.
    ''' </summary>
    Private Sub OnShowImageFormClick(sender As Object, e As EventArgs) Handles tp.Click
        On Error Resume Next
        Dim xx As New 图片3
        xx.Show()
    End Sub
End Class
End Namespace
