' 分发邮 (MideBex.分发邮) opened from the ribbon.
Public Class FFYTests
    Implements IDisposable

    Private Shared Function OpenFFY() As Form
        StartHost("姓名,邮箱,备注", "发件人,,", "张三,zhang@example.test,", "李四,li@example.test,").ButtonFor("分发邮").PerformClick()
        Return OpenForm("分发邮")
    End Function

    <Fact>
    Public Sub PickerPutsTheAddressMovedToTheMailColumnIntoItsBox()
        Using dialogs As New Dialogs()
            Dim screen = OpenFFY()
            dialogs.Prompts.Enqueue("C2")
            Click(screen, "TextBox1")
            Assert.Equal("B2", Find(screen, "TextBox1").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AttachmentButtonHandsThePickedFilesToTheAttachmentList()
        Using dialogs As New Dialogs()
            Dim screen = OpenFFY()
            Click(screen, "Button7")
            Dim attachments = OpenForm("中附件")
            Dim folder = NewFolder()
            Dim files = {"甲.txt", "乙.txt"}.Select(Function(n) IO.Path.Combine(folder, n)).ToArray()
            For Each file In files
                IO.File.WriteAllText(file, file)
            Next
            dialogs.Prompts.Enqueue(String.Join("|", files))
            Click(attachments, "Button1")
            Dim listed = CType(Find(attachments, "ListBox1"), ListBox).Items.Cast(Of String)().ToList()
            Assert.Equal(files, listed.Skip(listed.Count - 2))
            Click(attachments, "Button3")
            Assert.True(screen.Visible)
            Assert.Equal("已添加2个附件(添加/修改)", Find(screen, "Button7").Text)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
