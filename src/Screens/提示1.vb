''' <summary>
''' The hint after a MideBex screen's cell pick: the outcome its picker left in
''' MailSettings.Ls6qYRiA7v (ES邮箱) or SessionSettings.StatusText (EX邮箱), taken once.
''' </summary>
Public Class 提示1
    Inherits 小窗口

    Public Sub New()
        MyBase.New("提示", 360, 110)
        加说明(SharedState.MailSettings.Ls6qYRiA7v & AppSession.SessionSettings.StatusText, 12, 50)
        SharedState.MailSettings.Ls6qYRiA7v = ""
        AppSession.SessionSettings.StatusText = ""
        AddHandler 加按钮("Button1", "确 定", 268, 72).Click, Sub() Close()
    End Sub
End Class
