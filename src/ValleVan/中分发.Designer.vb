Namespace ValleVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 中分发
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(中分发))
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.Check3 = New System.Windows.Forms.CheckBox()
        Me.Check7 = New System.Windows.Forms.CheckBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.y2 = New System.Windows.Forms.Label()
        Me.y1 = New System.Windows.Forms.Label()
        Me.y3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Picture2 = New System.Windows.Forms.PictureBox()
        Me.Text4 = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Check4 = New System.Windows.Forms.CheckBox()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.ct = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.bjds = New System.Windows.Forms.Label()
        Me.xt = New System.Windows.Forms.PictureBox()
        Me.xhx = New System.Windows.Forms.PictureBox()
        Me.bjs = New System.Windows.Forms.PictureBox()
        Me.zts = New System.Windows.Forms.PictureBox()
        Me.lzlk = New System.Windows.Forms.Label()
        Me.CBZT = New System.Windows.Forms.ComboBox()
        Me.CBZH = New System.Windows.Forms.ComboBox()
        Me.hf = New System.Windows.Forms.PictureBox()
        Me.cx = New System.Windows.Forms.PictureBox()
        Me.lj = New System.Windows.Forms.PictureBox()
        Me.tp = New System.Windows.Forms.PictureBox()
        Me.yl = New System.Windows.Forms.PictureBox()
        Me.dm = New System.Windows.Forms.PictureBox()
        Me.sj = New System.Windows.Forms.PictureBox()
        Me.CB1 = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.L2 = New System.Windows.Forms.Label()
        Me.L3 = New System.Windows.Forms.Label()
        Me.L8 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xhx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bjs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.zts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.yl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button4.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(7, 68)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 26)
        Me.Button4.TabIndex = 55
        Me.Button4.Text = "添加收件人"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Text2
        '
        Me.Text2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Text2.ForeColor = System.Drawing.Color.Black
        Me.Text2.Location = New System.Drawing.Point(-4, 158)
        Me.Text2.Multiline = True
        Me.Text2.Name = "Text2"
        Me.Text2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text2.Size = New System.Drawing.Size(810, 314)
        Me.Text2.TabIndex = 49
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RadioButton1.Location = New System.Drawing.Point(271, 10)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(85, 18)
        Me.RadioButton1.TabIndex = 58
        Me.RadioButton1.Text = "群发邮件"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RadioButton2.Location = New System.Drawing.Point(390, 10)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(85, 18)
        Me.RadioButton2.TabIndex = 59
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "分发邮件"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(38, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 21)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "邮件标题："
        Me.Label1.UseCompatibleTextRendering = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 21)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "正文："
        Me.Label2.UseCompatibleTextRendering = True
        '
        'Text1
        '
        Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Text1.ForeColor = System.Drawing.Color.Silver
        Me.Text1.Location = New System.Drawing.Point(108, 39)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(550, 21)
        Me.Text1.TabIndex = 66
        Me.Text1.Text = "尊敬的+SJR+XB,感谢您使用【易表通】软件"
        '
        'Picture1
        '
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(676, 15)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(23, 20)
        Me.Picture1.TabIndex = 71
        Me.Picture1.TabStop = False
        '
        'Text3
        '
        Me.Text3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Text3.ForeColor = System.Drawing.Color.Silver
        Me.Text3.Location = New System.Drawing.Point(139, 69)
        Me.Text3.Multiline = True
        Me.Text3.Name = "Text3"
        Me.Text3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text3.Size = New System.Drawing.Size(667, 24)
        Me.Text3.TabIndex = 73
        Me.Text3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button7.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button7.Location = New System.Drawing.Point(0, 516)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(227, 26)
        Me.Button7.TabIndex = 74
        Me.Button7.Text = "已添加0个附件(添加/修改)"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button5.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button5.Location = New System.Drawing.Point(664, 36)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(128, 26)
        Me.Button5.TabIndex = 75
        Me.Button5.Text = "设置发件人信息"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.Check1)
        Me.Frame1.Controls.Add(Me.Check3)
        Me.Frame1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Frame1.Location = New System.Drawing.Point(233, 505)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(433, 36)
        Me.Frame1.TabIndex = 77
        Me.Frame1.TabStop = False
        '
        'Check1
        '
        Me.Check1.AutoSize = True
        Me.Check1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Check1.Location = New System.Drawing.Point(188, 15)
        Me.Check1.Name = "Check1"
        Me.Check1.Size = New System.Drawing.Size(228, 16)
        Me.Check1.TabIndex = 70
        Me.Check1.Text = "将工作表分别导出并发送给对应收件人"
        Me.Check1.UseVisualStyleBackColor = True
        '
        'Check3
        '
        Me.Check3.AutoSize = True
        Me.Check3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Check3.Location = New System.Drawing.Point(19, 15)
        Me.Check3.Name = "Check3"
        Me.Check3.Size = New System.Drawing.Size(144, 16)
        Me.Check3.TabIndex = 69
        Me.Check3.Text = "分发附件给对应收件人"
        Me.Check3.UseVisualStyleBackColor = True
        '
        'Check7
        '
        Me.Check7.AutoSize = True
        Me.Check7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check7.Location = New System.Drawing.Point(669, 522)
        Me.Check7.Name = "Check7"
        Me.Check7.Size = New System.Drawing.Size(48, 16)
        Me.Check7.TabIndex = 80
        Me.Check7.Text = "后台"
        Me.Check7.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(38, 10)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(290, 23)
        Me.ProgressBar1.TabIndex = 81
        Me.ProgressBar1.Visible = False
        '
        'y2
        '
        Me.y2.AutoSize = True
        Me.y2.Cursor = System.Windows.Forms.Cursors.Default
        Me.y2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.y2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.y2.Location = New System.Drawing.Point(-4, 18)
        Me.y2.Name = "y2"
        Me.y2.Size = New System.Drawing.Size(11, 17)
        Me.y2.TabIndex = 85
        Me.y2.Text = "1"
        Me.y2.UseCompatibleTextRendering = True
        Me.y2.Visible = False
        '
        'y1
        '
        Me.y1.AutoSize = True
        Me.y1.Cursor = System.Windows.Forms.Cursors.Default
        Me.y1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.y1.ForeColor = System.Drawing.Color.Silver
        Me.y1.Location = New System.Drawing.Point(-4, 3)
        Me.y1.Name = "y1"
        Me.y1.Size = New System.Drawing.Size(11, 17)
        Me.y1.TabIndex = 84
        Me.y1.Text = "1"
        Me.y1.UseCompatibleTextRendering = True
        Me.y1.Visible = False
        '
        'y3
        '
        Me.y3.AutoSize = True
        Me.y3.Cursor = System.Windows.Forms.Cursors.Default
        Me.y3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.y3.ForeColor = System.Drawing.Color.Green
        Me.y3.Location = New System.Drawing.Point(-4, 35)
        Me.y3.Name = "y3"
        Me.y3.Size = New System.Drawing.Size(11, 17)
        Me.y3.TabIndex = 86
        Me.y3.Text = "1"
        Me.y3.UseCompatibleTextRendering = True
        Me.y3.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Picture2)
        Me.GroupBox1.Controls.Add(Me.Picture1)
        Me.GroupBox1.Controls.Add(Me.Text4)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Check4)
        Me.GroupBox1.Controls.Add(Me.Check2)
        Me.GroupBox1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 468)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(806, 40)
        Me.GroupBox1.TabIndex = 87
        Me.GroupBox1.TabStop = False
        '
        'Picture2
        '
        Me.Picture2.Image = CType(resources.GetObject("Picture2.Image"), System.Drawing.Image)
        Me.Picture2.Location = New System.Drawing.Point(676, 15)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.Size(23, 20)
        Me.Picture2.TabIndex = 84
        Me.Picture2.TabStop = False
        Me.Picture2.Visible = False
        '
        'Text4
        '
        Me.Text4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Text4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Text4.Location = New System.Drawing.Point(613, 15)
        Me.Text4.Name = "Text4"
        Me.Text4.Size = New System.Drawing.Size(65, 21)
        Me.Text4.TabIndex = 82
        Me.Text4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(480, 15)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 91
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(480, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 20)
        Me.PictureBox1.TabIndex = 90
        Me.PictureBox1.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox1.Location = New System.Drawing.Point(420, 15)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(61, 21)
        Me.TextBox1.TabIndex = 89
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(553, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 19)
        Me.Label11.TabIndex = 88
        Me.Label11.Text = "内容区域："
        Me.Label11.UseCompatibleTextRendering = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(373, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 19)
        Me.Label10.TabIndex = 87
        Me.Label10.Text = "标题行："
        Me.Label10.UseCompatibleTextRendering = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(504, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 19)
        Me.Label9.TabIndex = 86
        Me.Label9.Text = "*选填"
        Me.Label9.UseCompatibleTextRendering = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(340, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 19)
        Me.Label5.TabIndex = 85
        Me.Label5.Text = "）"
        Me.Label5.UseCompatibleTextRendering = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(701, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 19)
        Me.Label4.TabIndex = 83
        Me.Label4.Text = "*邮箱放在第一列"
        Me.Label4.UseCompatibleTextRendering = True
        '
        'Check4
        '
        Me.Check4.AutoSize = True
        Me.Check4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check4.ForeColor = System.Drawing.Color.Black
        Me.Check4.Location = New System.Drawing.Point(203, 18)
        Me.Check4.Name = "Check4"
        Me.Check4.Size = New System.Drawing.Size(144, 16)
        Me.Check4.TabIndex = 81
        Me.Check4.Text = "保留边框,字体,背景色"
        Me.Check4.UseVisualStyleBackColor = True
        '
        'Check2
        '
        Me.Check2.AutoSize = True
        Me.Check2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Check2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Check2.Location = New System.Drawing.Point(17, 18)
        Me.Check2.Name = "Check2"
        Me.Check2.Size = New System.Drawing.Size(192, 16)
        Me.Check2.TabIndex = 80
        Me.Check2.Text = "添加收件人对应行内容到正文（"
        Me.Check2.UseVisualStyleBackColor = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(-4, 158)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(810, 314)
        Me.WebBrowser1.TabIndex = 88
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button3.Location = New System.Drawing.Point(10, 7)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 26)
        Me.Button3.TabIndex = 97
        Me.Button3.Text = "注册与帮助"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button9.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Location = New System.Drawing.Point(641, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(150, 26)
        Me.Button9.TabIndex = 98
        Me.Button9.Text = "图文演示使用方法"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'ct
        '
        Me.ct.Image = CType(resources.GetObject("ct.Image"), System.Drawing.Image)
        Me.ct.InitialImage = CType(resources.GetObject("ct.InitialImage"), System.Drawing.Image)
        Me.ct.Location = New System.Drawing.Point(187, 110)
        Me.ct.Name = "ct"
        Me.ct.Size = New System.Drawing.Size(22, 25)
        Me.ct.TabIndex = 100
        Me.ct.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(0, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(989, 15)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "_______________________________________________________________________________________________________________________________________________________________________________________________"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'bjds
        '
        Me.bjds.AutoSize = True
        Me.bjds.Cursor = System.Windows.Forms.Cursors.Default
        Me.bjds.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.bjds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bjds.Location = New System.Drawing.Point(16, 140)
        Me.bjds.Name = "bjds"
        Me.bjds.Size = New System.Drawing.Size(344, 19)
        Me.bjds.TabIndex = 102
        Me.bjds.Text = "* 建议您先在网页邮箱上编辑好正文后,直接复制内容到下面↓"
        Me.bjds.UseCompatibleTextRendering = True
        '
        'xt
        '
        Me.xt.Image = CType(resources.GetObject("xt.Image"), System.Drawing.Image)
        Me.xt.InitialImage = Nothing
        Me.xt.Location = New System.Drawing.Point(208, 110)
        Me.xt.Name = "xt"
        Me.xt.Size = New System.Drawing.Size(22, 25)
        Me.xt.TabIndex = 103
        Me.xt.TabStop = False
        '
        'xhx
        '
        Me.xhx.Image = CType(resources.GetObject("xhx.Image"), System.Drawing.Image)
        Me.xhx.InitialImage = Nothing
        Me.xhx.Location = New System.Drawing.Point(237, 110)
        Me.xhx.Name = "xhx"
        Me.xhx.Size = New System.Drawing.Size(22, 25)
        Me.xhx.TabIndex = 104
        Me.xhx.TabStop = False
        '
        'bjs
        '
        Me.bjs.Image = CType(resources.GetObject("bjs.Image"), System.Drawing.Image)
        Me.bjs.InitialImage = Nothing
        Me.bjs.Location = New System.Drawing.Point(271, 110)
        Me.bjs.Name = "bjs"
        Me.bjs.Size = New System.Drawing.Size(22, 25)
        Me.bjs.TabIndex = 106
        Me.bjs.TabStop = False
        '
        'zts
        '
        Me.zts.Image = CType(resources.GetObject("zts.Image"), System.Drawing.Image)
        Me.zts.InitialImage = Nothing
        Me.zts.Location = New System.Drawing.Point(250, 110)
        Me.zts.Name = "zts"
        Me.zts.Size = New System.Drawing.Size(22, 25)
        Me.zts.TabIndex = 105
        Me.zts.TabStop = False
        '
        'lzlk
        '
        Me.lzlk.AutoSize = True
        Me.lzlk.Cursor = System.Windows.Forms.Cursors.Default
        Me.lzlk.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lzlk.ForeColor = System.Drawing.Color.Black
        Me.lzlk.Location = New System.Drawing.Point(528, 114)
        Me.lzlk.Name = "lzlk"
        Me.lzlk.Size = New System.Drawing.Size(91, 19)
        Me.lzlk.TabIndex = 107
        Me.lzlk.Text = "调整表格宽度："
        Me.lzlk.UseCompatibleTextRendering = True
        '
        'CBZT
        '
        Me.CBZT.FormattingEnabled = True
        Me.CBZT.Location = New System.Drawing.Point(294, 110)
        Me.CBZT.Name = "CBZT"
        Me.CBZT.Size = New System.Drawing.Size(74, 20)
        Me.CBZT.TabIndex = 110
        Me.CBZT.Text = "字体"
        '
        'CBZH
        '
        Me.CBZH.FormattingEnabled = True
        Me.CBZH.Location = New System.Drawing.Point(371, 110)
        Me.CBZH.Name = "CBZH"
        Me.CBZH.Size = New System.Drawing.Size(49, 20)
        Me.CBZH.TabIndex = 111
        Me.CBZH.Text = "字号"
        '
        'hf
        '
        Me.hf.Image = CType(resources.GetObject("hf.Image"), System.Drawing.Image)
        Me.hf.InitialImage = Nothing
        Me.hf.Location = New System.Drawing.Point(484, 110)
        Me.hf.Name = "hf"
        Me.hf.Size = New System.Drawing.Size(22, 25)
        Me.hf.TabIndex = 115
        Me.hf.TabStop = False
        '
        'cx
        '
        Me.cx.Image = CType(resources.GetObject("cx.Image"), System.Drawing.Image)
        Me.cx.InitialImage = Nothing
        Me.cx.Location = New System.Drawing.Point(463, 110)
        Me.cx.Name = "cx"
        Me.cx.Size = New System.Drawing.Size(22, 25)
        Me.cx.TabIndex = 114
        Me.cx.TabStop = False
        '
        'lj
        '
        Me.lj.Image = CType(resources.GetObject("lj.Image"), System.Drawing.Image)
        Me.lj.InitialImage = Nothing
        Me.lj.Location = New System.Drawing.Point(442, 110)
        Me.lj.Name = "lj"
        Me.lj.Size = New System.Drawing.Size(22, 25)
        Me.lj.TabIndex = 113
        Me.lj.TabStop = False
        '
        'tp
        '
        Me.tp.Image = CType(resources.GetObject("tp.Image"), System.Drawing.Image)
        Me.tp.InitialImage = Nothing
        Me.tp.Location = New System.Drawing.Point(421, 110)
        Me.tp.Name = "tp"
        Me.tp.Size = New System.Drawing.Size(22, 25)
        Me.tp.TabIndex = 112
        Me.tp.TabStop = False
        '
        'yl
        '
        Me.yl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.yl.Image = CType(resources.GetObject("yl.Image"), System.Drawing.Image)
        Me.yl.InitialImage = Nothing
        Me.yl.Location = New System.Drawing.Point(733, 113)
        Me.yl.Name = "yl"
        Me.yl.Size = New System.Drawing.Size(53, 19)
        Me.yl.TabIndex = 118
        Me.yl.TabStop = False
        '
        'dm
        '
        Me.dm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dm.Image = CType(resources.GetObject("dm.Image"), System.Drawing.Image)
        Me.dm.InitialImage = Nothing
        Me.dm.Location = New System.Drawing.Point(670, 113)
        Me.dm.Name = "dm"
        Me.dm.Size = New System.Drawing.Size(53, 19)
        Me.dm.TabIndex = 117
        Me.dm.TabStop = False
        '
        'sj
        '
        Me.sj.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sj.Image = CType(resources.GetObject("sj.Image"), System.Drawing.Image)
        Me.sj.InitialImage = Nothing
        Me.sj.Location = New System.Drawing.Point(670, 113)
        Me.sj.Name = "sj"
        Me.sj.Size = New System.Drawing.Size(53, 19)
        Me.sj.TabIndex = 116
        Me.sj.TabStop = False
        Me.sj.Visible = False
        '
        'CB1
        '
        Me.CB1.FormattingEnabled = True
        Me.CB1.Location = New System.Drawing.Point(609, 110)
        Me.CB1.Name = "CB1"
        Me.CB1.Size = New System.Drawing.Size(49, 20)
        Me.CB1.TabIndex = 119
        '
        'L2
        '
        Me.L2.AutoSize = True
        Me.L2.Cursor = System.Windows.Forms.Cursors.Default
        Me.L2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.L2.ForeColor = System.Drawing.Color.Red
        Me.L2.Location = New System.Drawing.Point(13, 41)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(312, 24)
        Me.L2.TabIndex = 122
        Me.L2.Text = "邮件正在发送中..不要执行其他Excel操作"
        Me.L2.UseCompatibleTextRendering = True
        Me.L2.Visible = False
        '
        'L3
        '
        Me.L3.AutoSize = True
        Me.L3.Cursor = System.Windows.Forms.Cursors.Default
        Me.L3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.L3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.L3.Location = New System.Drawing.Point(7, 68)
        Me.L3.Name = "L3"
        Me.L3.Size = New System.Drawing.Size(358, 21)
        Me.L3.TabIndex = 123
        Me.L3.Text = "若邮件不涉及表格内容,请运行独立版本,避免占用Excel"
        Me.L3.UseCompatibleTextRendering = True
        Me.L3.Visible = False
        '
        'L8
        '
        Me.L8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.L8.AutoSize = True
        Me.L8.Cursor = System.Windows.Forms.Cursors.Default
        Me.L8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.L8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.L8.Location = New System.Drawing.Point(97, 77)
        Me.L8.Name = "L8"
        Me.L8.Size = New System.Drawing.Size(23, 17)
        Me.L8.TabIndex = 127
        Me.L8.Text = "(0)"
        Me.L8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.L8.UseCompatibleTextRendering = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(714, 516)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 34)
        Me.Button1.TabIndex = 128
        Me.Button1.Text = "发  送"
        Me.Button1.UseVisualStyleBackColor = False
        '
        '中分发
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(808, 553)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.L2)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Check7)
        Me.Controls.Add(Me.CB1)
        Me.Controls.Add(Me.CBZH)
        Me.Controls.Add(Me.CBZT)
        Me.Controls.Add(Me.lzlk)
        Me.Controls.Add(Me.bjds)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ct)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.y3)
        Me.Controls.Add(Me.y2)
        Me.Controls.Add(Me.y1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Text3)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.xt)
        Me.Controls.Add(Me.hf)
        Me.Controls.Add(Me.cx)
        Me.Controls.Add(Me.bjs)
        Me.Controls.Add(Me.zts)
        Me.Controls.Add(Me.xhx)
        Me.Controls.Add(Me.tp)
        Me.Controls.Add(Me.lj)
        Me.Controls.Add(Me.dm)
        Me.Controls.Add(Me.sj)
        Me.Controls.Add(Me.yl)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.L8)
        Me.Controls.Add(Me.L3)
        Me.MaximizeBox = False
        Me.Name = "中分发"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "分发邮件"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xhx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bjs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.zts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.yl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
