Imports SharedState.MailSettings
Imports OfficeAddIn.AddInHost
Imports Excel = Microsoft.Office.Interop.Excel

Namespace MideBex
Partial Public Class 分发邮
    Inherits System.Windows.Forms.Form

#Region "复原"

    ''' <summary>
    ''' UpdateStatus reads these four fields. It compares the two indexes first and the two sheet
    ''' values second.
    ''' </summary>
    Private _previousSheet As String
    Private _currentSheet As String
    Private _previousIndex As Integer
    Private _currentIndex As Integer
    ''' <summary>
    ''' 单元格 fills these three fields from the picked cell, and 复原 clears all four.
    ''' </summary>
    Private _workbookName As String
    Private _sheetName As String
    Private _cellAddress As String
    Private _selectedRange As String
    ''' <summary>
    ''' 显示进度 stores the form size here and 隐藏进度 restores it, so 显示进度 must run first. Both fields are
    ''' untyped.
    ''' </summary>
    Private _savedWidth
    Private _savedHeight

    ''' <summary>
    ''' Runs on each Check2 click. When checked and the body lacks the ExcelTableC cell style, it
    ''' moves a text range onto a search string. When unchecked, it strips one fixed border
    ''' attribute string from the body HTML. On Error Resume Next skips any failing step silently.
    ''' </summary>
    Private Sub Check2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check2.Click
        On Error Resume Next
 
        Dim o = WebBrowser1.Document.DomDocument.body.createTextRange
        Dim p = WebBrowser1.Document.Body.InnerHtml

        ' Like with leading and trailing * makes this a substring test on the whole body HTML.
        If Not p Like "*class=""ExcelTableC""style=""padding-left:4px;padding-right:4px;mso-ignore:colspan;padding-top:1px;border-style:none;""*" Then
            If Check2.Checked = True Then
                o.findText("<td c ass=""ExcelTableC""style=""padding-left:4px;padding-right:4px;mso-ignore:colspan;padding-top:1px;border-style:none;""")
                o = Nothing
            End If
        End If

        If Check2.Checked = False Then
            p = WebBrowser1.Document.Body.InnerHtml

            ' Replace removes every exact occurrence. Any difference in spacing or order leaves
            ' the HTML unchanged.
            p = Replace(p, "border=""border-style:solid;border-width:1;border-color:#B0CCE6;width:100%;padding-top:0;padding-bottom:0; font-size:11pt; font-family:宋体; font-weight:normal; font-style:normal; background-color:None;""laborder=""0""", "")

            ' Assigning InnerHtml re-renders the browser document with the edited markup.
            WebBrowser1.Document.Body.InnerHtml = p

            o = Nothing
        End If

    End Sub
#End Region

