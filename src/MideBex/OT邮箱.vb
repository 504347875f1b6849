Imports Microsoft.Office.Interop

Namespace MideBex
Partial Public Class OT邮箱
    Inherits System.Windows.Forms.Form

    Private _previousText As String
    Private _currentText As String
    Private _previousCount As Integer
    Private _currentCount As Integer
    Private _workbookName2 As String
    Private _sheetName2 As String
    Private _cellAddress As String
    Private _lastCellText As String
    Private _savedWidth As Object
    Private _savedHeight As Object

    ''' <summary>
    ''' Builds the message preview: it flattens the editor's HTML, counts the comma-separated
    ''' entries in Text3, and walks the shared recipient arrays from slot 1. It then fills the %b%
    ''' and %d% placeholders in both the Text1 template and the preview HTML, and hands the results
    ''' to 邮件预览 through SharedState.MailSettings.
    ''' </summary>
    Public Sub 预览D()
        ' Any failing statement is skipped and execution carries on, so the preview form still
        ' opens with whatever values were assigned before the failure.
        On Error Resume Next
        Dim Added, 变量1, 变量2, 变量3, haa, hbb, hcc, hdd, mm2, mm3, xg, Inr, mm3_preview, groupText As String
        Dim Z As Long
        Dim htmlnr As String
        Dim 邮件预览 As New 邮件预览
        htmlnr = WebBrowser1.Document.Body.InnerHtml

        ' Removes LF, CR and CRLF so the editor HTML becomes a single line before the placeholders
        ' are substituted.
        htmlnr = Replace(htmlnr, vbLf, "")
        htmlnr = Replace(htmlnr, vbLf, "")
        htmlnr = Replace(htmlnr, Chr(10), "")
        htmlnr = Replace(htmlnr, vbCrLf, "")
        htmlnr = Replace(htmlnr, vbCr, "")
        htmlnr = Replace(htmlnr, vbCrLf, "")
        htmlnr = Replace(htmlnr, vbCr, "")
        mm3 = htmlnr

        SharedState.MailSettings.预览样式 = ""
        Added = ""
        变量1 = ""
        变量2 = ""
        变量3 = ""
        mm2 = ""
        Inr = ""
        SharedState.MailSettings.Result = ""
        SharedState.MailSettings.群组 = Nothing
        groupText = Text3.Text
        SharedState.MailSettings.群组 = Split(groupText, ",")
        ' group_L is the number of comma-separated entries, e.g. "a,b,c" splits into three
        ' elements, UBound is 2, so group_L is 3.
        SharedState.MailSettings.group_L = UBound(SharedState.MailSettings.群组) + 1
        ' Slots are read from index 1, and each pass overwrites the variables, so after the loop
        ' they hold the values of the last row visited.
        For Z = 1 To SharedState.MailSettings.group_L
            变量1 = SharedState.MailSettings.S_收件人(Z)
            变量2 = SharedState.MailSettings.R_收件人(Z)
            变量3 = SharedState.MailSettings.S_抄送(Z)
            mm2 = SharedState.MailSettings.S_密送(Z)
            Inr = SharedState.MailSettings.S_内容(Z)
            SharedState.MailSettings.EmptyValue = 变量1
            If Check2.Checked = True Then Call 单元格内容yl() : mm3 = Replace(mm3, "", SharedState.MailSettings.OLE_IMG, 1, -1)
            ' A non-empty Result stops the loop early, leaving the variables at that row's values.
            If SharedState.MailSettings.Result <> "" Then Exit For
        Next
        xg = Text1.Text
        mm3_preview = mm3
        ' With group text present, %b% takes the CC value and %d% the BCC value, in both the
        ' stored template (html内容) and the preview (预览内容); otherwise both are copied unchanged.
        If Text3.Text <> "" Then
            haa = Replace(xg, "", 变量2, 1, -1)
            hbb = Replace(haa, "%b%", 变量3, 1, -1)
            SharedState.MailSettings.html内容 = Replace(hbb, "%d%", mm2)
            SharedState.MailSettings.html内容 = Replace(SharedState.MailSettings.html内容, "", Inr)
            hcc = Replace(mm3_preview, "", 变量2, 1, -1)
            hdd = Replace(hcc, "%b%", 变量3, 1, -1)
            Added = Replace(hdd, "%d%", mm2)
            Added = Replace(Added, "", Inr)
            SharedState.MailSettings.预览内容 = Added
        Else
            SharedState.MailSettings.html内容 = xg
            SharedState.MailSettings.预览内容 = mm3_preview
        End If
        If Text3.Text Like "*%a%*" Then MsgBox("[%A%]是不需要变量的,应删除", MsgBoxStyle.Exclamation, "完成")
        ' This check runs before OLE_IMG is cleared below, so it sees the image state produced by
        ' the loop.
        If Check2.Checked = True And SharedState.MailSettings.OLE_IMG = "" Then MsgBox("未在单元格插入图片,操作无效", MsgBoxStyle.Exclamation, "完成")
        邮件预览.Show()
        邮件预览.TopMost = True
        ' Cleared so the next preview starts without an image from this one.
        SharedState.MailSettings.OLE_IMG = ""
    End Sub


    ''' <summary>
    ''' Marks the shared send flag as "added", hides this form and opens the 中附件 form.
    ''' </summary>
    Private Sub HandleAttachmentClick(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim fjxr As New 中附件
        On Error Resume Next
        SharedState.MailSettings.发送标识 = "added"
        Me.Hide()
        fjxr.Show()
    End Sub

    ''' <summary>
    ''' Returns the form to its starting state: it clears the picked-cell fields and image counters,
    ''' reallocates every per-row array, restores the default templates and empties the checkboxes
    ''' and editor.
    ''' </summary>
    Public Sub 复原()
        On Error Resume Next
        _workbookName2 = ""
        _sheetName2 = ""
        _cellAddress = ""
        _lastCellText = ""
        SharedState.MailSettings.OLE_IMG = ""
        SharedState.MailSettings.小角标 = 0
        SharedState.MailSettings.中角标 = 0
        SharedState.MailSettings.图片计数 = 0
        ' ReDim without Preserve discards the old contents; an upper bound of 100000 gives slots 0
        ' to 100000, which the 1-based loop in 预览D indexes into.
        ReDim SharedState.MailSettings.S_主题(100000)
        ReDim SharedState.MailSettings.S_附件(100000)
        ReDim SharedState.MailSettings.S_发送日期(100000)
        ReDim SharedState.MailSettings.S_收件人(100000)
        ReDim SharedState.MailSettings.R_收件人(100000)
        ReDim SharedState.MailSettings.S_抄送(100000)
        ReDim SharedState.MailSettings.S_密送(100000)
        ReDim SharedState.MailSettings.S_内容(100000)
        Text3.Text = " ★拖选会有问题,要整个贴进去:::<a href=""%s%"">docs.example/p-00000000?noCopy=true</a>" & vbCrLf & "此贴专用于邮件群组发送,【设置】或【高级设置】导入单元格有提示" & "  -_-  第%i%行"
        Text1.Text = "<table><tr>" & vbCrLf & "<td style='padding-left:8px;'>%a%</td><td style='padding-left:60px;'>%b%</td><td style='padding-left:60px;'>%c%</td>" & vbCrLf & "</tr></table>" & vbCrLf & "<table style=margin-top:10px;><tr>" & vbCrLf & "<td style='padding-left:8px;' >亲爱的 %a%(nickname):</td>" & vbCrLf & "</tr></table>"
        ' Text colours go back to the colour used by y1.
        Text3.ForeColor = y1.ForeColor
        Text1.ForeColor = y1.ForeColor
        TextBox1.Text = ""
        TitleLabel.Text = ""
        Check2.Checked = False
        Check3.Checked = False
        Check7.Checked = False
        WebBrowser1.Document.Body.InnerHtml = ""
    End Sub

    ''' <summary>
    ''' Switches the form to a compact 450×145 progress view, saving the current size first; 隐藏进度
    ''' restores that saved size, so this must run before it.
    ''' </summary>
    Public Sub 显示进度()
        _savedWidth = Me.Width
        _savedHeight = Me.Height
        Me.Width = 450
        Me.Height = 145

        Me.Text = "进度报表正在加载...基本完成后会自动关闭!"
        ProgressBar1.Visible = True
        L2.Visible = True
        L3.Visible = True
        TitleLabel.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Label1.Visible = False
        Text1.Visible = False
        Text3.Visible = False

    End Sub

    ''' <summary>
    ''' Restores the size saved by 显示进度 and brings back the editing controls, hiding the progress
    ''' ones.
    ''' </summary>
    Public Sub 隐藏进度()
        Me.Width = _savedWidth
        Me.Height = _savedHeight
        Me.Text = "OT邮箱"
        ProgressBar1.Visible = False
        Button3.Visible = True
        Button4.Visible = True
        Label1.Visible = True
        Text1.Visible = True
        Text3.Visible = True
        L2.Visible = False
        L3.Visible = False
        TitleLabel.Visible = True
        SubjectLabel.Text = "工作完成了!"
    End Sub

    ''' <summary>
    ''' Cancels the close and hides the form instead, so the instance and its field values survive
    ''' and the form can be shown again with the group boxes reset.
    ''' </summary>
    Private Sub OT邮箱_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        GroupBox4.Visible = False
        GroupBox2.Visible = True
        GroupBox3.Visible = True
        Me.Hide()
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Sets the shared Iff message: differing counts mean a merged cell in the column (e.g. 3
    ''' against 5), equal counts with differing text mean a merged cell in the row, and otherwise
    ''' the value is reported as TEXT.
    ''' </summary>
    Public Sub UpdateStatus()
        If _currentCount - _previousCount > 0 Or _currentCount - _previousCount < 0 Then
            SharedState.MailSettings.Iff = "同一列存在合并单元格,请先撤消合并!"
        Else
            If _previousText <> _currentText Then
                SharedState.MailSettings.Iff = "同一行存在合并单元格,请先撤消合并!"
            Else
                SharedState.MailSettings.Iff = "返回值为TEXT"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the user to click a cell, records the workbook, sheet and relative address, then looks
    ''' below that cell (up to row 10) for a "收件人…:" label, first in the same column and then in the
    ''' column to its left.
    ''' </summary>
    Public Sub 单元格()
        On Error Resume Next
        ' Excel alerts are off for the whole pick and turned back on at the end.
        OfficeAddIn.AddInHost.ThisAddIn.Application.DisplayAlerts = False
        ' Type 8 makes InputBox return a Range instead of text.
        Dim 选区 As Excel.Range = OfficeAddIn.AddInHost.ThisAddIn.Application.InputBox("在工作表内点击首个单元格", "请点击单元格(仅部分单元格)", OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Address, Type:=8)
        _workbookName2 = OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveWorkbook.Name
        _sheetName2 = 选区.Parent.Name
        ' Address(0, 0) yields a relative address without $ signs, e.g. "C2".
        _cellAddress = 选区.Address(0, 0)
        ' Selecting the cell makes the Selection.Row and Selection.Column reads below refer to it.
        OfficeAddIn.AddInHost.ThisAddIn.Application.Range(_cellAddress).Select()
        Dim t1, a11 As String
        Dim F, N1, N2 As Integer
        N1 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row
        N2 = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column
        t1 = ""
        a11 = ""
        ' No match stops the loop, so the last matching row wins; if the picked row is 10 or more,
        ' no rows are scanned.
        For F = N1 + 1 To 10
            If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(F, N2).Value Like "收件人*:" Then
                a11 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(F, N2).Address(0, 0)
                t1 = "收件人"
            End If
        Next
        If t1 <> "收件人" And N2 > 1 Then
            For F = N1 + 1 To 10
                If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(F, N2 - 1).Value Like "收件人*:" Then
                    a11 = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(F, N2 - 1).Address(0, 0)
                    t1 = "收件人"
                End If
            Next
        End If
        ' No label found for a picked cell marks the choice as custom.
        If t1 = "" And _cellAddress <> "" Then
            SharedState.MailSettings.Ls3 = "自定义"
        Else
            Dim s1, s2, s3 As String
            s1 = Strings.Left(a11, 1)
            s2 = Strings.Left(_cellAddress, 1)
            ' Only the first character is swapped, e.g. picked "C2" with a label at "B5" becomes
            ' "B2"; when they already agree, Ls3 keeps the value the caller set.
            If s1 <> s2 Then
                s3 = Strings.Right(_cellAddress, Len(_cellAddress) - 1)
                _cellAddress = s1 & s3
                SharedState.MailSettings.Ls3 = "收件人"
            End If
        End If
        OfficeAddIn.AddInHost.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Hides the form while the user picks in the sheet and clears Ls3 first so the result reflects
    ''' this pick only, then shows the form again with 提示B on top.
    ''' </summary>
    Private Sub OnSelectCellClick(sender As System.Object, e As System.EventArgs) Handles Text4.Click
        Me.Hide()
        SharedState.MailSettings.Ls3 = ""
        单元格()
        Me.Show()
        Dim move As New 提示B
        move.Show()
        move.TopMost = True
    End Sub

    ''' <summary>
    ''' Picture1's counterpart of OnSelectCellClick (Text4), with the same hide, clear, pick and show sequence.
    ''' </summary>
    Private Sub Picture1_Click(sender As System.Object, e As System.EventArgs) Handles Picture1.Click
        Me.Hide()
        SharedState.MailSettings.Ls3 = ""
        单元格()
        Me.Show()
        Dim move As New 提示B
        move.Show()
        move.TopMost = True
    End Sub
End Class
End Namespace
