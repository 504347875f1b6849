' Backs an Excel add-in form that builds a mail preview and opens the helper windows for help,
' attachments and recipients. The preview marks blank cells in up to two user-given ranges,
' substitutes recipient fields and cell-content placeholders into the body edited in a WebBrowser
' control, then removes the marker again. A registration check reads a motherboard serial and a
' network adapter MAC address through WMI and derives a ten-character string from them. It scores
' that string against a value stored under the current user's registry and sets jcy before calling
' Hh. The check routines share class-level fields (gz, yz, zz, gc, yc, zc, kg, rp, ny, cb, ym, vm)
' and depend on the call order used in H, because M and T read what bbz, bbc and N leave behind.
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Data
Imports System.Console
Imports Microsoft.Office.Interop
Imports System.Threading

Namespace ValleVan
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents L3 As System.Windows.Forms.Label
    Friend WithEvents L8 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Public Sub 填充()
        ' Errors such as an invalid address in TextBox1 or Text4 are skipped, so execution still
        ' reaches the line that sets DisplayAlerts back to True.
        On Error Resume Next
        Dim fwcx, fwcxc As String
        fwcx = TextBox1.Text
        fwcxc = Text4.Text
        ' Alerts are off so the Replace calls below run without Excel prompting the user.
        Globals.ThisAddIn.Application.DisplayAlerts = False ' 警告框禁用
        ' An empty address skips its range, so either range can be given alone.
        If fwcx <> "" Then
            Globals.ThisAddIn.Application.Range(fwcx).Select()
            ' Replacing an empty What fills the blank cells of the range with SYRINIA_, so blank
            ' cells read as non-empty; 恢复 removes the marker again.
            Globals.ThisAddIn.Application.Selection.Replace(What:="", Replacement:="SYRINIA_", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        End If
        If fwcxc <> "" Then
            Globals.ThisAddIn.Application.Range(fwcxc).Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:="", Replacement:="SYRINIA_", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        End If
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Undoes 填充 and is meant to run after it; 预览D calls the two around its work.
    ''' </summary>
    Public Sub 恢复()
        On Error Resume Next
        Dim fwcx, fwcxc As String
        fwcx = TextBox1.Text
        fwcxc = Text4.Text
        Globals.ThisAddIn.Application.DisplayAlerts = False ' 警告框禁用
        ' Nothing is cleared when both range boxes are empty, matching 填充, which marks nothing in
        ' that case.
        If fwcx <> "" Or fwcxc <> "" Then
            ' This clears SYRINIA_ from every cell of the active sheet, not only the two ranges
            ' filled by 填充.
            Globals.ThisAddIn.Application.Cells.Replace(What:="SYRINIA_", Replacement:="", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        End If
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Builds zz, a five-character part of the key, from the first motherboard serial. Serial
    ''' "ABCDEFGHIJKL" gives yz "DEFGHIJKL" and zz "DEFGH". Serial "XY12" gives zz "XY12T". An empty
    ''' serial gives "TFTFG".
    ''' </summary>
    Public Sub bbz()
        On Error Resume Next

        Dim objWMIService As Object
        Dim objItems As Object
        Dim objItem As Object
        objWMIService = GetObject("winmgmts:\\.\root\cimv2")
        objItems = objWMIService.InstancesOf("Win32_BaseBoard")
        For Each objItem In objItems
            ' Only the first reported board is used.
            gz = objItem.SerialNumber
            Exit For
        Next
        If gz <> "" Then
            yz = Strings.Right(gz, 9)
        Else
            yz = "TFTFG"
        End If
        zz = Strings.Left(yz, 5)
        If Len(zz) < 5 Then
            zz = zz & Strings.Left("TFTFG", 5 - Len(zz))
        End If
        objItems = Nothing
        objWMIService = Nothing
    End Sub

    ''' <summary>
    ''' Builds zc, a five-character part of the key, from the first non-Microsoft adapter that has a
    ''' MAC. For "00:1A:2B:3C:4D:5E", stripping colons gives "001A2B3C4D5E", the last seven
    ''' characters are "B3C4D5E", and zc is "B3C4D". With no MAC, zc is "JKLGH".
    ''' </summary>
    Public Sub bbc()
        On Error Resume Next

        Dim objWMIService As Object
        Dim objItems As Object
        Dim objItem As Object
        objWMIService = GetObject("winmgmts:\\.\root\cimv2")
        objItems = objWMIService.ExecQuery _
    ("SELECT MACAddress FROM Win32_NetworkAdapter " & _
    "WHERE ((MACAddress Is Not NULL) AND (Manufacturer <> 'Microsoft'))")

        For Each objItem In objItems
            gc = objItem.MACAddress
            Exit For
        Next
        ' Both the full-width and the ASCII colon are removed before the address is cut.
        yc = Replace(gc, "：", "")
        yc = Replace(yc, ":", "")
        If yc <> "" Then
            zc = Strings.Right(yc, 7)
        Else
            zc = "JKLGH"
        End If
        zc = Strings.Left(zc, 5)
        If Len(zc) < 5 Then
            zc = zc & Strings.Left("HGTYK", 5 - Len(zc))
        End If
        objItems = Nothing
        objWMIService = Nothing
    End Sub

    ''' <summary>
    ''' Scores yx = zc &amp; zz one character at a time. A character found in rmwn adds its weight
    ''' from jyrw at the same index to kg; any other character, lower-case letters included, adds 7.
    ''' The first five characters are copied into rp, with "=" in place of any character not found.
    ''' kg and rp are added to here, not reset, so H relies on their values before the call.
    ''' </summary>
    Public Sub M()

        Dim rmwn(35) As String
        Dim jyrw(35) As Integer
        Dim rms As Integer
        Dim hs As Integer
        hs = 1
        vm = ""
        On Error Resume Next
        rmwn(0) = "A"
        rmwn(1) = "B"
        rmwn(2) = "C"
        rmwn(3) = "D"
        rmwn(4) = "E"
        rmwn(5) = "F"
        rmwn(6) = "G"
        rmwn(7) = "H"
        rmwn(8) = "I"
        rmwn(9) = "J"
        rmwn(10) = "K"
        rmwn(11) = "L"
        rmwn(12) = "M"
        rmwn(13) = "N"
        rmwn(14) = "O"
        rmwn(15) = "P"
        rmwn(16) = "Q"
        rmwn(17) = "R"
        rmwn(18) = "S"
        rmwn(19) = "T"
        rmwn(20) = "U"
        rmwn(21) = "V"
        rmwn(22) = "W"
        rmwn(23) = "X"
        rmwn(24) = "Y"
        rmwn(25) = "Z"
        rmwn(26) = "0"
        rmwn(27) = "1"
        rmwn(28) = "2"
        rmwn(29) = "3"
        rmwn(30) = "4"
        rmwn(31) = "5"
        rmwn(32) = "6"
        rmwn(33) = "7"
        rmwn(34) = "8"
        rmwn(35) = "9"
        rmwn(36) = "="

        jyrw(0) = 2
        jyrw(1) = 7
        jyrw(2) = 3
        jyrw(3) = 6
        jyrw(4) = 5
        jyrw(5) = 8
        jyrw(6) = 2
        jyrw(7) = 1
        jyrw(8) = 7
        jyrw(9) = 9
        jyrw(10) = 4
        jyrw(11) = 5
        jyrw(12) = 4
        jyrw(13) = 6
        jyrw(14) = 1
        jyrw(15) = 3
        jyrw(16) = 5
        jyrw(17) = 9
        jyrw(18) = 4
        jyrw(19) = 8
        jyrw(20) = 2
        jyrw(21) = 7
        jyrw(22) = 4
        jyrw(23) = 8
        jyrw(24) = 2
        jyrw(25) = 3
        jyrw(26) = 6
        jyrw(27) = 1
        jyrw(28) = 0
        jyrw(29) = 5
        jyrw(30) = 6
        jyrw(31) = 2
        jyrw(32) = 9
        jyrw(33) = 3
        jyrw(34) = 4
        jyrw(35) = 5
        jyrw(36) = 6

        Dim qx, yx As String
        yx = zc & zz
        zcm = 0
        ' For yx starting "B3", 'B' is at index 1 and adds 7, and '3' is at index 29 and adds 5.
        For hs = 1 To Len(yx)
            qx = Strings.Right(Strings.Left(yx, hs), 1)
            For rms = 0 To 35
                If rmwn(rms) = qx Then
                    kg = kg + jyrw(rms)
                    ' vm flags that the current character was found; it is cleared at the end of
                    ' each pass.
                    vm = "gd"
                End If
            Next
            If vm <> "gd" Then
                kg = kg + 7
            End If
            If hs < 6 Then
                If vm = "gd" Then
                    rp = rp & qx
                Else
                    rp = rp & "="
                End If
            End If
            vm = ""
        Next
    End Sub

    ''' <summary>
    ''' Reads the stored value "hreg" into cb. CreateSubKey opens the key, or creates it if it is
    ''' missing. ny is a weighted count of letters: 3 per E, 2 per M, 7 per A and 20 per L. For cb
    ''' "EEMAL" that is 6+2+7+20 = 35. A missing value leaves cb empty and ny 0.
    ''' </summary>
    Public Sub N()
        On Error Resume Next
        Dim MacKey2 As String
        Dim CurUser1 As Microsoft.Win32.RegistryKey
        Dim CurUser2 As Microsoft.Win32.RegistryKey
        CurUser1 = My.Computer.Registry.CurrentUser
        CurUser2 = CurUser1.CreateSubKey("Software\\MideBex") '这里就是定位的位置项。
        MacKey2 = CurUser2.GetValue("hreg") '取出键值
        cb = MacKey2
        Dim e2, m2, a2, lz2 As Integer
        ' A letter's count is the drop in length after all copies of it are removed.
        e2 = (Len(cb) - Len(Replace(cb, "E", ""))) * 3
        m2 = (Len(cb) - Len(Replace(cb, "M", ""))) * 2
        a2 = (Len(cb) - Len(Replace(cb, "A", ""))) * 7
        lz2 = (Len(cb) - Len(Replace(cb, "L", ""))) * 20
        ny = e2 + m2 + a2 + lz2
    End Sub

    ''' <summary>
    ''' Decodes five characters of cb into ym. Each pass takes the last two characters of the next
    ''' three-character group, cb positions 3k-1 and 3k. It finds the index whose number in jyrw
    ''' equals them and appends the letter at that index in this method's own rmwn order. For cb
    ''' beginning "x77", the first pass reads "77", matches jyrw(0) and appends "A". A pair with no
    ''' match appends "=".
    ''' </summary>
    Public Sub T()
        Dim rmwn(35) As String
        Dim jyrw(35) As Integer
        Dim rms As Integer
        Dim hs As Integer
        hs = 1
        vm = ""
        On Error Resume Next
        rmwn(0) = "A"
        rmwn(1) = "C"
        rmwn(2) = "D"
        rmwn(3) = "E"
        rmwn(4) = "F"
        rmwn(5) = "H"
        rmwn(6) = "I"
        rmwn(7) = "J"
        rmwn(8) = "K"
        rmwn(9) = "L"
        rmwn(10) = "M"
        rmwn(11) = "N"
        rmwn(12) = "O"
        rmwn(13) = "P"
        rmwn(14) = "Q"
        rmwn(15) = "R"
        rmwn(16) = "S"
        rmwn(17) = "T"
        rmwn(18) = "U"
        rmwn(19) = "V"
        rmwn(20) = "W"
        rmwn(21) = "X"
        rmwn(22) = "Y"
        rmwn(23) = "Z"
        rmwn(24) = "0"
        rmwn(25) = "1"
        rmwn(26) = "2"
        rmwn(27) = "3"
        rmwn(28) = "4"
        rmwn(29) = "5"
        rmwn(30) = "6"
        rmwn(31) = "7"
        rmwn(32) = "8"
        rmwn(33) = "9"
        rmwn(34) = "="

        jyrw(0) = 77
        jyrw(1) = 34
        jyrw(2) = 87
        jyrw(3) = 65
        jyrw(4) = 78
        jyrw(5) = 12
        jyrw(6) = 46
        jyrw(7) = 18
        jyrw(8) = 38
        jyrw(9) = 92
        jyrw(10) = 19
        jyrw(11) = 55
        jyrw(12) = 39
        jyrw(13) = 71
        jyrw(14) = 64
        jyrw(15) = 44
        jyrw(16) = 76
        jyrw(17) = 74
        jyrw(18) = 59
        jyrw(19) = 84
        jyrw(20) = 72
        jyrw(21) = 15
        jyrw(22) = 69
        jyrw(23) = 33
        jyrw(24) = 53
        jyrw(25) = 48
        jyrw(26) = 51
        jyrw(27) = 27
        jyrw(28) = 36
        jyrw(29) = 47
        jyrw(30) = 23
        jyrw(31) = 35
        jyrw(32) = 42
        jyrw(33) = 83
        jyrw(34) = 94
        jyrw(35) = 26
        jyrw(36) = 37

        Dim qx, yx As String
        ym = ""
        yx = zc & zz
        vm = ""
        For hs = 1 To 5
            qx = Strings.Right(Strings.Left(cb, hs * 3), 2)
            For rms = 0 To 35
                ' The two-character string qx is compared with an Integer, so VB converts between
                ' them, and "77" equals 77.
                If jyrw(rms) = qx Then
                    ym = ym & rmwn(rms)
                    vm = "gd"
                    Exit For
                End If
            Next
            If vm <> "gd" Then
                ym = ym & "="
            End If
            vm = ""
        Next

    End Sub

    ''' <summary>
    ''' Runs the key routines in the order their shared fields require: the two hardware reads, the
    ''' registry read, then the two scoring passes. Hh is called whatever the result.
    ''' </summary>
    Public Sub H()
        bbz()
        bbc()
        N()
        M()
        T()
        ' jcy is True only when kg equals ny and the decoded ym equals rp, the first five
        ' characters of the hardware string.
        If kg - ny > 0 Or kg - ny < 0 Then
            jcy = False
        Else
            If ym <> rp Then
                jcy = False
            Else
                jcy = True
            End If
        End If
        Hh()
    End Sub

    Private Sub Check1_Click(sender As System.Object, e As System.EventArgs) Handles Check1.Click
        On Error Resume Next
        ' Check1 and Check3 exclude each other when checked; unchecking one leaves the other as it
        ' is.
        If Check1.Checked = True Then Check3.Checked = False
    End Sub

    Private Sub Check2_Click(sender As System.Object, e As System.EventArgs) Handles Check2.Click
        On Error Resume Next
        Dim mysel As Object
        ' The placeholder is pasted at the current selection of the editable document in
        ' WebBrowser1.
        mysel = WebBrowser1.Document.DomDocument.Selection.createRange
        Dim mzt As String
        mzt = WebBrowser1.Document.Body.InnerHtml
        ' Only one content placeholder is inserted; checking does nothing while one is present.
        If Check2.Checked = True And mzt Like "*+DYG【单元格内容】*" Then Exit Sub
        If Check2.Checked = True Then
            ' When Check4 is enabled and already checked, the combined placeholder is expected
            ' instead, so nothing is pasted.
            If Check4.Enabled = True Then
                If Not Check4.Checked Then
                    mysel.pasteHTML("+DYG【单元格内容】")
                    mysel = Nothing
                    Exit Sub
                End If
            Else
                mysel.pasteHTML("+DYG【单元格内容】")
                mysel = Nothing
                Exit Sub
            End If
        End If

        ' Unchecking removes both placeholder forms from the body and clears Check4 as well.
        If Check2.Checked = False Then
            Check4.Checked = False
            mzt = WebBrowser1.Document.Body.InnerHtml
            mzt = Replace(mzt, "+DYG【单元格内容】", "")
            mzt = Replace(mzt, "+DY【单元格内容】+GS【单元格格式】", "")
            WebBrowser1.Document.Body.InnerHtml = mzt
            mysel = Nothing
            Exit Sub
        End If
    End Sub

    Private Sub Check3_Click(sender As System.Object, e As System.EventArgs) Handles Check3.Click
        On Error Resume Next
        If Check3.Checked = True Then Check1.Checked = False
    End Sub

    Private Sub Check4_Click(sender As System.Object, e As System.EventArgs) Handles Check4.Click
        On Error Resume Next
        Dim mysel As Object
        mysel = WebBrowser1.Document.DomDocument.Selection.createRange
        Dim mzt As String
        mzt = WebBrowser1.Document.Body.InnerHtml
        ' The combined placeholder is inserted once at most.
        If Check4.Checked = True And mzt Like "*+GS【单元格格式】*" Then Exit Sub
        If Check4.Checked = True Then
            If Check2.Checked = False Then
                mysel.pasteHTML("+DY【单元格内容】+GS【单元格格式】")
                mysel = Nothing
                Check2.Checked = True
                Exit Sub
            Else
                ' An existing content-only placeholder is upgraded in place to the combined one
                ' rather than pasted a second time.
                If mzt Like "*+DYG【单元格内容】*" Then
                    mzt = Replace(mzt, "+DYG【单元格内容】", "+DY【单元格内容】+GS【单元格格式】")
                    WebBrowser1.Document.Body.InnerHtml = mzt
                    mysel = Nothing
                    Exit Sub
                Else
                    mysel.pasteHTML("+DY【单元格内容】+GS【单元格格式】")
                    mysel = Nothing
                    Exit Sub
                End If
            End If
        End If

        ' Unchecking removes only the combined placeholder and also clears Check2.
        If Check4.Checked = False Then
            Check2.Checked = False
            mzt = WebBrowser1.Document.Body.InnerHtml
            mzt = Replace(mzt, "+DY【单元格内容】+GS【单元格格式】", "")
            WebBrowser1.Document.Body.InnerHtml = mzt
            mysel = Nothing
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds the preview subject ylbt and body ylzw. The blank-cell marker is set up first and
    ''' removed last so the cell-reading routines see blank cells as non-empty. Recipient tokens
    ''' +SJR, +XB, +ZDY and +QT take the values of the last recipient read. The cell placeholder is
    ''' replaced with dygqx, which is cleared after the preview window is shown.
    ''' </summary>
    Public Sub 预览D()
        On Error Resume Next
        Dim yxdz_b, yxdz_bt, yxrsj, yxr, xb, zdy, qt As String
        Dim yxhs As Long
        Dim wszt, wsbt, wsbt1, wsbt2, wszw As String
        Dim ylwj As 邮件预览
        ylwj = New 邮件预览
        填充()
        '###################替换记事本里面的多余信息#################
        wszt = WebBrowser1.Document.Body.InnerHtml
        wszt = Replace(wszt, "<HTML>", "")
        wszt = Replace(wszt, "</HTML>", "")
        wszt = Replace(wszt, "<HEAD>", "")
        wszt = Replace(wszt, "</HEAD>", "")
        ' Only a META tag matching this exact text is removed; any other generator tag stays in
        ' the body.
        wszt = Replace(wszt, "<META name=GENERATOR content=" & """" & "MSHTML 9.00.8112.16708" & """" & ">", "")
        wszt = Replace(wszt, "<BODY>", "")
        wszt = Replace(wszt, "</BODY>", "")
        wsbt = wszt
        '########用户物理表格位置#############################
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
        '######################填充预览邮箱地址########################
        Dim sj As String
        sj = Text3.Text
        ' Addresses are comma-separated, and yxzgs counts them. The arsjr arrays are read from
        ' index 1, so recipient n is at index n.
        yxdz = Split(sj, ",")
        yxzgs = UBound(yxdz) + 1
        For yxhs = 1 To yxzgs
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
            ' The loop stops at the first recipient for which yall is non-empty.
            If yall <> "" Then Exit For
        Next
        yxdz = Nothing
        yxdz_b = Text1.Text
        ' Line breaks become HTML breaks so the body keeps its lines in the preview.
        wsbt2 = Replace(wsbt, vbCrLf, "</br>")

        ' Without recipients, subject and body are shown with their tokens untouched.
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
            ' The placeholder form replaced must match the one the check boxes inserted: combined
            ' when Check4 is checked, content-only otherwise.
            hqyxdz = yxr
            If Check4.Checked = True Then
                ylzw = Replace(ylzw, "+DY【单元格内容】+GS【单元格格式】", dygqx)
            Else
                ylzw = Replace(ylzw, "+DYG【单元格内容】", dygqx)
            End If
        End If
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
        ' Clearing dygqx stops the next preview from reusing this recipient's cell text.
        dygqx = ""
        恢复()
    End Sub
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim 帮助窗 As 中帮助
        帮助窗 = New 中帮助
        帮助窗.Show()
        帮助窗.TopMost = True
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim 附件窗 As 中附件
        附件窗 = New 中附件
        On Error Resume Next
        ' fjzs is above zero once files were added, so later clicks go straight to the attachment
        ' window.
        If fjzs > 0 Then
            Me.Hide()
            附件窗.Show()
            Exit Sub
        Else
            Me.Hide()
            Dim 附件数 As Long
            ' GetOpenFilename with multi-select returns an array of paths, or False (a Boolean)
            ' when cancelled; the user is offered one retry.
            tjfj = Globals.ThisAddIn.Application.GetOpenFilename("任意文件,*.*", , "选择要添加的附加", , True)
            If TypeName(tjfj) = "Boolean" Then
                If MsgBox("未添加任何附加，是否重新添加？", vbExclamation + vbRetryCancel, "提示") = vbRetry Then
                    tjfj = Globals.ThisAddIn.Application.GetOpenFilename("任意文件,*.*", , "选择要添加的附加", , True)
                Else
                    Me.Show()
                    Exit Sub
                End If
            End If
            附件数 = 0
            For Each 文件 As Object In tjfj
                arfj(附件数) = 文件
                ' fjzs is the index of the last path segment and arfjm takes that segment as the
                ' file name. "C:\a\b.txt" gives fjzs 2 and the name "b.txt".
                fjzs = UBound(Split(文件, "\"))
                arfjm(附件数) = Split(文件, "\")(fjzs)
                附件数 = 附件数 + 1
            Next
            Button7.Text = "已添加" & 附件数 & "个附件(增加/修改)"
            附件窗.Show()
        End If
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Me.Hide()
        收人.Show()
        ' Text3 takes y3's text colour when the recipient window opens.
        Text3.ForeColor = y3.ForeColor
    End Sub
End Class
End Namespace
