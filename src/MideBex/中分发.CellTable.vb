Imports Microsoft.Office.Interop
Namespace MideBex
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 设置单元格内文字的格式：颜色、大小、字体、加粗等
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub 单元格格式D()
        ' Every failing Excel call is skipped and execution goes on with the next statement, so a
        ' failed read leaves the variable holding the value from the previous cell.
        On Error Resume Next
        Dim ElmStr1 As String, NewValue As String, OldValue As String, CellColor1 As String, CellColor2 As String
        Dim colallstr As String, TextColor As String, CIndex2 As String, rgAutoAddress As String, AllRgAddress As String
        Dim boole14 As String, uu As String, t As String, rgname As String, Q1 As String
        Dim RowSpan As Long
        Dim RowSpanStr As String
        Dim Q As Long
        Dim PurStr As String, rgCname As String
        Dim SelRngRow As Long, SelColCount1 As Long, SelRowCount1 As Long, SelRngColumn1 As Long, SelEndCol1 As Long, SelRow1 As Long, SelColumn1 As Long
        Dim UsedColCount As Long
        Dim halfstr As String, strSum As String, FontSizeStr As String, Var As String, FontNameStr As String, boole12 As String
        Dim SelRowCount As Long, SelColCount As Long, SelEndCol As Long, SelRngColumn As Long
        Dim SelStartCol As Long, SelStartRow As Long
        Dim ColSpan As Long
        Dim ColSpanStr As String
        Dim Column As Long
        Dim Hsum As String

        OfficeAddIn.AddInHost.ThisAddIn.Application.Workbooks(_workbookName2).Sheets(_sheetName2).Unprotect()
        ' Application.Range resolves against the active sheet. Selecting the range lets the next
        ' lines read its first row, first column and size from Selection.
        OfficeAddIn.AddInHost.ThisAddIn.Application.Range(_rangeAddress).Select()
        UsedColCount = OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveSheet.UsedRange.Column + OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveSheet.UsedRange.Cells.Columns.Count - 1
        SelStartCol = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column
        SelStartRow = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row
        SelColCount = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
        SelRowCount = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
        ' A whole-row selection reports more columns than any sheet uses, so the end is cut to the
        ' used range's last column: used columns 1 to 10 give an end of 10.
        If (SelColCount > 65532) Then
            SelEndCol = UsedColCount
        Else
            SelEndCol = SelStartCol + SelColCount - 1
        End If
        ' Despite its name, SelRngColumn is the selection's last row index: start row 2 with 5
        ' rows gives 6.
        SelRngColumn = SelStartRow + SelRowCount - 1
        AllRgAddress = ""
        rgAutoAddress = ""
        ' Cleared first so an unmatched key leaves an empty result rather than the previous run's
        ' text.
        SharedState.MailSettings.Result = ""
        ' The index runs over the selection's rows; the key is in its first column.
        For SelRngRow = SelStartRow To SelRngColumn
            ' Runs only when a key is set and this cell's value equals it.
            If Not SharedState.MailSettings.EmptyValue = "" And OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(SelRngRow, SelStartCol).Value = SharedState.MailSettings.EmptyValue Then
                ' Selecting a cell in a merged area selects the whole area, so the counts below
                ' give the key's merged span, and Q walks every row of it.
                OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(SelRngRow, SelStartCol).Select()
                SelRow1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row
                SelColumn1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column
                SelRowCount1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
                SelColCount1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
                SelRngColumn1 = SelRow1 + SelRowCount1 - 1
                SelEndCol1 = SelColumn1 + SelColCount1 - 1
                AllRgAddress = ""
                rgAutoAddress = ""
                SharedState.MailSettings.Result = ""

                For Q = SelRow1 To SelRngColumn1
                    ' Starts one past the key's column, which skips the key itself, and ends at the
                    ' selection's last column.
                    For Column = SelStartCol + 1 To SelEndCol
                        ' Selected again so that Selection reports this cell's merged area, which
                        ' gives the spans below.
                        OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Select()
                        Var = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Value
                        If Var <> "" Then
                            RowSpan = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
                            ColSpan = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
                            ' Span tokens appear only for merges: a cell merged over 2 rows and 3
                            ' columns yields "J3F2" after the colour tokens.
                            If (RowSpan > 1) Then
                                RowSpanStr = "F" + CStr(RowSpan)
                            Else
                                RowSpanStr = ""
                            End If
                            If (ColSpan > 1) Then
                                ColSpanStr = "J" + CStr(ColSpan)
                            Else
                                ColSpanStr = ""
                            End If

                            ' Left gives "E". Right and every other alignment give "D".
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).HorizontalAlignment = Excel.Constants.xlLeft Then
                                halfstr = "E"
                            Else
                                If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).HorizontalAlignment = Excel.Constants.xlRight Then
                                    halfstr = "D"
                                Else
                                    halfstr = "D"
                                End If
                            End If

                            ' Top gives "G". Centre and all other vertical alignments give "H".
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).VerticalAlignment = Excel.Constants.xlTop Then
                                Hsum = "G"
                            Else
                                If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).VerticalAlignment = Excel.Constants.xlCenter Then
                                    Hsum = "H"
                                Else
                                    Hsum = "H"
                                End If
                            End If

                            CellColor1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Interior.ColorIndex
                            ' The ColorIndex text is used as a range reference. That cell's value
                            ' has "1" appended and is cut to six characters, so "ABC" gives "ABC1"
                            ' and "FF0000" stays "FF0000".
                            ElmStr1 = Strings.Left(OfficeAddIn.AddInHost.ThisAddIn.Application.Application.Range(CellColor1) & "1", 6)
                            NewValue = "R" & ElmStr1 & "Q"
                            CellColor2 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Borders.ColorIndex
                            boole14 = "U" + Strings.Left(OfficeAddIn.AddInHost.ThisAddIn.Application.Application.Range(CellColor2) & "1", 6)
                            ' Cell-level tokens in fixed order: background, border, column span,
                            ' row span, horizontal alignment, vertical alignment.
                            colallstr = NewValue & boole14 & ColSpanStr & RowSpanStr & halfstr & Hsum

                            ' Each style has an opening marker before the text and a closing
                            ' marker after it. The closing markers are written in reverse order so
                            ' they nest: bold, italic, underlined "hi" becomes "BXUhiYTJ".
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Font.Bold = True Then
                                uu = "B"
                                t = "J"
                            Else
                                uu = ""
                                t = ""
                            End If

                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Font.Italic = True Then
                                rgname = "X"
                                Q1 = "T"
                            Else
                                rgname = ""
                                Q1 = ""
                            End If

                            ' Only an underline value above 1 counts. xlUnderlineStyleNone is
                            ' -4142 and gives no markers.
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Font.Underline > 1 Then
                                PurStr = "U"
                                rgCname = "Y"
                            Else
                                PurStr = ""
                                rgCname = ""
                            End If

                            ' The size is wrapped as "X…Q", so 11 becomes "X11Q". The font name
                            ' follows it unwrapped.
                            FontSizeStr = "X" & OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Font.Size & "Q"
                            CIndex2 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Font.Name
                            ' Like "" matches only an empty string, so any non-empty font name is
                            ' kept.
                            If Not CIndex2 Like "" Then
                                FontNameStr = CIndex2
                            Else
                                FontNameStr = ""
                            End If

                            TextColor = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Font.ColorIndex
                            If Var = "" Then
                                TextColor = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(Q, Column).Interior.ColorIndex
                            End If
                            ' The text colour is looked up the same way as the background and
                            ' wrapped as "BS…B".
                            boole12 = "BS" & Strings.Left(OfficeAddIn.AddInHost.ThisAddIn.Application.Application.Range(TextColor) & "1", 6) & "B"

                            ' Cell text token order: size, font name, colour, opening style
                            ' markers, text, closing markers.
                            OldValue = FontSizeStr + FontNameStr + boole12 + uu + rgname + PurStr + Var + rgCname + Q1 + t
                            strSum = colallstr + OldValue
                        Else
                            ' Empty cells add nothing, so they leave no gap in the row's string.
                            strSum = ""
                        End If
                        AllRgAddress = AllRgAddress & strSum

                    Next Column

                    ' Each row with any content is wrapped as "Z…QJ". Rows whose cells are all
                    ' empty are dropped.
                    If AllRgAddress <> "" Then
                        rgAutoAddress = rgAutoAddress & "Z" & AllRgAddress & "QJ"
                    End If

                    ' Reset so the next row builds its own string.
                    AllRgAddress = ""

                Next Q

                ' Only the text built for this first match is stored. Exit For ends the search, so
                ' later equal keys are ignored.
                SharedState.MailSettings.Result = rgAutoAddress

                Exit For
            End If

            ' Reached only when no match has exited the loop earlier. At the last index the key is
            ' appended to the log with "没有找到!" and a carriage return, so repeated calls build one
            ' line per missing key.
            If SelRngRow = SelRngColumn And rgAutoAddress = "" Then
                SharedState.MailSettings.ErrorLog = SharedState.MailSettings.ErrorLog & SharedState.MailSettings.EmptyValue & "没有找到!" + Chr(13)
            End If

        Next SelRngRow

    End Sub
End Class
End Namespace
