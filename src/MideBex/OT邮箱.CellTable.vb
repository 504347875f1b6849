Imports Microsoft.Office.Interop
Imports OfficeAddIn
Imports SharedState

Namespace MideBex
Partial Public Class OT邮箱
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds MailSettings.Result from the stored range. It scans the range's first column for
    ''' MailSettings.EmptyValue and treats the matched key cell's merged height as a block. For each
    ''' block row it emits one &lt;TR&gt; holding a tagged entry for every non-empty cell to the
    ''' right of the key column.
    ''' </summary>
    Public Sub 单元格格式D()
        ' Any failing COM call is skipped and the next statement runs, so a tag whose assignment
        ' fails keeps the value it had for the previous cell.
        On Error Resume Next
        AddInHost.ThisAddIn.Application.Workbooks(_workbookName2).Sheets(_sheetName2).Activate()
        AddInHost.ThisAddIn.Application.Range(_cellAddress).Select()
        Dim backColorValue As String, fontColorText As String, fontValue As String, verticalTag As String, cellStyle As String, textColorValue As String, fontName As String, tableHtml As String
        Dim rowHtml As String, backColorTag As String, fontColorTag As String, boldTag2 As String, boldTag As String, italicTag2 As String, italicTag As String
        Dim mergeRows As Long, rowSpanTag As String, cellRow As Long, underlineTag2 As String, underlineTag As String
        Dim rowIndex As Long, blockColumnCount As Long, blockRowCount As Long, blockEndRow As Long, blockEndColumn As Long, blockRow As Long, blockColumn As Long
        ' Rows(2).row always yields 2.
        Dim headerRow As Long = AddInHost.ThisAddIn.Application.ActiveSheet.Rows(2).row '标题行
        Dim horizontalTag As String, cellHtml As String, positionTag As String, cellText As String, cellFormat As String, fontNameTag As String, textColorTag As String
        Dim selColumnCount As Long, selRowCount As Long, endRow As Long, endColumn As Long
        Dim mergeColumns As Long, colSpanTag As String, cellColumn As Long
        Dim startRow As Long = AddInHost.ThisAddIn.Application.Selection.row
        Dim startColumn As Long = AddInHost.ThisAddIn.Application.Selection.column
        selRowCount = AddInHost.ThisAddIn.Application.Selection.Rows.Count
        selColumnCount = AddInHost.ThisAddIn.Application.Selection.Columns.Count
        ' Very tall selections are cut off at row 2. For example, an entire column selected from
        ' row 1 has 1,048,576 rows, so only rows 1 and 2 are scanned.
        If selRowCount > 65532 Then
            endRow = headerRow
        Else
            endRow = startRow + selRowCount - 1
        End If
        endColumn = startColumn + selColumnCount - 1
        rowHtml = ""
        tableHtml = ""
        ' Cleared up front so that a run with no match leaves Result empty.
        MailSettings.Result = ""
        For rowIndex = startRow To endRow
            ' VB's And does not short-circuit, so the key cell is read even when EmptyValue is
            ' empty.
            If MailSettings.EmptyValue <> "" And AddInHost.ThisAddIn.Application.Cells(rowIndex, startColumn).Value = MailSettings.EmptyValue Then
                ' Selecting a cell inside a merged range makes Selection the whole merge area. If
                ' the key cell is merged over A5:A7, blockRow is 5, blockRowCount is 3 and
                ' blockEndRow is 7, so rows 5 to 7 are emitted.
                AddInHost.ThisAddIn.Application.Cells(rowIndex, startColumn).Select()
                blockRow = AddInHost.ThisAddIn.Application.Selection.row
                blockColumn = AddInHost.ThisAddIn.Application.Selection.column
                blockRowCount = AddInHost.ThisAddIn.Application.Selection.Rows.count
                blockColumnCount = AddInHost.ThisAddIn.Application.Selection.Columns.count
                blockEndRow = blockRow + blockRowCount - 1
                blockEndColumn = blockColumn + blockColumnCount - 1
                rowHtml = ""
                tableHtml = ""
                MailSettings.Result = ""
                For cellRow = blockRow To blockEndRow
                    ' Columns run from just right of the key column to the right edge of the
                    ' original selection.
                    For cellColumn = startColumn + 1 To endColumn
                        ' The cell is selected so that Selection reports its merge area, which the
                        ' span counts below read.
                        AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Select()
                        cellText = AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Value
                        ' Only the top-left cell of a merged range holds the value, so each merge
                        ' is emitted once. If B5:C6 is merged, cell (5,2) gets "/C2/R2" and the
                        ' other three cells add nothing.
                        If cellText <> "" Then
                            mergeRows = AddInHost.ThisAddIn.Application.Selection.Rows.Count
                            mergeColumns = AddInHost.ThisAddIn.Application.Selection.Columns.Count
                            ' Span tags are added only when a count exceeds 1, so a single cell
                            ' carries no span tag.
                            If mergeRows > 1 Then
                                rowSpanTag = "/R" + CStr(mergeRows)
                            Else
                                rowSpanTag = ""
                            End If
                            If mergeColumns > 1 Then
                                colSpanTag = "/C" + CStr(mergeColumns)
                            Else
                                colSpanTag = ""
                            End If
                            ' The alignment codes each choose a fixed tag, and any other value
                            ' falls back to the "X" variant. The vertical test below works the
                            ' same way.
                            If AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).HorizontalAlignment = Excel.Constants.xlLeft Then
                                horizontalTag = "/WD白色"
                            Else
                                If AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).HorizontalAlignment = Excel.Constants.xlRight Then
                                    horizontalTag = "/WD黒色"
                                Else
                                    horizontalTag = "/WX背景色"
                                End If
                            End If
                            If AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).VerticalAlignment = Excel.Constants.xlTop Then
                                verticalTag = "/FD赤色"
                            Else
                                If AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).VerticalAlignment = Excel.Constants.xlCenter Then
                                    verticalTag = "/FD黄色"
                                Else
                                    verticalTag = "/FX文字色"
                                End If
                            End If
                            fontValue = AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Font.Color
                            ' The font colour's text is passed to Evaluate and suffixed with
                            ' "!Color". Only the first six characters are kept.
                            fontColorText = Strings.Left(AddInHost.ThisAddIn.Application.Application.Evaluate(fontValue) & "!Color", 6)
                            fontColorTag = "/FC" & fontColorText & "字体颜色"
                            backColorValue = AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Interior.ColorIndex
                            ' The colour index is evaluated and cut to six characters, and a space
                            ' separates it from the label.
                            backColorTag = "/BC" & Strings.Left(AddInHost.ThisAddIn.Application.Application.Evaluate(backColorValue) & "", 6) & " 背景色"
                            ' The style part ends in "<D>", and the cell's content part that
                            ' follows ends in "<C>".
                            cellStyle = fontColorTag + backColorTag + colSpanTag + rowSpanTag + horizontalTag + verticalTag + "<D>"
                            ' Bold, italic and underline each set an opening tag and a closing
                            ' tag. The closing tags are placed after the text in reverse order, so
                            ' the pairs nest.
                            If AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Font.Bold = True Then
                                boldTag = "/B加粗"
                                boldTag2 = "/B粗体加粗"
                            Else
                                boldTag = ""
                                boldTag2 = ""
                            End If
                            If AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Font.Italic = True Then
                                italicTag = "/UN下划线"
                                italicTag2 = "/UN双下划线"
                            Else
                                italicTag = ""
                                italicTag2 = ""
                            End If
                            ' Underline values above 1 select the "/HAL" and "/HAC" pair.
                            If AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Font.Underline > 1 Then
                                underlineTag = "/HAL左对齐"
                                underlineTag2 = "/HAC中央对齐"
                            Else
                                underlineTag = ""
                                underlineTag2 = ""
                            End If
                            ' The row number comes from the cell's merge area, which for an
                            ' emitted cell starts at cellRow.
                            positionTag = "/RO" & AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Mergearea.row & "/CO"
                            fontName = AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).font.Name
                            ' In a VB Like pattern, * matches any run of characters and braces are
                            ' plain characters. Only font names containing that brace sequence are
                            ' left without a "/FN" tag.
                            If (fontName Like "*{*Font}{*int}{*ant}*") = False Then
                                fontNameTag = "/FN" + fontName + ""
                            Else
                                fontNameTag = ""
                            End If
                            textColorValue = AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Font.ColorIndex
                            If cellText = ("") Then
                                textColorValue = AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn).Interior.ColorIndex
                            End If
                            ' The font colour index is evaluated and truncated to six characters,
                            ' as with the other colour tags.
                            textColorTag = "/ST" & Strings.Left(AddInHost.ThisAddIn.Application.Application.Evaluate(textColorValue) & "", 6) & ""
                            cellFormat = positionTag & fontNameTag & textColorTag & boldTag & italicTag & underlineTag & cellText & underlineTag2 & italicTag2 & boldTag2 & "<C>"
                            cellHtml = cellStyle & cellFormat & ""
                        Else
                            cellHtml = ""
                        End If
                        ' Empty cells add an empty string, so the row keeps only its emitted cells
                        ' in column order.
                        rowHtml = rowHtml & cellHtml
                    Next
                    ' A block row whose cells were all empty produces no <TR>.
                    If rowHtml <> "" Then
                        tableHtml = tableHtml + "<TR>" + rowHtml + "</TR>"
                    End If
                    rowHtml = ""
                Next
                ' Only the first matching row is used, and Exit For ends the scan at once.
                MailSettings.Result = tableHtml
                Exit For
            End If
            ' On the selection's last row with nothing matched, appends the sought value and a
            ' newline to ErrorLog, so repeated runs build up one line per logged value.
            If rowIndex = endRow And tableHtml = "" Then
                MailSettings.ErrorLog = MailSettings.ErrorLog & MailSettings.EmptyValue & vbNewLine
            End If
        Next rowIndex
    End Sub
End Class
End Namespace
