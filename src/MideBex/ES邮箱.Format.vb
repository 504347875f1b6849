Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace MideBex
Partial Public Class ES邮箱
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the HTML invitation body in TextBox3, using CB1 text as the sender name;
    ''' the TextBox1 value picks the housewarming or the wedding wording.
    ''' </summary>
    Sub 格式()
        Dim MailT, MSG As String

        ' Errors are skipped, so a failing helper call does not stop the body from being built.
        On Error Resume Next

        MailT = CB1.Text
        ' Like matches any text containing ":\", such as "C:\a.xlsx".
        If TextBox1.Text Like "*:\*" = True Then
            单元格式D()
            单元格格式D()

            If TextBox5.Text <> "" Then
                MSG = "亲爱的隔壁老王：" & Chr(10) & MailT & "乔迁新居，诚摯邀請" & TextBox5.Text & Chr(10) & TextBox6.Text & TextBox7.Text & " " & Chr(10) & "敬请赏光！"
                TextBox3.Text = MSG
                ' Each Chr(10) becomes <br>, so three breaks give three tags.
                TextBox3.Text = Replace(TextBox3.Text, Chr(10), "<br>")
            Else
                TextBox3.Text = ""
            End If
        Else
            单元格格式D()
            If TextBox4.Text <> "" Then
                MSG = "亲爱的老王：" & Chr(10) & MailT & "结婚，诚挚邀请您于" & TextBox4.Text & Chr(10) & "赐予认可与祝福，真挚地邀请您参加"
                TextBox3.Text = MSG
                TextBox3.Text = Replace(TextBox3.Text, Chr(10), "<br>")
            Else
                ' Without TextBox4, the body stays empty.
                TextBox3.Text = ""
            End If
        End If

    End Sub

End Class
End Namespace
