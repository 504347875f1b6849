' Helpers for the mail tests: the local SMTP server, the mail screen opened from the ribbon, the
' sender set through its screen, and a body typed through the code view.
Public Module Mail
    Public ReadOnly Sink As New SmtpSink()

    ''' <summary>Starts the host on the sheet and opens 分发邮件 from the ribbon.</summary>
    Public Function OpenMailScreen(ParamArray csvLines As String()) As Form
        StartHost(csvLines).ButtonFor("分发邮件").PerformClick()
        Dim screen = OpenForm("中分发")
        While Sink.Messages.TryDequeue(Nothing)
        End While
        Return screen
    End Function

    ''' <summary>Sets the sender through 设置发件人信息 (Button5), pointing at the local server.</summary>
    Public Sub SetSender(screen As Form, address As String)
        Click(screen, "Button5")
        Dim sender = OpenForm("中发人")
        Find(sender, "Text1").Text = address
        Find(sender, "Text2").Text = "secret"
        Find(sender, "Text3").Text = "127.0.0.1"
        Find(sender, "Text4").Text = CStr(Sink.Port)
        Find(sender, "Text5").Text = "发件人"
        Click(sender, "Button1")
    End Sub

    ''' <summary>Writes the body in the code view (dm) and back to the editor (sj).</summary>
    Public Sub TypeBody(screen As Form, html As String)
        Click(screen, "dm")
        Find(screen, "Text2").Text = html
        Click(screen, "sj")
    End Sub

    Public Function Body(screen As Form) As String
        Return CType(Find(screen, "WebBrowser1"), WebBrowser).Document.Body.InnerHtml
    End Function

    ''' <summary>The messages the server got, decoded, in order.</summary>
    Public Function Received() As List(Of String)
        Return Sink.Messages.Select(AddressOf SmtpSink.Decode).ToList()
    End Function
End Module