#Region "预览D"

    ''' <summary>
    ''' Builds the preview from the body HTML. It counts the recipients in Text3's comma list, then
    ''' loads each recipient's fields from the shared arrays. After the loop it fills the $2#–$5#
    ''' placeholders in the subject and body. Only the values from the last iteration reach the
    ''' substitution.
    ''' </summary>
    Public Sub 预览D()

        On Error Resume Next

        Dim A As String
        Dim B As String
        Dim C As String
        Dim D As String
        Dim p As String
        Dim body As String

        Dim e As Long
        Dim m As String
        Dim x As String
        Dim y As String
        Dim z As String
        Dim o As String
        Dim TT As New 邮件预览

        m = WebBrowser1.Document.Body.InnerHtml
        ' Each Replace targets one exact pattern. Between-tag gaps are collapsed only for runs of
        ' one and of four to seven spaces.
        m = Replace(m, "<o:p></o:p>", "")
        m = Replace(m, ">    <", "><")
        m = Replace(m, "> <", "><")
        m = Replace(m, ">     <", "><")
        m = Replace(m, ">      <", "><")
        m = Replace(m, ">       <", "><")
        m = Replace(m, "> -<font", "><font")

        x = m

        PreviewMarker = "7KGFCNS4"
        body = ""
        B = ""
        A = ""
        C = ""
        D = ""
        p = ""
        ' Result is cleared so the early exit below reacts only to results produced during this
        ' preview.
        Result = ""
        RecipientParts = Nothing

        z = Text3.Text

        RecipientParts = Split(z, ",")

        ' Split gives a zero-based array, so UBound + 1 is the item count: "a,b,c" has UBound 2,
        ' so RecipientCount is 3.
        RecipientCount = UBound(RecipientParts) + 1


        ' The field arrays are read from index 1, matching this 1-based loop. 复原 sizes them to
        ' 100000.
        For e = 1 To RecipientCount

            B = RecipientAddresses(e)
            A = SecondFieldValues(e)
            C = ThirdFieldValues(e)
            D = FourthFieldValues(e)
            p = FifthFieldValues(e)

            EmptyValue = B

            If Check2.Checked = True Then
                单元格内容yl()
                ' Only the recipient that is found fills the markers; its fields are the ones the
                ' loop stops with.
                If Result <> "" Then x = Replace(x, ">_<a", CellContentHtml)
            End If

            ' A non-empty Result stops the loop, leaving A, C, D and p from that recipient.
            If Result <> "" Then Exit For

        Next

        y = Text1.Text


        o = x

        ' With Text3 empty, the subject and body go to the preview unchanged.
        If Text3.Text <> "" Then

            Dim s, u, v As String

            ' Example: subject "Hi $2#" with A = "Li" becomes "Hi Li". $3#, $4# and $5# follow the
            ' same way.
            s = Replace(y, "$2#", A)
            u = Replace(s, "$3#", C)
            PreviewSubject = Replace(u, "$4#", D)
            PreviewSubject = Replace(PreviewSubject, "$5#", p)
            v = Replace(o, "$2#", A)
            body = Replace(v, "$3#", C)
            body = Replace(body, "$4#", D)
            body = Replace(body, "$5#", p)

            PreviewBody = body
        Else
            PreviewSubject = y
            PreviewBody = o
        End If


        ' The pattern needs at least one character on each side of a comma. Failing it only warns,
        ' and the preview is still shown.
        If Not Text3.Text Like "_*,_*" Then
            MsgBox("请检查邮箱与主题内容！", MsgBoxStyle.Exclamation, "错误！")
        End If

        If Check2.Checked = True Then
            If CellContentHtml = "" Then
                MsgBox("请检查是否使用了““所有工作表””功能，如果有请重新运行宏将邮件内容修改完！", MsgBoxStyle.Exclamation, "错误！")

            End If
        End If

        ' The preview opens modeless and is made topmost after showing.
        TT.Show()
        TT.TopMost = True


        ' Cleared so the next preview cannot reuse cell content from this one.
        CellContentHtml = ""

    End Sub
#End Region

#Region "附件"

    ''' <summary>
    ''' Sets 附件倒位置 to a fixed value, then hides this form while the 中附件 form is shown.
    ''' </summary>
    Private Sub OnAttachmentButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click


        Dim 附件D As New 中附件

        On Error Resume Next

        附件倒位置 = "MkffgBlSojfjECBzL"

        Me.Hide()
        附件D.Show()

    End Sub
#End Region

#Region "复原1"

    ''' <summary>
    ''' ReDim without Preserve discards all loaded recipient and column data and reallocates each
    ''' array with indexes 0 to 100000.
    ''' </summary>
    Public Sub 复原()

        On Error Resume Next

        _workbookName = ""
        _sheetName = ""
        _cellAddress = ""
        _selectedRange = ""
        CellContentHtml = ""
        FirstCounter = 0
        SecondCounter = 0
        ThirdCounter = 0

        ReDim FirstColumnValues(100000)
        ReDim SecondColumnValues(100000)
        ReDim ThirdColumnValues(100000)
        ReDim RecipientAddresses(100000)
        ReDim SecondFieldValues(100000)
        ReDim ThirdFieldValues(100000)
        ReDim FourthFieldValues(100000)
        ReDim FifthFieldValues(100000)

        Text3.Text = "请选择邮箱内容..."
        Text1.Text = "请选择邮箱主题..."

        ' The prompt texts take y1's colour.
        Text3.ForeColor = y1.ForeColor
        Text1.ForeColor = y1.ForeColor

        TextBox1.Text = ""
        FooterLabel.Text = "发件人:"

        Check2.Checked = False
        Check3.Checked = False
        Check7.Checked = False

        WebBrowser1.Document.Body.InnerHtml = "<p></p>"

    End Sub
#End Region

#Region "显示进度"

    ''' <summary>
    ''' Switches the form into a compact 450×145 progress view. 隐藏进度 reverses each visibility
    ''' change.
    ''' </summary>
    Public Sub 显示进度()


        _savedWidth = Width
        _savedHeight = Height

        Width = 450
        Height = 145
        Text = "           进度"
        ProgressBar1.Visible = True
        L2.Visible = True
        L3.Visible = True
        FooterLabel.Visible = False

        Button3.Visible = False
        Button4.Visible = False
        Label1.Visible = False
        Text1.Visible = False
        Text3.Visible = False

    End Sub

    Public Sub 隐藏进度()

        Width = _savedWidth
        Height = _savedHeight
        Text = "发送邮件"

        ProgressBar1.Visible = False
        Button3.Visible = True
        Button4.Visible = True
        Label1.Visible = True
        Text1.Visible = True
        Text3.Visible = True
        L2.Visible = False
        L3.Visible = False
        FooterLabel.Visible = True
        L1.Text = "准备就绪"

    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding instead keeps this instance and its fields alive for reuse.
    ''' </summary>
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        GroupBox4.Visible = False
        GroupBox2.Visible = True
        GroupBox3.Visible = True
        Me.Hide()
        e.Cancel = True
    End Sub
