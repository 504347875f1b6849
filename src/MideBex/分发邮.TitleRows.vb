Imports Microsoft.Office.Interop

Namespace MideBex
Partial Public Class 分发邮
    Inherits Form

    ''' <summary>
    ''' Walks a worksheet range cell by cell and builds table-row markup from each non-empty cell's
    ''' text and formatting, then stores the result in SharedState.MailSettings.PrimaryText. The
    ''' three fields name the workbook, sheet and range address, and they must be set before 单元格式D
    ''' runs, because it starts by activating that sheet and selecting that range. Every read goes
    ''' through the add-in's Excel Application and its current Selection, so the user's selection
    ''' moves as the code runs. The markup fragments come from StringResources.StringLookup by
    ''' number and are only joined here.
    ''' </summary>
    Private WorkbookName As String
    Private SheetName As String
    Private RangeAddress As String

    ' 单元格Style代码
    Public Sub 单元格式D()
        ' Any Excel call that fails is skipped instead of raising an error. The loop then goes on
        ' with whatever the variables held from the previous cell, and a missing workbook or sheet
        ' leaves the sheet that is already active in use.
        On Error Resume Next
        OfficeAddIn.AddInHost.ThisAddIn.Application.Workbooks(WorkbookName).Sheets(SheetName).Activate()
        OfficeAddIn.AddInHost.ThisAddIn.Application.Range(RangeAddress).Select()
        '--选中行列数----
        Dim ScellWork, ScellLine As Long
        Dim sWeb, Swen As String
        ' The bounds come from the Selection made just above, so they describe RangeAddress on the
        ' activated sheet.
        Dim Scellrows As Long = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row
        '起始行
        Dim Scellcoumn As Long = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column
        '起始列
        ScellWork = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
        '行数
        ScellLine = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
        '列数

        Dim rwtotal, ercount As Long
        ' The last row and column are inclusive: a selection that starts at row 3 and has 4 rows
        ' gives rwtotal 6.
        rwtotal = Scellrows + ScellWork - 1
        '总行数
        ercount = Scellcoumn + ScellLine - 1
        '总列数
        Dim n, V1 As String
        Dim v2, hexBorder, tdAttr, fontColor, fontName, backStyle, borderStyle As String
        Dim boldOpen, boldClose, italicOpen, italicClose, underlineOpen, underlineClose As String
        Dim sizeStyle, fontStyle, colorStyle, cellBody, cellHtml As String
        Dim r1, c2, r2 As Long
        Dim wid, len1 As String
        Dim c1 As Long
        Dim h As String
        Dim l As String
        sWeb = "" '单元格拼接代码
        Swen = "" '单元格样式代码
        ' Cleared first, so the text from an earlier run is gone while this one is being built.
        SharedState.MailSettings.PrimaryText = ""
        For c1 = Scellrows To rwtotal
            For c2 = Scellcoumn + 1 To ercount
                ' Selecting the cell matters because the span counts below are read from
                ' Selection, not from the cell, so they match whatever area Excel selects for this
                ' cell.
                OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Select()
                l = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Text '单元格内容
                ' The non-top-left cells of a merged area add nothing; a blank cell of its own
                ' does, so later cells keep their columns.
                If l <> "" Or (OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row = c1 And OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column = c2) Then
                    r2 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
                    r1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
                    ' Span text is added only when the selection covers more than one row or
                    ' column; a single cell adds none.
                    If r2 > 1 Then
                        len1 = StringResources.StringLookup.GetString(143894) & r2
                    Else : len1 = ""
                    End If
                    If r1 > 1 Then
                        wid = StringResources.StringLookup.GetString(143914) & r1
                    Else : wid = ""
                    End If
                    ' Any alignment that is not exactly left or right, including general
                    ' alignment, takes the third option. Vertical alignment falls back the same
                    ' way.
                    If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).HorizontalAlignment = Excel.Constants.xlLeft Then
                        h = StringResources.StringLookup.GetString(143976)
                    ElseIf OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).HorizontalAlignment = Excel.Constants.xlRight Then
                        h = StringResources.StringLookup.GetString(144046)
                    Else
                        h = StringResources.StringLookup.GetString(144076)
                    End If
                    If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).VerticalAlignment = Excel.Constants.xlTop Then
                        v2 = StringResources.StringLookup.GetString(144146)
                    ElseIf OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).VerticalAlignment = Excel.Constants.xlCenter Then
                        v2 = StringResources.StringLookup.GetString(144212)
                    Else
                        v2 = StringResources.StringLookup.GetString(144246)
                    End If

                    V1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Borders.Color
                    ' Appending the lookup text and keeping the first six characters fills out a
                    ' short hex result with that text and cuts a longer one down to six. For
                    ' example, a colour of 255 gives Dec2Hex "FF" before this padding.
                    hexBorder = Strings.Left(OfficeAddIn.AddInHost.ThisAddIn.Application.Application.Dec2Hex(V1) & StringResources.StringLookup.GetString(144330), 6)
                    borderStyle = StringResources.StringLookup.GetString(144344) & hexBorder & StringResources.StringLookup.GetString(144398)
                    n = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Interior.Color
                    backStyle = StringResources.StringLookup.GetString(144446) & Strings.Left(OfficeAddIn.AddInHost.ThisAddIn.Application.Application.Dec2Hex(n) & StringResources.StringLookup.GetString(144492), 6) & StringResources.StringLookup.GetString(144506) '背景颜色
                    ' The attribute order is fixed: border, fill, column span, row span, then
                    ' horizontal and vertical alignment.
                    tdAttr = borderStyle & backStyle & wid & len1 & h & v2 & StringResources.StringLookup.GetString(144512)
                    If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Font.Bold = True Then '单元格是不是加粗
                        boldOpen = StringResources.StringLookup.GetString(144542)
                        boldClose = StringResources.StringLookup.GetString(144552)
                    Else
                        boldOpen = ""
                        boldClose = ""
                    End If
                    If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Font.Italic = True Then '单元格字体是不是倾斜
                        italicOpen = StringResources.StringLookup.GetString(144592)
                        italicClose = StringResources.StringLookup.GetString(144602)
                    Else
                        italicOpen = ""
                        italicClose = ""
                    End If
                    ' Excel reports no underline as -4142 and single underline as 2, so only
                    ' actual underline styles pass the > 1 test.
                    If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Font.Underline > 1 Then
                        underlineOpen = StringResources.StringLookup.GetString(144648)
                        underlineClose = StringResources.StringLookup.GetString(144658)
                    Else
                        underlineOpen = ""
                        underlineClose = ""
                    End If
                    sizeStyle = StringResources.StringLookup.GetString(144670) & OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Font.Size & StringResources.StringLookup.GetString(144744) ' 单元格字号
                    fontName = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Font.Name  '单元格字体
                    ' Font names that match the lookup pattern get no font-name text at all.
                    If Not fontName Like StringResources.StringLookup.GetString(144778) Then
                        fontStyle = StringResources.StringLookup.GetString(144788) & fontName & StringResources.StringLookup.GetString(144818)
                    Else
                        fontStyle = ""
                    End If
                    fontColor = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Font.Color  '单元格字体颜色
                    ' When the text equals the lookup value, the fill colour replaces the font
                    ' colour, so the text is written in the cell's own background colour.
                    If l = StringResources.StringLookup.GetString(144850) Then
                        fontColor = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(c1, c2).Interior.Color
                    End If
                    colorStyle = StringResources.StringLookup.GetString(144896) & Strings.Left(OfficeAddIn.AddInHost.ThisAddIn.Application.Application.Dec2Hex(fontColor) & StringResources.StringLookup.GetString(144932), 6) & StringResources.StringLookup.GetString(144946)
                    ' The formatting tags nest symmetrically around the text: bold opens first and
                    ' closes last.
                    cellBody = sizeStyle & fontStyle & colorStyle & boldOpen & italicOpen & underlineOpen & l & underlineClose & italicClose & boldClose & StringResources.StringLookup.GetString(144954)
                    cellHtml = tdAttr & cellBody & StringResources.StringLookup.GetString(144972)
                Else
                    cellHtml = ""
                End If
                ' cellHtml is empty for covered cells, so sWeb grows only with cells of their own.
                sWeb = sWeb + cellHtml '单元格属性修饰完毕
            Next
            ' A row with no non-empty cells is left out completely rather than written as an empty
            ' wrapper. sWeb is reset after every row, so no cell's markup is carried into the next
            ' row.
            If sWeb <> "" Then
                Swen = Swen & StringResources.StringLookup.GetString(144986) & sWeb & StringResources.StringLookup.GetString(144998)
            End If
            sWeb = ""
        Next
        ' The finished text is published only after the whole range has been walked.
        SharedState.MailSettings.PrimaryText = Swen
    End Sub

End Class
End Namespace
