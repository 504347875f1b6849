Namespace MideBex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 分发邮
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

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Check3 As System.Windows.Forms.CheckBox
    Friend WithEvents Check7 As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me.Check3 = New System.Windows.Forms.CheckBox()
        Me.Check7 = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.FirstInfoLabel = New System.Windows.Forms.Label()
        Me.SecondInfoLabel = New System.Windows.Forms.Label()
        Me.ThirdInfoLabel = New System.Windows.Forms.Label()
        Me.SecondLabel = New System.Windows.Forms.Label()
        Me.ThirdLabel = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Check5 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 468)
        Me.GroupBox1.Size = New System.Drawing.Size(811, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(241, 505)
        Me.GroupBox2.Size = New System.Drawing.Size(433, 36)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabIndex = 1
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(4, 158)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Size = New System.Drawing.Size(810, 314)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.TabIndex = 2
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
        Me.Text1.TabIndex = 3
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
        Me.Text2.TabIndex = 4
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
        Me.Text3.TabIndex = 5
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
        Me.TextBox1.TabIndex = 6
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
        Me.Check2.TabIndex = 7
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
        Me.Check3.TabIndex = 8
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
        Me.Check7.TabIndex = 9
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
        Me.Button3.TabIndex = 10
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
        Me.Button4.TabIndex = 11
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
        Me.Button7.TabIndex = 12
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
        Me.Label1.TabIndex = 13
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
        Me.Label10.TabIndex = 14
        '
        'L1
        '
        Me.L1.AutoSize = True
        Me.L1.Cursor = System.Windows.Forms.Cursors.Default
        Me.L1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.L1.ForeColor = System.Drawing.Color.Black
        Me.L1.Location = New System.Drawing.Point(16, 112)
        Me.L1.Size = New System.Drawing.Size(48, 21)
        Me.L1.Text = "正文："
        Me.L1.UseCompatibleTextRendering = True
        Me.L1.Name = "L1"
        Me.L1.TabIndex = 15
        '
        'FooterLabel
        '
        Me.FooterLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)                     Or System.Windows.Forms.AnchorStyles.Left)                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FooterLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FooterLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FooterLabel.Location = New System.Drawing.Point(105, 77)
        Me.FooterLabel.Size = New System.Drawing.Size(23, 17)
        Me.FooterLabel.Text = "(0)"
        Me.FooterLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FooterLabel.UseCompatibleTextRendering = True
        Me.FooterLabel.Name = "FooterLabel"
        Me.FooterLabel.TabIndex = 16
        '
        'FirstInfoLabel
        '
        Me.FirstInfoLabel.AutoSize = True
        Me.FirstInfoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FirstInfoLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FirstInfoLabel.ForeColor = System.Drawing.Color.Silver
        Me.FirstInfoLabel.Location = New System.Drawing.Point(4, 3)
        Me.FirstInfoLabel.Size = New System.Drawing.Size(11, 17)
        Me.FirstInfoLabel.Text = "1"
        Me.FirstInfoLabel.UseCompatibleTextRendering = True
        Me.FirstInfoLabel.Visible = False
        Me.FirstInfoLabel.Name = "FirstInfoLabel"
        Me.FirstInfoLabel.TabIndex = 17
        '
        'SecondInfoLabel
        '
        Me.SecondInfoLabel.AutoSize = True
        Me.SecondInfoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SecondInfoLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SecondInfoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SecondInfoLabel.Location = New System.Drawing.Point(4, 18)
        Me.SecondInfoLabel.Size = New System.Drawing.Size(11, 17)
        Me.SecondInfoLabel.Text = "1"
        Me.SecondInfoLabel.UseCompatibleTextRendering = True
        Me.SecondInfoLabel.Visible = False
        Me.SecondInfoLabel.Name = "SecondInfoLabel"
        Me.SecondInfoLabel.TabIndex = 18
        '
        'ThirdInfoLabel
        '
        Me.ThirdInfoLabel.AutoSize = True
        Me.ThirdInfoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ThirdInfoLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ThirdInfoLabel.ForeColor = System.Drawing.Color.Green
        Me.ThirdInfoLabel.Location = New System.Drawing.Point(4, 35)
        Me.ThirdInfoLabel.Size = New System.Drawing.Size(11, 17)
        Me.ThirdInfoLabel.Text = "1"
        Me.ThirdInfoLabel.UseCompatibleTextRendering = True
        Me.ThirdInfoLabel.Visible = False
        Me.ThirdInfoLabel.Name = "ThirdInfoLabel"
        Me.ThirdInfoLabel.TabIndex = 19
        '
        'SecondLabel
        '
        Me.SecondLabel.AutoSize = True
        Me.SecondLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SecondLabel.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SecondLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SecondLabel.Location = New System.Drawing.Point(16, 42)
        Me.SecondLabel.Size = New System.Drawing.Size(312, 24)
        Me.SecondLabel.Text = "邮件正在发送中..不要执行其他Excel操作"
        Me.SecondLabel.UseCompatibleTextRendering = True
        Me.SecondLabel.Visible = False
        Me.SecondLabel.Name = "SecondLabel"
        Me.SecondLabel.TabIndex = 20
        '
        'ThirdLabel
        '
        Me.ThirdLabel.AutoSize = True
        Me.ThirdLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ThirdLabel.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ThirdLabel.ForeColor = System.Drawing.Color.Black
        Me.ThirdLabel.Location = New System.Drawing.Point(11, 69)
        Me.ThirdLabel.Size = New System.Drawing.Size(358, 21)
        Me.ThirdLabel.Text = "若邮件不涉及表格内容,请运行独立版本,避免占用Excel"
        Me.ThirdLabel.UseCompatibleTextRendering = True
        Me.ThirdLabel.Visible = False
        Me.ThirdLabel.Name = "ThirdLabel"
        Me.ThirdLabel.TabIndex = 21
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(24, 9)
        Me.ProgressBar1.Size = New System.Drawing.Size(290, 23)
        Me.ProgressBar1.Visible = False
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.TabIndex = 22
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(480, 15)
        Me.PictureBox1.Size = New System.Drawing.Size(23, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 23
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(480, 15)
        Me.PictureBox2.Size = New System.Drawing.Size(23, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.Visible = False
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabIndex = 24
        '
        'GroupBox3
        '
        Me.GroupBox3.Visible = False
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabIndex = 25
        '
        'GroupBox4
        '
        Me.GroupBox4.Visible = False
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabIndex = 26
        '
        'Check5
        '
        Me.Check5.Visible = False
        Me.Check5.Name = "Check5"
        Me.Check5.TabIndex = 27
        '
        'ToolTip1
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Text3)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Check2)
        Me.GroupBox2.Controls.Add(Me.Check3)
        Me.Controls.Add(Me.Check7)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.FirstInfoLabel)
        Me.Controls.Add(Me.SecondInfoLabel)
        Me.Controls.Add(Me.ThirdInfoLabel)
        Me.Controls.Add(Me.SecondLabel)
        Me.Controls.Add(Me.ThirdLabel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Check5)
        '
        'ToolStrip1: the editor's tool strip, where the other versions have their toolbar icons.
        '
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton() With {.Name = "ToolStripButton21", .AutoSize = False, .Width = 23}
        Me.ToolStripButton22 = New System.Windows.Forms.ToolStripButton() With {.Name = "ToolStripButton22", .AutoSize = False, .Width = 23}
        Me.ToolStripButton23 = New System.Windows.Forms.ToolStripButton() With {.Name = "ToolStripButton23", .AutoSize = False, .Width = 23}
        Me.ToolStripButton24 = New System.Windows.Forms.ToolStripButton() With {.Name = "ToolStripButton24", .AutoSize = False, .Width = 23}
        Me.ToolStripButton34 = New System.Windows.Forms.ToolStripButton() With {.Name = "ToolStripButton34", .AutoSize = False, .Width = 23}
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripSeparator9"}
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripSeparator13"}
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton() With {.Name = "ToolStripDropDownButton3", .AutoSize = False, .Width = 32}
        Me.ToolStripDropDownButton4 = New System.Windows.Forms.ToolStripDropDownButton() With {.Name = "ToolStripDropDownButton4", .AutoSize = False, .Width = 32}
        Me.添加标签ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "添加标签ToolStripMenuItem", .Text = "添加标签"}
        Me.TagMenuItem1 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem1"}
        Me.TagMenuItem2 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem2"}
        Me.TagMenuItem3 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem3"}
        Me.TagMenuItem4 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem4"}
        Me.TagMenuItem5 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem5"}
        Me.TagMenuItem6 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem6"}
        Me.TagMenuItem7 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem7"}
        Me.TagMenuItem8 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem8"}
        Me.TagMenuItem9 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem9"}
        Me.TagMenuItem10 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "TagMenuItem10"}
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "ToolStripMenuItem6"}
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "ToolStripMenuItem10"}
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.添加标签ToolStripMenuItem, Me.TagMenuItem1, Me.TagMenuItem2, Me.TagMenuItem3, Me.TagMenuItem4, Me.TagMenuItem5, Me.TagMenuItem6, Me.TagMenuItem7, Me.TagMenuItem8, Me.TagMenuItem9, Me.TagMenuItem10})
        Me.ToolStripDropDownButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6, Me.ToolStripMenuItem10})
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton21, Me.ToolStripButton22, Me.ToolStripButton23, Me.ToolStripButton24, Me.ToolStripSeparator9, Me.ToolStripButton34, Me.ToolStripSeparator13, Me.ToolStripDropDownButton3, Me.ToolStripDropDownButton4})
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Location = New System.Drawing.Point(70, 106)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.Controls.Add(Me.ToolStrip1)
        '
        '分发邮
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(817, 555)
        Me.Name = "OT邮箱"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "发送邮件"
        Me.Name = "分发邮"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
