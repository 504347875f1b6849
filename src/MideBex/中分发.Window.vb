Imports Excel = Microsoft.Office.Interop.Excel

Namespace MideBex
    Partial Public Class 中分发
        Inherits Form

        ''' <summary>
        ''' _leftText and _rightText are only compared with each other in UpdateStatus, and a
        ''' difference counts as a title change there.
        ''' </summary>
        Dim _leftText As String
        Dim _rightText As String
        ''' <summary>
        ''' _maxCount and _usedCount are only compared in UpdateStatus, and any difference between
        ''' them counts as a title change.
        ''' </summary>
        Dim _maxCount As Integer
        Dim _usedCount As Integer

        ''' <summary>
        ''' On Error Resume Next lets loading go on past any failing step, such as missing saved
        ''' settings or the browser control. The hint text put into Text3 must match the literal
        ''' checked in OnText3Enter and OnText3Leave, or the hint will no longer clear or come back.
        ''' </summary>
        Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
            On Error Resume Next
            Text3.Text = "收件人1@example.com,收件人2@example.com,收件人3@example.com"
            GetToolTip().SetToolTip(Me.Check1, "未开通群发助手的不要勾选")
            GetToolTip().SetToolTip(Me.Check2, "勾选才能屏蔽收件人的邮箱地址，目前只允许一种收件人")
            GetToolTip().SetToolTip(Me.Check3, "所有邮件将抄送自己")
            GetToolTip().SetToolTip(Me.Check4, "单元格中的收件人的邮箱地址用逗号分隔")
            GetToolTip().SetToolTip(Me.Text1, "邮件主题")
            GetToolTip().SetToolTip(Me.Text2, "列不同单元格中的收件人，可以使用搜索函数达到换列")
            GetToolTip().SetToolTip(Me.ct, "要发邮件的收件人所在列;如果是多个收件人，例如c1:H1,则需要市镇C1")
            GetToolTip().SetToolTip(Me.xt, "要发邮件的收件人所在行")
            GetToolTip().SetToolTip(Me.xhx, "收件人所在列的行号")
            GetToolTip().SetToolTip(Me.zts, "多个收件人时，发件人和名称之间的行差数，例如第1行是收件人行，第2行发件人，差1行")
            GetToolTip().SetToolTip(Me.bjs, "第几个工作表名称,默认为1，也就是第一个工作表")
            GetToolTip().SetToolTip(Me.tp, "抄送人")
            GetToolTip().SetToolTip(Me.lj, "附件存放的路径，记得用文件名，例如D:\abc.txt")
            GetToolTip().SetToolTip(Me.cx, "要发邮件的收件人所在列,搜索函数")
            GetToolTip().SetToolTip(Me.hf, "邮件内容")
            GetToolTip().SetToolTip(Me.dm, "不填写则为自己，写了用，隔开")
            GetToolTip().SetToolTip(Me.sj, "设计收件人邮箱地址，西略")
            GetToolTip().SetToolTip(Me.yl, "设置主题中的{}内容，即代码列的行号")
            GetToolTip().SetToolTip(Me.StatusLabel2, "写表名-例如sheet1，代码列在sheet1中，或是下标数字1，2，3，（1时可不写）、代码所在工作表的名称或下标数字，1,2,3，的顺序")
            GetToolTip().SetToolTip(Me.CB1, "根据你的邮箱选择，CC邮箱选择smtp.qq.com,MAC邮箱选择smtp.qiye.aliyun.com")

            ' An empty Text1台 is set to 0 by implicit conversion, so later reads see a number-like
            ' value instead of an empty string.
            If SharedState.MailSettings.Text1台 = "" Then SharedState.MailSettings.Text1台 = 0
            Dim 配置项() As String, 配置文本 As String
            ' The saved settings are read as one text and split on the "%...%" separator, and the
            ' parts go in order into five fields. If there are fewer than five parts, the
            ' out-of-range index raises an error that is skipped, so the later fields keep their
            ' earlier values.
            配置文本 = CreateObject("Scripting.FileSystemObject").readalltext("gb2312")
            配置项 = Split(配置文本, "%...%")
            SharedState.MailSettings.配置1 = 配置项(0)

            SharedState.MailSettings.ZT = 配置项(1)

            SharedState.MailSettings.HfB = 配置项(2)

            SharedState.MailSettings.配置4 = 配置项(3)

            SharedState.MailSettings.配置5 = 配置项(4)

            ' The editor starts empty: the control goes to about:blank, an empty HTML string is
            ' written, and then EditMode makes the document editable so the user can type the
            ' message body.
            Dim BMaiLHTML As String
            BMaiLHTML = ""
            WebBrowser1.ScriptErrorsSuppressed = True
            WebBrowser1.Visible = True
            WebBrowser1.Url = New Uri("about:blank")
            WebBrowser1.Document.Write(BMaiLHTML)
            WebBrowser1.Document.ExecCommand("EditMode", False, DBNull.Value)

            ' A server's index is its position in this list, so adding or reordering entries
            ' changes what each stored 服务器序号 means.
            Me.CB1.Items.Add("smtp.qq.com")
            Me.CB1.Items.Add("smtp.exmail.qq.com")
            Me.CB1.Items.Add("smtp.gmail.com")
            Me.CB1.Items.Add("smtp.263.net")
            Me.CB1.Items.Add("smtp.sohu.com")
            Me.CB1.Items.Add("smtp.163.com")
            Me.CB1.Items.Add("smtp.126.com")
            Me.CB1.Items.Add("smtp.aim.com")
            Me.CB1.Items.Add("smtp.live.com")
            ' Index 7 selects the eighth entry, smtp.aim.com, and that index is copied into 服务器序号
            ' so the shared state matches the combo box before the user changes anything.
            Me.CB1.SelectedIndex = 7

            SharedState.MailSettings.服务器序号 = Me.CB1.SelectedIndex

            ' These are the placeholder choices for PrimaryComboBox, added as literal text.
            Me.PrimaryComboBox.Items.Add("{H1}")
            Me.PrimaryComboBox.Items.Add("{H2}")
            Me.PrimaryComboBox.Items.Add("{H3}")
            Me.PrimaryComboBox.Items.Add("{H4}")
            Me.PrimaryComboBox.Items.Add("{H5}")
            Me.PrimaryComboBox.Items.Add("{粘贴邮箱地址内容}")
            Me.PrimaryComboBox.Items.Add("{粘贴邮箱地址内容,收件人显示}")
            Me.PrimaryComboBox.Items.Add("{粘贴所有地址}")
            Me.PrimaryComboBox.Items.Add("{粘贴邮箱地址}")

            ' These are the placeholder choices for SecondaryComboBox, added as literal text.
            Me.SecondaryComboBox.Items.Add("{=1}")
            Me.SecondaryComboBox.Items.Add("{=1+0}")
            Me.SecondaryComboBox.Items.Add("{=1-0}")
            Me.SecondaryComboBox.Items.Add("{=0}")
            Me.SecondaryComboBox.Items.Add("{=0+0}")
            Me.SecondaryComboBox.Items.Add("{=0-0}")
            Me.SecondaryComboBox.Items.Add("{=2*1}")
            Me.SecondaryComboBox.Items.Add("{=2*0}")
            Me.SecondaryComboBox.Items.Add("{单元地址}")

        End Sub
        ''' <summary>
        ''' DisableInputs greys out the option controls but keeps Text3 usable and shows Picture2
        ''' and PictureBox2. EnableInputs reverses these settings, so the two methods should be
        ''' changed together.
        ''' </summary>
        Private Sub DisableInputs(sender As Object, e As EventArgs) Handles RadioButton1.Click
            On Error Resume Next
            Label9.Enabled = False
            Label10.Enabled = False
            Label11.Enabled = False
            Label3.Enabled = False

            StatusLabel2.Enabled = False
            Label4.Enabled = False
            Label5.Enabled = False

            Text4.Enabled = False

            Text3.Enabled = True

            Check1.Enabled = False
            Check2.Enabled = False
            Check3.Enabled = False

            Check4.Enabled = False

            Picture2.Visible = True
            PictureBox2.Visible = True

            TextBox1.Enabled = False
        End Sub
        ''' <summary>
        ''' UpdateStatus records in 历史操作 which part was changed. The two subtractions together mean
        ''' the counts differ, for example _usedCount 3 and _maxCount 5 gives -2 and so "title
        ''' changed". Each GoTo 1 skips the final "content changed" assignment.
        ''' </summary>
        Sub UpdateStatus()
            If _usedCount - _maxCount > 0 Or _usedCount - _maxCount < 0 Then
                SharedState.MailSettings.历史操作 = "标题已经更改"
                GoTo 1
            End If
            If _leftText <> _rightText Then
                SharedState.MailSettings.历史操作 = "标题已经更改"
                GoTo 1
            End If

            SharedState.MailSettings.历史操作 = "内容已经更改"
1:
        End Sub
        ''' <summary>
        ''' EnableInputs is the counterpart of DisableInputs: it re-enables the option controls and
        ''' hides Picture2 and PictureBox2 again.
        ''' </summary>
        Private Sub EnableInputs(sender As Object, e As EventArgs) Handles RadioButton2.Click
            On Error Resume Next
            Check1.Enabled = True
            Check2.Enabled = True
            Check3.Enabled = True
            StatusLabel2.Enabled = True
            Label3.Enabled = True
            Label4.Enabled = True
            Label5.Enabled = True

            Text4.Enabled = True
            Picture2.Visible = False
            PictureBox2.Visible = False


            TextBox1.Enabled = True
            Check4.Enabled = True

            Label9.Enabled = True
            Label10.Enabled = True
            Label11.Enabled = True
        End Sub
        ''' <summary>
        ''' Clicking Text3 leaves this dialog and shows the shared ResultForm instead.
        ''' </summary>
        Private Sub Text3_Click(sender As Object, e As EventArgs) Handles Text3.Click
            On Error Resume Next
            Me.Hide()
            SharedState.MailSettings.ResultForm.Show()
            Text3.ForeColor = y2.ForeColor
        End Sub
        ''' <summary>
        ''' Text3 is cleared only when it holds exactly the hint text, so addresses the user has
        ''' typed are kept when focus returns.
        ''' </summary>
        Private Sub OnText3Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Text3.GotFocus
            On Error Resume Next
            If Text3.Text = "收件人1@example.com,收件人2@example.com,收件人3@example.com" Then
                Text3.Text = ""
                Text3.ForeColor = y2.ForeColor
            End If
        End Sub
        ''' <summary>
        ''' Any non-empty text gets the normal colour, which covers text that is pasted or set in
        ''' code without a focus change.
        ''' </summary>
        Private Sub OnText3Changed(sender As Object, e As EventArgs) Handles Text3.TextChanged
            On Error Resume Next
            If Text3.Text <> "" Then Text3.ForeColor = y2.ForeColor

        End Sub
        ''' <summary>
        ''' When Text3 is left empty, the hint text is put back, shown in y1's colour.
        ''' </summary>
        Private Sub OnText3Leave(ByVal sender As Object, ByVal e As EventArgs) Handles Text3.LostFocus
            On Error Resume Next
            If Text3.Text = "" Then
                Text3.Text = "收件人1@example.com,收件人2@example.com,收件人3@example.com"
                Text3.ForeColor = y1.ForeColor
            End If
        End Sub

        ''' <summary>
        ''' Unlike Text3, the Text1 hint is not cleared on focus; only its colour changes.
        ''' </summary>
        Private Sub OnText1Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Text1.GotFocus
            On Error Resume Next
            If Text1.Text = "邮件标题" Then
                Text1.ForeColor = y2.ForeColor
            End If
        End Sub
        ''' <summary>
        ''' When Text1 is left empty, the "邮件标题" hint is put back in the hint colour.
        ''' </summary>
        Private Sub OnText1Leave(ByVal sender As Object, ByVal e As EventArgs) Handles Text1.LostFocus
            On Error Resume Next
            If Text1.Text = "" Then
                Text1.Text = "邮件标题"
                Text1.ForeColor = y1.ForeColor
            End If
        End Sub
        ''' <summary>
        ''' 单元格 asks for a range with InputBox type 8, defaulting to the current selection. Alerts
        ''' are turned off while it runs and turned back on at the end. Address(0, 0) gives a
        ''' relative address such as "C1", without dollar signs.
        ''' </summary>
        Sub 单元格()
            On Error Resume Next
            OfficeAddIn.AddInHost.ThisAddIn.Application.DisplayAlerts = False

            Dim 选择 As Excel.Range

            选择 = OfficeAddIn.AddInHost.ThisAddIn.Application.InputBox("请选择一个单元格", "中漏斗-摘抄的地址", OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Address,,,,, 8)
            _workbookName2 = OfficeAddIn.AddInHost.ThisAddIn.Application.ActiveWorkbook.Name
            _sheetName2 = 选择.Parent.Name
            _rangeAddress = 选择.Address(0, 0)

            OfficeAddIn.AddInHost.ThisAddIn.Application.Range(_rangeAddress).Select()

            Dim xj As Integer, lj As Integer, ch As String, Lj2 As String, 表格单元格 As String

            ' The rows below the picked cell, up to row 10, are checked for a value containing
            ' "@". The loop does not stop early, so the last match wins. If the picked row is 10
            ' or more, no rows are checked.
            xj = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Row
            lj = OfficeAddIn.AddInHost.ThisAddIn.Application.Selection.Column
            表格单元格 = ""
            ch = ""
            For hs As Integer = xj + 1 To 10
                If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(hs, lj) Like "*@*" Then
                    ch = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(hs, lj).Address(0, 0)
                    表格单元格 = "Makeg+1"
                End If
            Next

            ' If nothing was found in the picked column, the same rows in the column to its left,
            ' where there is one, are checked.
            If 表格单元格 <> "Makeg+1" And lj > 1 Then
                For hs As Integer = xj + 1 To 10
                    If OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(hs, lj - 1) Like "*@*" Then
                        ch = OfficeAddIn.AddInHost.ThisAddIn.Application.Cells(hs, lj - 1).Address(0, 0)
                        表格单元格 = "Makeg+1"
                    End If
                Next
            End If


            ' If no address cell was found, the picked address is kept as it is and 垃圾U is set to
            ' "Mail".
            If 表格单元格 = "" And _rangeAddress <> "" Then
                SharedState.MailSettings.垃圾U = "Mail"
                GoTo 新
            End If

            Dim 选择A As String, ch过渡 As String

            选择A = Strings.Left(ch, 1)
            ch过渡 = Strings.Left(_rangeAddress, 1)

            If 选择A <> ch过渡 Then
                Lj2 = Strings.Right(_rangeAddress, Len(_rangeAddress) - 1)
                _rangeAddress = 选择A & Lj2
                SharedState.MailSettings.垃圾U = "Mail"
            End If

