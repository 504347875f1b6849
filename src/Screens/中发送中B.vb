''' <summary>The window shown while a mail goes out (unless 后台 is ticked).</summary>
Public Class 中发送中B
    Inherits 小窗口

    Public Sub New()
        MyBase.New("发送中", 300, 60)
        加说明("邮件正在发送中，请稍候……", 22, 20)
    End Sub
End Class
