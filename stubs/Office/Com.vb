' Stand-ins for the COM classes that the add-in makes with CreateObject, found by their ProgId:
' Outlook.Application (a mail item's Send writes the message as an .eml file into the outbox folder),
' WScript.Shell (RegRead) and Scripting.FileSystemObject.
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Namespace Outlook
    <ProgId("Outlook.Application")>
    Public Class Application
        ''' <summary>The outbox folder: OUTLOOK_OUTBOX, else "outbox" beside the program.</summary>
        Public Shared ReadOnly Property Outbox As String
            Get
                Return If(Environment.GetEnvironmentVariable("OUTLOOK_OUTBOX"), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "outbox"))
            End Get
        End Property

        ''' <summary>Item type 0 is a mail item, the only one the add-in makes.</summary>
        Public Function CreateItem(itemType As Integer) As MailItem
            Return New MailItem()
        End Function
    End Class

    Public Class MailItem
        Public [To] As String = ""
        Public Subject As String = ""
        Public HTMLBody As String = ""
        Public SentOnBehalfOfName As String
        Public ReadOnly Attachments As New Attachments()

        ''' <summary>Writes the message into the outbox folder, as SmtpClient's pickup directory does.</summary>
        Public Sub Send()
            IO.Directory.CreateDirectory(Application.Outbox)
            Using message As New MailMessage()
                message.From = New MailAddress(If(SentOnBehalfOfName, "outlook@localhost"))
                message.To.Add([To].Replace(";", ","))
                message.Subject = Subject
                message.Body = HTMLBody
                message.IsBodyHtml = True
                For Each path In Attachments
                    message.Attachments.Add(New Attachment(path))
                Next
                Dim client As New SmtpClient With {.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory, .PickupDirectoryLocation = IO.Path.GetFullPath(Application.Outbox)}
                client.Send(message)
            End Using
        End Sub
    End Class

    Public Class Attachments
        Inherits List(Of String)

        Public Overloads Sub Add(source As String)
            MyBase.Add(source)
        End Sub
    End Class
End Namespace

Namespace WScript
    <ProgId("WScript.Shell")>
    Public Class Shell
        ''' <summary>Reads "HKEY_CURRENT_USER\Key\Value" from the registry; a missing value is an error.</summary>
        Public Function RegRead(name As String) As Object
            Dim split = name.LastIndexOf("\"c)
            Dim value = Microsoft.Win32.Registry.GetValue(name.Substring(0, split), name.Substring(split + 1), Nothing)
            If value Is Nothing Then Throw New ArgumentException("无法打开注册表项 """ & name & """")
            Return value
        End Function
    End Class
End Namespace

Namespace Scripting
    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Public Function ReadAllText(path As String) As String
            Return IO.File.ReadAllText(path, Text.Encoding.Default)
        End Function
    End Class
End Namespace
