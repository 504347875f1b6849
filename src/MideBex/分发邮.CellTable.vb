Imports Microsoft.Office.Interop
Imports StringResources

Namespace MideBex
    Partial Public Class 分发邮
        Inherits Form

        ''' <summary>
        ''' Builds the mail text for one keyed block: it selects the configured range, scans that
        ''' selection's first column for SharedState.MailSettings.EmptyValue, and turns the matching
        ''' block into markup in SharedState.MailSettings.Result. It needs _workbookName, _sheetName
        ''' and _cellAddress to be set before it is called.
        ''' </summary>
        Public Sub 单元格格式D()
            ' Any failing COM call is skipped and the routine keeps going. A failed assignment
            ' leaves its variable at its previous or default value, for example 0 for a Long, so
            ' bad input yields partial or empty text rather than an exception.
            On Error Resume Next
            ' The Range call on the next line is not qualified by a sheet, so the sheet it
            ' addresses depends on the state after this call on the named sheet; keep these two
            ' steps in this order.
            CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Workbooks(_workbookName).Sheets(_sheetName), StringLookup.wVdcdL3He5(145012), CallType.Method)
            OfficeAddIn.AddInHost.ThisAddIn.Application.Range(_cellAddress).Select()
            Dim secondValue, firstPart, firstValue, verticalText, cellStart, fourthValue, thirdValue, blockText, rowText, secondText, firstText, styleOneClose, styleOneOpen, styleTwoClose, styleTwoOpen As String
            Dim spanRows As Long
            Dim spanRowsText As String
            Dim cellRow As Long
            Dim styleThreeClose, styleThreeOpen As String
            Dim rowIndex, areaColumns, areaRows, areaLastRow, areaLastColumn, areaRow, areaColumn As Long
            ' This value is only used as the last row when the selection is very tall, so a
            ' whole-column selection is not walked to the bottom of the sheet.
            Dim usedLimit As Long = CLng(CallByName(CallByName(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveSheet, StringLookup.wVdcdL3He5(145032), CallType.Get), StringLookup.wVdcdL3He5(145054), CallType.Get), StringLookup.wVdcdL3He5(145076), CallType.Get), StringLookup.wVdcdL3He5(145088), CallType.Get))
            Dim horizontalText, cellMarkup, prefixText, cellValue, contentText, thirdText, fourthText As String
            Dim columnCount, rowCount, lastRow, lastColumn As Long
            ' The start row and column and the size are read from the Selection made from
            ' _cellAddress, so that range defines the table being scanned.
            Dim firstRow As Long = CLng(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145102), CallType.Get))
            Dim firstColumn As Long = CLng(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145112), CallType.Get))
            rowCount = CLng(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145128), CallType.Get), StringLookup.wVdcdL3He5(145140), CallType.Get))
            columnCount = CLng(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145154), CallType.Get), StringLookup.wVdcdL3He5(145172), CallType.Get))
            ' Any selection taller than 65532 rows, such as a full column, stops at usedLimit. A
            ' 10-row selection starting at row 5 gives lastRow = 5 + 10 - 1 = 14.
            If rowCount > 65532 Then
                lastRow = usedLimit
            Else
                lastRow = firstRow + rowCount - 1
            End If
            lastColumn = firstColumn + columnCount - 1
            rowText = ""
            blockText = ""
            ' Result is cleared at the start, so if no key row is found the caller sees an empty
            ' string and not the previous run's text.
            SharedState.MailSettings.Result = "" '开头清空一下
            Dim spanColumns As Long
            Dim spanColumnsText As String
            Dim cellColumn As Long
            ' Only the selection's first column is tested for the key. The other columns of the
            ' selection are read only after a match.
            For rowIndex = firstRow To lastRow
                ' An empty EmptyValue disables matching entirely, so no block is ever built. The
                ' cell's value is compared as an object against the configured string.
                If SharedState.MailSettings.EmptyValue <> "" And CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(rowIndex, firstColumn), StringLookup.wVdcdL3He5(145186), CallType.Get) = SharedState.MailSettings.EmptyValue Then
                    CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(rowIndex, firstColumn), StringLookup.wVdcdL3He5(145198), CallType.Method)
                    ' The block bounds are taken from the Selection after the call on the key
                    ' cell, so the rows scanned are those the Selection then covers, which may be
                    ' more than the single key row.
                    areaRow = CLng(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145214), CallType.Get))
                    areaColumn = CLng(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145224), CallType.Get))
                    areaRows = CLng(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145240), CallType.Get), StringLookup.wVdcdL3He5(145252), CallType.Get))
                    areaColumns = CLng(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145266), CallType.Get), StringLookup.wVdcdL3He5(145284), CallType.Get))
                    ' For example, areaRow 8 with areaRows 3 gives areaLastRow = 10, so rows 8 to
                    ' 10 are converted.
                    areaLastRow = areaRow + areaRows - 1
                    areaLastColumn = areaColumn + areaColumns - 1
                    rowText = "" '先清空一下内容
                    blockText = "" '先清空一下内容
                    SharedState.MailSettings.Result = ""
                    For cellRow = areaRow To areaLastRow
                        ' The key column itself is excluded. The columns run from the one after
                        ' firstColumn to the selection's last column, whatever width the block
                        ' has.
                        For cellColumn = firstColumn + 1 To lastColumn
                            ' The span counts on the next lines are read from the Selection, so
                            ' this call on the cell must come before them.
                            CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(145298), CallType.Method)
                            cellValue = CStr(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(145314), CallType.Get))
                            ' Empty cells add no markup. A row whose cells are all empty therefore
                            ' adds nothing at the check after the column loop.
                            If cellValue <> "" Then
                                spanRows = CLng(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145326), CallType.Get), StringLookup.wVdcdL3He5(145338), CallType.Get))
                                spanColumns = CLng(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Selection, StringLookup.wVdcdL3He5(145352), CallType.Get), StringLookup.wVdcdL3He5(145370), CallType.Get))
                                ' A span of 1 adds no attribute text, so only multi-row or
                                ' multi-column cells carry span markup.
                                If spanRows > 1 Then
                                    spanRowsText = StringLookup.wVdcdL3He5(145384) & spanRows
                                Else
                                    spanRowsText = ""
                                End If
                                If spanColumns > 1 Then
                                    spanColumnsText = StringLookup.wVdcdL3He5(145404) & spanColumns
                                Else
                                    spanColumnsText = ""
                                End If
                                ' Each alignment property is compared against two fixed codes. Any
                                ' other value falls to the third text, so there is always exactly
                                ' one horizontal and one vertical piece.
                                If CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(145424), CallType.Get) = Excel.Constants.xlLeft Then
                                    horizontalText = StringLookup.wVdcdL3He5(145466)
                                ElseIf CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(145494), CallType.Get) = Excel.Constants.xlRight Then
                                    horizontalText = StringLookup.wVdcdL3He5(145536)
                                Else
                                    horizontalText = StringLookup.wVdcdL3He5(145566)
                                End If
                                If CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(145598), CallType.Get) = Excel.Constants.xlTop Then
                                    verticalText = StringLookup.wVdcdL3He5(145636)
                                ElseIf CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(145664), CallType.Get) = Excel.Constants.xlCenter Then
                                    verticalText = StringLookup.wVdcdL3He5(145702)
                                Else
                                    verticalText = StringLookup.wVdcdL3He5(145736)
                                End If
                                firstValue = CStr(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(145770), CallType.Get), StringLookup.wVdcdL3He5(145788), CallType.Get))
                                ' The application-level lookup result is joined to a fixed string
                                ' and cut with Left to six characters, so this field is never
                                ' longer than six characters whatever the lookup returns.
                                firstPart = Strings.Left(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Application, StringLookup.wVdcdL3He5(145802), CallType.Get, firstValue) & StringLookup.wVdcdL3He5(145820), 6)
                                firstText = StringLookup.wVdcdL3He5(145834) & firstPart & StringLookup.wVdcdL3He5(145888)
                                secondValue = CStr(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(145902), CallType.Get), StringLookup.wVdcdL3He5(145922), CallType.Get))
                                secondText = StringLookup.wVdcdL3He5(145936) & Strings.Left(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Application, StringLookup.wVdcdL3He5(145964), CallType.Get, secondValue) & StringLookup.wVdcdL3He5(145982), 6) & StringLookup.wVdcdL3He5(145996)
                                cellStart = firstText & secondText & spanColumnsText & spanRowsText & horizontalText & verticalText & StringLookup.wVdcdL3He5(146002)
                                ' Each true flag adds an open and close pair around the value.
                                ' When the flag is false, both are empty strings and the value is
                                ' left unwrapped.
                                If CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(146008), CallType.Get), StringLookup.wVdcdL3He5(146020), CallType.Get) = True Then
                                    styleOneOpen = StringLookup.wVdcdL3He5(146032)
                                    styleOneClose = StringLookup.wVdcdL3He5(146042)
                                Else
                                    styleOneOpen = ""
                                    styleOneClose = ""
                                End If
                                If CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(146054), CallType.Get), StringLookup.wVdcdL3He5(146066), CallType.Get) = True Then
                                    styleTwoOpen = StringLookup.wVdcdL3He5(146082)
                                    styleTwoClose = StringLookup.wVdcdL3He5(146092)
                                Else
                                    styleTwoOpen = ""
                                    styleTwoClose = ""
                                End If
                                ' This style is applied only when the property is greater than 1.
                                ' A value of 0 or 1 leaves the cell text unwrapped.
                                If CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(146104), CallType.Get), StringLookup.wVdcdL3He5(146116), CallType.Get) > 1 Then
                                    styleThreeOpen = StringLookup.wVdcdL3He5(146138)
                                    styleThreeClose = StringLookup.wVdcdL3He5(146148)
                                Else
                                    styleThreeOpen = ""
                                    styleThreeClose = ""
                                End If
                                prefixText = StringLookup.wVdcdL3He5(146160) & CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(146210), CallType.Get), StringLookup.wVdcdL3He5(146222), CallType.Get) & StringLookup.wVdcdL3He5(146234)
                                thirdValue = CStr(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(146244), CallType.Get), StringLookup.wVdcdL3He5(146256), CallType.Get))
                                ' When the value matches the Like pattern, the whole attribute is
                                ' dropped instead of being written with that value.
                                If Not thirdValue Like StringLookup.wVdcdL3He5(146268) Then
                                    thirdText = StringLookup.wVdcdL3He5(146278) & thirdValue & StringLookup.wVdcdL3He5(146308)
                                Else
                                    thirdText = ""
                                End If
                                fourthValue = CStr(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(146314), CallType.Get), StringLookup.wVdcdL3He5(146326), CallType.Get))
                                ' For this one fixed cell value, fourthValue is replaced by a
                                ' second property's value before being formatted. All other cells
                                ' keep the first reading.
                                If cellValue = StringLookup.wVdcdL3He5(146340) Then
                                    fourthValue = CStr(CallByName(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(cellRow, cellColumn), StringLookup.wVdcdL3He5(146352), CallType.Get), StringLookup.wVdcdL3He5(146372), CallType.Get))
                                End If
                                ' Same six-character rule as the earlier colour fields: the lookup
                                ' result plus a fixed string, truncated by Left.
                                fourthText = StringLookup.wVdcdL3He5(146386) & Strings.Left(CallByName(OfficeAddIn.AddInHost.ThisAddIn.Application.Application, StringLookup.wVdcdL3He5(146404), CallType.Get, fourthValue) & StringLookup.wVdcdL3He5(146422), 6) & StringLookup.wVdcdL3He5(146436)
                                ' The openers are applied in the order one, two, three and the
                                ' closers in the order three, two, one, so the tags nest correctly
                                ' around cellValue. Keep both orders mirrored when adding a style.
                                contentText = prefixText & thirdText & fourthText & styleOneOpen & styleTwoOpen & styleThreeOpen & cellValue & styleThreeClose & styleTwoClose & styleOneClose & StringLookup.wVdcdL3He5(146444)
                                cellMarkup = cellStart & contentText & StringLookup.wVdcdL3He5(146462)
                            Else
                                cellMarkup = ""
                            End If
                            rowText = rowText & cellMarkup
                        Next
                        If rowText <> "" Then
                            ' Each row that produced any cell markup is wrapped in fixed row open
                            ' and close strings before it is appended to the block.
                            blockText = blockText & StringLookup.wVdcdL3He5(146476) & rowText & StringLookup.wVdcdL3He5(146488)
                        End If
                        ' rowText is reset after every row, so cells never carry over into the
                        ' next row's wrapper.
                        rowText = ""
                    Next
                    ' Exit For stops at the first matching key row, so later rows holding the same
                    ' key are ignored and Result holds only this block.
                    SharedState.MailSettings.Result = blockText
                    Exit For
                End If
                ' ErrorLog is appended to, never replaced, so messages from repeated calls
                ' accumulate. Each message is the key followed by a fixed looked-up suffix.
                If rowIndex = lastRow And blockText = "" Then
                    SharedState.MailSettings.ErrorLog = SharedState.MailSettings.ErrorLog & SharedState.MailSettings.EmptyValue & StringLookup.wVdcdL3He5(146502)
                End If
            Next
        End Sub

    End Class
End Namespace
