' A small SMTP server for the tests, on every address of this machine (127.0.0.1 and 127.0.0.2 among
' them): it takes every message and keeps it as text, and speaks no TLS.
Imports System.Net
Imports System.Net.Sockets

Public Class SmtpSink
    Implements IDisposable
    Private ReadOnly _listener As New TcpListener(IPAddress.Any, 0)
    Public ReadOnly Messages As New Concurrent.ConcurrentQueue(Of String)

    Public Sub New()
        _listener.Start()
        ' It runs as a background thread so that the blocked accept does not keep the test process
        ' alive.
        Dim thread As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        thread.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(_listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub Serve()
        Try
            While True
                ' Clients are served one at a time, so a second connection waits until the first
                ' sends QUIT or closes.
                Using client = _listener.AcceptTcpClient(), stream = client.GetStream(),
                      reader As New IO.StreamReader(stream, Text.Encoding.UTF8), writer As New IO.StreamWriter(stream, New Text.UTF8Encoding(False))
                    writer.NewLine = vbCrLf
                    writer.AutoFlush = True
                    writer.WriteLine("220 sink")
                    ' MAIL and RCPT lines collect here so each kept message starts with its
                    ' envelope, which tests match as RCPT TO:<...>.
                    Dim envelope As New Text.StringBuilder()
                    Do
                        Dim line = reader.ReadLine()
                        If line Is Nothing Then Exit Do
                        Dim verb = line.Split(" "c)(0).ToUpperInvariant()
                        If verb = "DATA" Then
                            writer.WriteLine("354 go on")
                            Dim data As New Text.StringBuilder(envelope.ToString())
                            Do
                                line = reader.ReadLine()
                                ' A line that is only a dot ends the message. A closed stream also
                                ' ends it, and the partial text is still kept.
                                If line Is Nothing OrElse line = "." Then Exit Do
                                data.Append(line & vbCrLf)
                            Loop
                            Messages.Enqueue(data.ToString())
                            ' The envelope is cleared so a second message on the same connection
                            ' does not inherit the first one's recipients.
                            envelope.Clear()
                            writer.WriteLine("250 kept")
                        ElseIf verb = "STARTTLS" Then
                            writer.WriteLine("454 no TLS here")
                        ElseIf verb = "QUIT" Then
                            writer.WriteLine("221 bye")
                            Exit Do
                        Else
                            ' Every other verb, including EHLO and AUTH, is answered with 250, and
                            ' only MAIL and RCPT are recorded.
                            If verb = "MAIL" Or verb = "RCPT" Then envelope.Append(line & vbCrLf)
                            writer.WriteLine("250 ok")
                        End If
                    Loop
                End Using
            End While
        Catch ex As Exception When TypeOf ex Is SocketException Or TypeOf ex Is ObjectDisposedException Or TypeOf ex Is InvalidOperationException
        End Try
    End Sub

    ''' <summary>A kept message with its encoded words and base64 parts decoded.</summary>
    Public Shared Function Decode(message As String) As String
        ' B words are base64. Q words turn _ into a space and =XX into that byte, and any other
        ' character becomes its own code as a byte. Both end as UTF-8, so a Q word like a_b=3D
        ' gives "a b=".
        Dim words = Text.RegularExpressions.Regex.Replace(message, "=\?utf-8\?([QB])\?([^?]*)\?=",
            Function(m) If(m.Groups(1).Value.ToUpperInvariant() = "B", Text.Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(2).Value)),
                           Text.Encoding.UTF8.GetString(Text.RegularExpressions.Regex.Matches(m.Groups(2).Value.Replace("_", " "), "=([0-9A-F]{2})|.").Cast(Of Text.RegularExpressions.Match)().Select(Function(c) If(c.Groups(1).Success, Convert.ToByte(c.Groups(1).Value, 16), CByte(AscW(c.Value)))).ToArray())),
            Text.RegularExpressions.RegexOptions.IgnoreCase)
        Dim decoded As New Text.StringBuilder()
        Dim base64 As New Text.StringBuilder()
        Dim inBase64 = False
        For Each line In words.Split({vbCrLf}, StringSplitOptions.None)
            ' After a base64 transfer-encoding header, lines made only of four or more base64
            ' characters are gathered. The first line that is not such a line flushes them as one
            ' decoded block.
            If inBase64 AndAlso Text.RegularExpressions.Regex.IsMatch(line, "^[A-Za-z0-9+/=]{4,}$") Then
                base64.Append(line)
                Continue For
            End If
            If base64.Length > 0 Then
                decoded.Append(Text.Encoding.UTF8.GetString(Convert.FromBase64String(base64.ToString()))).Append(vbCrLf)
                base64.Clear()
                inBase64 = False
            End If
            If line.StartsWith("Content-Transfer-Encoding: base64", StringComparison.OrdinalIgnoreCase) Then inBase64 = True
            decoded.Append(line).Append(vbCrLf)
        Next
        ' A message that ends while still inside base64 gets its last block flushed here.
        If base64.Length > 0 Then decoded.Append(Text.Encoding.UTF8.GetString(Convert.FromBase64String(base64.ToString())))
        Return decoded.ToString()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes the blocked AcceptTcpClient throw, and that exception is
        ' caught, so Serve ends quietly.
        _listener.Stop()
    End Sub
End Class
