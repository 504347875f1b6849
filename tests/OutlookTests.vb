' Outlook 分发邮件 (ValleVan.OT邮箱): its sends land in the Outlook stand-in's outbox as .eml files.
Public Class OutlookTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test gets its own empty
    ''' folder and Outbox() sees only the .eml files that test wrote.
    ''' </summary>
    Private ReadOnly _outbox As String = NewFolder()

    Public Sub New()
        ' This runs in the constructor, before any test calls StartHost, so the Outlook screen
        ' each test opens already has the variable set when it writes its .eml files into _outbox.
        Environment.SetEnvironmentVariable("OUTLOOK_OUTBOX", _outbox)
    End Sub

    Private Function OpenOutlookScreen(ParamArray csvLines As String()) As Form
        StartHost(csvLines).ButtonFor("Outlook分发邮件").PerformClick()
        Return OpenForm("OT邮箱")
    End Function

    Private Function Outbox() As List(Of String)
        ' Files are put in sending order by their last write time, so index 0 is the first
        ' recipient. Each file then goes through the same Decode used for SMTP messages, so the
        ' asserts can match plain Chinese text rather than encoded words or base64.
        Return IO.Directory.GetFiles(_outbox, "*.eml").OrderBy(Function(f) IO.File.GetLastWriteTimeUtc(f)).
            Select(Function(f) SmtpSink.Decode(IO.File.ReadAllText(f))).ToList()
    End Function

    <Fact>
    Public Sub GroupSendWritesOneMessageToTheOutbox()
        Using dialogs As New Dialogs()
            Dim screen = OpenOutlookScreen("a,b")
            SetSender(screen, "me@example.test")
            Click(screen, "RadioButton1")
            Find(screen, "Text3").Text = "a@example.test;b@example.test"
            Find(screen, "Text1").Text = "通知"
            Click(screen, "Button1")
            Dim mail = Outbox().Single()
            ' The two addresses typed with a semicolon in Text3 come out as one message whose
            ' single To header joins them with a comma.
            Assert.Contains("To: a@example.test, b@example.test", mail)
            Assert.Contains("Subject: 通知", mail)
            Assert.Contains("From: ""发件人"" <me@example.test>", mail)
            Assert.Contains("您可以直接复制", mail)
        End Using
    End Sub

    <Fact>
    Public Sub PerRecipientSendWritesOnePersonalMessageEach()
        Using dialogs As New Dialogs()
            Dim screen = OpenOutlookScreen(Sheet)
            SetSender(screen, "me@example.test")
            Dim list = OpenRecipients(screen)
            ImportRange(list, dialogs, "A2:C4")
            Click(list, "Command7")
            ' Command7 hands the imported addresses back to Text3 as one comma-joined list, in
            ' sheet order from A2 to A4.
            Assert.Equal("zhang@example.test,li@example.test,wang@example.test", Find(screen, "Text3").Text)
            Click(screen, "RadioButton2")
            Find(screen, "Text1").Text = "+SJR+XB好"
            Click(screen, "Button1")
            Dim mails = Outbox()
            Assert.Equal(3, mails.Count)
            Assert.Contains("To: wang@example.test", mails(2))
            ' mails(2) is the third file written, which is wang's row. The +SJR and +XB
            ' placeholders take that row's 王五 and 先生 after the 【dorvonix_未注册】 tag.
            Assert.Contains("Subject: 【dorvonix_未注册】王五先生好", mails(2))
        End Using
    End Sub

    <Fact>
    Public Sub FormattedPerRecipientSendTablesOnlyFoundRowsInTheirColoursAndReportsTheRest()
        Using dialogs As New Dialogs()
            Dim screen = OpenOutlookScreen(Sheet)
            SetSender(screen, "me@example.test")
            Dim list = OpenRecipients(screen)
            ' Only zhang (row 2) and li (row 3) are imported, but the content range picked next is
            ' A2:D2, so li has no content row.
            ImportRange(list, dialogs, "A2:C3")
            Click(list, "Command7")
            PickContent(screen, dialogs, "A2:D2")
            ' The answer is queued before the click so the prompt raised by TextBox1 gets the
            ' title row A1:D1.
            dialogs.Prompts.Enqueue("A1:D1")
            Click(screen, "TextBox1")
            ' The fill is set on 张三's cell before the send, so the table in zhang's mail is
            ' expected to carry it as #00FF00.
            Excel().ActiveSheet.Cells(2, 2).Interior.Color = 65280
            Click(screen, "Check4")
            TypeBody(screen, "+DY【单元格内容】+GS【单元格格式】")
            Click(screen, "RadioButton2")
            ' Where the add-in writes its report: the program's folder & "em\".
            IO.Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory & "em")
            ' The path is built before the send so that, after it, the test can read the report
            ' the add-in writes for recipients it found no row for.
            Dim report = AppDomain.CurrentDomain.BaseDirectory & "em/失败信息汇总.txt"
            Click(screen, "Button1")
            Dim mails = Outbox()
            ' zhang has a content row, so his mail holds the table with his coloured cell. li has
            ' none, so his mail has no table.
            Assert.Matches("background:#00FF00'[^>]*><font[^>]*>张三<", mails(0))
            Assert.DoesNotContain("<table", mails(1))
            ' li is listed in the report by address, followed by a full-width semicolon.
            Assert.Contains("li@example.test；", IO.File.ReadAllText(report))
        End Using
    End Sub

    <Fact>
    Public Sub PreviewWithNoRecipientKeepsTheBody()
        Using dialogs As New Dialogs()
            Dim screen = OpenOutlookScreen(Sheet)
            Click(screen, "Check2")
            TypeBody(screen, "<P>各位好</P>+DYG【单元格内容】")
            ' Emptying Text3 leaves the preview with no first recipient, which is the case where
            ' the typed body must still show.
            Find(screen, "Text3").Text = ""
            Click(screen, "yl")
            Assert.Contains("各位好", CType(Find(OpenForm("邮件预览"), "WebBrowser1"), WebBrowser).Document.Body.InnerHtml)
        End Using
    End Sub

    <Fact>
    Public Sub FailedGroupSendTurnsScreenUpdatingBackOnAndClosesTheSendingWindow()
        Using dialogs As New Dialogs()
            Dim screen = OpenOutlookScreen("a,b")
            SetSender(screen, "me@example.test")
            Click(screen, "RadioButton1")
            ' 李四 has no @, so the group send fails. The asserts then expect an empty outbox,
            ' ScreenUpdating back on, and OpenForm giving Nothing for 中发送中B.
            Find(screen, "Text3").Text = "a@example.test;李四"
            Click(screen, "Button1")
            Assert.Empty(Outbox())
            Assert.True(Excel().ScreenUpdating)
            Assert.Null(OpenForm("中发送中B"))
        End Using
    End Sub

    <Fact>
    Public Sub SenderWithoutAtWritesNone()
        Using dialogs As New Dialogs()
            Dim screen = OpenOutlookScreen("a,b")
            ' An address without @ is rejected before anything is written, with the exact message
            ' checked below.
            SetSender(screen, "nobody")
            Click(screen, "RadioButton1")
            Find(screen, "Text3").Text = "a@example.test"
            Click(screen, "Button1")
            Assert.Empty(Outbox())
            Assert.Contains("发件人信息设置不正确，请重新设置!", dialogs.Messages)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing every form and the host after each test keeps one test's windows from being
        ' found by OpenForm in the next.
        CloseAll()
    End Sub
End Class
