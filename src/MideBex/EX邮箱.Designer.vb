Namespace MideBex
Partial Class EX邮箱
    Inherits System.Windows.Forms.Form

    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Check4 As System.Windows.Forms.CheckBox
    Friend WithEvents Check2 As System.Windows.Forms.CheckBox
    Friend WithEvents Check1 As System.Windows.Forms.CheckBox
    Friend WithEvents Check3 As System.Windows.Forms.CheckBox
    Friend WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTipComponent As System.Windows.Forms.ToolTip
    Friend WithEvents WatchTimer As System.Windows.Forms.Timer
    Friend WithEvents RetryTimer As System.Windows.Forms.Timer
    Friend WithEvents SendTimer As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents hf As System.Windows.Forms.PictureBox
    Friend WithEvents cx As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CB1 As System.Windows.Forms.ComboBox
    Friend WithEvents lj As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents SubjectLabel As System.Windows.Forms.Label
    Friend WithEvents ct As System.Windows.Forms.PictureBox
    Friend WithEvents xt As System.Windows.Forms.PictureBox
    Friend WithEvents xhx As System.Windows.Forms.PictureBox
    Friend WithEvents RecipientLabel As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AccountComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FolderComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents bjs As System.Windows.Forms.PictureBox
    Friend WithEvents zts As System.Windows.Forms.PictureBox
    Friend WithEvents dm As System.Windows.Forms.PictureBox
    Friend WithEvents sj As System.Windows.Forms.PictureBox
    Friend WithEvents RefreshPicture As System.Windows.Forms.PictureBox
End Class
End Namespace
