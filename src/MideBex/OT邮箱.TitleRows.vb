Imports Microsoft.Office.Interop
Namespace MideBex
    Partial Public Class OT邮箱
        Inherits System.Windows.Forms.Form

        Private _workbookName As String
        Private _sheetName As String
        Private _rangeAddress As String

        ''' <summary>
        ''' Builds one HTML table row per sheet row and stores the result in the shared PrimaryText
        ''' setting. _workbookName, _sheetName and _rangeAddress must be set before the call. Each
        ''' merged cell's width and height come from what Excel selects when the cell itself is
        ''' selected.
        ''' </summary>
        Public Sub 单元格式D()
            ' Any failing statement is skipped and the next one runs, so a bad workbook, sheet or
            ' address leaves whatever selection existed, and the scan runs over that.
            On Error Resume Next
            With OfficeIntegration.AddInHost.ThisAddIn.Application.Workbooks(_workbookName).Sheets(_sheetName)
                .Select()
            End With
            ' Range is resolved on the active sheet, which is why the sheet is selected first.
            OfficeIntegration.AddInHost.ThisAddIn.Application.Range(_rangeAddress).Select()
            Dim B, 对齐方式 As String
            Dim 格式, DJ, BB As String
            Dim cc, SJ As String
            Dim AAA, BBB As String
            Dim 字号, 字体, 字体名, 字色, 字色格式 As String
            Dim 加深边框, 加浅边框 As String
            Dim 斜体开, 斜体关 As String
            Dim 合并列数 As Long '合并列数
            Dim LBT As String
            Dim m As Long
            Dim 下划线开, 下划线关 As String
            Dim W, L, ENDROW, ENDCOL As Long
            Dim MY行 As Long = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.row
            Dim MY列 As Long = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.column
            L = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Rows.Count
            W = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Columns.Count
            ' Example: a selection starting at row 2, column 3 with 4 rows and 5 columns gives
            ' ENDROW 5 and ENDCOL 7.
            ENDROW = MY行 + L - 1
            ENDCOL = MY列 + W - 1
            Dim 行文本, 表文本 As String
            行文本 = ""
            表文本 = ""
            ' Cleared before the scan, so the setting holds no earlier table while this one is
            ' built.
            AppSession.SessionSettings.PrimaryText = ""
            Dim HTML_TEXT, 单元格 As String
            Dim 合并行数 As Long '一行里的合并行数
            Dim SS As String
            Dim n As Long

            For m = MY行 To ENDROW
                ' Columns run from the one after MY列 up to ENDCOL; with columns 3 to 7 selected,
                ' cells in columns 4 to 7 are read.
                For n = MY列 + 1 To ENDCOL
                    ' Selecting a cell inside a merged area selects the whole area, so the
                    ' Selection counts below give the merge size.
                    OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Select()
                    BBB = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Text
                    ' The covered parts of a merge emit nothing, so spanned cells are not written
                    ' twice; a blank cell of its own is written, so later cells keep their columns.
                    If BBB <> "" Or (OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Row = m And OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Column = n) Then
                        合并列数 = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Columns.Count
                        合并行数 = OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Rows.Count
                        ' A merge three columns wide gives " colspan=3"; a single cell adds no
                        ' attribute.
                        If 合并列数 > 1 Then
                            LBT = " colspan=" & 合并列数
                        Else
                            LBT = ""
                        End If
                        If 合并行数 > 1 Then
                            SS = " rowspan=" & 合并行数
                        Else
                            SS = ""
                        End If

                        ' Only the two matched alignment values map to left or right; every other
                        ' value falls through to center.
                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).HorizontalAlignment = Excel.Constants.xlLeft Then
                            B = " align=left"
                        ElseIf OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).HorizontalAlignment = Excel.Constants.xlRight Then
                            B = " align=right"
                        Else
                            B = " align=center"
                        End If '文字对齐方式

                        ' As above, only the two matched values give top or middle; everything
                        ' else is written as bottom.
                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).VerticalAlignment = Excel.Constants.xlTop Then
                            对齐方式 = " valign=top"
                        ElseIf OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).VerticalAlignment = Excel.Constants.xlCenter Then
                            对齐方式 = " valign=middle"
                        Else
                            对齐方式 = " valign=bottom"
                        End If '文字对齐方式文字上下

                        '背景颜色
                        格式 = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Interior.Color
                        ' Dec2Hex gives Excel's blue-green-red number in hex, which becomes HTML's
                        ' red-green-blue: 65280 gives "FF00", then "00FF00".
                        DJ = ValleVan.网页色(OfficeIntegration.AddInHost.ThisAddIn.Application.Application.Dec2Hex(格式))
                        BB = "<TD BGCOLOR='#" & DJ & "'"
                        '字体颜色
                        cc = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Font.Color
                        SJ = " style='color:#" & ValleVan.网页色(OfficeIntegration.AddInHost.ThisAddIn.Application.Application.Dec2Hex(cc)) & "'"
                        ' Opening tag order: background, font colour style, rowspan, colspan,
                        ' horizontal then vertical alignment.
                        AAA = BB & SJ & SS & LBT & B & 对齐方式 & ">"

                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Font.Bold = True Then '加粗
                            加深边框 = "<b>"
                            加浅边框 = "</b>"
                        Else
                            加深边框 = ""
                            加浅边框 = ""
                        End If '加粗
                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Font.Italic = True Then
                            斜体开 = "<i>"
                            斜体关 = "</i>"
                        Else
                            斜体开 = ""
                            斜体关 = ""
                        End If
                        ' Only underline values greater than 1 produce <u>.
                        If OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Font.Underline > 1 Then
                            下划线开 = "<u>"
                            下划线关 = "</u>"
                        Else
                            下划线开 = ""
                            下划线关 = ""
                        End If

                        字号 = "<font style='font-size:" & OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Font.Size & "pt"
                        字体 = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Font.Name
                        ' Faces whose name contains 宋 get no font-family, so none is written for
                        ' them.
                        If Not 字体 Like "*宋*" Then
                            字体名 = ";font-family:" & 字体 & ";"
                        Else
                            字体名 = ""
                        End If
                        字色 = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Font.Color
                        ' A cell holding a single space takes its background colour as text
                        ' colour, so the space blends into the fill.
                        If BBB = " " Then
                            字色 = OfficeIntegration.AddInHost.ThisAddIn.Application.Cells(m, n).Interior.Color
                        End If
                        字色格式 = "' color=" & ValleVan.网页色(OfficeIntegration.AddInHost.ThisAddIn.Application.Application.Dec2Hex(字色)) & ">"
                        单元格 = 字号 & 字体名 & 字色格式 & 加深边框 & 斜体开 & 下划线开 & BBB & 下划线关 & 斜体关 & 加浅边框 & "</font>"
                        ' Tags nest as font, bold, italic, underline around the text, closed in
                        ' reverse order.
                        HTML_TEXT = AAA & 单元格 & "</TD>"
                    Else
                        HTML_TEXT = ""
                    End If
                    行文本 &= HTML_TEXT
                Next
                ' A row with no non-empty cells adds no <TR>.
                If 行文本 <> "" Then
                    表文本 = 表文本 & "<TR>" & 行文本 & "</TR>"
                End If
                行文本 = ""
            Next '下行
            ' Only the rows are stored; no enclosing TABLE element is added here.
            AppSession.SessionSettings.PrimaryText = 表文本
        End Sub
    End Class
End Namespace
