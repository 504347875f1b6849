Imports Microsoft.Win32

Public Class RegistrationTests
    Implements IDisposable

    ' Spelled as the add-in spells the key: Mono keeps one open key per spelling.
    Private Shared Sub StoreCode(code As String)
        ' CreateSubKey opens the key if it exists, so each call overwrites hreg. No test here
        ' deletes it, so the value stays in HKCU after the test.
        Registry.CurrentUser.CreateSubKey("Software\\MideBex").SetValue("hreg", code)
    End Sub

    <Fact>
    Public Sub RibbonButtonOpensDzcWithTheStoredCode()
        StoreCode("ABCDE-12345")
        Dim host = StartHost("a,b")
        host.ButtonFor("注册码").PerformClick()
        Assert.Equal("ABCDE-12345", Find(OpenForm("DZC"), "Text1").Text)
    End Sub

    <Fact>
    Public Sub ShortStoredCodeLeavesTheBoxEmpty()
        ' A six-character value without the dash is expected to leave DZC's box empty rather than
        ' be shown.
        StoreCode("ABCDEF")
        StartHost("a,b").ButtonFor("注册码").PerformClick()
        Assert.Equal("", Find(OpenForm("DZC"), "Text1").Text)
    End Sub

    <Fact>
    Public Sub CodeEnteredInHelpIsWhatDzcShows()
        Using dialogs As New Dialogs()
            Dim host = StartHost("a,b")
            host.ButtonFor("分发邮件").PerformClick()
            Click(OpenForm("中分发"), "Button3")
            Dim help = OpenForm("中帮助")
            Find(help, "Text1").Text = "HELP-CODE-42"
            ' The code typed into 中帮助 and confirmed is expected to be what DZC reads back
            ' afterwards.
            Click(help, "Button1")
            host.ButtonFor("注册码").PerformClick()
            Assert.Equal("HELP-CODE-42", Find(OpenForm("DZC"), "Text1").Text)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
