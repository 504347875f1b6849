Imports ValleVan

''' <summary>
''' 设置发件人信息: the sender's address, password, SMTP server, port and display name, saved where
''' the mail screens read them at Load (HKCU\Software\PRIVITOR, value vallevan, as
''' "address=password=server=port=name") and into yxt1…yxt5 for the screen that is open.
''' </summary>
Public Class 中发人
    Inherits 小窗口
    Friend ReadOnly Text1, Text2, Text3, Text4, Text5 As TextBox
    Friend WithEvents Button1 As Button

    Public Sub New()
        MyBase.New("设置发件人信息", 360, 200)
        Text1 = 加行("Text1", "发件人邮箱：", yxt1, 0)
        Text2 = 加行("Text2", "邮箱密码：", yxt2, 1)
        Text2.UseSystemPasswordChar = True
        Text3 = 加行("Text3", "SMTP服务器：", yxt3, 2)
        Text4 = 加行("Text4", "端口：", CStr(yxt4), 3)
        Text5 = 加行("Text5", "发件人名称：", yxt5, 4)
        Button1 = 加按钮("Button1", "保 存", 268, 162)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        yxt1 = Text1.Text.Trim()
        yxt2 = Text2.Text
        yxt3 = Text3.Text.Trim()
        yxt4 = Text4.Text.Trim()
        yxt5 = Text5.Text.Trim()
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\PRIVITOR").SetValue("vallevan", String.Join("=", yxt1, yxt2, yxt3, yxt4, yxt5))
        Close()
    End Sub

    Private Sub 中发人_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        调用者().Show()
    End Sub
End Class
