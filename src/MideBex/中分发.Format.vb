Namespace MideBex
Partial Public Class 中分发
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the cell-format helpers, then sets the shared RecipientLine from the drop-down name.
    ''' </summary>
    Sub 格式()
        ' Errors are skipped, so a failing step can leave RecipientLine at its previous value.
        On Error Resume Next
        Dim Y1$ = CB1.Text
        If TextBox1.Text Like "*@*.com*" Or TextBox1.Text Like "*@*.net*" Or TextBox1.Text Like "*@*.cn*" Or TextBox1.Text Like "*@*.org*" Then
            单元格式D()
            单元格格式D()
            If SharedState.MailSettings.PrimaryText <> "" Then
                ' With Y1 "Li", PrimaryText "a" and Result "b", this gives "收件人：Li<#ab#>".
                SharedState.MailSettings.RecipientLine = "收件人：" & Y1 & "<#" & SharedState.MailSettings.PrimaryText & SharedState.MailSettings.Result & "#>"
                ' Closes a single space between adjacent tagged blocks, so "> <#" becomes "><#".
                SharedState.MailSettings.RecipientLine = Replace(SharedState.MailSettings.RecipientLine, "> <#", "><#")
            Else
                SharedState.MailSettings.RecipientLine = ""
            End If
        Else
            单元格格式D()
            ' This branch uses only Result, and an empty Result clears the line.
            If SharedState.MailSettings.Result <> "" Then
                SharedState.MailSettings.RecipientLine = "收件人：" & Y1 & "<#" & SharedState.MailSettings.Result & "#>"
                SharedState.MailSettings.RecipientLine = Replace(SharedState.MailSettings.RecipientLine, "> <#", "><#")
            Else
                SharedState.MailSettings.RecipientLine = ""
            End If
        End If
    End Sub


End Class
End Namespace
