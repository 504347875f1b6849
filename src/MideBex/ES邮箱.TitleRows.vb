Imports EXCEL = Microsoft.Office.Interop.Excel

Namespace MideBex
    Partial Public Class ES邮箱
        Inherits System.Windows.Forms.Form

        Dim WorkbookName As String '表名
        Dim SheetName As String '表名
        Dim CellAddress As String

        ''' <summary>
        ''' Builds HTML table rows from the range at CellAddress on sheet SheetName of workbook
        ''' WorkbookName and stores them in AppSession.SessionSettings.PrimaryText. It re-selects
        ''' that range so that Selection gives the bounds, then walks it cell by cell. On Error
        ''' Resume Next means a failing Excel call skips only its own statement, and the loop
        ''' carries on with whatever values the variables already hold.
        ''' </summary>
        Sub 单元格式D()
            On Error Resume Next
            OfficeIntegration.AddInHost.ThisAddIn.Application.Workbooks(WorkbookName).Sheets(SheetName).Activate()
            OfficeIntegration.AddInHost.ThisAddIn.Application.Range(CellAddress).Select()
            Dim i As Long, j As Long
            Dim strFontColor As String, stra3 As String, stra2 As String, stra1 As String, stra As String, str新内容 As String
            Dim strBackColor As String, strBorderStyle As String, strBackStyle As String, strTdHead As String
            Dim strFontSize As String, strFontName As String, strFontFace As String, strColorStyle As String, strSpan As String
            Dim strFontBoldOr As String, strFontBold As String, strFontItalicOr As String, strFontItalic As String, strFontUnderlineOr As String, strFontUnderline As String
            Dim sMinSequence As Long, strrowspan As String
            Dim sMaxSequence As Long, strcolspan As String
            Dim NumberOf As Long
            Dim FromRow As Long, NumberRow As Long
            Dim FromColumn As Long, ToRow As Long, ToColumn As Long
            '初始化
            Dim str新字段列表IN As String
            Dim str新字段列表 As String
            Dim Z替换规则 As String
            ' Selection here is the range chosen on the previous line, so the bounds come from the
            ' stored address rather than the user's current selection.
            FromRow = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Row
            FromColumn = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Column
            ' Worked example for a selection starting at column 2 with four columns: unchecked
            ' gives FromColumn 2 and ToColumn 5, and the loop visits columns 3 to 5; checked gives
            ' FromColumn 3 and ToColumn 5 after the later decrement, and the loop visits columns 4
            ' to 5.
            If Check8.Checked = True Then
                FromColumn = FromColumn + 1
            End If
            NumberRow = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Rows.Count
            NumberOf = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Columns.Count
            ToRow = FromRow + NumberRow - 1
            ToColumn = FromColumn + NumberOf - 1

            str新字段列表IN = ""
            str新字段列表 = ""
            ' The stored text is emptied before the build, so a run that fails partway never
            ' leaves the previous markup in place.
            AppSession.SessionSettings.PrimaryText = ""
            If Check8.Checked = True Then
                ToColumn = ToColumn - 1
            End If
            For i = FromRow To ToRow
                ' The loop always starts one column after FromColumn, so the first column of the
                ' range is never emitted.
                For j = FromColumn + 1 To ToColumn
                    ' Selecting a cell inside a merged area selects the whole area.
                    ' Selection.Rows.Count and Selection.Columns.Count therefore give the merge's
                    ' span, which rowspan and colspan use. The visible selection ends on the last
                    ' visited cell.
                    OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Select()

                    ' Text is the displayed, formatted value. The non-top-left cells of a merged
                    ' area read as empty and produce no td; a blank cell of its own does, so later
                    ' cells keep their columns.
                    Z替换规则 = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Text

                    If Z替换规则 <> "" Or (OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Row = i And OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Column = j) Then
                        sMinSequence = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Rows.Count
                        sMaxSequence = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Columns.Count
                        If sMinSequence > 1 Then
                            strrowspan = " rowspan=" + CStr(sMinSequence)
                        Else
                            strrowspan = ""
                        End If
                        If sMaxSequence > 1 Then
                            strcolspan = " colspan=" + CStr(sMaxSequence)
                        Else
                            strcolspan = ""
                        End If
                        '水平对齐
                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).HorizontalAlignment = EXCEL.Constants.xlLeft Then
                            stra1 = " align=""left"""
                        ElseIf OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).HorizontalAlignment = EXCEL.Constants.xlRight Then
                            stra1 = " align=""right"""
                        Else
                            stra1 = " align=""center"""
                        End If
                        '垂直对齐
                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).VerticalAlignment = EXCEL.Constants.xlTop Then
                            stra2 = " valign=""top"""
                        ElseIf OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).VerticalAlignment = EXCEL.Constants.xlCenter Then
                            stra2 = " valign=""middle"""
                        Else
                            stra2 = " valign=""bottom"""
                        End If
                        '边框
                        stra3 = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Borders.Color
                        ' The decimal colour goes through Dec2Hex and from Excel's blue-green-red
                        ' into HTML's red-green-blue. For example, 65280 becomes "FF00", then
                        ' "00FF00".
                        stra = ValleVan.网页色(OfficeIntegration.AddInHost.ThisAddIn.Application.Application.Dec2Hex(stra3))
                        strBorderStyle = "<td style=""border:1px solid #" + stra + ";"
                        strBackColor = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Interior.Color
                        ' The closing quote ends the style attribute here, so the span, align and
                        ' valign attributes that follow stay outside it.
                        strBackStyle = "background-color:#" + ValleVan.网页色(OfficeIntegration.AddInHost.ThisAddIn.Application.Application.Dec2Hex(strBackColor)) + """"
                        ' The result is the opening td tag with its style, spans and alignment,
                        ' ready for the cell content.
                        strTdHead = strBorderStyle + strBackStyle + strcolspan + strrowspan + stra1 + stra2 + ">"
                        '加粗
                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Bold = True Then
                            strFontBoldOr = "<b>"
                            strFontBold = "</b>"
                        Else
                            strFontBoldOr = ""
                            strFontBold = ""
                        End If
                        '斜体
                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Italic = True Then
                            strFontItalicOr = "<i>"
                            strFontItalic = "</i>"
                        Else
                            strFontItalicOr = ""
                            strFontItalic = ""
                        End If
                        '下划线
                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Underline > 1 Then
                            strFontUnderlineOr = "<u>"
                            strFontUnderline = "</u>"
                        Else
                            strFontUnderlineOr = ""
                            strFontUnderline = ""
                        End If
                        ' The point size from Excel is written unchanged as a px value.
                        strFontSize = "<span style=""font-size:" & OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Size & "px;"
                        strFontName = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Name
                        ' Like with a pattern that has no wildcards works as an exact match, so
                        ' only this one font name is left without a font-family.
                        If Not strFontName Like "宋体" Then
                            strFontFace = "font-family:" + strFontName + ";"
                        Else
                            strFontFace = ""
                        End If
                        '字体颜色
                        strFontColor = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Color
                        ' For a cell whose text is exactly 空白, the font colour is replaced with
                        ' the fill colour, which makes the word invisible against its background.
                        If Z替换规则 = "空白" Then
                            strFontColor = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(i, j).Interior.Color
                        End If
                        strColorStyle = "color:#" + ValleVan.网页色(OfficeIntegration.AddInHost.ThisAddIn.Application.Application.Dec2Hex(strFontColor)) + """>"
                        ' The bold, italic and underline tags open in that order and close in
                        ' reverse, so they nest correctly inside the span.
                        strSpan = strFontSize + strFontFace + strColorStyle + strFontBoldOr + strFontItalicOr + strFontUnderlineOr + Z替换规则 + strFontUnderline + strFontItalic + strFontBold + "</span>"
                        str新内容 = strTdHead + strSpan + "</td>"
                    Else
                        str新内容 = ""
                    End If
                    str新字段列表IN = str新字段列表IN + str新内容
                Next
                ' A row with no emitted cells adds no tr at all, so fully empty or fully
                ' merged-over rows vanish.
                If str新字段列表IN <> "" Then
                    str新字段列表 = str新字段列表 + "<tr>" + str新字段列表IN + "</tr>"
                End If
                ' The row buffer is cleared for every row, so cells never carry over into the next
                ' tr.
                str新字段列表IN = ""

            Next
            ' Only the concatenated tr rows are stored, with no surrounding table element.
            AppSession.SessionSettings.PrimaryText = str新字段列表

        End Sub

    End Class
End Namespace
