Namespace ValleVan
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If RadioButton1.Checked = True Then
            群发()
        Else
            ' The form shrinks to its progress view while the mails go out, unless 后台 is ticked.
            If Check7.Checked = False Then 显示进度()
            分发邮件()
            If Check7.Checked = False Then 隐藏进度()
        End If
    End Sub

    ''' <summary>
    ''' The title rows (TextBox1's range, picked by 单元格B into nwn, nsn, nrn) as HTML rows in zall,
    ''' by 单元格格式D's own cell rules: for this call its range is the title range and the row it
    ''' looks for is the title's first row.
    ''' </summary>
    Sub 单元格式D()
        On Error Resume Next
        Dim 保存值 As String() = {wn, sn, rn, hqyxdz, yall, tjsbx}
        wn = nwn
        sn = nsn
        rn = nrn
        hqyxdz = Globals.ThisAddIn.Application.Workbooks(nwn).Sheets(nsn).Range(nrn).Cells(1, 1).Text
        单元格格式D()
        zall = yall
        wn = 保存值(0)
        sn = 保存值(1)
        rn = 保存值(2)
        hqyxdz = 保存值(3)
        yall = 保存值(4)
        tjsbx = 保存值(5)
    End Sub

    ''' <summary>
    ''' The recipient's row as plain text for +DYG【单元格内容】: the title row (元值, when one is
    ''' picked), then the cells to the right of the row whose first cell is hqyxdz, in dygqx. A
    ''' recipient not found in the content range is added to tjsbx.
    ''' </summary>
    Sub 值()
        预览值()
        If yall = "" Then tjsbx = tjsbx & hqyxdz & "；"
    End Sub

    ''' <summary>值 for the preview: yall is empty when the recipient was not found.</summary>
    Sub 预览值()
        On Error Resume Next
        ndygqx = ""
        yall = ""
        dygqx = ""
        If TextBox1.Text <> "" Then 元值()
        Err.Clear()
        Globals.ThisAddIn.Application.Workbooks(wn).Sheets(sn).Activate()
        ' Rows come only from the picked range's own sheet: when it can't be activated, the
        ' recipient is not found.
        If Err.Number <> 0 Then Exit Sub
        Globals.ThisAddIn.Application.Range(rn).Select()
        Dim ksh, ksl, rk, ck, 最底行, hs, ls As Long
        ksh = Globals.ThisAddIn.Application.Selection.Row
        ksl = Globals.ThisAddIn.Application.Selection.Column
        rk = Globals.ThisAddIn.Application.Selection.Rows.Count
        ck = Globals.ThisAddIn.Application.Selection.Columns.Count
        If rk > 65532 Then
            最底行 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.EntireRow.Rows.Count - 1
        Else
            最底行 = ksh + rk - 1
        End If
        For hs = ksh To 最底行
            If hqyxdz <> "" And Globals.ThisAddIn.Application.Cells(hs, ksl).Text = hqyxdz Then
                For ls = ksl + 1 To ksl + ck - 1
                    If Globals.ThisAddIn.Application.Cells(hs, ls).Text = "" Then Exit For
                    yall = yall & Globals.ThisAddIn.Application.Cells(hs, ls).Text & "        "
                Next ls
                yall = yall & "</br>"
                dygqx = Replace(ndygqx & yall, "SYRINIA_", " ")
                Exit For
            End If
        Next hs
    End Sub

    Private Sub CBZH_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZH.LostFocus
        On Error Resume Next
        CBZH.Text = "字号"
    End Sub

    Private Sub CBZH_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZH.SelectedIndexChanged
        选区样式("FONT-SIZE: " & CBZH.Text & "pt")
    End Sub

    Private Sub CBZT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZT.SelectedIndexChanged
        选区样式("FONT-FAMILY: " & CBZT.Text)
    End Sub

    ''' <summary>Puts the style on the editor's selection, saving the body for cx/hf first.</summary>
    Private Sub 选区样式(样式 As String)
        On Error Resume Next
        jlyxzw = WebBrowser1.Document.Body.InnerHtml
        Dim szxt As mshtml.IHTMLTxtRange = WebBrowser1.Document.DomDocument.Selection.createRange
        szxt.pasteHTML("<FONT style='" & 样式 & "'>" & szxt.htmlText & "</FONT>")
    End Sub

    Private Sub Text4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text4.TextChanged
        ' A typed-in address is the content range on the active sheet, as a picked one is.
        On Error Resume Next
        If Text4.Text = rn Then Exit Sub
        rn = Text4.Text
        wn = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        sn = Globals.ThisAddIn.Application.ActiveSheet.Name
    End Sub

    Private Sub WebBrowser1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.GotFocus
        ' The body that Load and 复原 write only shows where to type: it goes when the editor is
        ' entered, as the placeholders of Text1 and Text3 do, and is kept for LostFocus.
        On Error Resume Next
        If WebBrowser1.Document.Body.InnerHtml Like "*您可以直接复制*网页/邮箱*内容到这里*" Then
            占位正文 = WebBrowser1.Document.Body.InnerHtml
            WebBrowser1.Document.Body.InnerHtml = ""
        End If
    End Sub

    Private 占位正文 As String

    Private Sub WebBrowser1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.LostFocus
        ' The editor left with an empty body shows the placeholder body again, as Text3 does.
        On Error Resume Next
        If WebBrowser1.Document.Body.InnerHtml = "" Then
            WebBrowser1.Document.Body.InnerHtml = 占位正文
        End If
    End Sub
End Class
End Namespace
