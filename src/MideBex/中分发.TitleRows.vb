Imports Microsoft.Office.Interop
Namespace MideBex
    Partial Public Class 中分发
        Inherits Form

        Public Sub 单元格式D()

            ' Any failing Excel call, such as an unknown workbook, sheet or range name, is skipped
            ' and the next line still runs.
            On Error Resume Next
            OfficeAddIn.AddInHost.ThisAddIn.Application.Workbooks(_workbookName).Sheets(_sheetName).Select()


            OfficeAddIn.AddInHost.ThisAddIn.Application.Range(_rangeAddress2).Select()

            Dim i, j As Long
            Dim R1 As Long
            Dim C1 As Long
            ' R1 and C1 are the top-left row and column of the selected range; together with its
            ' row and column counts they give the last row and column to scan.
            R1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row '当前选定区域的所在行行号

            C1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column

            Dim L1 As Long
            Dim L2 As Long
            L1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
            L2 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
            Dim 行总数 As Long
            Dim 列总数 As Long
            行总数 = R1 + L1 - 1
            列总数 = C1 + L2 - 1
            Dim str11 As String
            Dim str22 As String
            str11 = ""
            str22 = ""
            ' The shared text is cleared before scanning, so the old text is gone while the new
            ' markup is built and assigned at the end.
            SharedState.MailSettings.PrimaryText = ""
            For i = R1 To 行总数
                ' The scan starts one column right of the selection, so the first selected column
                ' is never read; in the example above only columns 3 and 4 are read.
                For j = C1 + 1 To 列总数
                    OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Select()
                    Dim Cell_value As String
                    Dim 单元格样式 As String


                    Cell_value = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Value
                    ' Cells with empty text add nothing to the row's markup.
                    If Cell_value <> "" Then
                        Dim R2 As Long
                        Dim C2 As Long
                        Dim str33 As String '行差
                        Dim str44 As String '列差

                        Dim colorindex1 As String   '背景颜色

                        Dim FontFlag1 As String   '字体效果


                        ' These counts come from the Selection, which selecting the cell made its
                        ' merge area: a cell merged over 2 rows gives "行差2" and no column marker.
                        R2 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
                        C2 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
                        If R2 > 1 Then
                            str33 = "行差" & R2
                        Else
                            str33 = ""
                        End If

                        If C2 > 1 Then
                            str44 = "列差" & C2
                        Else
                            str44 = ""
                        End If

                        Dim str2, str6 As String
                        '对齐方式

                        If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).HorizontalAlignment = Excel.Constants.xlLeft Then
                            str2 = ">"
                        ElseIf OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).HorizontalAlignment = Excel.Constants.xlRight Then
                            str2 = "<"
                        Else
                            str2 = "="
                        End If
                        '垂直对齐

                        If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).VerticalAlignment = Excel.Constants.xlTop Then
                            str6 = "T"
                        ElseIf OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).VerticalAlignment = Excel.Constants.xlCenter Then
                            str6 = "C"
                        Else
                            str6 = "B"
                        End If

                        Dim bgColor As String = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Interior.Color

                        Dim str111 As String
                        '转换8位值到6位RGB

                        str111 = ValleVan.网页色(CObj(OfficeAddIn.AddInHost.ThisAddIn.Application.Application).Dec2Hex(bgColor))

                        colorindex1 = "$" & str111 & "$"

                        Dim FontColor As String = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Color

                        ' The font colour is turned into six hex digits the same way and is wrapped
                        ' in "~" marks, as the background colour is in "$" marks.
                        FontFlag1 = "~" & ValleVan.网页色(CObj(OfficeAddIn.AddInHost.ThisAddIn.Application.Application).Dec2Hex(FontColor)) & "~"

                        Dim 样式1 As String
                        样式1 = colorindex1 & FontFlag1 & str44 & str33 & str2 & str6 & ""

                        Dim 阴影B, 阴影A As String
                        Dim 空心B, 空心A As String  '空心 或 阴影

                        ' Outline and shadow each add a word before the cell text and a closing
                        ' character after it, in reverse order, so the markers nest around the
                        ' value.
                        If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Outline = True Then
                            空心A = "空心"
                            空心B = ">"
                        Else
                            空心A = ""
                            空心B = ""
                        End If

                        If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Shadow = True Then
                            阴影A = "阴影"
                            阴影B = "<"
                        Else
                            阴影A = ""
                            阴影B = ""
                        End If

                        Dim 下划线1, 下划线2 As String
                        If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Underline > 1 Then
                            下划线1 = ""
                            下划线2 = ""
                        Else
                            下划线1 = ""
                            下划线2 = ""
                        End If

                        Dim 字体样式 As String
                        字体样式 = "" & OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Name & ""

                        Dim 字号 As String
                        Dim 字号样式 As String
                        字号 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Size
                        If Not 字号 Like "?*?*?*?*?*?*?*?*1*1*2*22" Then
                            字号样式 = "" & 字号 & ""
                        Else
                            字号样式 = ""
                        End If

                        Dim 字体颜色 As String
                        Dim 字体颜色样式 As String
                        字体颜色 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Font.Color
                        If Cell_value = "" Then
                            字体颜色 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(i, j).Interior.Color
                        End If

                        字体颜色样式 = "" & ValleVan.网页色(CObj(OfficeAddIn.AddInHost.ThisAddIn.Application.Application).Dec2Hex(字体颜色)) & ""

                        Dim 样式2 As String
                        样式2 = 字体样式 & 字号样式 & 字体颜色样式 & 空心A & 阴影A & 下划线1 & Cell_value & 下划线2 & 阴影B & 空心B & ""

                        单元格样式 = 样式1 & 样式2 & "" '单元格样式
                    Else
                        单元格样式 = ""
                    End If

                    str11 = str11 & 单元格样式

                Next j
                If str11 <> "" Then
                    ' Only rows that produced markup are added to the result, so rows whose read
                    ' cells are all empty leave no trace.
                    str22 = str22 & "" & str11 & ""
                End If

                ' The row buffer is reset so the next row starts empty.
                str11 = ""


            Next i

            ' The joined row markup becomes the shared mail text.
            SharedState.MailSettings.PrimaryText = str22


        End Sub

    End Class

End Namespace
