Imports System.Security.Permissions
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing
Namespace MideBex
Partial Public Class EX邮箱
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The workbook name, sheet name and range address used to bring the source sheet forward and
    ''' re-select the range before a search.
    ''' </summary>
    Dim _workbookName As String
    Dim _sheetName As String
    Dim ThirdBuffer As String
    ''' <summary>
    ''' Searches the key column for the text in SharedState.MailSettings.EmptyValue and stores the
    ''' matching row in MailSettings.Result as HTML table rows. On Error Resume Next means any
    ''' failing Excel call is skipped and the run goes on.
    ''' </summary>
    Sub 单元格格式D()
        On Error Resume Next
        OfficeAddIn.AddInHost.ThisAddIn.Application.Workbooks(_workbookName).Sheets(_sheetName).Activate()
        OfficeAddIn.AddInHost.ThisAddIn.Application.Range(ThirdBuffer).Select()

        Dim brd3, bgcolor, w, i, h, g, tdHead, boldOn, boldOff, italicOn, italicOff, y, z, txt As String
        Dim brd1, brd2 As Long
        Dim b1b As String
        Dim b2b As Long
        Dim b3b As String
        Dim b4b As Long, b5b As String
        Dim underOn, underOff, cellHtml, fontHead, fontHtml, sizeAttr, colorAttr, fontSize, fontColor As String
        Dim b1, b2, b3, b4, b5, b6, b7, b8, b9, b10, b11, b12, b13, b14, b15 As Long
        ' This is the used range's last row. It bounds the search only when the whole column is
        ' selected.
        b14 = OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveSheet.UsedRange.Row + OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveSheet.UsedRange.EntireRow.Rows.Count - 1
        b1 = SharedState.MailSettings.CurrentRow
        ' A CurrentRow below 1 starts the search at row 1.
        If SharedState.MailSettings.CurrentRow < 1 Then b1 = 1
        ' The first selected column is the key column searched on each row. The selection's width
        ' sets the last column that is turned into HTML.
        b13 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column
        b7 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
        b6 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
        ' A selection of more than 65532 rows is treated as whole columns, so the search stops at
        ' the used range. Otherwise it covers the selected rows from b1 on. For example,
        ' CurrentRow 5 and 3 selected rows give rows 5 to 7.
        If b7 > 65532 Then
            b9 = b14
        Else
            b9 = b1 + b7 - 1
        End If
        b12 = b13 + b6 - 1
        z = ""
        y = ""
        ' Result is cleared first, so a key that is not found leaves it empty.
        SharedState.MailSettings.Result = ""
        For b3 = b1 To b9
            ' An empty key never matches. The cell's displayed text is compared, not its value.
            If SharedState.MailSettings.EmptyValue <> "" And OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b3, b13).Text = SharedState.MailSettings.EmptyValue Then
                ' In ContinueMode "1", the next search starts below the matched row.
                If SharedState.MailSettings.ContinueMode = "1" Then SharedState.MailSettings.CurrentRow = b3 + 1
                ' Selecting the one matched cell makes Selection that cell's merge area, so only its
                ' rows are rendered.
                OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b3, b13).Select()
                b8 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row
                b11 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column
                b4 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
                b5 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
                b2 = b8 + b4 - 1
                b10 = b11 + b5 - 1
                z = ""
                y = ""
                SharedState.MailSettings.Result = ""
                b2b = 0
                ' When Check8 is checked, one more column after the key column is skipped.
                If Check8.Checked = True Then b2b = 1

                For b4b = b8 To b2
                    ' The key column is never output. With columns 2 to 6 selected, columns 3 to 6
                    ' are rendered, or 4 to 6 when Check8 is checked.
                    For b15 = b13 + 1 + b2b To b12
                        OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Select()
                        txt = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Text
                        ' The covered cells of a merged area add no <td>; a blank cell of its own
                        ' does, so later cells keep their columns in the HTML row.
                        If txt <> "" Or (OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row = b4b And OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column = b15) Then
                            brd1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Borders.Weight
                            brd2 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Borders.ThemeColor
                            ' Border weight and theme colour become style text only when they are
                            ' above 1.
                            If brd1 > 1 Then
                                b1b = "border-width:" & CStr(brd1) & "px;"
                            Else
                                b1b = ""
                            End If
                            If brd2 > 1 Then
                                b3b = "border-color:" & CStr(brd2) & ";"
                            Else
                                b3b = ""
                            End If
                            ' Left and right stay, and anything else maps to center. Vertically,
                            ' top stays, center maps to middle, and anything else to bottom.
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).HorizontalAlignment = Excel.Constants.xlLeft Then
                                brd3 = "left"
                            ElseIf OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).HorizontalAlignment = Excel.Constants.xlRight Then
                                brd3 = "right"
                            Else
                                brd3 = "center"
                            End If
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).VerticalAlignment = Excel.Constants.xlTop Then
                                b5b = "top"
                            ElseIf OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).VerticalAlignment = Excel.Constants.xlCenter Then
                                b5b = "middle"
                            Else
                                b5b = "bottom"
                            End If
                            bgcolor = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Interior.Color
                            ' Excel's Dec2Hex gives the colour in hex, blue-green-red; it becomes
                            ' HTML's red-green-blue, so 65280 gives "FF00" and then "00FF00".
                            w = ValleVan.网页色(CObj(OfficeAddIn.AddInHost.ThisAddIn.Application.Application).Dec2Hex(bgcolor))
                            i = "<td style=" & Chr(34) & "background:#" & w & ";"
                            h = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Font.Color
                            g = "color:#" & ValleVan.网页色(CObj(OfficeAddIn.AddInHost.ThisAddIn.Application.Application).Dec2Hex(h)) & ";"
                            tdHead = i & g & b3b & b1b & "text-align:" & brd3 & ";vertical-align:" & b5b & Chr(34) & ">"
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Font.Bold = True Then
                                boldOn = "<b>"
                                boldOff = "</b>"
                            Else
                                boldOn = ""
                                boldOff = ""
                            End If
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Font.Italic = True Then
                                italicOn = "<i>"
                                italicOff = "</i>"
                            Else
                                italicOn = ""
                                italicOff = ""
                            End If
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Font.Underline > 1 Then
                                underOn = "<u>"
                                underOff = "</u>"
                            Else
                                underOn = ""
                                underOff = ""
                            End If
                            fontHead = "<font face=" & Chr(34) & OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Font.Name & Chr(34)
                            fontSize = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Font.Size
                            ' A font size of exactly "9" gets no font-size style.
                            If Not fontSize Like "9" Then
                                sizeAttr = " style=" & Chr(34) & "font-size:" & fontSize & "pt" & Chr(34)
                            Else
                                sizeAttr = ""
                            End If
                            fontColor = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Font.Color
                            ' For a cell whose text is only that single wide space, the font
                            ' colour is taken from the fill. The space is then drawn in the
                            ' background colour.
                            If txt = "　" Then fontColor = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(b4b, b15).Interior.Color
                            colorAttr = " color=" & Chr(34) & "#" & ValleVan.网页色(CObj(OfficeAddIn.AddInHost.ThisAddIn.Application.Application).Dec2Hex(fontColor)) & Chr(34) & ">"
                            fontHtml = fontHead & sizeAttr & colorAttr & boldOn & italicOn & underOn & txt & underOff & italicOff & boldOff & "</font>"
                            cellHtml = tdHead & fontHtml & "</td>"
                        Else
                            cellHtml = ""
                        End If
                        z = z & cellHtml
                    Next
                    ' A row whose cells were all empty adds no <tr>.
                    If z <> "" Then y = y & "<tr>" & z & "</tr>"
                    z = ""
                Next
                SharedState.MailSettings.Result = y
                ' Only the first matching row is used.
                Exit For
            End If
            ' A key that is still unmatched on the last searched row is added to ErrorLog,
            ' followed by a line break. A match on that last row exits through Exit For, so it is
            ' never logged.
            If b3 = b9 And y = "" Then SharedState.MailSettings.ErrorLog = SharedState.MailSettings.ErrorLog & SharedState.MailSettings.EmptyValue & vbCrLf
        Next

    End Sub
End Class
End Namespace
