Namespace ValleVan
Partial Class OT邮箱
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control field is declared WithEvents, so any method of this class with a Handles
    ''' clause naming a field follows whatever object that field holds. Assigning a different
    ''' control detaches the handlers from the old object and attaches them to the new one. Setting
    ''' a field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CB1 As System.Windows.Forms.ComboBox
    Friend WithEvents Picture2 As System.Windows.Forms.PictureBox
    Friend WithEvents Text4 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CBZH As System.Windows.Forms.ComboBox
    Friend WithEvents CBZT As System.Windows.Forms.ComboBox
    Friend WithEvents bjds As System.Windows.Forms.Label
    Friend WithEvents ct As System.Windows.Forms.PictureBox
    Friend WithEvents xt As System.Windows.Forms.PictureBox
    Friend WithEvents xhx As System.Windows.Forms.PictureBox
    Friend WithEvents L3 As System.Windows.Forms.Label
    ''' <summary>
    ''' These are Windows Forms timers, so their Tick events run on the form's UI thread and can
    ''' touch these controls directly. They only tick while Enabled is true.
    ''' </summary>
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' One ToolTip component serves the whole form. Each control's hint text is registered on this
    ''' component through SetToolTip, not stored on the control itself.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lj As System.Windows.Forms.PictureBox
    Friend WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents lzlk As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents hf As System.Windows.Forms.PictureBox
    Friend WithEvents cx As System.Windows.Forms.PictureBox
    Friend WithEvents bjs As System.Windows.Forms.PictureBox
    Friend WithEvents zts As System.Windows.Forms.PictureBox
    Friend WithEvents tp As System.Windows.Forms.PictureBox
    Friend WithEvents dm As System.Windows.Forms.PictureBox
    Friend WithEvents sj As System.Windows.Forms.PictureBox
    Friend WithEvents yl As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons only exclude each other within the same parent container. Whether RadioButton1
    ''' and RadioButton2 form a single choice therefore depends on which GroupBox, or the form
    ''' itself, holds them.
    ''' </summary>
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Check1 As System.Windows.Forms.CheckBox
    Friend WithEvents Check3 As System.Windows.Forms.CheckBox
    Friend WithEvents Check7 As System.Windows.Forms.CheckBox
    Friend WithEvents y3 As System.Windows.Forms.Label
    Friend WithEvents y2 As System.Windows.Forms.Label
    Friend WithEvents y1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Check4 As System.Windows.Forms.CheckBox
End Class
End Namespace
