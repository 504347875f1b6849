' On load, shows the current user's stored "hreg" registry value in Text1 when it exceeds six
' characters.
Namespace ValleVan
Public Class DZC

    Private Sub DZC_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim r As Microsoft.Win32.RegistryKey
        Dim v As String

        r = My.Computer.Registry.CurrentUser
        Dim iok As Microsoft.Win32.RegistryKey
        iok = r.CreateSubKey("Software\\MideBex")
        v = iok.GetValue("hreg")
        ' A missing value gives Len 0, leaving Text1 unchanged.
        If Len(v) > 6 Then
            Text1.Text = v
        End If

    End Sub
End Class
End Namespace
