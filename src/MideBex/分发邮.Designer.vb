Namespace MideBex
Partial Class 分发邮
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButton34 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton22 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton23 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton24 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents 添加标签ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Check2 As System.Windows.Forms.CheckBox
    Friend WithEvents Check5 As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents L3 As System.Windows.Forms.Label
    Friend WithEvents y3 As System.Windows.Forms.Label
    Friend WithEvents y2 As System.Windows.Forms.Label
    Friend WithEvents y1 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolStripDropDownButton4 As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As ToolStripMenuItem
End Class
End Namespace
