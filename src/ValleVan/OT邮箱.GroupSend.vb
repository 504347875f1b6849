' Turns one recipient's rows of a picked Excel range into an HTML table and sends a mail through
' Outlook. 单元格格式D searches the first column of the range named by wn, sn and rn for the text in
' Module1.hqyxdz. It writes the styled rows of the first match to yall, or appends the address to
' tjsbx when nothing matches. 格式 wraps yall (after zall when TextBox1 has a colon) into a table in
' dygqx. 群发 sends the HTML in WebBrowser1's body with the attachments listed in Module1.arfjx. wn,
' sn and rn must be set before 单元格格式D runs, because it only reads them.
Imports Microsoft.Office.Interop


Namespace ValleVan
Partial Public Class OT邮箱
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Workbook name, sheet name and range address that 单元格格式D activates and selects; this file
    ''' only reads them.
    ''' </summary>
    Dim wn, sn, rn As String


#Region " 单元格格式分析 "
    ''' <summary>
    ''' Each non-empty cell right of the address column becomes a TD with border colour, fill,
    ''' spans, alignment and a font element for size, family, colour and bold, italic or underline.
    ''' Empty cells add nothing.
    ''' </summary>
    Public Sub 单元格格式D()

        ' With errors resumed, a failing COM call inside the loops leaves the previous variable
        ' values and carries on. Err is checked only once, after activation.
        On Error Resume Next
        Globals.ThisAddIn.Application.Workbooks(wn).Sheets(sn).Activate()
        ' Rows come only from the picked range's own sheet: when it can't be activated, the
        ' recipient is not found.
        If Err.Number <> 0 Then yall = "" : tjsbx &= Module1.hqyxdz & "；" : Exit Sub
        ' Selecting rn makes Selection the range whose Row, Column and counts are read below.
        Globals.ThisAddIn.Application.Range(rn).Select()

        Dim FstTr, FstTd, FstTdValue, stylestr2, TdStr, TR As String
        Dim row, td, td1 As Long
        Dim beginRow As Long '起始行
        Dim beginCol As Long '起始列
        Dim rowCount As Long '行数
        Dim colCount As Long '列数
        Dim endRow As Long '结束行
        Dim endCol As Long '结束列


        Dim RowSpan, ColSpan As String
        Dim CurrRow As Long
        Dim Curr_HAS, Curr_Vas As String
        Dim curr_RowSpan, curr_ColSpan As Long
        Dim curr_BackGroundColor As String
        Dim Currr_bordercolor, curr2_BackGroundColor As String
        Dim Currr_bordercolor1, curr2_BackGroundColor1 As String
        Dim Curr_Color, curr_fontsize, curr_fontname, curr_FontColor, curr_bor, curr_backc As String
        Dim curr_Bold, curr_Italic, curr_Underline As String
        Dim curr_Bold1, curr_Italic1, curr_Underline1 As String

        Dim CurrCol As Long

        ' The used range's last row only applies when the selection exceeds 65532 rows, e.g. a
        ' whole column. This keeps the loop from scanning to the sheet's end.
        CurrRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.entirerow.rows.count - 1

        '表格框内的范围，可以选择的大小
        beginRow = Globals.ThisAddIn.Application.Selection.Row '起始行
        beginCol = Globals.ThisAddIn.Application.Selection.Column '起始列
        rowCount = Globals.ThisAddIn.Application.Selection.Rows.Count '行数
        colCount = Globals.ThisAddIn.Application.Selection.Columns.Count '列数

        ' Example: a selection starting at row 2 with 10 rows gives CurrRow 2+10-1=11. A whole
        ' column keeps the used-range end, e.g. used rows 1 to 50 give 1+50-1=50.
        If rowCount <= 65532 Then
            CurrRow = beginRow + rowCount - 1
        End If
        ' CurrCol is the last selected column. The first column holds the addresses, and the inner
        ' loop reads only the columns after it.
        CurrCol = beginCol + colCount - 1


        FstTr = ""
        TR = ""
        yall = ""

        For row = beginRow To CurrRow
            ' Compares the cell's displayed Text, so number or date formatting affects the match.
            ' An empty hqyxdz never matches, so every row falls through.
            If Module1.hqyxdz <> "" And Globals.ThisAddIn.Application.Cells(row, beginCol).Text = Module1.hqyxdz Then

                ' Selecting a cell that is part of a merged area selects the whole area. So when
                ' the address is merged over several rows, endRow covers all of them, e.g. a merge
                ' over rows 5 to 7 gives 5+3-1=7.
                Globals.ThisAddIn.Application.Cells(row, beginCol).Select() '定位活动单元格到收件人
                curr_RowSpan = Globals.ThisAddIn.Application.Selection.Row  '行
                curr_ColSpan = Globals.ThisAddIn.Application.Selection.Column '列
                rowCount = Globals.ThisAddIn.Application.Selection.Rows.Count '行数
                colCount = Globals.ThisAddIn.Application.Selection.Columns.Count '列数

                endRow = curr_RowSpan + rowCount - 1
                endCol = curr_ColSpan + colCount - 1

                FstTr = ""
                TR = ""
                yall = ""
                For td1 = curr_RowSpan To endRow
                    For td = (beginCol + 1) To CurrCol
                        Globals.ThisAddIn.Application.Cells(td1, td).Select() '定位活动单元格
                        FstTdValue = Globals.ThisAddIn.Application.Cells(td1, td).Text

                        If FstTdValue <> "" Then

                            ' The selected cell's merged extent becomes the rowSpan and colSpan
                            ' attributes. The other cells of a merge have empty Text and are
                            ' skipped, which keeps the table's shape.
                            RowSpan = Globals.ThisAddIn.Application.Selection.Rows.Count
                            ColSpan = Globals.ThisAddIn.Application.Selection.Columns.Count
                            If RowSpan > 1 Then
                                RowSpan = " rowSpan=" & RowSpan
                            Else
                                RowSpan = ""
                            End If
                            If ColSpan > 1 Then
                                ColSpan = "colSpan=" & ColSpan
                            Else
                                ColSpan = ""
                            End If

                            ' Any alignment other than left or right, including General, becomes
                            ' center.
                            If Globals.ThisAddIn.Application.Cells(td1, td).HorizontalAlignment = Excel.Constants.xlLeft Then
                                Curr_HAS = " align=Left "
                            Else
                                If Globals.ThisAddIn.Application.Cells(td1, td).HorizontalAlignment = Excel.Constants.xlRight Then
                                    Curr_HAS = " align=Right "
                                Else
                                    Curr_HAS = " align=center "
                                End If
                            End If
                            ' Any vertical alignment other than top or center is written as bottom.
                            If Globals.ThisAddIn.Application.Cells(td1, td).VerticalAlignment = Excel.Constants.xlTop Then   '上方
                                Curr_Vas = " Valign=top "
                            Else
                                If Globals.ThisAddIn.Application.Cells(td1, td).VerticalAlignment = Excel.Constants.xlCenter Then
                                    Curr_Vas = " Valign=center "
                                Else
                                    Curr_Vas = " Valign=BOTTOM " '下方
                                End If
                            End If
                            Currr_bordercolor = Globals.ThisAddIn.Application.Cells(td1, td).Borders.Color
                            ' The Excel colour number is turned into hex by the Dec2Hex worksheet
                            ' function, called late-bound, and from blue-green-red into HTML's
                            ' red-green-blue, e.g. 65280 gives FF00, then 00FF00.
                            Currr_bordercolor1 = CObj(Globals.ThisAddIn.Application.Application).Dec2Hex(Currr_bordercolor)
                            curr_BackGroundColor = 网页色(Currr_bordercolor1)
                            ' The border colour is read from the cell's Borders collection as a
                            ' whole, and one colour is used for all four sides.
                            FstTd = "<TD style='border:solid #" & curr_BackGroundColor & " 1pt;"
                            curr2_BackGroundColor = Globals.ThisAddIn.Application.Cells(td1, td).Interior.Color

                            curr2_BackGroundColor1 = CObj(Globals.ThisAddIn.Application.Application).Dec2Hex(curr2_BackGroundColor)
                            curr_backc = "background:#" & 网页色(curr2_BackGroundColor1) & "'"
                            stylestr2 = FstTd & curr_backc & ColSpan & RowSpan & Curr_HAS & Curr_Vas & ">"

                            If Globals.ThisAddIn.Application.Cells(td1, td).Font.Bold = True Then
                                curr_Bold = "<b>"
                                curr_Bold1 = "</b>"
                            Else
                                curr_Bold = ""
                                curr_Bold1 = ""
                            End If


                            If Globals.ThisAddIn.Application.Cells(td1, td).Font.Italic = True Then
                                curr_Italic = "<i>"
                                curr_Italic1 = "</i>"
                            Else
                                curr_Italic = ""
                                curr_Italic1 = ""
                            End If

                            ' Only underline style numbers above 1 produce <u>; None, whose value
                            ' is -4142, does not.
                            If Globals.ThisAddIn.Application.Cells(td1, td).Font.Underline > 1 Then
                                curr_Underline = "<u>"
                                curr_Underline1 = "</u>"
                            Else
                                curr_Underline = ""
                                curr_Underline1 = ""
                            End If

                            ' The style attribute opened here is closed by the "'>" at the end of
                            ' curr_bor, so these parts must stay joined in this order.
                            curr_fontsize = "<font style='font-size:" & Globals.ThisAddIn.Application.Cells(td1, td).Font.Size & "pt;" '转换成浏览器能识别的代码

                            curr_fontname = Globals.ThisAddIn.Application.Cells(td1, td).Font.Name
                            ' Font names containing 宋 get no FONT-FAMILY, and the mail client's
                            ' default font is used.
                            If curr_fontname Like "*宋*" Then
                                curr_fontname = ""
                            Else
                                curr_fontname = "FONT-FAMILY: " & curr_fontname & ";" '转换成浏览器能识别的代码
                            End If
                            curr_FontColor = Globals.ThisAddIn.Application.Cells(td1, td).Font.Color

                            ' A SYRINIA_ marker cell takes its fill colour as its font colour, so
                            ' the marker text blends into the background.
                            If FstTdValue = "SYRINIA_" Then
                                curr_FontColor = Globals.ThisAddIn.Application.Cells(td1, td).Interior.Color
                            End If

                            Currr_bordercolor1 = CObj(Globals.ThisAddIn.Application.Application).Dec2Hex(curr_FontColor)
                            curr_bor = "color:#" & 网页色(Currr_bordercolor1) & "'>"
                            Curr_Color = curr_fontsize & curr_fontname & curr_bor & curr_Bold & curr_Italic & curr_Underline & FstTdValue & curr_Underline1 & curr_Italic1 & curr_Bold1 & "</font>"
                            TdStr = stylestr2 & Curr_Color & "</td>"
                        Else
                            TdStr = ""
                        End If
                        TR &= TdStr
                    Next
                    ' A row whose cells are all empty adds no <tr>, so blank rows disappear from
                    ' the table.
                    If TR <> "" Then
                        FstTr = FstTr & "<tr>" & TR & "</tr>"
                    End If
                    TR = "" '内容都等于空
                Next
                yall = FstTr
                ' Only the first row that matches is used; later rows with the same address are
                ' ignored.
                Exit For
            End If
            ' Reached on the selection's last row only when nothing matched, because a match
            ' leaves the loop early.
            If row = CurrRow And FstTr = "" Then
                tjsbx &= Module1.hqyxdz & "；" '添加不成功的邮箱账号地址
            End If
        Next

    End Sub
#End Region
#Region " 设置格式 "
    ''' <summary>
    ''' Builds dygqx from the row markup. It is left empty when a needed part came back empty, e.g.
    ''' when the recipient was not found.
    ''' </summary>
    Public Sub 格式()
        On Error Resume Next
        Dim dygwidth As String
        ' CB1.Text goes straight into the CSS width, so it needs a CSS length such as 600px or
        ' 100%.
        dygwidth = CB1.Text
        ' A colon in TextBox1 adds zall before yall. The table is then empty whenever zall or yall
        ' is empty.
        If TextBox1.Text Like "*:*" Then
            单元格式D()
            单元格格式D()
            If zall <> "" And yall <> "" Then
                dygqx = "<table style='width:" & dygwidth & ";border-collapse:collapse;'>" & Module1.zall & Module1.yall & "</table>"
                ' The SYRINIA_ marker text becomes a space, so marker cells keep their TD and
                ' colours but show blank.
                dygqx = Replace(dygqx, "SYRINIA_", " ")
            Else
                dygqx = ""
            End If
        Else
            单元格格式D()
            If yall <> "" Then
                dygqx = "<table style='width:" & dygwidth & ";border-collapse:collapse;'>" & yall & "</table>"
                dygqx = Replace(dygqx, "SYRINIA_", " ")
            Else
                dygqx = ""
            End If
        End If

    End Sub
#End Region
#Region " Outlook群发 "
    ''' <summary>
    ''' Checks the sender and recipient, shows the sending window unless Check7 is ticked, and then
    ''' builds and sends one Outlook mail. The result is reported in a message box.
    ''' </summary>
    Public Sub 群发()
        Dim outlookapp As Object
        Dim mailitem As Object
        Dim slcfkr As String
        Dim ntfsmail As Long
        Dim i As Long
        Dim retu As String
        Dim 发送中窗 As 中发送中B '发送中
        Dim currfsdrs As String
        Dim zw As String

        发送中窗 = New 中发送中B

        ' The attachment loop runs from 0 to fjzs-1. With fjzs 0, ntfsmail is -1 and nothing is
        ' attached.
        ntfsmail = fjzs - 1
        currfsdrs = Text1.Text
        ' Replace compares case-sensitively by default, so only the upper-case wrapper tags
        ' exactly as written are stripped from the body.
        zw = WebBrowser1.Document.Body.InnerHtml
        zw = Replace(zw, "<HTML>", "")
        zw = Replace(zw, "</HTML>", "")
        zw = Replace(zw, "<HEAD>", "")
        zw = Replace(zw, "</HEAD>", "")
        zw = Replace(zw, "<META name=GENERATOR content=""MSHTML 9.00.8112.16708"">", "")
        zw = Replace(zw, "<BODY>", "")
        zw = Replace(zw, "</BODY>", "")

        slcfkr = Text3.Text

        If yxt4 = "" Then
            yxt4 = 25
        End If

        ' The Like test only requires an @ somewhere in the address, for both the sender and the
        ' recipient.
        If Not yxt1 Like "*@*" Then
            MsgBox("发件人信息设置不正确，请重新设置!", vbCritical + vbOKOnly, "提示：")
        ElseIf Not slcfkr Like "*@*" Then
            MsgBox("收件人信息不正确，请重新选择收件人!", vbCritical + vbOKOnly, "提示：") '收件人不正确时，不发送
        Else
            If Not Check7.Checked Then
                发送中窗.Show()
            End If

            Globals.ThisAddIn.Application.ScreenUpdating = False '关闭 屏幕更新
            ' Outlook is driven late-bound; item type 0 in CreateItem is a mail item.
            outlookapp = CreateObject("Outlook.Application") '创建对象
            mailitem = outlookapp.CreateItem(0) '建立新邮件
            mailitem.To = slcfkr  '收件人
            mailitem.Subject = currfsdrs '主题
            mailitem.HTMLBody = zw  '正文
            For i = 0 To ntfsmail
                ' Each arfjx entry is split at the run of spaces between two plus signs, and the
                ' piece after it is the file path. Empty paths are skipped.
                retu = Split(Module1.arfjx(i), "+                                 +")(1)
                If retu <> "" Then
                    mailitem.Attachments.Add(retu)
                End If
            Next i

            Try

                ' The sender is shown as "name <address>", built from yxt5 and yxt1.
                mailitem.SentOnBehalfOfName = yxt5 & " <" & yxt1 & ">"
                mailitem.send()

                mailitem = Nothing
                outlookapp = Nothing
                Globals.ThisAddIn.Application.ScreenUpdating = True '开启 屏幕更新

                If Not Check7.Checked Then
                    发送中窗.Close() '发送中的窗体关闭
                End If

                MsgBox("邮件已发送！")
            Catch ex As Exception
                ' A failed send also turns screen updating back on and closes the 'sending' window.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                If Not Check7.Checked Then 发送中窗.Close()
                MsgBox(ex.Message & vbCrLf & "(如果与服务器连接失败，尝试关闭浏览器的邮箱/重启电脑）")
            Finally
                mailitem = Nothing
            End Try
        End If
        ' Runs after a validation message as well as after a send, so the form always comes back
        ' into view.
        Me.Show()

    End Sub
#End Region

End Class
End Namespace
