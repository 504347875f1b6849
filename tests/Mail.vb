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
    Public Sub SetSender(screen As Form, address As String, Optional server As String = "127.0.0.1")
        Click(screen, "Button5")
        Dim sender = OpenForm("中发人")
        Find(sender, "Text1").Text = address
        Find(sender, "Text2").Text = "secret"
        Find(sender, "Text3").Text = server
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

Public Module Recipients
    Public ReadOnly Sheet As String() = {"邮箱,称呼,性别,金额", "zhang@example.test,张三,先生,100", "li@example.test,李四,女士,200", "wang@example.test,王五,先生,300"}

    ''' <summary>Opens 收件人信息 from the mail screen (Button4) with an empty list.</summary>
    Public Function OpenRecipients(screen As Form) As Form
        Click(screen, "Button4")
        Dim list = OpenForm("中收人")
        Dim rows = CType(Find(list, "ListView1"), ListView)
        If rows.Items.Count > 0 Then
            If rows.CheckedItems.Count < rows.Items.Count Then Click(list, "全选")
            If rows.CheckedItems.Count < rows.Items.Count Then Click(list, "全选")
            Click(list, "Command4")
        End If
        Return list
    End Function

    ''' <summary>从Excel单元格导入 with the range given, in the open 收件人信息.</summary>
    Public Sub ImportRange(list As Form, dialogs As Dialogs, address As String)
        dialogs.Prompts.Enqueue(address)
        Click(list, "Command6")
    End Sub

    ''' <summary>Picks the content range through Text4, as a person does.</summary>
    Public Sub PickContent(screen As Form, dialogs As Dialogs, address As String)
        dialogs.Prompts.Enqueue(address)
        Click(screen, "Text4")
    End Sub

    ''' <summary>A new group made through 新建组 in the open 收件人信息; its name.</summary>
    Public Function NewGroup(list As Form) As String
        Click(list, "Command1")
        Dim group = "客户" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Find(OpenForm("中新建组"), "Text1").Text = group
        Click(OpenForm("中新建组"), "Button1")
        Return group
    End Function

    ''' <summary>The mail screen with the sheet's three recipients imported and handed back (确定).</summary>
    Public Function ScreenWithRecipients(dialogs As Dialogs) As Form
        Dim screen = OpenMailScreen(Sheet)
        SetSender(screen, "me@example.test")
        Dim list = OpenRecipients(screen)
        ImportRange(list, dialogs, "A2:C4")
        Click(list, "Command7")
        Return screen
    End Function
End Module
