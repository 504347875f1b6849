' Drives a mail-composition form inside an Excel add-in and checks a registration state for the
' machine it runs on. The user edits the message body in WebBrowser1, where check boxes insert
' placeholder tokens. 预览D builds a preview for the first matching recipient, with 填充 run before it
' and 恢复 run after it so that the empty cells of the chosen ranges are marked only while the
' preview is built. H compares a code built from the motherboard serial and a network MAC address
' with a value read from the registry, and it must call bbz and bbc before M, and N before T. All
' of these routines pass results through shared class fields rather than return values.
Imports Microsoft.Office.Interop

Namespace ValleVan
Partial Public Class OT邮箱
    Inherits System.Windows.Forms.Form

    Friend WithEvents Check2 As System.Windows.Forms.CheckBox
    Friend WithEvents L8 As System.Windows.Forms.Label
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' Reads up to two range addresses from TextBox1 and Text4 and fills the empty cells of each
    ''' non-empty range with the SYRINIA_ marker. An empty box skips its range.
    ''' </summary>
    Sub 填充()

        On Error Resume Next
        Dim yx1, yx2 As String
        yx1 = TextBox1.Text
        yx2 = Text4.Text
        ' Excel alerts are turned off so that a Replace which finds nothing raises no dialog.
        ' Because errors resume, the restore at the end still runs if a step fails.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        If yx1 <> "" Then
            Globals.ThisAddIn.Application.Range(yx1).Select()
            ' An empty What fills the blank cells of the range with SYRINIA_. 恢复 strips it again,
            ' so the two must always run as a pair.
            Globals.ThisAddIn.Application.Selection.Replace(What:="", Replacement:="SYRINIA_", LookAt:=Excel.XlLookAt.xlPart,
            SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        End If
        If yx2 <> "" Then
            Globals.ThisAddIn.Application.Range(yx2).Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:="", Replacement:="SYRINIA_", LookAt:=Excel.XlLookAt.xlPart,
            SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        End If
        Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    ''' <summary>
    ''' Runs the Replace under the same condition that 填充 uses, so nothing is undone when both
    ''' address boxes are empty.
    ''' </summary>
    Sub 恢复()
        '替换掉HBG_
        On Error Resume Next
        Dim yx1, yx2 As String
        yx1 = TextBox1.Text
        yx2 = Text4.Text
        Globals.ThisAddIn.Application.DisplayAlerts = False
        If yx1 <> "" Or yx2 <> "" Then
            ' This replaces across all cells of the active sheet, not only the two ranges. Any
            ' SYRINIA_ text elsewhere on the sheet is removed too.
            Globals.ThisAddIn.Application.Cells.Replace(What:="SYRINIA_", Replacement:="", LookAt:=Excel.XlLookAt.xlPart,
SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        End If
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' These fields are shared state for the registration routines. gz and gc hold the raw
    ''' identifiers, zz and zc their five-character pieces, cb the registry value, and rp and ym the
    ''' two codes that H compares. M and T append to rp and ym and add to kg without clearing them
    ''' first, so those values carry over between calls of H.
    ''' </summary>
    Dim gz, gc, yz, yc, zz, zc, ym, vm, cb, rp As String
    Dim ny, kg As Integer


    ''获取电脑的硬件
    Sub bbz() '获取电脑的主板序列号，并取后5位 
        On Error Resume Next
        Dim objitems, objitem
        Dim oWMI

        oWMI = GetObject("winmgmts:\\.\root\cimv2")
        objitems = oWMI.InstancesOf("Win32_BaseBoard")
        ' Only the first instance is read. If there are none, gz stays empty and the fallback
        ' applies.
        For Each objitem In objitems
                gz = objitem.SerialNumber
                Exit For
        Next
        If gz <> "" Then
            yz = Microsoft.VisualBasic.Right(gz, 9)
        Else
            yz = "TFTFG"
        End If
        zz = Microsoft.VisualBasic.Left(yz, 5)
        If Len(zz) < 5 Then
            zz = zz & Microsoft.VisualBasic.Left("TFTFG", 5 - Len(zz))
        End If

        objitems = Nothing
        oWMI = Nothing

    End Sub

    ''' <summary>
    ''' Uses the first adapter that has a MAC address and a manufacturer other than 'Microsoft'.
    ''' </summary>
    Sub bbc() '获取电脑的第一个有效网卡的mac地址，并取后5位   
        On Error Resume Next
        Dim objitems, objitem
        Dim oWMI
        oWMI = GetObject("winmgmts:\\.\root\cimv2")
        objitems = oWMI.ExecQuery("SELECT MACAddress FROM Win32_NetworkAdapter WHERE ((MACAddress Is Not NULL) AND (Manufacturer <> 'Microsoft'))")
        For Each objitem In objitems
                gc = objitem.MACAddress
                Exit For
        Next
        ' Both full-width and ASCII colons are removed before trimming. For example,
        ' "00:1A:2B:3C:4D:5E" becomes "001A2B3C4D5E", Right 7 gives "B3C4D5E" and Left 5 gives
        ' "B3C4D".
        yc = Replace(gc, "：", "")
        yc = Replace(yc, ":", "")
        If yc <> "" Then
            zc = Microsoft.VisualBasic.Right(yc, 7)
        Else
            zc = "JKLGH"
        End If
        zc = Microsoft.VisualBasic.Left(zc, 5)
        ' Short results are padded from "HGTYK", not from the "JKLGH" fallback, so zc is always
        ' five characters long.
        If Len(zc) < 5 Then
            zc = zc & Microsoft.VisualBasic.Left("HGTYK", 5 - Len(zc))
        End If

        objitems = Nothing
        oWMI = Nothing
    End Sub

    ''' <summary>
    ''' Walks zc &amp; zz one character at a time. Each character found in r_table adds its s_table
    ''' weight to kg, and any other character adds 7. Only the first five characters, which come
    ''' from zc, are copied into rp.
    ''' </summary>
    Sub M()
        Dim r_table(0 To 35) As String
        Dim s_table(0 To 35) As Integer
        Dim ashu As Integer
        Dim i As Integer
        i = 1
        vm = ""
        On Error Resume Next
        r_table(0) = "A"
        r_table(1) = "B"
        r_table(2) = "C"
        r_table(3) = "D"
        r_table(4) = "E"
        r_table(5) = "F"
        r_table(6) = "G"
        r_table(7) = "H"
        r_table(8) = "I"
        r_table(9) = "J"
        r_table(10) = "K"
        r_table(11) = "L"
        r_table(12) = "M"
        r_table(13) = "N"
        r_table(14) = "O"
        r_table(15) = "P"
        r_table(16) = "Q"
        r_table(17) = "R"
        r_table(18) = "S"
        r_table(19) = "T"
        r_table(20) = "U"
        r_table(21) = "V"
        r_table(22) = "W"
        r_table(23) = "X"
        r_table(24) = "Y"
        r_table(25) = "Z"
        r_table(26) = "0"
        r_table(27) = "1"
        r_table(28) = "2"
        r_table(29) = "3"
        r_table(30) = "4"
        r_table(31) = "5"
        r_table(32) = "6"
        r_table(33) = "7"
        r_table(34) = "8"
        r_table(35) = "9"
        r_table(36) = "="

        s_table(0) = 2
        s_table(1) = 7
        s_table(2) = 3
        s_table(3) = 6
        s_table(4) = 5
        s_table(5) = 8
        s_table(6) = 2
        s_table(7) = 1
        s_table(8) = 7
        s_table(9) = 9
        s_table(10) = 4
        s_table(11) = 5
        s_table(12) = 4
        s_table(13) = 6
        s_table(14) = 1
        s_table(15) = 3
        s_table(16) = 5
        s_table(17) = 9
        s_table(18) = 4
        s_table(19) = 8
        s_table(20) = 2
        s_table(21) = 7
        s_table(22) = 4
        s_table(23) = 8
        s_table(24) = 2
        s_table(25) = 3
        s_table(26) = 6
        s_table(27) = 1
        s_table(28) = 0
        s_table(29) = 5
        s_table(30) = 6
        s_table(31) = 2
        s_table(32) = 9
        s_table(33) = 3
        s_table(34) = 4
        s_table(35) = 5
        s_table(36) = 6

        Dim sub_char As String
        Dim gen_code As String
        gen_code = zc & zz
        zcm = 0
        For i = 1 To Len(gen_code)
            ' Left then Right with a length of 1 picks out the i-th character.
            sub_char = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(gen_code, i), 1)
            For ashu = 0 To 35
                If r_table(ashu) = sub_char Then
                    kg = kg + s_table(ashu)
                    vm = "gd"
                End If
            Next
            If vm <> "gd" Then
                kg = kg + 7
            End If
            If i < 6 Then
                If vm = "gd" Then
                    rp = rp + sub_char '得到注册码缓存
                Else
                    ' A character that is not in r_table is written into rp as "=", so rp keeps a
                    ' fixed length. For example, zc "B3C4D" gives rp "B3C4D".
                    rp = rp + "="
                End If
            End If
            ' Clears the found flag so that the next character starts its lookup fresh.
            vm = ""
        Next i

    End Sub

    ''' <summary>
    ''' Opens the subkey, or creates it if it is absent, under HKEY_CURRENT_USER and reads its
    ''' "hreg" value into cb.
    ''' </summary>
    Sub N()
        On Error Resume Next
        Dim zsub_key As String
        Dim Keyreg As Microsoft.Win32.RegistryKey
        Dim SubKeyreg As Microsoft.Win32.RegistryKey
        Keyreg = My.Computer.Registry.CurrentUser
        SubKeyreg = Keyreg.CreateSubKey("Software\\MideBex"
        )
        If True Then
            zsub_key = SubKeyreg.GetValue("hreg")
        End If

        cb = zsub_key
        ' Counts each letter by how much the string shrinks when that letter is removed. Each E
        ' counts 3, each M 2, each A 7 and each L 20. For example, cb "EMAL" gives 3+2+7+20 = 32.
        ' A missing value gives ny = 0.
        ny = (Len(cb) - Len(Replace(cb, "E", ""))) * 3 + (Len(cb) - Len(Replace(cb, "M", ""))) * 2 _
        + (Len(cb) - Len(Replace(cb, "A", ""))) * 7 + (Len(cb) - Len(Replace(cb, "L", ""))) * 20

    End Sub

    ''' <summary>
    ''' Reads cb in two-character slices taken at characters 2–3, 5–6, 8–9, 11–12 and 14–15. For
    ''' each slice it appends the r_table letter whose s_table entry equals the slice, or "=" when
    ''' no entry matches. The result is built in ym for comparison with rp.
    ''' </summary>
    Sub T()
        Dim r_table(0 To 35) As String
        Dim s_table(0 To 35) As Integer
        Dim ashu As Integer
        Dim i As Integer
        i = 1
        vm = ""
        On Error Resume Next
        r_table(0) = "A"
        r_table(1) = "B"
        r_table(2) = "C"
        r_table(3) = "D"
        r_table(4) = "E"
        r_table(5) = "F"
        r_table(6) = "G"
        r_table(7) = "H"
        r_table(8) = "I"
        r_table(9) = "J"
        r_table(10) = "K"
        r_table(11) = "L"
        r_table(12) = "M"
        r_table(13) = "N"
        r_table(14) = "O"
        r_table(15) = "P"
        r_table(16) = "Q"
        r_table(17) = "R"
        r_table(18) = "S"
        r_table(19) = "T"
        r_table(20) = "U"
        r_table(21) = "V"
        r_table(22) = "W"
        r_table(23) = "X"
        r_table(24) = "Y"
        r_table(25) = "Z"
        r_table(26) = "0"
        r_table(27) = "1"
        r_table(28) = "2"
        r_table(29) = "3"
        r_table(30) = "4"
        r_table(31) = "5"
        r_table(32) = "6"
        r_table(33) = "7"
        r_table(34) = "8"
        r_table(35) = "9"

        s_table(0) = 77
        s_table(1) = 34
        s_table(2) = 87
        s_table(3) = 65
        s_table(4) = 78
        s_table(5) = 12
        s_table(6) = 46
        s_table(7) = 18
        s_table(8) = 38
        s_table(9) = 92
        s_table(10) = 19
        s_table(11) = 55
        s_table(12) = 39
        s_table(13) = 71
        s_table(14) = 64
        s_table(15) = 44
        s_table(16) = 76
        s_table(17) = 74
        s_table(18) = 59
        s_table(19) = 84
        s_table(20) = 72
        s_table(21) = 15
        s_table(22) = 69
        s_table(23) = 33
        s_table(24) = 53
        s_table(25) = 48
        s_table(26) = 51
        s_table(27) = 27
        s_table(28) = 36
        s_table(29) = 47
        s_table(30) = 23
        s_table(31) = 35
        s_table(32) = 42
        s_table(33) = 83
        s_table(34) = 94
        s_table(35) = 26
        s_table(36) = 37

        Dim sub_char As String
        Dim gen_code As String
        Dim pos As Integer
        gen_code = zc & zz
        pos = 3
        For i = 1 To 5
            sub_char = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(cb, pos), 2)
            For ashu = 0 To 35
                If s_table(ashu) = sub_char Then
                    ym = ym & r_table(ashu)
                    vm = "gd"
                    ' Stops at the first matching entry, so each slice adds exactly one character
                    ' to ym.
                    Exit For
                End If
            Next
            If vm <> "gd" Then
                ym = ym & "="
            End If
            vm = ""
            pos = pos + 3
        Next i
    End Sub

    ''' <summary>
    ''' jcy ends up True only when kg equals ny and ym equals rp. Any other outcome sets it to False
    ''' before Hh runs.
    ''' </summary>
    Sub H() '------------硬件码  
        bbz()
        bbc()
        N()
        M()
        T()
        If kg - ny > 0 Or kg - ny < 0 Then
            jcy = False
        ElseIf ym <> rp Then
            jcy = False
        Else
            jcy = True
        End If
        Hh()
    End Sub

    ''' <summary>
    ''' Check1 and Check3 exclude each other: checking one clears the other, while unchecking leaves
    ''' the other alone.
    ''' </summary>
    Private Sub Check1_Click(ByVal sender As System.Object,
ByVal e As System.EventArgs) Handles Check1.Click
        On Error Resume Next
        If Check1.Checked = True Then
            Check3.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Inserts the +DYG token at the editor caret when Check2 is checked, the token is not already
    ''' in the body and Check4 is off. Unchecking Check2 removes both token forms from the body and
    ''' clears Check4.
    ''' </summary>
    Private Sub Check2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check2.Click
        On Error Resume Next
        Dim base As Object
        ' The IE DOM selection's text range marks the caret position where pasteHTML inserts the
        ' token.
        base = WebBrowser1.Document.DomDocument.Selection.createRange
        Dim str3 As String
        str3 = WebBrowser1.Document.Body.InnerHtml
        If Not str3 Like "*+DYG【单元格内容】*" Then
            If Check2.Checked = True Then
                Check4.Enabled = True
                If Not Check4.Checked Then
                    base.pasteHTML("+DYG【单元格内容】")
                    base = Nothing
                End If
            End If
        End If 
        If Check2.Checked = False Then
            Check4.Checked = False
            str3 = WebBrowser1.Document.Body.InnerHtml
            str3 = Replace(str3, "+DYG【单元格内容】", "")
            str3 = Replace(str3, "+DY【单元格内容】+GS【单元格格式】", "")
            WebBrowser1.Document.Body.InnerHtml = str3
            base = Nothing
        End If
    End Sub

    Private Sub Check3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check3.Click
        On Error Resume Next
        If Check3.Checked = True Then
            Check1.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checking Check4 inserts the combined content-and-format token. If Check2 is off, Check4
    ''' pastes that token and turns Check2 on. If Check2 is on, an existing +DYG token is upgraded
    ''' in place, and otherwise the combined token is pasted. Unchecking removes the combined token
    ''' and clears Check2.
    ''' </summary>
    Private Sub Check4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check4.Click
        On Error Resume Next
        Dim base As Object
        base = WebBrowser1.Document.DomDocument.Selection.createRange
        Dim str3 As String
        str3 = WebBrowser1.Document.Body.InnerHtml
        If Not str3 Like "*+GS【单元格格式】*" Then 
            If Check4.Checked = True Then
                If Check2.Checked = False Then
                    base.pasteHTML("+DY【单元格内容】+GS【单元格格式】")
                    base = Nothing
                    Check2.Checked = True
                Else
                    If str3 Like "*+DYG【单元格内容】*" Then
                        str3 = Replace(str3, "+DYG【单元格内容】", "+DY【单元格内容】+GS【单元格格式】")
                        WebBrowser1.Document.Body.InnerHtml = str3
                        base = Nothing
                    Else
                        base.pasteHTML("+DY【单元格内容】+GS【单元格格式】")
                        base = Nothing
                    End If
                End If
            End If
        End If
        If Check4.Checked = False Then
            Check2.Checked = False
            str3 = WebBrowser1.Document.Body.InnerHtml
            str3 = Replace(str3, "+DY【单元格内容】+GS【单元格格式】", "")
            WebBrowser1.Document.Body.InnerHtml = str3
            base = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds a preview of the message for one recipient. It marks blank cells, strips the wrapper
    ''' tags from the editor HTML and walks the recipients until a lookup fills yall. It then
    ''' substitutes that recipient's values into the subject from Text1 and into the body, shows
    ''' 邮件预览 and removes the markers.
    ''' </summary>
    Sub 预览D()
        On Error Resume Next
        Dim yxr, xb As String
        Dim yxdz_b As String
        Dim yxhs As Long
        Dim ylwj As New 邮件预览
        Dim wszt, wsbt2, yxdz_bt, sj, wsbt1, wszw, yxrsj, zdy, qt As String
        填充()
        wszt = WebBrowser1.Document.Body.InnerHtml 
        wszt = Replace(wszt, "<HTML>", "")
        wszt = Replace(wszt, "</HTML>", "")
        wszt = Replace(wszt, "<HEAD>", "")
        wszt = Replace(wszt, "</HEAD>", "")
        ' Only this exact generator tag is removed; any other META tag stays in the body.
        wszt = Replace(wszt, "<META name=GENERATOR content=""MSHTML 9.00.8112.16708"">", "")
        wszt = Replace(wszt, "<BODY>", "")
        wszt = Replace(wszt, "</BODY>", "")
        Dim wsbt As String = wszt
        bglk = CB1.SelectedIndex
        cbbf = CB1.Text
        cbbfg = CB1.Text
        pdyxyl = "Y"
        wszw = ""
        yxrsj = ""
        yxr = ""
        xb = ""
        zdy = ""
        qt = ""
        yall = ""
        yxdz = Nothing
        sj = Text3.Text
        yxdz = Split(sj, ",")
        yxzgs = UBound(yxdz) + 1
        ' Reads the arsjr arrays at indexes 1 through yxzgs.
        For yxhs = 1 To yxzgs Step 1
            yxrsj = arsjr1(yxhs)
            yxr = arsjr2(yxhs)
            xb = arsjr3(yxhs)
            zdy = arsjr4(yxhs)
            qt = arsjr5(yxhs)
            hqyxdz = yxrsj
            If Check2.Checked = True Then
                If Check4.Checked = True Then
                    格式()
                Else
                    预览值()
                End If
            End If
            ' The loop stops at the first recipient that yields cell content, so yxr, xb, zdy and
            ' qt keep that recipient's values, or the last recipient's values if none matched.
            If yall <> "" Then
                Exit For
            End If
        Next yxhs
        
        yxdz_b = Text1.Text
        ' Carriage returns in the body are turned into HTML line breaks before substitution.
        wsbt2 = Replace(wsbt, vbCr, "</br>")
        ' When Text3 is empty, the +SJR, +XB, +ZDY and +QT placeholders are left unreplaced in the
        ' preview.
        If Text3.Text <> "" Then
            yxdz_bt = Replace(yxdz_b, "+SJR", yxr)
            yxdz_bt = Replace(yxdz_bt, "+XB", xb)
            ylbt = Replace(yxdz_bt, "+ZDY", zdy)
            ylbt = Replace(ylbt, "+QT", qt)
            wsbt1 = Replace(wsbt2, "+SJR", yxr)
            wsbt1 = Replace(wsbt1, "+XB", xb)
            wszw = Replace(wsbt1, "+ZDY", zdy)
            wszw = Replace(wszw, "+QT", qt)
            ylzw = wszw
        Else
            ylbt = yxdz_b
            ylzw = wsbt2
        End If
        If Check2.Checked = True Then
            hqyxdz = yxr
            If Check4.Checked = True Then
                ' The token form that is replaced has to match the one Check4 inserted, or the
                ' cell content would not appear.
                ylzw = Replace(ylzw, "+DY【单元格内容】+GS【单元格格式】", dygqx)
            Else
                ylzw = Replace(ylzw, "+DYG【单元格内容】", dygqx)
            End If
        End If
        ' Warns only; the preview is still shown.
        If Not Text3.Text Like "*@*" Then
            MsgBox("收件人信息为空( +SJR+XB+ZDY将替换为空值 )!", MsgBoxStyle.Exclamation, "提示：")
        End If
        If Check2.Checked = True Then
            If dygqx = "" Then
                MsgBox("未找到第一位收件人的相关信息，可能会影响预览效果!", MsgBoxStyle.Exclamation, "提示：")
            End If
        End If
        ylwj.Show()
        ylwj.TopMost = True
        ' Clears the looked-up cell content so that the next preview starts empty. 恢复 then removes
        ' the markers that 填充 placed.
        dygqx = ""
        恢复()
    End Sub

    ''' <summary>
    ''' Opens the help window without blocking this form and keeps it above other windows.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim 帮助窗 As New 中帮助
        帮助窗.Show()
        帮助窗.TopMost = True

    End Sub

End Class
End Namespace
