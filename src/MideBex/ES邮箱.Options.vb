Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.VisualStudio.Tools
Namespace MideBex
Partial Public Class ES邮箱
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ct As System.Windows.Forms.PictureBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Checking Check1 asks which sending route to use; answering Yes clears Check3, and answering
    ''' No clears Check1 again.
    ''' </summary>
    Friend WithEvents Check1 As System.Windows.Forms.CheckBox
    Friend WithEvents Check3 As System.Windows.Forms.CheckBox
    Friend WithEvents Check7 As System.Windows.Forms.CheckBox
    Friend WithEvents y3 As System.Windows.Forms.Label
    Friend WithEvents y2 As System.Windows.Forms.Label
    Friend WithEvents y1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Check2's Click handler sets Check4's state and, when Check2 is cleared, removes indentation
    ''' from the WebBrowser1 body.
    ''' </summary>
    Friend WithEvents Check2 As System.Windows.Forms.CheckBox
    Friend WithEvents L8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds the body editor; Check2_Click reads and rewrites its body InnerHtml directly.
    ''' </summary>
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Check8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FirstLabel As System.Windows.Forms.Label
    Friend WithEvents Check5 As System.Windows.Forms.CheckBox

#End Region


    ''' <summary>
    ''' Runs the same Replace call on each of two ranges whose addresses come from TextBox1 and
    ''' Text4; an empty box skips its range.
    ''' </summary>
    Public Sub 填充()
        ' Because of this, a bad address only skips its step, so DisplayAlerts is still switched
        ' back on at the end.
        On Error Resume Next
        Dim MinR As String = Me.TextBox1.Text
        Dim MaxC As String = Me.Text4.Text
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = False
        If MinR <> "" Then OfficeIntegration.AddInHost.ThisAddIn.Application.Range(MinR).Select() : OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Replace("", "", 2, 1, False, False, False)
        If MaxC <> "" Then OfficeIntegration.AddInHost.ThisAddIn.Application.Range(MaxC).Select() : OfficeIntegration.AddInHost.ThisAddIn.Application.Selection.Replace("", "", 2, 1, False, False, False)
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    ''' <summary>
    ''' Runs one Replace over every cell of the active sheet, not just the two ranges, when either
    ''' address box holds text.
    ''' </summary>
    Public Sub 恢复()
        On Error Resume Next
        Dim MinR As String = Me.TextBox1.Text
        Dim MaxC As String = Me.Text4.Text
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = False
        If MinR <> "" Or MaxC <> "" Then OfficeIntegration.AddInHost.ThisAddIn.Application.Cells.Replace("", "", 2, 1, False, , False, False)
        OfficeIntegration.AddInHost.ThisAddIn.Application.DisplayAlerts = True
    End Sub





    ''' <summary>
    ''' Works only when Check1 becomes checked; clearing Check1 asks nothing.
    ''' </summary>
    Private Sub Check1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.Click
        On Error Resume Next
        If Me.Check1.Checked = True Then
            ' 36 is the sum of the Yes/No button constant and the question icon constant.
            Dim MsgBoxTXT As MsgBoxResult = MsgBox("是否使用代理服务直接发送邮件，按是使用代理服务直接发。" + vbCr + "按否使用手机默认设置的QQ邮箱或者139邮箱发送。", 36, "请选择一个方式发送邮件。")
            If MsgBoxTXT = MsgBoxResult.Yes Then
                Check3.Checked = False
            Else
                Check1.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Errors are ignored, so a missing document or body leaves HTML empty, and the handler carries
    ''' on.
    ''' </summary>
    Private Sub Check2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check2.Click
        On Error Resume Next
        Dim DomItem As Object = WebBrowser1.Document.DomDocument.getElementsByTagName.Item
        Dim HTML As String
        HTML = WebBrowser1.Document.Body.InnerHtml
        ' If the body contains this marker text, Check4 is left as it is, even when Check2 is
        ' checked.
        If Not HTML Like "*正文内容*" Then
            If Check2.Checked = True Then
                Check4.Enabled = True
                If Check4.Checked = False Then
                    ' The returned element is not used, and DomItem is cleared right after.
                    DomItem.GetElementById("SPAN_自动序号")
                    DomItem = Nothing
                End If
            End If
        End If
        ' Clearing Check2 also clears Check4, then removes the indentation from the body.
        If Check2.Checked = False Then
            Check4.Checked = False
            HTML = WebBrowser1.Document.Body.InnerHtml
            ' Runs of four are removed before runs of three, so a four-space indent leaves nothing
            ' behind; in the reverse order, one &nbsp; would remain. A run of five still leaves
            ' one &nbsp;.
            HTML = Replace(HTML, "&nbsp;&nbsp;&nbsp;&nbsp;", "")
            HTML = Replace(HTML, "&nbsp;&nbsp;&nbsp;", "")
            WebBrowser1.Document.Body.InnerHtml = HTML
            DomItem = Nothing
        End If
    End Sub

End Class
End Namespace
