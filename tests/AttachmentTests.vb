' Sender settings and attachments through their screens: 中发人 and 中附件.
Public Class AttachmentTests
    Implements IDisposable

    ''' <summary>
    ''' Writes each name as a file in one new folder, with the text 内容： followed by the name, and
    ''' gives the full paths in the order named; the tests find that text in a received mail to show
    ''' the file was attached.
    ''' </summary>
    Private Shared Function Files(ParamArray names As String()) As String()
        Dim folder = NewFolder()
        Return names.Select(Function(n)
                                Dim path = IO.Path.Combine(folder, n)
                                IO.File.WriteAllText(path, "内容：" & n)
                                Return path
                            End Function).ToArray()
    End Function

    <Fact>
    Public Sub SavedSenderSettingsAreWhatTheNextSendUses()
        Using dialogs As New Dialogs()
            Dim screen = OpenMailScreen("a,b")
            SetSender(screen, "boss@example.test")
            Assert.True(screen.Visible)
            ' The sender settings are read back as the registry stores them: one string under the
            ' current user, with the fields joined by '='.
            Assert.Equal("boss@example.test=secret=127.0.0.1=" & Sink.Port & "=发件人",
                         Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\PRIVITOR", "vallevan", ""))
            Click(screen, "RadioButton1")
            Find(screen, "Text3").Text = "a@example.test"
            Click(screen, "Button1")
            ' Single fails unless exactly one mail reached the test server, and that mail's
            ' envelope must name the saved address.
            Assert.StartsWith("MAIL FROM:<boss@example.test>", Received().Single())
        End Using
    End Sub

    <Fact>
    Public Sub TwoPickedAttachmentsArriveWithTheMail()
        Using dialogs As New Dialogs()
            Dim screen = OpenMailScreen("a,b")
            SetSender(screen, "me@example.test")
            ' The answer for Excel's prompt is the picked paths joined by '|'; the Dialogs timer
            ' types it in when the prompt appears.
            dialogs.Prompts.Enqueue(String.Join("|", Files("报价单.txt", "合同.txt")))
            Click(screen, "Button7")
            Dim attachments = OpenForm("中附件")
            Assert.Equal(2, CType(Find(attachments, "ListBox1"), ListBox).Items.Count)
            Click(attachments, "Button3")
            ' After 中附件's Button3 confirms the list, Button7's caption reports how many files were
            ' added.
            Assert.Equal("已添加2个附件(添加/修改)", Find(screen, "Button7").Text)
            Click(screen, "RadioButton1")
            Find(screen, "Text3").Text = "a@example.test"
            Click(screen, "Button1")
            Dim mail = Received().Single()
            Assert.Contains("内容：报价单.txt", mail)
            Assert.Contains("内容：合同.txt", mail)
        End Using
    End Sub

    <Fact>
    Public Sub WithCheck3EachRecipientGetsOnlyTheirAttachment()
        Using dialogs As New Dialogs()
            Dim screen = ScreenWithRecipients(dialogs)
            dialogs.Prompts.Enqueue(String.Join("|", Files("张三.txt", "李四.txt", "王五.txt")))
            Click(screen, "Button7")
            Click(OpenForm("中附件"), "Button3")
            Click(screen, "RadioButton2")
            ' With Check3 ticked, each of the three mails carries one file: the second gets 李四.txt
            ' and neither of the others.
            Click(screen, "Check3")
            Click(screen, "Button1")
            Dim mails = Received()
            Assert.Equal(3, mails.Count)
            Assert.Contains("内容：李四.txt", mails(1))
            Assert.DoesNotContain("内容：张三.txt", mails(1))
            Assert.DoesNotContain("内容：王五.txt", mails(1))
        End Using
    End Sub

    <Fact>
    Public Sub WithCheck1EachRecipientGetsTheirOwnSheetAsAWorkbook()
        Using dialogs As New Dialogs()
            Dim folder = NewFolder()
            IO.File.WriteAllLines(IO.Path.Combine(folder, "名单.csv"), Sheet)
            IO.File.WriteAllLines(IO.Path.Combine(folder, "张三.csv"), {"张三的表,1"})
            IO.File.WriteAllLines(IO.Path.Combine(folder, "李四.csv"), {"李四的表,2"})
            Dim host = ExcelHost.Program.Start({"名单", "张三", "李四"}.Select(Function(n) IO.Path.Combine(folder, n & ".csv")).ToArray())
            host.Show()
            host.ButtonFor("分发邮件").PerformClick()
            Dim screen = OpenForm("中分发")
            SetSender(screen, "me@example.test")
            ' Empties the test server's queue of anything received so far, so Received below sees
            ' only this send.
            While Sink.Messages.TryDequeue(Nothing)
            End While
            Dim list = OpenRecipients(screen)
            ' Imports the two rows A2:C3 of the workbook into the recipient list.
            ImportRange(list, dialogs, "A2:C3")
            Click(list, "Command7")
            Click(screen, "RadioButton2")
            Click(screen, "Check1")
            Click(screen, "Button1")
            Dim mails = Received()
            ' With Check1, the second mail attaches 李四's sheet as 李四.xlsx, holding that sheet's
            ' cell text and none of 张三's.
            Assert.Contains("filename=""李四.xlsx""", mails(1))
            Assert.Contains("李四的表,2", mails(1))
            Assert.DoesNotContain("张三的表", mails(1))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing every screen after each test keeps OpenForm, which takes the last visible screen
        ' of a name, from finding one left by an earlier test.
        CloseAll()
    End Sub
End Class
