' EX邮箱 (MideBex.EX邮箱) opened from the ribbon.
Public Class EXTests
    Implements IDisposable

    Private _host As ExcelHost.HostWindow

    Private Function OpenEX(ParamArray csvLines As String()) As Form
        _host = StartHost(csvLines)
        _host.ButtonFor("EX邮箱").PerformClick()
        Return OpenForm("EX邮箱")
    End Function

    <Fact>
    Public Sub PickerPutsTheAddressIntoTextBox1MovedToTheSenderColumn()
        Using dialogs As New Dialogs()
            Dim screen = OpenEX("标题,,", ",发件人,", ",张三,")
            dialogs.Prompts.Enqueue("C1")
            Click(screen, "TextBox1")
            Assert.Equal("B1", Find(screen, "TextBox1").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Button1StoresEachRowsHtmlInThePickedColumn()
        Using dialogs As New Dialogs()
            Dim screen = OpenEX("姓名,金额,HTML", "张三,100,", "李四,200,")
            dialogs.Prompts.Enqueue("A2:B3")
            Click(screen, "Text4")
            dialogs.Prompts.Enqueue("C2")
            Click(screen, "TextBox1")
            Find(screen, "CB1").Text = "2;"
            Click(screen, "Button1")
            Dim sheet = _host.Excel.ActiveWorkbook.Sheets(1)
            Assert.Matches("^<div style=.*>2;<br><tr><td [^>]*><font[^>]*>100</font></td></tr></div>$", sheet.Range("C2").Text)
            Assert.Contains(">200<", sheet.Range("C3").Text)
        End Using
    End Sub

    <Fact>
    Public Sub CcCountOver99IsRefused()
        Using dialogs As New Dialogs()
            Dim screen = OpenEX("a,b")
            Dim cc = CType(Find(screen, "CB1"), ComboBox)
            cc.Text = "120"
            GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cc, {EventArgs.Empty})
            Assert.Equal("", cc.Text)
            Assert.Contains("抄送账号过多（超过99个），将导致未知错误！请更改抄送人设置，只在主送里设置！", dialogs.Messages)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class
