''' <summary>The mail of the first recipient as it will be sent: its subject and body.</summary>
Public Class 邮件预览
    Inherits 小窗口
    Friend ReadOnly Text1 As TextBox
    Friend ReadOnly WebBrowser1 As New WebBrowser With {.Name = "WebBrowser1", .Left = 12, .Top = 44}

    Public Sub New()
        MyBase.New("邮件预览", 640, 480)
        Text1 = 加行("Text1", "主题：", "", 0)
        Text1.ReadOnly = True
        WebBrowser1.Size = New Drawing.Size(616, 424)
        Controls.Add(WebBrowser1)
    End Sub

    ''' <summary>
    ''' The caller makes this screen first and fills the mail before it shows it: a ValleVan screen
    ''' ylbt and ylzw (and pdyxyl "Y"), ES邮箱 MailSettings.BodyText and MailBody.
    ''' </summary>
    Private Sub 邮件预览_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WebBrowser1.Url = New Uri("about:blank")
        If ValleVan.pdyxyl = "Y" Then
            ValleVan.pdyxyl = ""
            Text1.Text = ValleVan.ylbt
            WebBrowser1.Document.Write(ValleVan.ylzw)
        Else
            Text1.Text = SharedState.MailSettings.BodyText
            WebBrowser1.Document.Write(SharedState.MailSettings.MailBody)
        End If
    End Sub
End Class
