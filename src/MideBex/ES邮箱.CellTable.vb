Imports Microsoft.Office.Interop
Namespace MideBex
Partial Public Class ES邮箱
    Inherits System.Windows.Forms.Form

    Public Sub 单元格格式D()
        On Error Resume Next
        ' Every Excel call here runs under On Error Resume Next, so a failing call is skipped and
        ' execution continues; if the workbook or sheet named by the cached fields cannot be
        ' activated, the scan runs against whatever sheet is already active.
        OfficeAddIn.AddInHost.ThisAddIn.Application.Workbooks(_cachedSubject).Sheets(_cachedSender).Activate()
        OfficeAddIn.AddInHost.ThisAddIn.Application.Range(_cachedRecipients).Select()
        Dim myVlue, 单元格内容, 列标, myrange, 登记可及内容, 字体色, 背景色, 收件人1, 内容描述, 字体描述, U0, U2, U3, U4, U5, U6, U7, U8, U9, UA As String
        Dim I, 抄送, 密件抄送, 单元格列数, U, V, 收件人B, 收件人, 编辑抄送, 区域行数, 区域列数, U1 As Long
        ' The start row comes from the shared mail settings and is raised to 1 when below 1, so a
        ' stored 0 starts the scan at row 1.
        Dim 起始行 As Long = SharedState.MailSettings.comBodyUpRow中
        If SharedState.MailSettings.comBodyUpRow中 < 1 Then
            起始行 = 1
        End If
        Dim 起始列 As Long = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column
        Dim 总行数 As Long = OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveSheet.UsedRange.Row + OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
        Dim 选区行数 As Long = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
        Dim 总列数 As Long = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
        Dim 结束行 As Long
        ' A selection taller than 65532 rows makes the scan run to the used range's last row;
        ' otherwise it covers as many rows as the selection has, counted from the start row, so
        ' start 5 with 3 selected rows ends at row 7.
        If 选区行数 > 65532 Then
            结束行 = 总行数
        Else
            结束行 = 起始行 + 选区行数 - 1
        End If

        ' The end column is taken from the selection's width: a selection starting in column 2 and
        ' 4 columns wide ends at column 5.
        Dim 结束列 As Long = 起始列 + 总列数 - 1
        列标 = ""
        myVlue = ""
        SharedState.MailSettings.Result = ""
        ' Only the selection's first column is searched for the marker, and an empty marker never
        ' matches.
        For I = 起始行 To 结束行
            If SharedState.MailSettings.EmptyValue <> "" And OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(I, 起始列).Value = SharedState.MailSettings.EmptyValue Then
                ' When the body flag equals LBodyFlg1's text, the stored start row moves to just
                ' below the marker, so the next call begins scanning there.
                If SharedState.MailSettings.comBodyFlg中 = SharedState.MailSettings.LBodyFlg1.Text Then
                    SharedState.MailSettings.comBodyUpRow中 = I + 1
                End If
                ' Selecting the marker cell makes Selection cover its whole merged area, so V
                ' becomes the last row that the marker spans.
                OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(I, 起始列).Select()
                收件人B = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row
                收件人 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column
                区域行数 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
                区域列数 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count
                V = 收件人B + 区域行数 - 1
                U = 收件人 + 区域列数 - 1
                列标 = ""
                myVlue = ""
                SharedState.MailSettings.Result = ""
                U1 = 0
                ' With Check8 ticked, one more column right of the marker is skipped.
                If Check8.Checked = True Then U1 = 1
                For 编辑抄送 = 收件人B To V
                    For 抄送 = 起始列 + 1 + U1 To 结束列
                        ' Each cell is selected so that Selection reports its merged area, whose
                        ' height and width become the 第-count texts below.
                        OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).Select()
                        登记可及内容 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).Value
                        ' Empty cells produce no description.
                        If 登记可及内容 <> "" Then
                            密件抄送 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Rows.Count
                            单元格列数 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Columns.Count

                            If 密件抄送 > 1 Then
                                U2 = "第" & 密件抄送
                            Else
                                U2 = ""
                            End If

                            If 单元格列数 > 1 Then
                                U3 = "第" & 单元格列数
                            Else
                                U3 = ""
                            End If


                            ' Only the two listed alignment codes get their own labels; every
                            ' other horizontal value falls to the centred label.
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).HorizontalAlignment = Excel.Constants.xlLeft Then
                                U4 = "左对齐，"
                            Else
                                If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).HorizontalAlignment = Excel.Constants.xlRight Then
                                    U4 = "右对齐，"
                                Else
                                    U4 = "居中对齐，"
                                End If
                            End If
                            ' Vertical alignment follows the same pattern: two codes are labelled
                            ' and any other value gets the third text.
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).VerticalAlignment = Excel.Constants.xlTop Then
                                U6 = ",设置黑体，"
                            Else
                                If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).VerticalAlignment = Excel.Constants.xlCenter Then
                                    U6 = ",设置居中，"
                                Else
                                    U6 = ",未设置横向对齐，"
                                End If
                            End If
                            字体色 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).Font.Color
                            ' Dec2Hex turns the colour number into hex text and at most six
                            ' characters are kept, so a colour of 255 becomes FF.
                            U0 = Strings.Left(OfficeAddIn.AddInHost.ThisAddIn.Application.Application.WorksheetFunction.Dec2Hex(字体色) & "", 6)
                            字体描述 = "，第" + U0 + "色字体"

                            背景色 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).Interior.Color
                            收件人1 = Strings.Left(OfficeAddIn.AddInHost.ThisAddIn.Application.Application.WorksheetFunction.Dec2Hex(背景色) & "", 6)
                            U5 = "，第" + 收件人1 + "色背景"

                            ' The pieces are joined in a fixed order: font colour, background,
                            ' merged width, merged height, then both alignment texts.
                            myrange = 字体描述 & U5 & U3 & U2 & U4 & U6 & "的单元格内容："

                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).Locked = True Then
                                U7 = "，锁定"
                                U8 = "锁定的"
                            Else
                                U7 = ""
                                U8 = ""
                            End If
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).HIDDEN = True Then
                                UA = "，隐藏"
                                U9 = "隐藏的"
                            Else
                                UA = ""
                                U9 = ""
                            End If

                            ' A character count is added only when it is above one.
                            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).Characters.Count > 1 Then
                                U0 = "，共" + Trim(OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).Characters.Count) + "个字符"
                            Else
                                U0 = ""

                            End If

                            单元格内容 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(编辑抄送, 抄送).Value

                            ' The content part is left out only when the cell text is exactly
                            ' "text".
                            If 单元格内容 <> "text" Then
                                内容描述 = ";单元格内容：" + 单元格内容
                            Else
                                内容描述 = ""
                            End If

                            ' Each non-empty cell adds one description ending in "；" to Result.
                            myVlue = "格式" + myrange + 内容描述 + U0 & U7 & U9 & U8 & UA & "；"

                            SharedState.MailSettings.Result = SharedState.MailSettings.Result & myVlue
                        End If

                        myVlue = ""
                    Next


                    ' A row gets its "设第…行" heading only if at least one of its cells produced
                    ' text.
                    If SharedState.MailSettings.Result <> "" Then
                        列标 = 列标 & "设第" & 编辑抄送 & "行的单元格格式为：" & SharedState.MailSettings.Result
                    End If

                    SharedState.MailSettings.Result = ""
                Next

                ' Result ends up holding the descriptions of every row that the marker spans.
                SharedState.MailSettings.Result = 列标

                ' Only the first row holding the marker is described; the search stops there.
                Exit For
            End If
            ' When the last row is reached with nothing built, the marker is appended to ErrorLog
            ' followed by "，".
            If I = 结束行 And 列标 = "" Then
                SharedState.MailSettings.ErrorLog = SharedState.MailSettings.ErrorLog & SharedState.MailSettings.EmptyValue & "，"
            End If
        Next

    End Sub

End Class
End Namespace
