' ES邮箱 (MideBex.ES邮箱) opened from the ribbon.
Public Class ESTests
    Implements IDisposable

    Private Shared Function OpenES() As Form
        StartHost("姓名,地点,邮箱,金额", "张三,北京,zhang@example.test,100", "李四,上海,li@example.test,200").ButtonFor("ES邮箱").PerformClick()
        Return OpenForm("ES邮箱")
    End Function

    <Fact>
    Public Sub PreviewOfTwoRecipientsShowsTheFirstRecipientsMail()
        Using dialogs As New Dialogs()
            Dim screen = OpenES()
            Find(screen, "Text4").Text = "A2:D3"
            Find(screen, "Text3").Text = "张三#北京#zhang@example.test#138;李四#上海#li@example.test#139"
            Find(screen, "Text1").Text = "{d}的账单"
            Click(screen, "Check2")
            Click(screen, "SpacerPicture")
            Find(screen, "Text2").Text = "{cj}{d}客户：{m}"
            Click(screen, "AvatarPicture")
            Click(screen, "yl")
            Dim preview = OpenForm("邮件预览")
            Assert.Equal("北京的账单", Find(preview, "Text1").Text)
            Assert.StartsWith("尊敬的北京客户：北京        zhang@example.test        100", CType(Find(preview, "WebBrowser1"), WebBrowser).Document.Body.InnerHtml)
        End Using
    End Sub

    <Fact>
    Public Sub CodeViewShowsTheBodyAndDesignViewWritesTheEditBack()
        Dim screen = OpenES()
        Click(screen, "SpacerPicture")
        Assert.Equal("如要加入背景图片请放到桌面的images文件夹中并命名为test.gif", Find(screen, "Text2").Text)
        Find(screen, "Text2").Text = "<B>新的正文</B>"
        Click(screen, "AvatarPicture")
        Assert.Equal("<B>新的正文</B>", Body(screen))
    End Sub

    <Fact>
    Public Sub TitleRowPickerPutsThePickedAddressIntoTextBox1()
        Using dialogs As New Dialogs()
            Dim screen = OpenES()
            dialogs.Prompts.Enqueue("A1:D1")
            Click(screen, "TextBox1")
            Assert.Equal("A1:D1", Find(screen, "TextBox1").Text)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
