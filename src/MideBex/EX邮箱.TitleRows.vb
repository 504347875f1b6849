Imports Microsoft.Office.Interop
Imports OfficeAddIn
Imports SharedState
Imports StringResources

Namespace MideBex
Partial Public Class EX邮箱
    Inherits System.Windows.Forms.Form

#Region "引用变量"
    ''' <summary>
    ''' Workbook name that 单元格式D uses to find the source sheet; it and the two fields below must be
    ''' set before that method runs.
    ''' </summary>
    Dim _workbookName2 As String
    Dim _sheetName2 As String
    ''' <summary>
    ''' Address of the range to export; 单元格式D selects it and reads its size and position from the
    ''' selection.
    ''' </summary>
    Dim _cellAddress As String
#End Region

#Region "单元格式"
    Public Sub 单元格式D()
        ' Any failing call is skipped and the next statement runs, so a wrong workbook, sheet or
        ' address gives empty or partial HTML instead of an exception.
        On Error Resume Next
        ' Calls a method on the source sheet, chosen by name at run time, before the range is
        ' selected.
        CallByName(AddInHost.ThisAddIn.Application.Workbooks(_workbookName2).Sheets(_sheetName2), StringLookup.GetString(37346), CallType.Method)

        AddInHost.ThisAddIn.Application.Range(_cellAddress).Select()
        ' In VB.NET all six variables here are Long, not only the last one.
        Dim Hp, SSr, gStr, gStc, Check, wgstr As Long
        gStr = AddInHost.ThisAddIn.Application.Selection.Row
        gStc = AddInHost.ThisAddIn.Application.Selection.Column
        If Check8.Checked Then
            gStc = gStc + 1
        End If
        Check = AddInHost.ThisAddIn.Application.Selection.Rows.Count
        wgstr = AddInHost.ThisAddIn.Application.Selection.Columns.Count
        ' Hp is the last row and SSr the last column of the selection; for example, B2:E5 gives
        ' rows 2 to 5 and SSr = 2 + 4 - 1 = 5.
        Hp = gStr + Check - 1
        SSr = gStc + wgstr - 1
        Dim RTextAll, AddStr As String
        RTextAll = ""
        AddStr = ""
        ' Cleared first, so an early failure never leaves an older table in the shared setting.
        MailSettings.PrimaryText = ""
        If Check8.Checked Then
            SSr = SSr - 1
        End If
        For R As Long = gStr To Hp
            ' The loop starts one past gStc, so the selection's first column is never exported;
            ' for B2:E5 it covers columns 3 to 5, or 4 to 5 when Check8 is ticked.
            For C As Long = gStc + 1 To SSr
                AddInHost.ThisAddIn.Application.Cells(R, C).Select()
                Dim RText, RBText As String
                RText = AddInHost.ThisAddIn.Application.Cells(R, C).Text
                ' The hidden cells of a merged area write no td; a blank cell of its own does, so
                ' later cells in the row keep their columns.
                If RText <> "" Or (AddInHost.ThisAddIn.Application.Selection.Row = R And AddInHost.ThisAddIn.Application.Selection.Column = C) Then
                    Dim cw, cc As Long
                    Dim cwText, ccText, cwText1, ccText1, weizhi, BackColor, FColor, FontSize, FontName, FontFace, TextColor, ColorStyle, AllFontStyle, ClearSBroder, ReplaceString, BackStyle, NewReplace, NewReplaceTo, UnderL, UnderR As String
                    cw = AddInHost.ThisAddIn.Application.Selection.Rows.Count
                    cc = AddInHost.ThisAddIn.Application.Selection.Columns.Count

                    '合併單元格設置
                    If cw > 1 Then
                        cwText = "rowspan=" & cw
                    Else
                        cwText = ""
                    End If
                    If cc > 1 Then
                        ccText = "colspan=" & cc
                    Else
                        ccText = ""
                    End If

                    ' Horizontal alignment maps to one of three strings: two Excel values each
                    ' have their own string, and every other value gets the third.
                    If AddInHost.ThisAddIn.Application.Cells(R, C).HorizontalAlignment = Excel.Constants.xlLeft Then
                        cwText1 = StringLookup.GetString(37618)
                    Else
                        If AddInHost.ThisAddIn.Application.Cells(R, C).HorizontalAlignment = Excel.Constants.xlRight Then
                            cwText1 = StringLookup.GetString(37688)
                        Else
                            cwText1 = StringLookup.GetString(37718)
                        End If
                    End If

                    If AddInHost.ThisAddIn.Application.Cells(R, C).VerticalAlignment = Excel.Constants.xlTop Then
                        ccText1 = StringLookup.GetString(37788)
                    Else
                        If AddInHost.ThisAddIn.Application.Cells(R, C).VerticalAlignment = Excel.Constants.xlCenter Then
                            ccText1 = StringLookup.GetString(37854)
                        Else
                            ccText1 = StringLookup.GetString(37888)
                        End If
                    End If

                    FColor = CallByName(CallByName(AddInHost.ThisAddIn.Application.Cells(R, C), StringLookup.GetString(37922), CallType.Get), StringLookup.GetString(37940), CallType.Get)
                    ' The colour number is formatted by an application method called by name,
                    ' padded and cut to six characters, so the code is never longer than six.
                    ReplaceString = Strings.Left(CallByName(AddInHost.ThisAddIn.Application.Application, StringLookup.GetString(37954), CallType.Get, FColor) & StringLookup.GetString(37972), 6)
                    weizhi = StringLookup.GetString(37986) & ReplaceString & StringLookup.GetString(38040)

                    BackColor = CallByName(AddInHost.ThisAddIn.Application.Cells(R, C).Interior, StringLookup.GetString(38074), CallType.Get)
                    BackStyle = StringLookup.GetString(38088) & Strings.Left(CallByName(AddInHost.ThisAddIn.Application.Application, StringLookup.GetString(38116), CallType.Get, BackColor) & StringLookup.GetString(38134), 6) & StringLookup.GetString(38148)

                    Dim RStyle As String
                    ' The cell's opening markup ends with a literal double quote appended here.
                    RStyle = weizhi & BackStyle & ccText & cwText & cwText1 & ccText1 & """"

                    If AddInHost.ThisAddIn.Application.Cells(R, C).Font.Bold = True Then
                        AllFontStyle = StringLookup.GetString(38184)
                        ClearSBroder = StringLookup.GetString(38194)
                    Else
                        AllFontStyle = ""
                        ClearSBroder = ""
                    End If

                    If AddInHost.ThisAddIn.Application.Cells(R, C).Font.Italic = True Then
                        NewReplace = "<i>"
                        NewReplaceTo = "</i>"
                    Else
                        NewReplace = ""
                        NewReplaceTo = ""
                    End If

                    ' Only underline values above 1 count as underlined.
                    If AddInHost.ThisAddIn.Application.Cells(R, C).Font.Underline > 1 Then
                        UnderL = "<u>"
                        UnderR = "</u>"
                    Else
                        UnderL = ""
                        UnderR = ""
                    End If

                    ' Font.Size is joined as text, so its format follows the current culture.
                    FontSize = StringLookup.GetString(38312) & AddInHost.ThisAddIn.Application.Cells(R, C).Font.Size & StringLookup.GetString(38386)

                    FontName = CallByName(AddInHost.ThisAddIn.Application.Cells(R, C).Font, StringLookup.GetString(38408), CallType.Get)
                    ' A font face is written only when the name does not match the pattern.
                    If Not (FontName Like StringLookup.GetString(38420)) Then
                        FontFace = StringLookup.GetString(38430) & FontName & StringLookup.GetString(38460)
                    Else
                        FontFace = ""
                    End If

                    TextColor = CallByName(AddInHost.ThisAddIn.Application.Cells(R, C).Font, StringLookup.GetString(38478), CallType.Get)
                    ' When the text equals this string, the colour comes from the cell background
                    ' instead of the font.
                    If RText = StringLookup.GetString(38492) Then
                        TextColor = CallByName(AddInHost.ThisAddIn.Application.Cells(R, C).Interior, StringLookup.GetString(38524), CallType.Get)
                    End If
                    ColorStyle = StringLookup.GetString(38538) & Strings.Left(CallByName(AddInHost.ThisAddIn.Application.Application, StringLookup.GetString(38556), CallType.Get, TextColor) & StringLookup.GetString(38574), 6) & StringLookup.GetString(38588)

                    Dim lastStr As String
                    ' Tags nest in a fixed order and close in reverse, so the markup stays
                    ' balanced.
                    lastStr = FontSize & FontFace & ColorStyle & AllFontStyle & NewReplace & UnderL & RText & UnderR & NewReplaceTo & ClearSBroder & "</span>"

                    RBText = RStyle & lastStr & "</td>"
                Else
                    RBText = ""
                End If

                RTextAll = RTextAll & RBText
            Next

            ' Rows where every cell was skipped produce no tr.
            If RTextAll <> "" Then
                AddStr = AddStr + "<tr>" + RTextAll + "</tr>" + vbCrLf
            End If

            RTextAll = ""
        Next

        ' The finished rows go to the shared mail setting for sending; no table element is wrapped
        ' around them.
        MailSettings.PrimaryText = AddStr
    End Sub
#End Region

End Class
End Namespace
