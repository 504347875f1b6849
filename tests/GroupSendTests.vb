' 分发邮件 (ValleVan.中分发) opened from the ribbon, sending one mail to all by SMTP.
Public Class GroupSendTests
    Implements IDisposable

    <Fact>
    Public Sub GroupSendGivesOneMailToAllWithSubjectAndBody()
        Using dialogs As New Dialogs()
            Dim screen = OpenMailScreen("a,b")
            SetSender(screen, "me@example.test")
            Click(screen, "RadioButton1")
            Find(screen, "Text3").Text = "a@example.test,b@example.test,c@example.test"
            Find(screen, "Text1").Text = "季度报告"
            Click(screen, "Button1")
            Dim mails = Received()
            Assert.Single(mails)
            ' One mail but three RCPT TO commands: every address in Text3 is a recipient of the
            ' same message.
            Assert.Equal(3, Text.RegularExpressions.Regex.Matches(mails(0), "RCPT TO").Count)
            Assert.Contains("Subject: 季度报告", mails(0))
            ' Text1 set only the subject; the body text checked here is not typed by the test.
            Assert.Contains("您可以直接复制", mails(0))
            Assert.Contains("邮件已发送！", dialogs.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AServerNotNamedAsThisMachineGetsTheLoginOnlyInsideTls()
        Using dialogs As New Dialogs()
            Dim screen = OpenMailScreen("a,b")
            ' 127.0.0.2 reaches the test server, which speaks no TLS, under another name than 127.0.0.1.
            SetSender(screen, "me@example.test", "127.0.0.2")
            Click(screen, "RadioButton1")
            Find(screen, "Text3").Text = "a@example.test"
            Click(screen, "Button1")
            ' Without TLS the login is held back, so the server receives no mail and the success
            ' message never shows.
            Assert.Empty(Received())
            Assert.DoesNotContain("邮件已发送！", dialogs.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub SenderWithoutAtSendsNothingAndSaysSo()
        Using dialogs As New Dialogs()
            Dim screen = OpenMailScreen("a,b")
            ' An address without '@' stops the send, and a message box says the sender settings
            ' are wrong.
            SetSender(screen, "nobody")
            Click(screen, "RadioButton1")
            Find(screen, "Text3").Text = "a@example.test"
            Click(screen, "Button1")
            Assert.Empty(Received())
            Assert.Contains("发件人信息设置不正确，请重新设置!", dialogs.Messages)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes every screen so the next test's OpenForm cannot find one left from this test.
        CloseAll()
    End Sub
End Class
