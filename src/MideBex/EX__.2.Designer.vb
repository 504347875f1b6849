Namespace MideBex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EX邮箱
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


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Check4 = New System.Windows.Forms.CheckBox()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.Check3 = New System.Windows.Forms.CheckBox()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.StatusLabel2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PreviewPicture = New System.Windows.Forms.PictureBox()
        Me.ThumbnailPicture = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CB1 = New System.Windows.Forms.ComboBox()
        Me.AttachmentPicture = New System.Windows.Forms.PictureBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SubjectLabel = New System.Windows.Forms.Label()
        Me.SignaturePicture = New System.Windows.Forms.PictureBox()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.BannerPicture = New System.Windows.Forms.PictureBox()
        Me.RecipientLabel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.AccountComboBox = New System.Windows.Forms.ComboBox()
        Me.FolderComboBox = New System.Windows.Forms.ComboBox()
        Me.IconPicture = New System.Windows.Forms.PictureBox()
        Me.AvatarPicture = New System.Windows.Forms.PictureBox()
        Me.HelpPicture = New System.Windows.Forms.PictureBox()
        Me.CloseIconPicture = New System.Windows.Forms.PictureBox()
        Me.RefreshPicture = New System.Windows.Forms.PictureBox()
        Me.Text4 = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PreviewPictureBox = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Check7 = New System.Windows.Forms.CheckBox()
        Me.SummaryLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.Picture2 = New System.Windows.Forms.PictureBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolTipComponent = New System.Windows.Forms.ToolTip(Me.components)
        Me.WatchTimer = New System.Windows.Forms.Timer(Me.components)
        Me.RetryTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SendTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Check8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.WarningLabel = New System.Windows.Forms.Label()
        Me.Check5 = New System.Windows.Forms.CheckBox()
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
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(24, 9)
        Me.ProgressBar1.Size = New System.Drawing.Size(290, 23)
        Me.ProgressBar1.Visible = False
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.TabIndex = 2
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
        Me.Check4.TabIndex = 3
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
        Me.Check2.TabIndex = 4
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
        Me.Check1.TabIndex = 5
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
        Me.Check3.TabIndex = 6
        '
        'Picture1
        '
        Me.Picture1.Location = New System.Drawing.Point(676, 15)
        Me.Picture1.Size = New System.Drawing.Size(23, 20)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(701, 20)
        Me.Label4.Size = New System.Drawing.Size(97, 19)
        Me.Label4.Text = "*邮箱放在第一列"
        Me.Label4.UseCompatibleTextRendering = True
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(722, 516)
        Me.Button1.Size = New System.Drawing.Size(92, 34)
        Me.Button1.Text = "发  送"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(553, 20)
        Me.Label11.Size = New System.Drawing.Size(66, 19)
        Me.Label11.Text = "内容区域："
        Me.Label11.UseCompatibleTextRendering = True
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 10
        '
        'StatusLabel2
        '
        Me.StatusLabel2.AutoSize = True
        Me.StatusLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabel2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.StatusLabel2.ForeColor = System.Drawing.Color.Silver
        Me.StatusLabel2.Location = New System.Drawing.Point(4, 3)
        Me.StatusLabel2.Size = New System.Drawing.Size(11, 17)
        Me.StatusLabel2.Text = "1"
        Me.StatusLabel2.UseCompatibleTextRendering = True
        Me.StatusLabel2.Visible = False
        Me.StatusLabel2.Name = "StatusLabel2"
        Me.StatusLabel2.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(8, 96)
        Me.Label3.Size = New System.Drawing.Size(989, 15)
        Me.Label3.Text = "______________________________________________________________________________" &     "______________________________________________________________________________" &     "_____________________"
        Me.Label3.UseCompatibleTextRendering = True
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 12
        '
        'PreviewPicture
        '
        Me.PreviewPicture.Location = New System.Drawing.Point(492, 110)
        Me.PreviewPicture.Size = New System.Drawing.Size(22, 25)
        Me.PreviewPicture.Name = "PreviewPicture"
        Me.PreviewPicture.TabIndex = 13
        '
        'ThumbnailPicture
        '
        Me.ThumbnailPicture.Location = New System.Drawing.Point(471, 110)
        Me.ThumbnailPicture.Size = New System.Drawing.Size(22, 25)
        Me.ThumbnailPicture.Name = "ThumbnailPicture"
        Me.ThumbnailPicture.TabIndex = 14
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(480, 15)
        Me.PictureBox1.Size = New System.Drawing.Size(23, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 15
        '
        'CB1
        '
        Me.CB1.FormattingEnabled = True
        Me.CB1.Location = New System.Drawing.Point(617, 110)
        Me.CB1.Size = New System.Drawing.Size(49, 20)
        Me.CB1.Name = "CB1"
        Me.CB1.TabIndex = 16
        '
        'AttachmentPicture
        '
        Me.AttachmentPicture.Location = New System.Drawing.Point(450, 110)
        Me.AttachmentPicture.Size = New System.Drawing.Size(22, 25)
        Me.AttachmentPicture.Name = "AttachmentPicture"
        Me.AttachmentPicture.TabIndex = 17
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
        Me.TextBox1.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(373, 20)
        Me.Label10.Size = New System.Drawing.Size(54, 19)
        Me.Label10.Text = "标题行："
        Me.Label10.UseCompatibleTextRendering = True
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 19
        '
        'SubjectLabel
        '
        Me.SubjectLabel.AutoSize = True
        Me.SubjectLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SubjectLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SubjectLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SubjectLabel.Location = New System.Drawing.Point(4, 18)
        Me.SubjectLabel.Size = New System.Drawing.Size(11, 17)
        Me.SubjectLabel.Text = "1"
        Me.SubjectLabel.UseCompatibleTextRendering = True
        Me.SubjectLabel.Visible = False
        Me.SubjectLabel.Name = "SubjectLabel"
        Me.SubjectLabel.TabIndex = 20
        '
        'SignaturePicture
        '
        Me.SignaturePicture.Location = New System.Drawing.Point(195, 110)
        Me.SignaturePicture.Size = New System.Drawing.Size(22, 25)
        Me.SignaturePicture.Name = "SignaturePicture"
        Me.SignaturePicture.TabIndex = 21
        '
        'LogoPicture
        '
        Me.LogoPicture.Location = New System.Drawing.Point(216, 110)
        Me.LogoPicture.Size = New System.Drawing.Size(22, 25)
        Me.LogoPicture.Name = "LogoPicture"
        Me.LogoPicture.TabIndex = 22
        '
        'BannerPicture
        '
        Me.BannerPicture.Location = New System.Drawing.Point(237, 110)
        Me.BannerPicture.Size = New System.Drawing.Size(22, 25)
        Me.BannerPicture.Name = "BannerPicture"
        Me.BannerPicture.TabIndex = 23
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
        Me.RecipientLabel.TabIndex = 24
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(340, 19)
        Me.Label5.Size = New System.Drawing.Size(17, 19)
        Me.Label5.Text = "）"
        Me.Label5.UseCompatibleTextRendering = True
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 25
        '
        'AccountComboBox
        '
        Me.AccountComboBox.FormattingEnabled = True
        Me.AccountComboBox.Location = New System.Drawing.Point(302, 110)
        Me.AccountComboBox.Size = New System.Drawing.Size(74, 20)
        Me.AccountComboBox.Text = "字体"
        Me.AccountComboBox.Name = "AccountComboBox"
        Me.AccountComboBox.TabIndex = 26
        '
        'FolderComboBox
        '
        Me.FolderComboBox.FormattingEnabled = True
        Me.FolderComboBox.Location = New System.Drawing.Point(379, 110)
        Me.FolderComboBox.Size = New System.Drawing.Size(49, 20)
        Me.FolderComboBox.Text = "字号"
        Me.FolderComboBox.Name = "FolderComboBox"
        Me.FolderComboBox.TabIndex = 27
        '
        'IconPicture
        '
        Me.IconPicture.Location = New System.Drawing.Point(279, 110)
        Me.IconPicture.Size = New System.Drawing.Size(22, 25)
        Me.IconPicture.Name = "IconPicture"
        Me.IconPicture.TabIndex = 28
        '
        'AvatarPicture
        '
        Me.AvatarPicture.Location = New System.Drawing.Point(258, 110)
        Me.AvatarPicture.Size = New System.Drawing.Size(22, 25)
        Me.AvatarPicture.Name = "AvatarPicture"
        Me.AvatarPicture.TabIndex = 29
        '
        'HelpPicture
        '
        Me.HelpPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpPicture.Location = New System.Drawing.Point(678, 113)
        Me.HelpPicture.Size = New System.Drawing.Size(53, 19)
        Me.HelpPicture.Name = "HelpPicture"
        Me.HelpPicture.TabIndex = 30
        '
        'CloseIconPicture
        '
        Me.CloseIconPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CloseIconPicture.Location = New System.Drawing.Point(678, 113)
        Me.CloseIconPicture.Size = New System.Drawing.Size(53, 19)
        Me.CloseIconPicture.Visible = False
        Me.CloseIconPicture.Name = "CloseIconPicture"
        Me.CloseIconPicture.TabIndex = 31
        '
        'RefreshPicture
        '
        Me.RefreshPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RefreshPicture.Location = New System.Drawing.Point(741, 113)
        Me.RefreshPicture.Size = New System.Drawing.Size(53, 19)
        Me.RefreshPicture.Name = "RefreshPicture"
        Me.RefreshPicture.TabIndex = 32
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
        Me.Text4.TabIndex = 33
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(480, 15)
        Me.PictureBox2.Size = New System.Drawing.Size(23, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.Visible = False
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabIndex = 34
        '
        'PreviewPictureBox
        '
        Me.PreviewPictureBox.Location = New System.Drawing.Point(429, 110)
        Me.PreviewPictureBox.Size = New System.Drawing.Size(22, 25)
        Me.PreviewPictureBox.Name = "PreviewPictureBox"
        Me.PreviewPictureBox.TabIndex = 35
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
        Me.Label2.TabIndex = 36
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
        Me.Button4.TabIndex = 37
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
        Me.Button5.TabIndex = 38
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
        Me.Button7.TabIndex = 39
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
        Me.Text3.TabIndex = 40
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
        Me.Text1.TabIndex = 41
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
        Me.Label1.TabIndex = 42
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(504, 20)
        Me.Label9.Size = New System.Drawing.Size(35, 19)
        Me.Label9.Text = "*选填"
        Me.Label9.UseCompatibleTextRendering = True
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 43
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
        Me.Check7.TabIndex = 44
        '
        'SummaryLabel
        '
        Me.SummaryLabel.AutoSize = True
        Me.SummaryLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SummaryLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SummaryLabel.ForeColor = System.Drawing.Color.Green
        Me.SummaryLabel.Location = New System.Drawing.Point(4, 35)
        Me.SummaryLabel.Size = New System.Drawing.Size(11, 17)
        Me.SummaryLabel.Text = "1"
        Me.SummaryLabel.UseCompatibleTextRendering = True
        Me.SummaryLabel.Visible = False
        Me.SummaryLabel.Name = "SummaryLabel"
        Me.SummaryLabel.TabIndex = 45
        '
        'NoteLabel
        '
        Me.NoteLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)                     Or System.Windows.Forms.AnchorStyles.Left)                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.NoteLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.NoteLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.NoteLabel.Location = New System.Drawing.Point(105, 77)
        Me.NoteLabel.Size = New System.Drawing.Size(23, 17)
        Me.NoteLabel.Text = "(0)"
        Me.NoteLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NoteLabel.UseCompatibleTextRendering = True
        Me.NoteLabel.Name = "NoteLabel"
        Me.NoteLabel.TabIndex = 46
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
        Me.FooterLabel.TabIndex = 47
        '
        'Picture2
        '
        Me.Picture2.Location = New System.Drawing.Point(676, 15)
        Me.Picture2.Size = New System.Drawing.Size(23, 20)
        Me.Picture2.Visible = False
        Me.Picture2.Name = "Picture2"
        Me.Picture2.TabIndex = 48
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(4, 158)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Size = New System.Drawing.Size(810, 314)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.TabIndex = 49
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
        Me.Button9.TabIndex = 50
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
        Me.Button3.TabIndex = 51
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.StatusLabel.Location = New System.Drawing.Point(24, 140)
        Me.StatusLabel.Size = New System.Drawing.Size(344, 19)
        Me.StatusLabel.Text = "* 建议您先在网页邮箱上编辑好正文后,直接复制内容到下面↓"
        Me.StatusLabel.UseCompatibleTextRendering = True
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.TabIndex = 52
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
        Me.Text2.TabIndex = 53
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
        Me.Label6.TabIndex = 54
        '
        'ToolTipComponent
        '
        '
        'WatchTimer
        '
        '
        'RetryTimer
        '
        '
        'SendTimer
        '
        '
        'Check8
        '
        Me.Check8.Visible = False
        Me.Check8.Name = "Check8"
        Me.Check8.TabIndex = 55
        '
        'CheckBox1
        '
        Me.CheckBox1.Visible = False
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabIndex = 56
        '
        'TextBox2
        '
        Me.TextBox2.Visible = False
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 57
        '
        'TitleLabel
        '
        Me.TitleLabel.Visible = False
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.TabIndex = 58
        '
        'WarningLabel
        '
        Me.WarningLabel.Visible = False
        Me.WarningLabel.Name = "WarningLabel"
        Me.WarningLabel.TabIndex = 59
        '
        'Check5
        '
        Me.Check5.Visible = False
        Me.Check5.Name = "Check5"
        Me.Check5.TabIndex = 60
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.GroupBox1.Controls.Add(Me.Check4)
        Me.GroupBox1.Controls.Add(Me.Check2)
        Me.Frame1.Controls.Add(Me.Check1)
        Me.Frame1.Controls.Add(Me.Check3)
        Me.GroupBox1.Controls.Add(Me.Picture1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.StatusLabel2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PreviewPicture)
        Me.Controls.Add(Me.ThumbnailPicture)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CB1)
        Me.Controls.Add(Me.AttachmentPicture)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.SubjectLabel)
        Me.Controls.Add(Me.SignaturePicture)
        Me.Controls.Add(Me.LogoPicture)
        Me.Controls.Add(Me.BannerPicture)
        Me.Controls.Add(Me.RecipientLabel)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.AccountComboBox)
        Me.Controls.Add(Me.FolderComboBox)
        Me.Controls.Add(Me.IconPicture)
        Me.Controls.Add(Me.AvatarPicture)
        Me.Controls.Add(Me.HelpPicture)
        Me.Controls.Add(Me.CloseIconPicture)
        Me.Controls.Add(Me.RefreshPicture)
        Me.GroupBox1.Controls.Add(Me.Text4)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PreviewPictureBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Text3)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Check7)
        Me.Controls.Add(Me.SummaryLabel)
        Me.Controls.Add(Me.NoteLabel)
        Me.Controls.Add(Me.FooterLabel)
        Me.GroupBox1.Controls.Add(Me.Picture2)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Check8)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.WarningLabel)
        Me.Controls.Add(Me.Check5)
        '
        'EX邮箱
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(817, 555)
        Me.Name = "OT邮箱"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EX邮箱"
        Me.Name = "EX邮箱"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
