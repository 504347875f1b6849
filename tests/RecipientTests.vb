' 收件人信息 (ValleVan.中收人) and one mail per recipient (分发邮件).
Public Class RecipientTests
    Implements IDisposable

    <Fact>
    Public Sub ImportedRecipientsEachGetTheirOwnMailWithTheirRow()
        Using dialogs As New Dialogs()
            ' ScreenWithRecipients imports A2:C4 and hands the rows back with 确定, so Text3 holds
            ' the three addresses in sheet order.
            Dim screen = ScreenWithRecipients(dialogs)
            Assert.Equal("zhang@example.test,li@example.test,wang@example.test", Find(screen, "Text3").Text)
            ' A2:D4 covers all three data rows, including column D, so each recipient's content
            ' row has their amount.
            PickContent(screen, dialogs, "A2:D4")
            ' Check2 goes with the +DYG【单元格内容】 placeholder typed next, which writes the
            ' recipient's row as plain text rather than as a table.
            Click(screen, "Check2")
            TypeBody(screen, "<P>+SJR+XB您好</P>+DYG【单元格内容】")
            Find(screen, "Text1").Text = "+SJR的账单"
            Click(screen, "RadioButton2")
            Click(screen, "Button1")
            Dim mails = Received()
            Assert.Equal(3, mails.Count)
            Assert.Contains("RCPT TO:<li@example.test>", mails(1))
            ' The subject +SJR的账单 becomes li's 李四的账单, with the unregistered tag in front.
            Assert.Contains("Subject: 【dorvonix_未注册】李四的账单", mails(1))
            Assert.Contains("李四女士您好", mails(1))
            ' The content row leaves out column A. Each of B, C and D is written followed by
            ' spaces, and the row ends with </br>.
            Assert.Contains("李四        女士        200        </br>", mails(1))
            Assert.Contains("[未注册]", mails(1))
            ' The summary counts all three as sent and none as failed.
            Assert.Contains("共完成发送：3个文件,  失败：0个！", dialogs.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewShowsTheFirstRecipientsMail()
        Using dialogs As New Dialogs()
            Dim screen = ScreenWithRecipients(dialogs)
            PickContent(screen, dialogs, "A2:D4")
            Click(screen, "Check2")
            TypeBody(screen, "<P>+SJR+XB您好</P>+DYG【单元格内容】")
            Find(screen, "Text1").Text = "+SJR的账单"
            ' Preview uses the first recipient in Text3, so both the subject and the body are
            ' filled from zhang's row.
            Click(screen, "yl")
            Dim preview = OpenForm("邮件预览")
            Assert.Equal("张三的账单", Find(preview, "Text1").Text)
            Dim body = CType(Find(preview, "WebBrowser1"), WebBrowser).Document.Body.InnerHtml
            Assert.Contains("张三先生您好", body)
            Assert.Contains("张三        先生        100        </br>", body)
        End Using
    End Sub

    <Fact>
    Public Sub FormattedPreviewPutsTheTitleRowAndTheRecipientsRowInATable()
        Using dialogs As New Dialogs()
            Dim screen = ScreenWithRecipients(dialogs)
            PickContent(screen, dialogs, "A2:D4")
            ' The answer is queued before TextBox1 is clicked, so its prompt returns the title
            ' row, which the next line checks is shown in the box.
            dialogs.Prompts.Enqueue("A1:D1")
            Click(screen, "TextBox1")
            Assert.Equal("A1:D1", Find(screen, "TextBox1").Text)
            Click(screen, "Check4")
            TypeBody(screen, "+DY【单元格内容】+GS【单元格格式】")
            Excel().ActiveSheet.Cells(2, 2).Interior.Color = 65280
            ' 16711680 is hex FF0000. In Excel's colour number the highest byte is blue, so it
            ' becomes HTML #0000FF. 65280 is hex 00FF00, which reads the same in both orders.
            Excel().ActiveSheet.Cells(2, 4).Font.Color = 16711680
            Click(screen, "yl")
            Dim body = CType(Find(OpenForm("邮件预览"), "WebBrowser1"), WebBrowser).Document.Body.InnerHtml
            ' The body is exactly one table: a title row of B1:D1 (column A's 邮箱 is left out),
            ' then zhang's row only, with nothing before or after it.
            Assert.Matches("^<table style='width:90%;border-collapse:collapse;'><tr>(<TD[^>]*><font[^>]*>(称呼|性别|金额)</font></td>){3}</tr><tr>.*>张三<.*>先生<.*>100<.*</tr></table>$", body)
            ' Excel's blue-green-red colour numbers come out as HTML's red-green-blue.
            Assert.Matches("background:#00FF00'[^>]*><font[^>]*>张三<", body)
            Assert.Matches("color:#0000FF'>100<", body)
        End Using
    End Sub

    <Fact>
    Public Sub FormattedSendGivesNoTableToARecipientOutsideTheContent()
        Using dialogs As New Dialogs()
            Dim screen = OpenMailScreen(Sheet)
            SetSender(screen, "me@example.test")
            Dim list = OpenRecipients(screen)
            ' Only rows 2 and 3 are imported while the content is A2:D2, so li, the second
            ' recipient, has no row to put in a table.
            ImportRange(list, dialogs, "A2:C3")
            Click(list, "Command7")
            PickContent(screen, dialogs, "A2:D2")
            dialogs.Prompts.Enqueue("A1:D1")
            Click(screen, "TextBox1")
            Click(screen, "Check4")
            TypeBody(screen, "+DY【单元格内容】+GS【单元格格式】")
            Click(screen, "RadioButton2")
            Click(screen, "Button1")
            Dim mails = Received()
            Assert.Contains(">张三<", mails(0))
            Assert.DoesNotContain("<table", mails(1))
        End Using
    End Sub

    <Fact>
    Public Sub WholeColumnsAreReadDownToTheLastUsedRow()
        Using dialogs As New Dialogs()
            ' Two blank rows come first, so the header sits in row 3 and wang in row 6, which is
            ' why A6:C6 imports only him. With whole columns A:D picked, row 6's 300 must still be
            ' found.
            Dim screen = OpenMailScreen({",,,", ",,,"}.Concat(Sheet).ToArray())
            Dim list = OpenRecipients(screen)
            ImportRange(list, dialogs, "A6:C6")
            Click(list, "Command7")
            PickContent(screen, dialogs, "A:D")
            Click(screen, "Check4")
            TypeBody(screen, "+DY【单元格内容】+GS【单元格格式】")
            Click(screen, "yl")
            Assert.Contains(">300<", CType(Find(OpenForm("邮件预览"), "WebBrowser1"), WebBrowser).Document.Body.InnerHtml)
        End Using
    End Sub

    <Fact>
    Public Sub ContentWhoseSheetIsGoneIsNotReadFromAnotherSheet()
        Using dialogs As New Dialogs()
            Dim folder = NewFolder()
            ' Two CSV files are opened as two sheets that share the address and name but differ in
            ' amount: 100 in 一月 and 200 in 二月.
            IO.File.WriteAllLines(IO.Path.Combine(folder, "一月.csv"), {"邮箱,称呼,金额", "zhang@example.test,张三,100"})
            IO.File.WriteAllLines(IO.Path.Combine(folder, "二月.csv"), {"邮箱,称呼,金额", "zhang@example.test,张三,200"})
            Dim host = ExcelHost.Program.Start({IO.Path.Combine(folder, "一月.csv"), IO.Path.Combine(folder, "二月.csv")})
            host.Show()
            host.ButtonFor("分发邮件").PerformClick()
            Dim screen = OpenForm("中分发")
            Dim list = OpenRecipients(screen)
            ImportRange(list, dialogs, "A2:B2")
            Click(list, "Command7")
            ' The content address names its sheet, so it must be read from 二月 whatever sheet is
            ' active.
            PickContent(screen, dialogs, "二月!A2:C2")
            Click(screen, "Check2")
            TypeBody(screen, "+DYG【单元格内容】")
            ' Renaming 二月 leaves 二月!A2:C2 pointing nowhere, and activating the first sheet puts
            ' 一月's 100 in reach. The preview must neither show it nor stay silent.
            host.Excel.Sheets("二月").Name = "二月份"
            host.Excel.Sheets(1).Activate()
            Click(screen, "yl")
            Assert.DoesNotContain("100", CType(Find(OpenForm("邮件预览"), "WebBrowser1"), WebBrowser).Document.Body.InnerHtml)
            Assert.Contains("未找到第一位收件人的相关信息，可能会影响预览效果!", dialogs.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ContentPickedFromColumnAWithoutAddressesKeepsItsColumn()
        Using dialogs As New Dialogs()
            ' Column A holds names and column B holds addresses. The pick A1:B2 is expected to
            ' stay exactly as given in Text4.
            Dim screen = OpenMailScreen("称呼,邮箱", "张三,zhang@example.test")
            PickContent(screen, dialogs, "A1:B2")
            Assert.Equal("A1:B2", Find(screen, "Text4").Text)
        End Using
    End Sub

    <Fact>
    Public Sub UncheckingCheck2OrCheck4TakesTheirPlaceholderOut()
        Using dialogs As New Dialogs()
            Dim screen = OpenMailScreen(Sheet)
            TypeBody(screen, "<P>您好</P>+DYG【单元格内容】")
            Click(screen, "Check2")
            ' The second click unchecks the box, and unchecking alone must remove the placeholder
            ' from the editor body.
            Click(screen, "Check2")
            Assert.DoesNotContain("【单元格内容】", Body(screen))
            TypeBody(screen, "<P>您好</P>+DY【单元格内容】+GS【单元格格式】")
            Click(screen, "Check4")
            Click(screen, "Check4")
            Assert.DoesNotContain("【单元格格式】", Body(screen))
        End Using
    End Sub

    <Fact>
    Public Sub SavedGroupComesBackWithItsRows()
        Using dialogs As New Dialogs()
            Dim screen = OpenMailScreen(Sheet)
            Dim list = OpenRecipients(screen)
            ' The group is made before the import, so Command5 saves the imported rows under it.
            Dim group = NewGroup(list)
            ImportRange(list, dialogs, "A2:C4")
            Click(list, "Command5")
            Dim groups = CType(Find(list, "Combo1"), ComboBox)
            ' Index 0 is picked first so that choosing the group is a real selection change, which
            ' reloads the list from what was stored for the group.
            groups.SelectedIndex = 0
            groups.SelectedItem = group
            Dim rows = CType(Find(list, "ListView1"), ListView).Items.Cast(Of ListViewItem)().Select(Function(r) r.Text & "/" & r.SubItems(1).Text & "/" & r.SubItems(2).Text)
            Assert.Equal({"zhang@example.test/张三/先生", "li@example.test/李四/女士", "wang@example.test/王五/先生"}, rows)
            Assert.Contains("本组数据___保存成功！", dialogs.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub FourFieldFileSavedAsAGroupKeepsItsRows()
        Using dialogs As New Dialogs()
            Dim file = IO.Path.Combine(NewFolder(), "名单.txt")
            ' Each recipient is four fields, each followed by +syrinia+, so the file holds two
            ' recipients: a and b.
            IO.File.WriteAllText(file, "a@example.test +syrinia+ 甲 +syrinia+ 先生 +syrinia+ 一 +syrinia+ b@example.test +syrinia+ 乙 +syrinia+ 女士 +syrinia+ 二 +syrinia+ ")
            Dim list = OpenRecipients(OpenMailScreen(Sheet))
            Dim group = NewGroup(list)
            dialogs.Prompts.Enqueue(file)
            ' Command8 reads the file whose path was queued as the answer to its prompt.
            Click(list, "Command8")
            Click(list, "Command5")
            Dim groups = CType(Find(list, "Combo1"), ComboBox)
            groups.SelectedIndex = 0
            groups.SelectedItem = group
            Assert.Equal({"a@example.test", "b@example.test"}, CType(Find(list, "ListView1"), ListView).Items.Cast(Of ListViewItem)().Select(Function(r) r.Text))
        End Using
    End Sub

    <Fact>
    Public Sub SavingTheAllGroupsEntryDoesNotRepeatItsRows()
        Using dialogs As New Dialogs()
            Dim list = OpenRecipients(OpenMailScreen(Sheet))
            Dim group = NewGroup(list)
            ImportRange(list, dialogs, "A2:C4")
            Click(list, "Command5")
            Dim groups = CType(Find(list, "Combo1"), ComboBox)
            Dim rows = CType(Find(list, "ListView1"), ListView)
            ' Index 0 is the entry that lists every group's rows. Its count is taken, then the
            ' entry is saved again with Command5.
            groups.SelectedIndex = 0
            Dim all = rows.Items.Count
            Click(list, "Command5")
            groups.SelectedItem = group
            ' Moving to the group and back reloads the all entry. An equal count means saving it
            ' did not store its rows a second time.
            groups.SelectedIndex = 0
            Assert.Equal(all, rows.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EditShowsTheSelectedRowAndKeepsTheFieldsNotChanged()
        Using dialogs As New Dialogs()
            Dim list = OpenRecipients(OpenMailScreen(Sheet))
            ImportRange(list, dialogs, "A2:C4")
            Dim rows = CType(Find(list, "ListView1"), ListView)
            ' Row 1 is li, the second imported row, so the edit form must open on li's address.
            rows.Items(1).Selected = True
            Click(list, "Command3")
            Dim edit = OpenForm("中新添收人")
            Assert.Equal("修改收件人", edit.Text)
            Assert.Equal("li@example.test", Find(edit, "Text1").Text)
            Find(edit, "Text2").Text = "李小四"
            Click(edit, "Button1")
            ' Only the name was changed, so the address and 女士 are expected to stay as imported.
            Assert.Equal({"li@example.test", "李小四", "女士"}, rows.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(3).Select(Function(c) c.Text))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class

Public Class UnregisteredTests
    Implements IDisposable

    <Fact>
    Public Sub TwentyFiveRecipientsUnregisteredSendTwenty()
        Using dialogs As New Dialogs()
            ' A header plus 25 rows, p1 to p25, which sit in A2:B26 for the import below.
            Dim rows = {"邮箱,称呼"}.Concat(Enumerable.Range(1, 25).Select(Function(i) "p" & i & "@example.test,客户" & i)).ToArray()
            Dim screen = OpenMailScreen(rows)
            SetSender(screen, "me@example.test")
            Dim list = OpenRecipients(screen)
            ImportRange(list, dialogs, "A2:B26")
            Click(list, "Command7")
            Click(screen, "RadioButton2")
            Click(screen, "Button1")
            ' Only 20 of the 25 reach the sink, and the message shown names the limit of 20.
            Assert.Equal(20, Received().Count)
            Assert.Contains(dialogs.Messages, Function(m) m.StartsWith("普通用户可以发送20封邮件"))
        End Using
    End Sub

    <Fact>
    Public Sub AServerNotNamedAsThisMachineGetsTheLoginOnlyInsideTls()
        Using dialogs As New Dialogs()
            Dim screen = OpenMailScreen(Sheet)
            SetSender(screen, "me@example.test", "127.0.0.2")
            Dim list = OpenRecipients(screen)
            ImportRange(list, dialogs, "A2:C2")
            Click(list, "Command7")
            Click(screen, "RadioButton2")
            Click(screen, "Button1")
            Assert.Empty(Received())
            Assert.Contains(dialogs.Messages, Function(m) m.StartsWith("共完成发送：1个文件,  失败：1个！"))
        End Using
    End Sub

    <Fact>
    Public Sub AnAddressThatCannotBeSentToCountsAsFailed()
        Using dialogs As New Dialogs()
            ' The second row has 王五 in the address column, so of two mails one is expected to
            ' fail.
            Dim screen = OpenMailScreen("邮箱,称呼", "zhang@example.test,张三", "王五,王五")
            SetSender(screen, "me@example.test")
            Dim list = OpenRecipients(screen)
            ImportRange(list, dialogs, "A2:B3")
            Click(list, "Command7")
            Click(screen, "RadioButton2")
            Click(screen, "Button1")
            Assert.Contains(dialogs.Messages, Function(m) m.StartsWith("共完成发送：2个文件,  失败：1个！"))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
