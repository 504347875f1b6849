Imports System.Windows.Forms.ListView
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Excel


Namespace MideBex
Partial Public Class EX邮箱
    Inherits Form




    ''' <summary>
    ''' Builds the HTML fragment in SharedState.MailSettings.dp_ba from the CB1 text and the shared
    ''' content. The branch depends on whether TextBox1 holds a period: that branch runs both
    ''' formatting routines and needs PrimaryText, the other runs only 单元格格式D and needs Result.
    ''' Either empty value clears dp_ba.
    ''' </summary>
    Public Sub 格式()
        ' Errors do not stop the method; a failing statement is skipped and the next one runs.
        On Error Resume Next
        Dim 抄送 As String
        抄送 = CB1.Text
        ' Like "*.*" matches any text containing a period, e.g. "a.txt", but not "report".
        If TextBox1.Text Like "*.*" Then
            单元格式D()
            单元格格式D()
            If SharedState.MailSettings.PrimaryText <> "" Then
                ' Chr(39) is an apostrophe, so the font-family reads 'Verdana'.
                SharedState.MailSettings.dp_ba = "<div style=" & Chr(34) & "MARGIN: 0px;FONT-SIZE: 10.5pt; FONT-FAMILY: " & Chr(39) & "Verdana" & Chr(39) & ";" & Chr(34) & ">" & 抄送 & "<br>" & SharedState.MailSettings.PrimaryText & SharedState.MailSettings.Result & "</div>"

                ' vbBinaryCompare is case-sensitive, so only the exact "ARIAL, sans-serif" is
                ' replaced.
                SharedState.MailSettings.dp_ba = Replace(SharedState.MailSettings.dp_ba, "ARIAL, sans-serif", "仿宋", 1, , vbBinaryCompare)
            Else
                SharedState.MailSettings.dp_ba = ""
            End If
        Else
            单元格格式D()
            If SharedState.MailSettings.Result <> "" Then
                SharedState.MailSettings.dp_ba = "<div style=" & Chr(34) & "MARGIN: 0px;FONT-SIZE: 10.5pt; FONT-FAMILY: " & Chr(39) & "仿宋" & Chr(39) & ";" & Chr(34) & ">" & 抄送 & "<br>" & SharedState.MailSettings.Result & "</div>"
                SharedState.MailSettings.dp_ba = Replace(SharedState.MailSettings.dp_ba, "Verdana", "仿宋", 1, , vbBinaryCompare)
            Else
                SharedState.MailSettings.dp_ba = ""
            End If
        End If
    End Sub
End Class
End Namespace
