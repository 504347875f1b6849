Namespace MideBex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ES邮箱
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Check4 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Text4 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents AccountComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SecurityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents EncodingComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents RecipientLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents SpacerPicture As System.Windows.Forms.PictureBox
    Friend WithEvents AvatarPicture As System.Windows.Forms.PictureBox
    Friend WithEvents CloseIconPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ToolbarPicture As System.Windows.Forms.PictureBox
    Friend WithEvents RefreshPicture As System.Windows.Forms.PictureBox
    Friend WithEvents MaximizePicture As System.Windows.Forms.PictureBox
    Friend WithEvents BannerPicture As System.Windows.Forms.PictureBox
    Friend WithEvents PreviewPicture As System.Windows.Forms.PictureBox
    Friend WithEvents MinimizePicture As System.Windows.Forms.PictureBox
    Friend WithEvents ThumbnailPicture As System.Windows.Forms.PictureBox
    Friend WithEvents yl As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents StatusTimer As System.Windows.Forms.Timer
    Friend WithEvents AutoSaveTimer As System.Windows.Forms.Timer
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.Check3 = New System.Windows.Forms.CheckBox()
        Me.Check7 = New System.Windows.Forms.CheckBox()
        Me.StatusLabelThree = New System.Windows.Forms.Label()
        Me.StatusLabelTwo = New System.Windows.Forms.Label()
        Me.StatusLabelOne = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me.BrowserStatusLabel = New System.Windows.Forms.Label()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.FirstLabel = New System.Windows.Forms.Label()
        Me.Check4 = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Text4 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.AccountComboBox = New System.Windows.Forms.ComboBox()
        Me.SecurityComboBox = New System.Windows.Forms.ComboBox()
        Me.EncodingComboBox = New System.Windows.Forms.ComboBox()
        Me.RecipientLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.SpacerPicture = New System.Windows.Forms.PictureBox()
        Me.AvatarPicture = New System.Windows.Forms.PictureBox()
        Me.CloseIconPicture = New System.Windows.Forms.PictureBox()
        Me.ToolbarPicture = New System.Windows.Forms.PictureBox()
        Me.RefreshPicture = New System.Windows.Forms.PictureBox()
        Me.MaximizePicture = New System.Windows.Forms.PictureBox()
        Me.BannerPicture = New System.Windows.Forms.PictureBox()
        Me.PreviewPicture = New System.Windows.Forms.PictureBox()
        Me.MinimizePicture = New System.Windows.Forms.PictureBox()
        Me.ThumbnailPicture = New System.Windows.Forms.PictureBox()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.yl = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Check8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Check5 = New System.Windows.Forms.CheckBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.StatusTimer = New System.Windows.Forms.Timer(Me.components)
        Me.AutoSaveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Frame1.Location = New System.Drawing.Point(241, 505)
        Me.Frame1.Size = New System.Drawing.Size(433, 36)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 468)
        Me.GroupBox1.Size = New System.Drawing.Size(811, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabIndex = 1
        '
        'Text2
        '
        Me.Text2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Text2.ForeColor = System.Drawing.Color.Black
        Me.Text2.Location = New System.Drawing.Point(4, 158)
        Me.Text2.Multiline = True
        Me.Text2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text2.Size = New System.Drawing.Size(810, 314)
        Me.Text2.Name = "Text2"
        Me.Text2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(16, 112)
        Me.Label2.Size = New System.Drawing.Size(48, 21)
        Me.Label2.Text = "正文："
        Me.Label2.UseCompatibleTextRendering = True
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 3
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button4.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(15, 68)
        Me.Button4.Size = New System.Drawing.Size(93, 26)
        Me.Button4.Text = "添加收件人"
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Name = "Button4"
        Me.Button4.TabIndex = 4
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button5.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button5.Location = New System.Drawing.Point(672, 36)
        Me.Button5.Size = New System.Drawing.Size(128, 26)
        Me.Button5.Text = "设置发件人信息"
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 5
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button7.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button7.Location = New System.Drawing.Point(4, 516)
        Me.Button7.Size = New System.Drawing.Size(231, 26)
        Me.Button7.Text = "已添加0个附件(添加/修改)"
        Me.Button7.UseVisualStyleBackColor = False
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 6
        '
        'Text3
        '
        Me.Text3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Text3.ForeColor = System.Drawing.Color.Silver
        Me.Text3.Location = New System.Drawing.Point(147, 69)
        Me.Text3.Multiline = True
        Me.Text3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text3.Size = New System.Drawing.Size(667, 24)
        Me.Text3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text3.Name = "Text3"
        Me.Text3.TabIndex = 7
        '
        'Text1
        '
        Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Text1.ForeColor = System.Drawing.Color.Silver
        Me.Text1.Location = New System.Drawing.Point(116, 39)
        Me.Text1.Size = New System.Drawing.Size(550, 21)
        Me.Text1.Text = "尊敬的+SJR+XB,感谢您使用【易表通】软件"
        Me.Text1.Name = "Text1"
        Me.Text1.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(46, 43)
        Me.Label1.Size = New System.Drawing.Size(77, 21)
        Me.Label1.Text = "邮件标题："
        Me.Label1.UseCompatibleTextRendering = True
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 9
        '
        'Check1
        '
        Me.Check1.AutoSize = True
        Me.Check1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Check1.Location = New System.Drawing.Point(188, 15)
        Me.Check1.Size = New System.Drawing.Size(228, 16)
        Me.Check1.Text = "将工作表分别导出并发送给对应收件人"
        Me.Check1.UseVisualStyleBackColor = True
        Me.Check1.Name = "Check1"
        Me.Check1.TabIndex = 10
        '
        'Check3
        '
        Me.Check3.AutoSize = True
        Me.Check3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Check3.Location = New System.Drawing.Point(19, 15)
        Me.Check3.Size = New System.Drawing.Size(144, 16)
        Me.Check3.Text = "分发附件给对应收件人"
        Me.Check3.UseVisualStyleBackColor = True
        Me.Check3.Name = "Check3"
        Me.Check3.TabIndex = 11
        '
        'Check7
        '
        Me.Check7.AutoSize = True
        Me.Check7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check7.Location = New System.Drawing.Point(677, 522)
        Me.Check7.Size = New System.Drawing.Size(48, 16)
        Me.Check7.Text = "后台"
        Me.Check7.UseVisualStyleBackColor = True
        Me.Check7.Name = "Check7"
        Me.Check7.TabIndex = 12
        '
        'StatusLabelThree
        '
        Me.StatusLabelThree.AutoSize = True
        Me.StatusLabelThree.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabelThree.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.StatusLabelThree.ForeColor = System.Drawing.Color.Green
        Me.StatusLabelThree.Location = New System.Drawing.Point(4, 35)
        Me.StatusLabelThree.Size = New System.Drawing.Size(11, 17)
        Me.StatusLabelThree.Text = "1"
        Me.StatusLabelThree.UseCompatibleTextRendering = True
        Me.StatusLabelThree.Visible = False
        Me.StatusLabelThree.Name = "StatusLabelThree"
        Me.StatusLabelThree.TabIndex = 13
        '
        'StatusLabelTwo
        '
        Me.StatusLabelTwo.AutoSize = True
        Me.StatusLabelTwo.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabelTwo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.StatusLabelTwo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.StatusLabelTwo.Location = New System.Drawing.Point(4, 18)
        Me.StatusLabelTwo.Size = New System.Drawing.Size(11, 17)
        Me.StatusLabelTwo.Text = "1"
        Me.StatusLabelTwo.UseCompatibleTextRendering = True
        Me.StatusLabelTwo.Visible = False
        Me.StatusLabelTwo.Name = "StatusLabelTwo"
        Me.StatusLabelTwo.TabIndex = 14
        '
        'StatusLabelOne
        '
        Me.StatusLabelOne.AutoSize = True
        Me.StatusLabelOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabelOne.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.StatusLabelOne.ForeColor = System.Drawing.Color.Silver
        Me.StatusLabelOne.Location = New System.Drawing.Point(4, 3)
        Me.StatusLabelOne.Size = New System.Drawing.Size(11, 17)
        Me.StatusLabelOne.Text = "1"
        Me.StatusLabelOne.UseCompatibleTextRendering = True
        Me.StatusLabelOne.Visible = False
        Me.StatusLabelOne.Name = "StatusLabelOne"
        Me.StatusLabelOne.TabIndex = 15
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(24, 9)
        Me.ProgressBar1.Size = New System.Drawing.Size(290, 23)
        Me.ProgressBar1.Visible = False
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.TabIndex = 16
        '
        'Check2
        '
        Me.Check2.AutoSize = True
        Me.Check2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Check2.Location = New System.Drawing.Point(17, 18)
        Me.Check2.Size = New System.Drawing.Size(192, 16)
        Me.Check2.Text = "添加收件人对应行内容到正文（"
        Me.Check2.UseVisualStyleBackColor = True
        Me.Check2.Name = "Check2"
        Me.Check2.TabIndex = 17
        '
        'BrowserStatusLabel
        '
        Me.BrowserStatusLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)                     Or System.Windows.Forms.AnchorStyles.Left)                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowserStatusLabel.AutoSize = True
        Me.BrowserStatusLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BrowserStatusLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BrowserStatusLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BrowserStatusLabel.Location = New System.Drawing.Point(105, 77)
        Me.BrowserStatusLabel.Size = New System.Drawing.Size(23, 17)
        Me.BrowserStatusLabel.Text = "(0)"
        Me.BrowserStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BrowserStatusLabel.UseCompatibleTextRendering = True
        Me.BrowserStatusLabel.Name = "BrowserStatusLabel"
        Me.BrowserStatusLabel.TabIndex = 18
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(4, 158)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Size = New System.Drawing.Size(810, 314)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.TabIndex = 19
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button3.Location = New System.Drawing.Point(18, 7)
        Me.Button3.Size = New System.Drawing.Size(93, 26)
        Me.Button3.Text = "注册与帮助"
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 20
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button9.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Location = New System.Drawing.Point(649, 3)
        Me.Button9.Size = New System.Drawing.Size(150, 26)
        Me.Button9.Text = "图文演示使用方法"
        Me.Button9.UseVisualStyleBackColor = False
        Me.Button9.Name = "Button9"
        Me.Button9.TabIndex = 21
        '
        'FirstLabel
        '
        Me.FirstLabel.AutoSize = True
        Me.FirstLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FirstLabel.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FirstLabel.ForeColor = System.Drawing.Color.Green
        Me.FirstLabel.Location = New System.Drawing.Point(8, 96)
        Me.FirstLabel.Size = New System.Drawing.Size(989, 15)
        Me.FirstLabel.Text = "______________________________________________________________________________" &     "______________________________________________________________________________" &     "_____________________"
        Me.FirstLabel.UseCompatibleTextRendering = True
        Me.FirstLabel.Name = "FirstLabel"
        Me.FirstLabel.TabIndex = 22
        '
        'Check4
        '
        Me.Check4.AutoSize = True
        Me.Check4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check4.ForeColor = System.Drawing.Color.Black
        Me.Check4.Location = New System.Drawing.Point(203, 18)
        Me.Check4.Size = New System.Drawing.Size(144, 16)
        Me.Check4.Text = "保留边框,字体,背景色"
        Me.Check4.UseVisualStyleBackColor = True
        Me.Check4.Name = "Check4"
        Me.Check4.TabIndex = 23
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox1.Location = New System.Drawing.Point(420, 15)
        Me.TextBox1.Size = New System.Drawing.Size(61, 21)
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 24
        '
        'Text4
        '
        Me.Text4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Text4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Text4.Location = New System.Drawing.Point(613, 15)
        Me.Text4.Size = New System.Drawing.Size(65, 21)
        Me.Text4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text4.Name = "Text4"
        Me.Text4.TabIndex = 25
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(480, 15)
        Me.PictureBox1.Size = New System.Drawing.Size(23, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 26
        '
        'AccountComboBox
        '
        Me.AccountComboBox.FormattingEnabled = True
        Me.AccountComboBox.Location = New System.Drawing.Point(617, 110)
        Me.AccountComboBox.Size = New System.Drawing.Size(49, 20)
        Me.AccountComboBox.Name = "AccountComboBox"
        Me.AccountComboBox.TabIndex = 27
        '
        'SecurityComboBox
        '
        Me.SecurityComboBox.FormattingEnabled = True
        Me.SecurityComboBox.Location = New System.Drawing.Point(379, 110)
        Me.SecurityComboBox.Size = New System.Drawing.Size(49, 20)
        Me.SecurityComboBox.Text = "字号"
        Me.SecurityComboBox.Name = "SecurityComboBox"
        Me.SecurityComboBox.TabIndex = 28
        '
        'EncodingComboBox
        '
        Me.EncodingComboBox.FormattingEnabled = True
        Me.EncodingComboBox.Location = New System.Drawing.Point(302, 110)
        Me.EncodingComboBox.Size = New System.Drawing.Size(74, 20)
        Me.EncodingComboBox.Text = "字体"
        Me.EncodingComboBox.Name = "EncodingComboBox"
        Me.EncodingComboBox.TabIndex = 29
        '
        'RecipientLabel
        '
        Me.RecipientLabel.AutoSize = True
        Me.RecipientLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.RecipientLabel.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RecipientLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RecipientLabel.Location = New System.Drawing.Point(16, 42)
        Me.RecipientLabel.Size = New System.Drawing.Size(312, 24)
        Me.RecipientLabel.Text = "邮件正在发送中..不要执行其他Excel操作"
        Me.RecipientLabel.UseCompatibleTextRendering = True
        Me.RecipientLabel.Visible = False
        Me.RecipientLabel.Name = "RecipientLabel"
        Me.RecipientLabel.TabIndex = 30
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FooterLabel.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FooterLabel.ForeColor = System.Drawing.Color.Black
        Me.FooterLabel.Location = New System.Drawing.Point(11, 69)
        Me.FooterLabel.Size = New System.Drawing.Size(358, 21)
        Me.FooterLabel.Text = "若邮件不涉及表格内容,请运行独立版本,避免占用Excel"
        Me.FooterLabel.UseCompatibleTextRendering = True
        Me.FooterLabel.Visible = False
        Me.FooterLabel.Name = "FooterLabel"
        Me.FooterLabel.TabIndex = 31
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ErrorLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ErrorLabel.Location = New System.Drawing.Point(24, 140)
        Me.ErrorLabel.Size = New System.Drawing.Size(344, 19)
        Me.ErrorLabel.Text = "* 建议您先在网页邮箱上编辑好正文后,直接复制内容到下面↓"
        Me.ErrorLabel.UseCompatibleTextRendering = True
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.TabIndex = 32
        '
        'SpacerPicture
        '
        Me.SpacerPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SpacerPicture.Location = New System.Drawing.Point(678, 113)
        Me.SpacerPicture.Size = New System.Drawing.Size(53, 19)
        Me.SpacerPicture.Name = "SpacerPicture"
        Me.SpacerPicture.TabIndex = 33
        '
        'AvatarPicture
        '
        Me.AvatarPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AvatarPicture.Location = New System.Drawing.Point(678, 113)
        Me.AvatarPicture.Size = New System.Drawing.Size(53, 19)
        Me.AvatarPicture.Visible = False
        Me.AvatarPicture.Name = "AvatarPicture"
        Me.AvatarPicture.TabIndex = 34
        '
        'CloseIconPicture
        '
        Me.CloseIconPicture.Location = New System.Drawing.Point(471, 110)
        Me.CloseIconPicture.Size = New System.Drawing.Size(22, 25)
        Me.CloseIconPicture.Name = "CloseIconPicture"
        Me.CloseIconPicture.TabIndex = 35
        '
        'ToolbarPicture
        '
        Me.ToolbarPicture.Location = New System.Drawing.Point(492, 110)
        Me.ToolbarPicture.Size = New System.Drawing.Size(22, 25)
        Me.ToolbarPicture.Name = "ToolbarPicture"
        Me.ToolbarPicture.TabIndex = 36
        '
        'RefreshPicture
        '
        Me.RefreshPicture.Location = New System.Drawing.Point(450, 110)
        Me.RefreshPicture.Size = New System.Drawing.Size(22, 25)
        Me.RefreshPicture.Name = "RefreshPicture"
        Me.RefreshPicture.TabIndex = 37
        '
        'MaximizePicture
        '
        Me.MaximizePicture.Location = New System.Drawing.Point(429, 110)
        Me.MaximizePicture.Size = New System.Drawing.Size(22, 25)
        Me.MaximizePicture.Name = "MaximizePicture"
        Me.MaximizePicture.TabIndex = 38
        '
        'BannerPicture
        '
        Me.BannerPicture.Location = New System.Drawing.Point(237, 110)
        Me.BannerPicture.Size = New System.Drawing.Size(22, 25)
        Me.BannerPicture.Name = "BannerPicture"
        Me.BannerPicture.TabIndex = 39
        '
        'PreviewPicture
        '
        Me.PreviewPicture.Location = New System.Drawing.Point(216, 110)
        Me.PreviewPicture.Size = New System.Drawing.Size(22, 25)
        Me.PreviewPicture.Name = "PreviewPicture"
        Me.PreviewPicture.TabIndex = 40
        '
        'MinimizePicture
        '
        Me.MinimizePicture.Location = New System.Drawing.Point(258, 110)
        Me.MinimizePicture.Size = New System.Drawing.Size(22, 25)
        Me.MinimizePicture.Name = "MinimizePicture"
        Me.MinimizePicture.TabIndex = 41
        '
        'ThumbnailPicture
        '
        Me.ThumbnailPicture.Location = New System.Drawing.Point(279, 110)
        Me.ThumbnailPicture.Size = New System.Drawing.Size(22, 25)
        Me.ThumbnailPicture.Name = "ThumbnailPicture"
        Me.ThumbnailPicture.TabIndex = 42
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Location = New System.Drawing.Point(195, 110)
        Me.LogoPictureBox.Size = New System.Drawing.Size(22, 25)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.TabIndex = 43
        '
        'yl
        '
        Me.yl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.yl.Location = New System.Drawing.Point(741, 113)
        Me.yl.Size = New System.Drawing.Size(53, 19)
        Me.yl.Name = "yl"
        Me.yl.TabIndex = 44
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(536, 114)
        Me.Label6.Size = New System.Drawing.Size(91, 19)
        Me.Label6.Text = "调整表格宽度："
        Me.Label6.UseCompatibleTextRendering = True
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 45
        '
        'Check8
        '
        Me.Check8.Visible = False
        Me.Check8.Name = "Check8"
        Me.Check8.TabIndex = 46
        '
        'CheckBox1
        '
        Me.CheckBox1.Visible = False
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabIndex = 47
        '
        'Check5
        '
        Me.Check5.Visible = False
        Me.Check5.Name = "Check5"
        Me.Check5.TabIndex = 48
        '
        'TextBox2
        '
        Me.TextBox2.Visible = False
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 49
        '
        'TextBox3
        '
        Me.TextBox3.Visible = False
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 50
        '
        'TextBox4
        '
        Me.TextBox4.Visible = False
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.TabIndex = 51
        '
        'TextBox5
        '
        Me.TextBox5.Visible = False
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.TabIndex = 52
        '
        'TextBox6
        '
        Me.TextBox6.Visible = False
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.TabIndex = 53
        '
        'TextBox7
        '
        Me.TextBox7.Visible = False
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.TabIndex = 54
        '
        'StatusTimer
        '
        '
        'AutoSaveTimer
        '
        '
        'RefreshTimer
        '
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Text3)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Check1)
        Me.Frame1.Controls.Add(Me.Check3)
        Me.Controls.Add(Me.Check7)
        Me.Controls.Add(Me.StatusLabelThree)
        Me.Controls.Add(Me.StatusLabelTwo)
        Me.Controls.Add(Me.StatusLabelOne)
        Me.Controls.Add(Me.ProgressBar1)
        Me.GroupBox1.Controls.Add(Me.Check2)
        Me.Controls.Add(Me.BrowserStatusLabel)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.FirstLabel)
        Me.GroupBox1.Controls.Add(Me.Check4)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Text4)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.AccountComboBox)
        Me.Controls.Add(Me.SecurityComboBox)
        Me.Controls.Add(Me.EncodingComboBox)
        Me.Controls.Add(Me.RecipientLabel)
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.SpacerPicture)
        Me.Controls.Add(Me.AvatarPicture)
        Me.Controls.Add(Me.CloseIconPicture)
        Me.Controls.Add(Me.ToolbarPicture)
        Me.Controls.Add(Me.RefreshPicture)
        Me.Controls.Add(Me.MaximizePicture)
        Me.Controls.Add(Me.BannerPicture)
        Me.Controls.Add(Me.PreviewPicture)
        Me.Controls.Add(Me.MinimizePicture)
        Me.Controls.Add(Me.ThumbnailPicture)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Controls.Add(Me.yl)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Check8)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Check5)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBox7)
        '
        'ES邮箱
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(817, 555)
        Me.Name = "OT邮箱"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ES邮箱"
        Me.Name = "ES邮箱"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
