Namespace ValleVan
Partial Public Class OT邮箱
    Inherits System.Windows.Forms.Form

    Dim nwn As String
    Dim nsn As String
    Dim nrn As String

    Sub Hh()
        ' zcm is "fjt" only when kg equals ny and ym equals rp. Any other case gives "ftj".
        If kg - ny > 0 Or kg - ny < 0 Then
            zcm = "ftj"
        Else
            If ym <> rp Then
                zcm = "ftj"
            Else
                zcm = "fjt"
            End If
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

    Sub 元值()
        On Error Resume Next
        Globals.ThisAddIn.Application.Workbooks(nwn).Sheets(nsn).Activate()
        Globals.ThisAddIn.Application.Range(nrn).Select()
        Dim bs, hs, ls, rs, tt, ed As Long
        bs = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.EntireRow.rows.Count '数据表的行数
        tt = Globals.ThisAddIn.Application.Selection.Row '起去始行数
        ed = Globals.ThisAddIn.Application.Selection.Column '起始列数
        hs = Globals.ThisAddIn.Application.Selection.rows.Count '行数
        ls = Globals.ThisAddIn.Application.Selection.Columns.Count '列数
        '确定显示的的行数和列数
        If hs > 65532 Then
            rs = bs
        Else
            rs = tt + hs - 1
        End If
        Dim tos As String
        ' The upper bound is evaluated once before the loop starts, so reusing ls as the counter
        ' is allowed. The selection's first column is skipped, leaving only the cells to its
        ' right. Reading stops at the first empty cell in the first row.
        For ls = ed + 1 To ed + ls - 1 '行号从1起始处的列数开始，只取要求的列数
            If Globals.ThisAddIn.Application.Cells(tt, ls).Value = "" Then Exit For
            ' Each cell's displayed text is followed by eight spaces. For example, cells "A" and
            ' "B" add "A        B        ".
            tos = Globals.ThisAddIn.Application.Cells(tt, ls).Text & "        "
            ' Appends to ndygqx. Nothing here clears it, so repeated calls keep adding to the same
            ' text.
            ndygqx = ndygqx & tos
        Next ls
        ' Ends the row with an HTML line break for the message body. 单元值 ends the same row with
        ' vbCrLf instead.
        ndygqx = ndygqx & "</br>"
    End Sub
End Class
End Namespace