新:
            ' Text4 shows the final address, and alerts are turned back on whichever path was
            ' taken.
            Text4.Text = _rangeAddress
            OfficeAddIn.AddInHost.ThisAddIn.Application.DisplayAlerts = True

        End Sub
        ''' <summary>
        ''' The form is hidden so the Excel range picker can be used. 垃圾U is cleared first so that a
        ''' "Mail" value from an earlier pick does not carry over. Afterwards the form comes back
        ''' and 提示B is shown on top.
        ''' </summary>
        Private Sub Text4_Click(sender As Object, e As EventArgs) Handles Text4.Click
            Me.Hide()
            SharedState.MailSettings.垃圾U = ""
            单元格()
            Me.Show()
            Dim 提示窗 As New 提示B()
            提示窗.Show()
            提示窗.TopMost = True
        End Sub
        ''' <summary>
        ''' Clicking Picture1 runs the same sequence as clicking Text4.
        ''' </summary>
        Private Sub Picture1_Click(sender As Object, e As EventArgs) Handles Picture1.Click
            Me.Hide()
            SharedState.MailSettings.垃圾U = ""
            单元格()
            Me.Show()
            Dim 提示窗 As New 提示B()
            提示窗.Show()
            提示窗.TopMost = True
        End Sub
    End Class
End Namespace
