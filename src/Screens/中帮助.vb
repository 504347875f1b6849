''' <summary>
''' 注册与帮助: how to use the mail screens, and the registration code, saved as hreg under
''' HKCU\Software\MideBex, where the registration check (N) and 注册码 (DZC) read it.
''' </summary>
Public Class 中帮助
    Inherits 小窗口
    Friend ReadOnly Text1 As TextBox
    Friend WithEvents Button1 As Button

    Public Sub New()
        MyBase.New("注册与帮助", 480, 230)
        加说明("使用方法：" & vbCrLf &
               "1. 在【内容区域】选择收件人表格（第一列为邮箱地址），在【标题行】选择表头。" & vbCrLf &
               "2. 通过【添加收件人】建立收件人列表，【设置发件人信息】填写邮箱、密码、服务器与端口。" & vbCrLf &
               "3. 在正文中用 +SJR（称呼）、+XB（性别）、+ZDY（自定义）、+QT（其他）表示替换内容，" &
               "+DYG【单元格内容】表示收件人所在行的内容。" & vbCrLf &
               "4. 选择【群发邮件】或【分发邮件】后点击【发 送】。未注册时每次最多分发20封邮件。", 12, 130)
        Text1 = 加行("Text1", "注册码：", 注册码(), 5)
        Button1 = 加按钮("Button1", "注 册", 388, 190)
    End Sub

    Private Shared Function 注册码() As String
        Return CStr(My.Computer.Registry.CurrentUser.CreateSubKey("Software\\MideBex").GetValue("hreg", ""))
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\\MideBex").SetValue("hreg", Text1.Text.Trim())
        MsgBox("注册码已保存，重新打开Excel后生效。", MsgBoxStyle.Information, "提示：")
        Close()
    End Sub
End Class
