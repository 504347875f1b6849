Imports Microsoft.Win32

Public Class RegistrationTests
    Implements IDisposable

    ' Spelled as the add-in spells the key: Mono keeps one open key per spelling.
    Private Shared Sub StoreCode(code As String)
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
        StoreCode("ABCDEF")
        StartHost("a,b").ButtonFor("注册码").PerformClick()
        Assert.Equal("", Find(OpenForm("DZC"), "Text1").Text)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
