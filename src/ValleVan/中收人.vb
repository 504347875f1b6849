' Keeps named groups of mail recipients and lets the user edit one group in ListView1 before it is
' passed on. Each row is an address plus up to four more fields. Group names are kept in the
' current user's registry under hbgmsjr. Each group's rows are kept in em\<group>.ini beside the
' program, as fields joined by " +syrinia+ ". Rows come in from those files, from another text
' file or from an Excel range, and compd keeps the combo handler idle until Load has filled the
' form.
Imports Microsoft.Office.Interop
Namespace ValleVan
Public Class 中收人
    ''' <summary>
    ''' "N" until Load has filled the combo and list, then "Y". Combo1_SelectedIndexChanged exits
    ''' while it is "N", so the selection changes Load makes itself do not reload the list.
    ''' </summary>
    Dim compd As String

    ''' <summary>
    ''' Reloads ListView1 from disk whenever the group changes: one file for a named group, or every
    ''' named group's file joined together for "全部". The list is cleared first, so unsaved edits to
    ''' the previous group are dropped.
    ''' </summary>
    Private Sub Combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo1.SelectedIndexChanged
        Dim shjr(10000) As String
        Dim shjr1(10000) As String
        Dim shjr2(10000) As String
        Dim shjr3(10000) As String

        ' Every handler here runs under On Error Resume Next, so a failing statement, such as
        ' reading a group file that does not exist, is skipped and the handler goes on with the
        ' next one.
        On Error Resume Next
        ' An empty text means nothing usable is selected, so index 0, which Load fills with "全部",
        ' is chosen.
        If Combo1.Text = "" Then
            Combo1.SelectedIndex = 0
        End If
        Dim path As String
        path = ""
        Dim fname As String
        Dim ddf As String
        Dim f As Long
        If compd = "N" Then
            Exit Sub
        End If
        ddf = Combo1.Text
        If ddf <> "全部" Then
            path = System.AppDomain.CurrentDomain.BaseDirectory & "em\" & ddf & ".ini"
            path = My.Computer.FileSystem.ReadAllText(path, System.Text.Encoding.Default)
            ' Carriage returns are dropped so that line breaks in the file do not end up inside
            ' fields.
            path = Replace(path, Chr(13), "")
            Dim Hbshjr() As String
            Hbshjr = Split(path, " +syrinia+ ")
            Me.ListView1.Items.Clear()
            ' The format is told apart by the fifth field. If it holds an address, records are
            ' four fields long; otherwise they are five. For example, "a@x +syrinia+ Li +syrinia+
            ' M +syrinia+ k +syrinia+ b@y" is read as four fields per record. Only the first
            ' record is checked.
            If Hbshjr(4) Like "*@*" Then
                ' The bound UBound - 1 skips the empty element Split leaves after the trailing
                ' separator. Example: two saved five-field rows give ten separators and eleven
                ' elements, so UBound is 10, f takes 0 and 5, and elements 0 to 9 are read.
                For f = 0 To UBound(Hbshjr) - 1 Step 4
                    If Hbshjr(f) <> "" Then
                        hbgitm = ListView1.Items.Add(Hbshjr(f))
                        ' The fifth cell is set empty so every row has five cells, which Command5
                        ' and Command7 read by index.
                        hbgitm.SubItems.AddRange(New String() {Hbshjr(f + 1), Hbshjr(f + 2), Hbshjr(f + 3), ""})
                    End If
                Next
            Else
                For f = 0 To UBound(Hbshjr) - 1 Step 5
                    If Hbshjr(f) <> "" Then
                        hbgitm = ListView1.Items.Add(Hbshjr(f))
                        hbgitm.SubItems.AddRange(New String() {Hbshjr(f + 1), Hbshjr(f + 2), Hbshjr(f + 3), Hbshjr(f + 4)})
                    End If
                Next
            End If
        Else
            Dim Hbshjr() As String
            Dim wbbs As Long
            wbbs = Combo1.Items.Count - 1
            ' Starts at 1, as Command5 does, to skip "全部" itself: a file saved under it holds the
            ' groups already read.
            For f = 1 To wbbs
                fname = System.AppDomain.CurrentDomain.BaseDirectory & "em\" & Combo1.Items(f) & ".ini"
                ' Files are joined with nothing between them; each saved file ends with "
                ' +syrinia+ ", so the last field of one group and the first field of the next stay
                ' apart.
                path += My.Computer.FileSystem.ReadAllText(fname, System.Text.Encoding.Default)
            Next

            path = Replace(path, Chr(13), "")
            Hbshjr = Split(path, " +syrinia+ ")

            Me.ListView1.Items.Clear()
            ' As with a single file, only the first record of the joined text decides the step, so
            ' every group is read with the same field count.
            If Hbshjr(4) Like "*@*" Then
                For f = 0 To UBound(Hbshjr) - 1 Step 4
                    If Hbshjr(f) <> "" Then
                        hbgitm = ListView1.Items.Add(Hbshjr(f))
                        hbgitm.SubItems.AddRange(New String() {Hbshjr(f + 1), Hbshjr(f + 2), Hbshjr(f + 3), ""})
                    End If
                Next
            Else
                For f = 0 To UBound(Hbshjr) - 1 Step 5
                    If Hbshjr(f) <> "" Then
                        hbgitm = ListView1.Items.Add(Hbshjr(f))
                        hbgitm.SubItems.AddRange(New String() {Hbshjr(f + 1), Hbshjr(f + 2), Hbshjr(f + 3), Hbshjr(f + 4)})
                    End If
                Next
            End If
        End If
        If Me.ListView1.Items.Count > 0 Then
            Me.ListView1.Columns(0).Text = "邮箱地址（" + CStr(Me.ListView1.Items.Count) + "个）"
        End If
        全选.Text = "全 选"
    End Sub
    ''' <summary>
    ''' Shows the new-group form on top; this handler does not add anything to Combo1 itself.
    ''' </summary>
    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        Dim f As 中新建组
        f = New 中新建组
        f.Show()
        f.TopMost = True
    End Sub
    '导出'
    Private Sub Command10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command10.Click
        Dim ys1, ys2, ys3 As String
        On Error Resume Next
        ' Uses the host Excel application's folder picker; SelectedItems(1) is the chosen folder.
        Dim fd As Object = Globals.ThisAddIn.Application.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogFolderPicker)
        fd.Title = "选择保存位置"
        fd.Show()
        If fd.SelectedItems(1) = "" Then
            ' RetryCancel (5) Or YesNo (4) is 5, so the box offers Retry and Cancel. Retry shows
            ' the picker once more, and Cancel leaves without copying.
            If MsgBox("未选择保存位置，是否重新选择？", MsgBoxStyle.RetryCancel Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "提示") = vbRetry Then
                fd.Show()
            Else
                Exit Sub
            End If
        End If
        ys3 = fd.SelectedItems(1) & "\"
        ys2 = Combo1.Text
        ' Only the selected group's saved file is exported, so rows changed since the last
        ' Command5 are not in the copy.
        ys1 = System.AppDomain.CurrentDomain.BaseDirectory & "em\" & ys2 & ".ini"
        ' The export name is the group name with "syrinia.txt" appended, written into the chosen
        ' folder.
        FileCopy(ys1, ys3 & ys2 & "syrinia.txt")
    End Sub
    '增加'
    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
        Dim f As 中新添收人
        f = New 中新添收人
        On Error Resume Next
        ' Sets xzsjr to "A" and xgsjr to "B" before showing the entry form; Command3 sets them the
        ' other way round. fzl and fzlz receive the selected group index and the last combo index.
        xzsjr = "A"
        xgsjr = "B"
        fzl = Combo1.SelectedIndex
        fzlz = Combo1.Items.Count - 1
        f.Show()
    End Sub
    '修改'
    Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command3.Click
        Dim f As 中新添收人
        f = New 中新添收人
        On Error Resume Next
        xgsjr = "A"
        xzsjr = "B"
        fzl = Combo1.SelectedIndex
        fzlz = Combo1.Items.Count - 1
        ' With no row selected, Item(0) throws, so this assignment is skipped and xgdjg keeps its
        ' earlier value; the form is still shown.
        xgdjg = ListView1.SelectedItems.Item(0).Index
        f.Show()
    End Sub

    Private Sub Command4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command4.Click
        Dim f, d As Integer

        On Error Resume Next
        d = ListView1.Items.Count - 1
        ' When every row is checked, the list is cleared in one call. Otherwise rows are removed
        ' from the end backwards, so RemoveAt does not shift indices still to be visited. Only the
        ' list changes until Command5 writes the file.
        If ListView1.CheckedItems.Count = ListView1.Items.Count Then
            ListView1.Items.Clear()
        Else
            For f = d To 0 Step -1
                If Me.ListView1.Items(f).Checked = True Then
                    Me.ListView1.Items.RemoveAt(f)
                End If
            Next
        End If
        If Me.ListView1.Items.Count > 0 Then
            Me.ListView1.Columns(0).Text = "邮箱地址（" + CStr(Me.ListView1.Items.Count) + "个）"
        End If
    End Sub
    '保存'
    Private Sub Command5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command5.Click
        Dim fzyf, zhsj As String
        Dim e0, f, d, J As Integer
        Dim zccx, zccxi As Microsoft.Win32.RegistryKey
        On Error Resume Next
        fzyf = ""
        zhsj = ""
        ' The registry value lists every group after "全部", each followed by "=", and ends with the
        ' current group. Example: items 全部, 客户, 同事 with 客户 current give "客户=同事=客户", which Load
        ' splits back into two names and the current one.
        d = Combo1.Items.Count - 1
        For e0 = 1 To d
            fzyf = fzyf & Combo1.Items(e0) & "="
        Next e0
        fzyf = fzyf & Combo1.Text
        zccx = My.Computer.Registry.CurrentUser
        zccxi = zccx.OpenSubKey("Software\\SCTDL", True)
        If zccxi Is Nothing Then zccxi = zccx.CreateSubKey("Software\\SCTDL")
        zccxi.SetValue("hbgmsjr", fzyf)
        J = ListView1.Items.Count - 1
        For f = 0 To J
            ' This always writes five fields per row, each followed by the separator, so files
            ' saved here are read back with Step 5. Four-field records were read in with an empty
            ' fifth field.
            zhsj = zhsj & ListView1.Items(f).SubItems(0).Text & " +syrinia+ " & ListView1.Items(f).SubItems(1).Text & " +syrinia+ " & ListView1.Items(f).SubItems(2).Text & " +syrinia+ " & ListView1.Items(f).SubItems(3).Text & " +syrinia+ " & ListView1.Items(f).SubItems(4).Text & " +syrinia+ "
        Next
        ' Creates the em folder beside the program when it is missing, so the first save has
        ' somewhere to write.
        If Dir(System.AppDomain.CurrentDomain.BaseDirectory & "em", vbDirectory) = "" Then MkDir(System.AppDomain.CurrentDomain.BaseDirectory & "em")
        Dim ddf As String
        ddf = System.AppDomain.CurrentDomain.BaseDirectory & "em\" & Combo1.Text & ".ini"
        ' False makes WriteAllText overwrite the group file instead of appending to it.
        My.Computer.FileSystem.WriteAllText(ddf, zhsj, False)
        MsgBox("本组数据___保存成功！")
        Exit Sub

    End Sub


    Private Sub Command6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command6.Click
        Dim guokb As Excel.Range
        Dim 邮箱地址, ys3, ys4, ys5, ys6 As String
        Dim r, c, xzl, zhh, cs1, col, lb As Long
        Dim sheetName, tempWbName, currentAdd As String


        On Error Resume Next
        ' Hides the form so the user can pick cells in the workbook; it is shown again at the end
        ' of the import.
        Me.Hide()
        邮箱地址 = ""
        ys3 = ""
        ys4 = ""
        ys5 = ""
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Type:=8 makes InputBox return a Range, prefilled with the address of the current
        ' selection.
        guokb = Globals.ThisAddIn.Application.InputBox("选择单元格区域", "选择单元格区域", Globals.ThisAddIn.Application.Selection.Address, Type:=8)
        tempWbName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        sheetName = guokb.Parent.Name
        currentAdd = guokb.Address
        ' Activating the range's sheet and selecting the range lets the code below read the pick
        ' through Selection and Cells on the active sheet.
        Globals.ThisAddIn.Application.Workbooks(tempWbName).Sheets(sheetName).Activate()
        Globals.ThisAddIn.Application.Range(currentAdd).Select()
        ' cs1 is the last row of the active sheet's used range.
        cs1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.EntireRow.rows.Count - 1
        xzl = Globals.ThisAddIn.Application.Selection.Row
        col = Globals.ThisAddIn.Application.Selection.Column
        zhh = Globals.ThisAddIn.Application.Selection.rows.Count
        lb = Globals.ThisAddIn.Application.Selection.Columns.Count
        ' A selection this tall is treated as a whole-column selection, so the scan stops at the
        ' used range's last row instead.
        If zhh > 65532 Then
            c = cs1
        Else
            c = xzl + zhh - 1
        End If
        ' The first column holds the address, and up to four columns to its right fill the other
        ' cells; columns beyond the selection's width are left empty. Example: picking B2:D4 reads
        ' rows 2 to 4, the address from B, then C and D, with the last two cells empty. Rows with
        ' an empty first cell are skipped, and rows are added after those already listed.
        For r = xzl To c
            If Globals.ThisAddIn.Application.Cells(r, col).Value <> "" Then
                邮箱地址 = Globals.ThisAddIn.Application.Cells(r, col).Value
                If lb > 1 Then
                    ys3 = Globals.ThisAddIn.Application.Cells(r, col + 1).Value
                Else
                    ys3 = ""
                End If
                If lb > 2 Then
                    ys4 = Globals.ThisAddIn.Application.Cells(r, col + 2).Value
                Else
                    ys4 = ""
                End If
                If lb > 3 Then
                    ys5 = Globals.ThisAddIn.Application.Cells(r, col + 3).Value
                Else
                    ys5 = ""
                End If
                If lb > 4 Then
                    ys6 = Globals.ThisAddIn.Application.Cells(r, col + 4).Value
                Else
                    ys6 = ""
                End If
                hbgitm = ListView1.Items.Add(邮箱地址)
                hbgitm.SubItems.AddRange(New String() {ys3, ys4, ys5, ys6})
            End If
        Next r
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Show()
        If Me.ListView1.Items.Count > 0 Then
            Me.ListView1.Columns(0).Text = "邮箱地址（" + CStr(Me.ListView1.Items.Count) + "个）"
        End If
        Exit Sub
    End Sub

    Private Sub Command7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command7.Click
        Dim fzyf, zhsj As String
        Dim e0, f, d, J As Integer
        Dim zccx, zccxi As Microsoft.Win32.RegistryKey
        On Error Resume Next
        ' The five arrays are refilled from index 1, leaving slot 0 unused, so sjrzs ends as both
        ' the row count and the last index; they hold at most 10000 rows.
        ReDim arsjr1(0 To 10000)
        ReDim arsjr2(0 To 10000)
        ReDim arsjr3(0 To 10000)
        ReDim arsjr4(0 To 10000)
        ReDim arsjr5(0 To 10000)
        zhsj = ""
        fzyf = ""
        ' Saves the group list to the registry the same way Command5 does, but does not write the
        ' group file.
        d = Combo1.Items.Count - 1
        For e0 = 1 To d
            fzyf = fzyf & Combo1.Items(e0) & "="
        Next e0
        fzyf = fzyf + Combo1.Text
        zccx = My.Computer.Registry.CurrentUser
        zccxi = zccx.OpenSubKey("Software\\SCTDL", True)
        If zccxi Is Nothing Then zccxi = zccx.CreateSubKey("Software\\SCTDL")
        zccxi.SetValue("hbgmsjr", fzyf)
        J = ListView1.Items.Count - 1
        sjrzs = 0
        ' Checked rows are handed over if there are any. zhsj stays empty only when none is
        ' checked, and then every row is used.
        If ListView1.CheckedItems.Count > 0 Then
            For f = 0 To J
                If Me.ListView1.Items(f).Checked Then
                    sjrzs = sjrzs + 1
                    arsjr1(sjrzs) = ListView1.Items(f).SubItems(0).Text
                    zhsj = zhsj + ListView1.Items(f).SubItems(0).Text + ","
                    arsjr2(sjrzs) = ListView1.Items(f).SubItems(1).Text
                    arsjr3(sjrzs) = ListView1.Items(f).SubItems(2).Text
                    arsjr4(sjrzs) = ListView1.Items(f).SubItems(3).Text
                    arsjr5(sjrzs) = ListView1.Items(f).SubItems(4).Text
                End If
            Next
        End If
        If zhsj = "" Then
            For f = 0 To J
                sjrzs = sjrzs + 1
                arsjr1(sjrzs) = ListView1.Items(f).SubItems(0).Text
                zhsj = zhsj + ListView1.Items(f).SubItems(0).Text + ","
                arsjr2(sjrzs) = ListView1.Items(f).SubItems(1).Text
                arsjr3(sjrzs) = ListView1.Items(f).SubItems(2).Text
                arsjr4(sjrzs) = ListView1.Items(f).SubItems(3).Text
                arsjr5(sjrzs) = ListView1.Items(f).SubItems(4).Text
            Next
        End If
        ' pdkqng chooses which of two forms receives the list. Text3 gets the addresses joined by
        ' commas, without the last comma, and L8 gets the count in brackets.
        If pdkqng = "NQ" Then
            Module1.分发.Text3.Text = Strings.Left(zhsj, Len(zhsj) - 1)
            Module1.分发.L8.Text = "(" & CStr(sjrzs) & ")"
            Module1.分发.Show()
        Else
            Module1.OTYX.Text3.Text = Strings.Left(zhsj, Len(zhsj) - 1)
            Module1.OTYX.L8.Text = "(" & CStr(sjrzs) & ")"
            Module1.OTYX.Show()
        End If
        Me.Hide()
        Exit Sub
    End Sub


    Private Sub Command8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command8.Click
        Dim GetOpenFilename As Object, FileName As String, rir0 As String, hsxu As Long
        On Error Resume Next
        ' Uses the host Excel application's open dialog, which returns the Boolean False on
        ' cancel, hence the TypeName test.
        GetOpenFilename = Globals.ThisAddIn.Application.GetOpenFilename("文本文件,*.txt;*.ini,任意文件,*.*", , "选择要导入的文件", , False)
        If TypeName(GetOpenFilename) = "Boolean" Then
            ' The answer to this box is not read: the handler leaves either way.
            MsgBox("未选择文件，是否重新选择？", MsgBoxStyle.RetryCancel Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "提示")
            Exit Sub
        Else
            FileName = CStr(GetOpenFilename)

            rir0 = My.Computer.FileSystem.ReadAllText(FileName, System.Text.Encoding.Default)
            Dim Hbshjr() As String
            ' Unlike the group-file readers, this one keeps carriage returns and appends rows to
            ' the current list instead of replacing it. The new rows reach disk only through
            ' Command5.
            Hbshjr = Split(rir0, " +syrinia+ ")

            If Hbshjr(4) Like "*@*" Then
                For hsxu = 0 To UBound(Hbshjr) - 1 Step 4
                    If Hbshjr(hsxu) <> "" Then
                        hbgitm = ListView1.Items.Add(Hbshjr(hsxu))
                        hbgitm.SubItems.AddRange(New String() {Hbshjr(hsxu + 1), Hbshjr(hsxu + 2), Hbshjr(hsxu + 3), ""})
                    End If
                Next
            Else
                For hsxu = 0 To UBound(Hbshjr) - 1 Step 5
                    If Hbshjr(hsxu) <> "" Then
                        hbgitm = ListView1.Items.Add(Hbshjr(hsxu))
                        hbgitm.SubItems.AddRange(New String() {Hbshjr(hsxu + 1), Hbshjr(hsxu + 2), Hbshjr(hsxu + 3), Hbshjr(hsxu + 4)})
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub Command9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command9.Click
        Dim e0 As Long
        On Error Resume Next
        ' Only removes the name from the combo. The group's file stays in em, and the registry
        ' list changes on the next Command5 or Command7.
        e0 = Combo1.SelectedIndex
        If Combo1.Items(e0) <> "全部" Then
            Combo1.Items.RemoveAt(e0)
            ListView1.Items.Clear()
            ' Selecting the same index shows the group that moved into its place. If the removed
            ' group was last, the index is out of range and the line is skipped; the text is then
            ' empty and index 0, "全部", is chosen.
            Combo1.SelectedIndex = e0
        Else
            MsgBox("本组不可删除！")
        End If
        If Combo1.Text = "" Then
            Combo1.SelectedIndex = 0
        End If
        Exit Sub
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' 取 消: back to the mail screen without handing the list over.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form only hidden, so its list and group state survive until it
    ''' is shown again. The form chosen by pdkqng is shown in its place.
    ''' </summary>
    Private Sub 中收人_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If pdkqng = "NQ" Then
            Module1.分发.Show()
        Else
            Module1.OTYX.Show()
        End If
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub 中收人_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim e0 As String, fzmch As String, fzhz As String
        Dim lj2, lj As String
        Dim zccx, zccxi As Microsoft.Win32.RegistryKey
        Dim f0 As Long
        On Error Resume Next
        compd = "N"
        ' "全部" is item 0; the named groups follow in registry order.
        Combo1.Items.Add("全部")
        zccx = My.Computer.Registry.CurrentUser
        zccxi = zccx.CreateSubKey("Software\\SCTDL")
        e0 = zccxi.GetValue("hbgmsjr")
        fzmch = e0
        Dim hbgfz() As String
        hbgfz = Split(fzmch, "=")
        ' The last element is the current group rather than a name, so the loop stops before it;
        ' empty pieces are skipped.
        For f0 = 0 To UBound(hbgfz) - 1
            If hbgfz(f0) <> "" Then
                Combo1.Items.Add(hbgfz(f0))
            End If
        Next f0
        Combo1.SelectedIndex = 0
        ' With no registry value, Split leaves one empty element, so the current group falls back
        ' to "全部".
        fzhz = hbgfz(UBound(hbgfz))
        If fzhz = "" Then fzhz = "全部"
        Combo1.Text = fzhz

        ' Load reads only the current group's own file, even for "全部", because compd holds off the
        ' combo handler until the end of Load.
        lj2 = Combo1.Text
        lj = System.AppDomain.CurrentDomain.BaseDirectory & "em\" & lj2 & ".ini"
        lj2 = My.Computer.FileSystem.ReadAllText(lj, System.Text.Encoding.Default)
        lj2 = Replace(lj2, Chr(13), "")
        Dim Hbshjr() As String
        Hbshjr = Split(lj2, " +syrinia+ ")
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        Me.ListView1.Columns.Clear()
        ' The five headers follow the order of the five stored fields in each record.
        Me.ListView1.Columns.Add("邮箱地址", 200, HorizontalAlignment.Left)
        Me.ListView1.Columns.Add("称呼(+SJR)", 105, HorizontalAlignment.Right)
        Me.ListView1.Columns.Add("性别(+XB)", 90, HorizontalAlignment.Center)
        Me.ListView1.Columns.Add("自定义(+ZDY)", 105, HorizontalAlignment.Left)
        Me.ListView1.Columns.Add("其他(+QT)", 100, HorizontalAlignment.Center)
        Me.ListView1.Refresh()
        If Hbshjr(4) Like "*@*" Then
            For f0 = 0 To UBound(Hbshjr) - 1 Step 4
                If Hbshjr(f0) <> "" Then
                    hbgitm = ListView1.Items.Add(Hbshjr(f0))
                    hbgitm.SubItems.AddRange(New String() {Hbshjr(f0 + 1), Hbshjr(f0 + 2), Hbshjr(f0 + 3), ""})
                End If
            Next
        Else
            For f0 = 0 To UBound(Hbshjr) - 1 Step 5
                If Hbshjr(f0) <> "" Then
                    hbgitm = ListView1.Items.Add(Hbshjr(f0))
                    hbgitm.SubItems.AddRange(New String() {Hbshjr(f0 + 1), Hbshjr(f0 + 2), Hbshjr(f0 + 3), Hbshjr(f0 + 4)})
                End If
            Next
        End If
        compd = "Y"
        If Me.ListView1.Items.Count > 0 Then
            Me.ListView1.Columns(0).Text = "邮箱地址（" + CStr(Me.ListView1.Items.Count) + "个）"
        End If
    End Sub

    Private Sub 全选_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全选.Click
        Dim r As Integer, rs As Integer
        On Error Resume Next
        rs = ListView1.Items.Count - 1
        ' The button's caption doubles as its state. It flips first, then every row is checked for
        ' "全 清" and cleared for "全 选"; Combo1_SelectedIndexChanged resets it to "全 选" after a
        ' reload.
        If 全选.Text = "全 选" Then
            全选.Text = "全 清"
        Else
            全选.Text = "全 选"
        End If
        For r = 0 To rs
            If 全选.Text = "全 清" Then
                ListView1.Items(r).Checked = True
            Else
                ListView1.Items(r).Checked = False
            End If
        Next r
    End Sub

    Private Sub ListView1_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        ' Fires once for each row whose check changes, so during 全选 it runs once per row.
        Label1.Text = "(已选：" + CStr(ListView1.CheckedItems.Count) + "个)"
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
End Namespace
