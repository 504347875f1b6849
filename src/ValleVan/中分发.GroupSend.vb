' Builds an HTML table from one recipient's rows in a chosen Excel range and sends an HTML message
' over SMTP. 单元格格式D finds the row whose key cell equals hqyxdz, turns each non-empty cell to its
' right into a styled TD, and leaves the rows in yall; a key that is not found is appended to
' tjsbx. 格式 calls it (after 单元格式D when TextBox1 holds ":") and wraps zall and yall into dygqx. 群发
' takes the HTML shown in WebBrowser1, strips the page wrapper tags and mails it with the
' attachments listed in arfjx. The methods pass data only through shared fields, so hqyxdz and the
' range fields must be set before 格式 runs.
Imports ValleVan.Globals
Imports Microsoft.Office.Interop
Imports System.Net
Imports System.Net.Mail

Namespace ValleVan
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scans the selected range's first column from its top row down, and stops at the first cell
    ''' whose displayed text equals hqyxdz. Only that row, or that row's merged block, becomes HTML
    ''' in yall. When no row matches, yall stays empty and hqyxdz plus "；" is appended to tjsbx.
    ''' </summary>
    Sub 单元格格式D()
        ' Every failing Excel call after this is skipped silently, and execution moves to the next
        ' statement; Err is checked only once, right after Activate.
        On Error Resume Next
        Globals.ThisAddIn.Application.Workbooks(wn).Sheets(sn).Activate()
        ' Rows come only from the picked range's own sheet: when it can't be activated, the
        ' recipient is not found.
        If Err.Number <> 0 Then yall = "" : tjsbx = tjsbx & hqyxdz & "；" : Exit Sub
        ' The range is selected so that Selection can report its top row, left column and size
        ' below.
        Globals.ThisAddIn.Application.Range(rn).Select()
        '确定起始行、列 
        Dim lr As Long '总行数 
        Dim lc As Long '总列数 
        Dim rr As Long, 最底行 As Long '选中的行数 
        Dim rc As Long '选中的列数
        Dim i As Long '行循环变量 
        Dim j As Long '列循环变量 
        '选中的区域
        Dim ksh As Long '开始行 
        Dim ksl As Long '开始列 
        '----- '使用单元格 
        ' The used range's last row: its first row plus its row count, less one.
        lr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.EntireRow.Rows.Count - 1
        ksh = Globals.ThisAddIn.Application.Selection.Row  '开始行
        ksl = Globals.ThisAddIn.Application.Selection.Column '开始列 
        '选中的行数、列数
        Dim rk As Long '选中的行数
        Dim ck As Long '选中的列数
        rk = Globals.ThisAddIn.Application.Selection.Rows.Count  '选中的行数 
        ck = Globals.ThisAddIn.Application.Selection.Columns.Count  '选中的列数 
        ' Selecting whole columns gives a huge row count, so the loop stops at the used range's
        ' last row instead of scanning to the bottom of the sheet.
        If rk > 65532 Then
            最底行 = lr
        Else
            最底行 = ksh + rk - 1  '选中区域的最底行及最右列
        End If
        Dim m1 As Long

        ' Example: a selection that starts at column 2 and is 4 columns wide gives m1 = 5. Cells
        ' are then read from column 3 to 5, since column 2 holds the key.
        m1 = ksl + ck - 1 '选中区域的最右列  
        '--------------------------------------------

        Dim TDjq As String '以下三个定义每个单元格的前、中、后
        Dim TDzz As String '中
        Dim TDhz As String '后
        Dim JCS As String 'HTML间插数

        Dim tdykr, tdykl As Long
        Dim tdhkj, tdlkj As Long
        Dim tdykr3, tdykl3 As Long
        Dim xyzh, xkuan As String  '行列跨度

        Dim tdbg, TDnr, tr1, trf1 As String '存各单元格的行HTML及某列的合并单元格的鉴读 
        Dim cs1 As String '存各单元格的格式属性
        Dim td2 As String  '单元格的边框色
        Dim td3 As String  '单元格的底纹色
        Dim ysm As String '颜色代码
        Dim ysma As String '颜色代码
        Dim bte As String, ite As String, yi As String, yi2 As String
        '字体、斜体、下划线
        Dim bya, bye, cua, cue As String
        Dim zt, zt1 As String
        Dim zt3, zt4 As String
        Dim qd As String
        Dim tdzb As String
        Dim brlx As String
        Dim tdbj As String
        Dim nrdz As String
        Dim xhstart As String
        Dim xhend As String
        Dim tdjqb As String
        Dim bl As String
        Dim ysh As String
        Dim ysh1 As String
        Dim lrwon, lall As String
        Dim tdlk As String
        Dim tdht, tdwd As Long
        lrwon = ""
        lall = ""
        yall = ""
        '---------------------------------
        For rwon = ksh To 最底行
            '遍历所有行
            If hqyxdz <> "" And Globals.ThisAddIn.Application.Cells(rwon, ksl).Text = hqyxdz Then
                ' Selecting a cell inside a merged area selects the whole area, so Row and
                ' Rows.Count below describe the merged block. For a key merged over rows 5 to 7,
                ' tdykr3 = 5, rk = 3 and tdhkj = 7, so all three rows are emitted.
                Globals.ThisAddIn.Application.Cells(rwon, ksl).Select()
                tdykr3 = Globals.ThisAddIn.Application.Selection.Row
                tdykl3 = Globals.ThisAddIn.Application.Selection.Column
                rk = Globals.ThisAddIn.Application.Selection.Rows.Count  '选中的行数 
                ck = Globals.ThisAddIn.Application.Selection.Columns.Count  '选中的列数 
                tdhkj = tdykr3 + rk - 1
                tdlkj = tdykl3 + ck - 1
                lrwon = ""
                lall = ""
                yall = ""
                For tdrwon = tdykr3 To tdhkj
                    For tdlon = ksl + 1 To m1
                        ' Each cell is selected so that Selection covers its merge area, which
                        ' gives its row and column span. The other cells of a merged area have
                        ' empty Text, so they emit no TD, and the spans cover their place in the
                        ' HTML table.
                        Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Select()  '遍历单个单元格
                        tdlk = Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Text  '取得单元格文字
                        If tdlk <> "" Then
                            tdht = Globals.ThisAddIn.Application.Selection.Rows.Count '单元格所含行数 tjdk
                            tdwd = Globals.ThisAddIn.Application.Selection.Columns.Count '单元格所含列数 tjdk
                            If tdht > 1 Then
                                xyzh = " rowSpan=" & CStr(tdht)  '跨行时，设行跨度
                            Else
                                xyzh = ""
                            End If
                            If tdwd > 1 Then
                                xkuan = "colSpan=" & CStr(tdwd) '跨列时，设列跨度
                            Else
                                xkuan = ""
                            End If
                            ' Any alignment other than left or right is sent as center.
                            If Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).HorizontalAlignment = Excel.Constants.xlLeft Then '水平对齐
                                bya = " align=Left "
                            ElseIf Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).HorizontalAlignment = Excel.Constants.xlRight Then
                                bya = " align=Right "
                            Else
                                bya = " align=center "

                            End If
                            ' Any vertical alignment other than top or center becomes bottom.
                            If Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).VerticalAlignment = Excel.Constants.xlTop Then '垂直对齐
                                brlx = " Valign=top "
                            ElseIf Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).VerticalAlignment = Excel.Constants.xlCenter Then
                                brlx = " Valign=center "
                            Else
                                brlx = " Valign=BOTTOM "   '可添加格式
                            End If
                            ' The border and fill colours are read as Excel colour numbers and
                            ' turned to hex with the worksheet function Dec2Hex before 网页色
                            ' reorders them.
                            td2 = Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Borders.Color
                            ysm = Globals.ThisAddIn.Application.Application.Dec2Hex(td2) '从整数转换为16进制
                            ' Excel's blue-green-red number as HTML's red-green-blue, e.g. "FF00"
                            ' (green) gives "00FF00".
                            td3 = 网页色(ysm)
                            tdbj = "<TD style='border:solid #" & td3 & " 1pt;"
                            td2 = Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Interior.Color  '取得背景色
                            ysma = Globals.ThisAddIn.Application.Application.Dec2Hex(td2)
                            td3 = 网页色(ysma)
                            nrdz = "background:#" & td3 & "'"

                            TDjq = tdbj & nrdz & xkuan & xyzh & bya & brlx & ">" '写各单元格的首
                            '------------------------------------------
                            If Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Font.Bold = True Then
                                bte = "<b>"
                                bye = "</b>"
                            Else
                                bte = ""
                                bye = ""
                            End If
                            If Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Font.Italic = True Then
                                ite = "<i>"
                                cue = "</i>"
                            Else
                                ite = ""
                                cue = ""
                            End If
                            ' Excel's "no underline" value is -4142, so this test is false for
                            ' plain text and true for the single-underline value 2.
                            If Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Font.Underline > 1 Then
                                yi = "<u>"
                                yi2 = "</u>"
                            Else
                                yi = ""
                                yi2 = ""
                            End If
                            zt3 = "<font style='font-size:" & Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Font.Size & "pt;"
                            zt4 = Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Font.Name
                            ' Font names containing "宋" get no font-family, so the mail reader's
                            ' default font is used for them.
                            If Not (zt4 Like "*宋*") Then
                                ysh = "FONT-FAMILY: " & zt4 & ";"
                            Else
                                ysh = ""
                            End If
                            ysh1 = Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Font.Color
                            ' For a cell reading "SYRINIA_", the text colour is set to the fill
                            ' colour, and 格式 later replaces the text with a space. The cell stays
                            ' in the table but shows as blank.
                            If tdlk = "SYRINIA_" Then
                                ysh1 = Globals.ThisAddIn.Application.Cells(tdrwon, tdlon).Interior.Color
                            End If
                            ysh1 = Globals.ThisAddIn.Application.Application.Dec2Hex(ysh1)
                            ysh1 = "color:#" & 网页色(ysh1) & "'>"
                            JCS = zt3 & ysh & ysh1 & bte & ite & yi & tdlk & yi2 & cue & bye & "</font>"  '写单元格的间插数
                            TDhz = TDjq & JCS & "</td>" '组成各单元格 
                        Else
                            TDhz = ""
                        End If
                        ' lrwon collects the TDs of one sheet row. It is wrapped in a TR only when
                        ' at least one cell had text, so a fully blank row adds nothing.
                        lrwon = lrwon & TDhz
                    Next tdlon
                    If lrwon <> "" Then
                        lall = lall & "<tr>" & lrwon & "</tr>"
                    End If
                    lrwon = ""
                Next tdrwon
                '成一整行“<tr><td>东</td><td>福特</td></tr>” 
                yall = lall
                ' Only the first matching row is used; later rows with the same key are ignored.
                Exit For
            End If
            ' Not-found is decided only on the last row, and only when nothing was collected, so
            ' each missing key adds one entry to tjsbx.
            If rwon = 最底行 And lall = "" Then
                tjsbx = tjsbx & hqyxdz & "；"
            End If
        Next rwon
    End Sub

    ''' <summary>
    ''' Sets dygqx to a full table, or to "" when the needed rows are missing. The table width is
    ''' taken as written in CB1, for example "100%" or "600px".
    ''' </summary>
    Sub 格式()
        On Error Resume Next
        Dim tds As String
        tds = CB1.Text
        ' Without ":" in TextBox1, only the recipient's rows are used and no title rows are added.
        If TextBox1.Text Like "*:*" Then
            单元格式D()
            单元格格式D()
            ' With ":" in TextBox1, the table needs the title rows and the recipient's rows.
            If zall <> "" And yall <> "" Then
                dygqx = "<table style='width:" & tds & ";border-collapse:collapse;'>" & zall & yall & "</table>"
                dygqx = Replace(dygqx, "SYRINIA_", " ")
            Else
                ' An empty dygqx tells callers that there is no table to send for this recipient.
                dygqx = ""
            End If
        Else
            单元格格式D()
            If yall <> "" Then
                dygqx = "<table style='width:" & tds & ";border-collapse:collapse;'>" & yall & "</table>"
                dygqx = Replace(dygqx, "SYRINIA_", " ")
            Else
                dygqx = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends one message to the address in Text3. The body is whatever WebBrowser1 currently shows,
    ''' so any edits made there are sent. Sender, server, port and password come from the yxt
    ''' fields.
    ''' </summary>
    Sub 群发()
        '群发
        Dim 发送中窗 As 中发送中B
        发送中窗 = New 中发送中B
        Dim hj As Long
        Dim zt As String '主题
        Dim fjf1 As Attachment
        Dim puay As String
        Dim ssh As String
        Dim cd As String
        Dim hj1 As String
        Dim mail0 As MailMessage '在这里设定经过SmtpClient类实例发送的MailMessage的只读属性 MailMessage 
        Dim smtp0 As SmtpClient
        '先写对象，初始化，设定属性 
        hj = fjzs - 1
        zt = Text1.Text
        ' InnerHtml of the body is taken, and the Replace calls below also remove any wrapper tags
        ' left inside it.
        hj1 = WebBrowser1.Document.Body.InnerHtml
        hj1 = Replace(hj1, "<HTML>", "")
        hj1 = Replace(hj1, "</HTML>", "")
        hj1 = Replace(hj1, "<HEAD>", "")
        hj1 = Replace(hj1, "</HEAD>", "")
        ' Only this exact generator tag is removed; a META tag with other text stays in the body.
        hj1 = Replace(hj1, "<META name=GENERATOR content=" & Chr(34) & "MSHTML 9.00.8112.16708" & Chr(34) & ">", "")
        hj1 = Replace(hj1, "<BODY>", "")
        hj1 = Replace(hj1, "</BODY>", "")
        ssh = Text3.Text
        ' An empty port setting falls back to 25, the standard SMTP port.
        If yxt4 = "" Then yxt4 = 25
        ' Nothing is sent unless the sender address contains "@" and a server is set, and the
        ' recipient text contains "@". Each failed check shows its own message.
        If Not (yxt1 Like "*@*") Or yxt3 = "" Then
            MsgBox("发件人信息设置不正确，请重新设置!", MsgBoxStyle.Critical, "提示：")
        ElseIf Not (ssh Like "*@*") Then
            MsgBox("收件人信息不正确，请重新选择收件人!", MsgBoxStyle.Critical, "提示：")
        Else
            mail0 = New MailMessage
            ' When Check7 is ticked, no progress window is shown.
            If Check7.Checked = False Then
                发送中窗.Show()
            End If
            ' MailAddressCollection.Add accepts several comma-separated addresses, so Text3 may
            ' hold more than one recipient.
            mail0.To.Add(ssh) '加收件人
            If Len(yxt5) > 0 Then '加发件人
                mail0.From = New MailAddress(yxt1, yxt5)
            Else
                mail0.From = New MailAddress(yxt1)
            End If
            mail0.Subject = zt
            mail0.Body = hj1
            mail0.IsBodyHtml = True '邮件主体为HTML格式 
            mail0.SubjectEncoding = System.Text.Encoding.UTF8
            mail0.BodyEncoding = System.Text.Encoding.UTF8
            mail0.Priority = MailPriority.Normal
            smtp0 = New SmtpClient(yxt3, CInt(yxt4))
            puay = Split(yxt1, "@")(0)
            smtp0.Credentials = New NetworkCredential(puay, yxt2)
            ' The login travels inside TLS (STARTTLS); only a server on this machine is spoken to in
            ' the clear.
            smtp0.EnableSsl = Not (yxt3 = "127.0.0.1" Or yxt3 = "localhost")
            For i = 0 To hj
                ' Each arfjx entry holds two parts around a separator of "+", spaces and "+"; the
                ' second part is a file path. An entry with an empty path adds no attachment.
                cd = Split(arfjx(i), "+                                 +")(1)
                If cd <> "" Then
                    fjf1 = New Attachment(cd)
                    mail0.Attachments.Add(fjf1)
                End If

            Next
            Try
                smtp0.Send(mail0)
                If Check7.Checked = False Then
                    发送中窗.Close()
                End If
                MsgBox("邮件已发送！")
            Catch st As Exception
                ' A failed send closes the progress window too.
                If Check7.Checked = False Then 发送中窗.Close()
                MsgBox(st.Message + vbCr & vbLf & "(如果与服务器连接失败，尝试关闭浏览器的邮箱/重启电脑）")
            Finally
                ' Disposing the message also disposes its attachments, which closes their files
                ' whether the send worked or failed.
                mail0.Dispose()
            End Try
        End If

        ' The form is shown again in every case, including after a failed check.
        Me.Show()
    End Sub
End Class
End Namespace
