Imports Microsoft.Office.Interop

Namespace MideBex
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by 单元格B to the name of the workbook that is active when the user picks the start cell;
    ''' if the pick fails, the failing assignments are skipped and the earlier value stays.
    ''' </summary>
    Private _workbookName As String
    ''' <summary>
    ''' Name of the sheet that holds the picked range, read from the range's Parent.
    ''' </summary>
    Private _sheetName As String
    ''' <summary>
    ''' Relative address of the picked start cell, such as "C5", with no dollar signs. Shown in
    ''' TextBox1, and its first character may be replaced by 单元格B's column check.
    ''' </summary>
    Private _rangeAddress2 As String

    ''' <summary>
    ''' Lets the user pick the body's start cell with Excel's range InputBox, then looks for a FIRST
    ''' marker below it to decide the final address and the Ls6qYRiA7v flag. The form calls this
    ''' while it is hidden and shows it again afterwards.
    ''' </summary>
    Public Sub 单元格B()
        ' Resume Next makes every failing line be skipped. On a cancelled or invalid pick, rng
        ' stays Nothing, the later reads fail silently, and DisplayAlerts is still restored at the
        ' end.
        On Error Resume Next
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = False
        ' Type:=8 makes the InputBox return a Range. The current selection's address is offered as
        ' the default.
        Dim rng As Excel.Range = OfficeIntegration.AddInHost.ThisAddIn.Application.InputBox("请选择正文开始的单元格提供内容。", "Selection", OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Address, Type:=8)
        _workbookName = OfficeIntegration.AddInHost.ThisAddIn.Application.ActiveWorkbook.Name
        _sheetName = rng.Parent.Name
        _rangeAddress2 = rng.Address(0, 0)
        ' Application.Range resolves the address on the active sheet. Selecting it makes the
        ' Selection row and column below refer to the picked cell.
        OfficeIntegration.AddInHost.ThisAddIn.Application.Range(_rangeAddress2).Select()
        Dim SelectedRowIndex As Integer = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Row
        Dim SelectedColumnIndex As Integer = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Column
        Dim JUDGE As String = ""
        Dim SUBLIST As String = ""
        ' Scans the same column from the row under the pick down to row 10. A pick at row 10 or
        ' lower runs no iterations. There is no Exit For, so when several cells match, the last
        ' one wins.
        For rrr = SelectedRowIndex + 1 To 10
            If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(rrr, SelectedColumnIndex).Value Like "*FIRST*" Then
                SUBLIST = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(rrr, SelectedColumnIndex).Address(0, 0)
                JUDGE = "FIRST"
            End If
        Next
        ' Only when the picked column has no marker are the same rows searched one column to the
        ' left, where there is one.
        If JUDGE <> "FIRST" And SelectedColumnIndex > 1 Then
            For rrr = SelectedRowIndex + 1 To 10
                If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(rrr, SelectedColumnIndex - 1).Value Like "*FIRST*" Then
                    SUBLIST = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(rrr, SelectedColumnIndex - 1).Address(0, 0)
                    JUDGE = "FIRST"
                End If
            Next
        End If
        ' Reached only after the searches. No marker with a known address stores "否". Otherwise
        ' the Else branch may rewrite the address.
        If JUDGE = "" And _rangeAddress2 <> "" Then
            AppSession.SessionSettings.Ls6qYRiA7v = "否"
        Else
            ' Compares first characters only. Example: address "C5" with SUBLIST starting "B"
            ' gives Y = "5" and a new address "B5", and "是" is stored. If the characters already
            ' match, the address and the flag are left as they were.
            Dim X1 As String = Strings.Left(SUBLIST, 1)
            Dim X2 As String = Strings.Left(_rangeAddress2, 1)
            If X1 <> X2 Then
                Dim Y As String = Strings.Right(_rangeAddress2, Len(_rangeAddress2) - 1)
                _rangeAddress2 = X1 & Y
                AppSession.SessionSettings.Ls6qYRiA7v = "是"
            End If
        End If
        ' The final address, rewritten or not, is shown to the user.
        Me.TextBox1.Text = _rangeAddress2
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Clicking the address box starts a new pick. The form hides so the user can reach the sheet.
    ''' The flag is cleared first, so a value from an earlier pick never survives when no branch
    ''' sets it. Afterwards a 提示 window is opened on top.
    ''' </summary>
    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        Me.Hide()
        AppSession.SessionSettings.Ls6qYRiA7v = ""
        单元格B()
        Me.Show()
        Dim A1 As New 提示
        A1.Show()
        A1.TopMost = True
    End Sub

    ''' <summary>
    ''' Same sequence as the address-box click, started from PictureBox1.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Hide()
        AppSession.SessionSettings.Ls6qYRiA7v = ""
        单元格B()
        Me.Show()
        Dim A1 As New 提示
        A1.Show()
        A1.TopMost = True
    End Sub

    ''' <summary>
    ''' When focus leaves, appends a missing % sign. It then drops the last character and multiplies
    ''' by 1 to force a numeric comparison. Example: "150" becomes "150%", then 150 &gt; 99, so the
    ''' user is warned and the text is set to "99%". "50" becomes "50%" and is kept.
    ''' </summary>
    Private Sub ValidatePercentText(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB1.LostFocus
        On Error Resume Next
        Dim x As String = CB1.Text
        If x <> "" Then
            If x Like "*%" = False Then
                CB1.Text = x & "%"
            End If
        End If
        If Strings.Left(CB1.Text, Len(CB1.Text) - 1) * 1 > 99 Then
            MsgBox("比例不能超过99%")
            CB1.Text = "99%"
        End If
    End Sub

    ''' <summary>
    ''' Hover highlighting for the toolbar icons. The icon under the pointer takes dm's
    ''' BackColor and every other icon is reset to bjds's BackColor, so at most one stays
    ''' highlighted. MouseMove fires repeatedly, so this runs many times per hover. Adding an icon
    ''' means adding it to every handler in this group.
    ''' </summary>
    Private Sub ct_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ct.MouseMove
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
    ''' Highlights cx and resets the others, as in the ct handler.
    ''' </summary>
    Private Sub cx_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cx.MouseMove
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
    ''' Highlights hf and resets the other icons.
    ''' </summary>
    Private Sub hf_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles hf.MouseMove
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
    ''' Highlights lj and resets the other icons.
    ''' </summary>
    Private Sub lj_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lj.MouseMove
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
    ''' Highlights tp and resets the other icons.
    ''' </summary>
    Private Sub tp_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tp.MouseMove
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

    ''' <summary>
    ''' Highlights xhx and resets the other icons.
    ''' </summary>
    Private Sub xhx_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xhx.MouseMove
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

    ''' <summary>
    ''' Highlights xt and resets the other icons.
    ''' </summary>
    Private Sub xt_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xt.MouseMove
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

    ''' <summary>
    ''' Highlights zts and resets the other icons.
    ''' </summary>
    Private Sub zts_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zts.MouseMove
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

    ''' <summary>
    ''' Highlights bjs and resets the other icons.
    ''' </summary>
    Private Sub bjs_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bjs.MouseMove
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
    ''' Switches from the rendered view to the raw markup view. dm and sj swap
    ''' visibility, so only the button for the other view is offered. The body markup is then copied
    ''' into Text2 after some fixed substrings are removed.
    ''' </summary>
    Private Sub ShowTextView(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dm.Click
        On Error Resume Next
        dm.Visible = False
        sj.Visible = True
        WebBrowser1.Visible = False
        Text2.Visible = True
        Dim htmltext As String = WebBrowser1.Document.Body.InnerHtml
        htmltext = Replace(htmltext, " style="""" ", "")
        htmltext = Replace(htmltext, " style="" """, "")
        htmltext = Replace(htmltext, " ", "")
        htmltext = Replace(htmltext, " ", "")
        htmltext = Replace(htmltext, "margin:", "")
        htmltext = Replace(htmltext, "padding:", "")
        htmltext = Replace(htmltext, "padding:", "")
        htmltext = Replace(htmltext, "padding:", "")
        htmltext = Replace(htmltext, "font-family:", "")
        ' Takes the first 30 characters, collapses runs of three and then two spaces in that copy,
        ' and replaces every occurrence of the original 30 characters in the whole markup, not
        ' only the prefix.
        Dim bbb As String = Strings.Left(htmltext, 30)
        Dim aaa As String = Replace(Replace(Strings.Left(htmltext, 30), "   ", ""), "  ", "")
        htmltext = Replace(htmltext, bbb, aaa)
        Me.Text2.Text = htmltext
    End Sub

    ''' <summary>
    ''' Reverse switch. Whatever is in Text2, including the user's edits, becomes the body markup of
    ''' the rendered view.
    ''' </summary>
    Private Sub ShowWebView(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sj.Click
        On Error Resume Next
        dm.Visible = True
        sj.Visible = False
        WebBrowser1.Visible = True
        Text2.Visible = False
        Dim abc As String = Text2.Text
        WebBrowser1.Document.Body.InnerHtml = abc
    End Sub

    ''' <summary>
    ''' Opens a new, non-modal 图片 window on each click.
    ''' </summary>
    Private Sub OpenImageForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tp.Click
        On Error Resume Next
        Dim A1 As New 图片
        A1.Show()
    End Sub

    ''' <summary>
    ''' Toggles paragraph markup around the browser selection. Selected markup that contains a
    ''' paragraph tag is unwrapped. Otherwise the selection is wrapped in a paragraph or a div,
    ''' chosen by a count of the markup that comes before it.
    ''' </summary>
    Private Sub ToggleHtmlSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ct.Click
        On Error Resume Next
        Dim htmltext, ext, fill, process, process1 As String
        Dim v1, v2 As Long
        Dim myDoc2 As mshtml.IHTMLDocument2 = WebBrowser1.Document.DomDocument
        Dim mySelection As mshtml.IHTMLSelectionObject = myDoc2.selection()
        ' htmlText is the selection's markup and text is its plain text. Both are read before any
        ' change because pasteHTML replaces the range content.
        Dim out As mshtml.IHTMLTxtRange = WebBrowser1.Document.DomDocument().selection.createRange
        htmltext = out.htmlText
        ext = out.text
        ' The whole body markup is also saved to the Sjund658OY session setting before editing.
        AppSession.SessionSettings.Sjund658OY = WebBrowser1.Document.Body.InnerHtml
        Dim doc As String = AppSession.SessionSettings.Sjund658OY
        If htmltext Like "*<P*" Or htmltext Like "*<p*" Then
            process = Replace(htmltext, "<P", "")
            process = Replace(process, "</P>", "")
            process = Replace(process, "<p", "")
            process = Replace(process, "</p>", "")
            ' Replace changes every place where the selected markup appears in the body, not only
            ' the selection. The edited body is written back, and findText then reselects the same
            ' plain text.
            doc = Replace(doc, htmltext, process)
            WebBrowser1.Document.Body.InnerHtml = doc
            out.findText(ext)
            out.select()
        Else
            ' Splitting on the selected markup gives an upper bound of 1 only when that markup
            ' occurs exactly once. arry(0) is then everything before the selection.
            Dim arry() As String = Split(doc, htmltext)
            If UBound(arry) = 1 Then
                fill = Replace(arry(0), "<p", "")
                fill = Replace(fill, "</p>", "")
                ' v1 is the number of characters removed for "<p" and "</p>", divided by 3.
                ' Storing the quotient in a Long rounds it. Example: "<p>x</p><p>" loses 2+4+2 = 8
                ' characters, 8/3 rounds to 3, and with no div tags v2 = 0, so the paragraph
                ' branch runs.
                v1 = (Len(arry(0)) - Len(fill)) / 3
                process1 = Replace(arry(0), "<div", "")
                process1 = Replace(process1, "</div>", "")
                ' v2 is the same measure for "<div" and "</div>", divided by 4. Example: one
                ' "<div" and one "</div>" remove 10 characters, giving 2.5, which rounds to 2.
                v2 = (Len(arry(0)) - Len(process1)) / 4
                If v1 > v2 Then
                    htmltext = "<p>" & ext & "</p>"
                    ' The selection is replaced by its plain text inside a new paragraph, so
                    ' inline formatting is dropped. Then the body is reread, "Box1" and "Box2" are
                    ' removed, and empty style attributes get a fixed inline style: padding, 10pt,
                    ' justified, indented.
                    out.pasteHTML(htmltext)
                    doc = WebBrowser1.Document.Body.InnerHtml
                    doc = Replace(doc, "Box1", "")
                    doc = Replace(doc, "Box2", "")
                    doc = Replace(doc, "style=""""", "style=""PADDING-RIGHT: 0.19cm; PADDING-LEFT: 0.19cm; FONT-SIZE: 10pt; PADDING-BOTTOM: 0.19cm; WORD-SPACING: 0pt; MARGIN: 0px; LINE-HEIGHT: 130%; PADDING-TOP: 0.19cm; TEXT-ALIGN: justify; TEXT-JUSTIFY: inter-ideograph; FONT-FAMILY: 宋体; text-indent:0.74cm;""")
                    doc = Replace(doc, "style="" """, "style=""PADDING-RIGHT: 0.19cm; PADDING-LEFT: 0.19cm; FONT-SIZE: 10pt; PADDING-BOTTOM: 0.19cm; WORD-SPACING: 0pt; MARGIN: 0px; LINE-HEIGHT: 130%; PADDING-TOP: 0.19cm; TEXT-ALIGN: justify; TEXT-JUSTIFY: inter-ideograph; FONT-FAMILY: 宋体; text-indent:0.74cm;""")
                    WebBrowser1.Document.Body.InnerHtml = doc
                    out.findText(ext)
                    out.select()
                Else
                    ' Selections containing heading or list tags keep their markup inside a div,
                    ' so their structure is not flattened into a paragraph.
                    If htmltext Like "*<h*" Or htmltext Like "*<H*" Or htmltext Like "*<ul*" Or htmltext Like "*<UL*" Then
                        htmltext = "<div>" & htmltext & "</div>"
                    Else
                        htmltext = "<p>" & ext & "</p>"
                    End If
                    out.pasteHTML(htmltext)
                    ' Releases the range. Unlike the branches above, this path does not reselect
                    ' the text.
                    out = Nothing
                End If
            Else
                ' Reached when the selected markup occurs zero times or more than once in the
                ' body. The same div-or-paragraph choice is made without counting tags.
                If htmltext Like "*<h*" Or htmltext Like "*<H*" Or htmltext Like "*<ul*" Or htmltext Like "*<UL*" Then
                    htmltext = "<div>" & htmltext & "</div>"
                Else
                    htmltext = "<p>" & ext & "</p>"
                End If
                out.pasteHTML(htmltext)
                out = Nothing
            End If
        End If
    End Sub
End Class

End Namespace