#End Region

#Region "邮件HH"

    ''' <summary>
    ''' Any difference between the two indexes reports the account message before the sheets are
    ''' compared. Equal indexes and equal sheets give success.
    ''' </summary>
    Public Sub UpdateStatus()

        If _currentIndex - _previousIndex > 0 Or _currentIndex - _previousIndex < 0 Then

            SendStatus = "发件失败，请检查发件邮箱是否与系统的默认账户相同！"
            Exit Sub
        End If

        If _previousSheet <> _currentSheet Then

            SendStatus = "发件失败，请检查是否可以连接Internet！"

        Else

            SendStatus = "发件成功！"

        End If
    End Sub
#End Region

#Region "单元格 "

    ''' <summary>
    ''' Lets the user pick a cell and then looks for a nearby value containing "@". If the first
    ''' character of that value differs from the column letter of the address, the letter is
    ''' rewritten.
    ''' </summary>
    Public Sub 单元格()

        On Error Resume Next

        ThisAddIn.Application.DisplayAlerts = False
        Dim n As Excel.Range
        Dim c As Integer
        Dim b As String
        Dim L As Integer
        Dim d As String
        Dim k As Integer
        Dim m As String
        Dim f As String

        ' Type 8 makes InputBox return a Range.
        n = ThisAddIn.Application.InputBox("点击选择发件人所在的单元格！", "请检查选择是否正确？", ThisAddIn.Application.Selection, , , , , 8)

        _workbookName = ThisAddIn.Application.ActiveWorkbook.Name

        _sheetName = n.Parent.Name

        ' Address(0, 0) yields a relative address without $, such as "C2".
        _cellAddress = n.Address(0, 0)

        ThisAddIn.Application.Range(_cellAddress).Select()

        ' L is the selected cell's row. The scan starts at row L + 1.
        L = ThisAddIn.Application.Selection.Row

        k = ThisAddIn.Application.Selection.Column

        d = ""
        b = ""

        ' The loop never exits early, so the last matching cell up to row 10 wins.
        For c = L + 1 To 10

            If ThisAddIn.Application.Cells(c, k) Like "*@*" Then
                b = ThisAddIn.Application.Cells(c, k).Address(0, 0)
                d = "Y"
            End If

        Next c

        ' If the picked column has no match, the column to its left, where there is one, is tried.
        If d <> "Y" And k > 1 Then
            For c = L + 1 To 10

                If ThisAddIn.Application.Cells(c, k - 1) Like "*@*" Then
                    b = ThisAddIn.Application.Cells(c, k - 1).Address(0, 0)
                    d = "Y"
                End If

            Next c

        End If

        If d = "" And _cellAddress <> "" Then

            CellMessage = "网络环境异常，请重试！"

        Else

            ' Example: _cellAddress "C2" and b starting with "D" gives "D2".
            m = Strings.Left(b, 1)
            f = Strings.Left(_cellAddress, 1)

            If m <> f Then

                Dim R

                R = Strings.Right(_cellAddress, Len(_cellAddress) - 1)

                _cellAddress = m & R

                CellMessage = "选择的单元格非发件人，已自动为你修改！"

            End If

        End If


        ' The box shows the picked address.
        TextBox1.Text = _cellAddress
        ' Restores the alerts that were switched off at the start.
        ThisAddIn.Application.DisplayAlerts = True

    End Sub

#End Region

#Region "浏览按钮"

    ''' <summary>
    ''' The form is hidden so the sheet can be clicked during the InputBox. CellMessage is cleared
    ''' first so 提示B reflects only this run.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Me.Hide()

        CellMessage = ""

        单元格()

        Me.Show()

        Dim s As New 提示B
        s.Show()
        s.TopMost = True


    End Sub
#End Region

#Region "添加邮箱按钮"


    ''' <summary>
    ''' Does the same as PictureBox1_Click.
    ''' </summary>
    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click

        Me.Hide()
        CellMessage = ""
        单元格()
        Me.Show()

        Dim s As New 提示B
        s.Show()
        s.TopMost = True

    End Sub
#End Region
End Class
End Namespace
