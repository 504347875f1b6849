''' <summary>
''' What the small screens that the mail screens open have in common: rows of a caption and a box,
''' buttons, and the mail screen that opened them.
''' </summary>
Public Class 小窗口
    Inherits Form

    Public Sub New(标题 As String, 宽 As Integer, 高 As Integer)
        Text = 标题
        ClientSize = New Drawing.Size(宽, 高)
        StartPosition = FormStartPosition.CenterScreen
        Font = New Drawing.Font("宋体", 9)
    End Sub

    ''' <summary>The ValleVan mail screen that opened this one: 分发 when pdkqng is "NQ", else OTYX.</summary>
    Protected Overridable Function 调用者() As Form
        If ValleVan.pdkqng = "NQ" Then Return ValleVan.分发
        Return ValleVan.OTYX
    End Function

    Protected Function 调用者控件(名称 As String) As Object
        Return 调用者().Controls.Find(名称, True)(0)
    End Function

    ''' <summary>
    ''' Pastes html over the selection of the caller's editor, as the caller's own code edits its
    ''' selection; where the browser has no DOM (Mono) the paste is skipped.
    ''' </summary>
    Protected Sub 粘贴(html As String)
        On Error Resume Next
        调用者控件("WebBrowser1").Document.DomDocument.Selection.createRange.pasteHTML(html)
    End Sub

    Protected Function 选中内容() As String
        On Error Resume Next
        Return 调用者控件("WebBrowser1").Document.DomDocument.Selection.createRange.htmlText
    End Function

    ''' <summary>A caption and a text box on row 行 (from 0).</summary>
    Protected Function 加行(名称 As String, 标题 As String, 值 As String, 行 As Integer) As TextBox
        Controls.Add(New Label With {.Text = 标题, .Left = 12, .Top = 15 + 行 * 30, .Width = 96})
        Dim 框 As New TextBox With {.Name = 名称, .Text = 值, .Left = 110, .Top = 12 + 行 * 30, .Width = ClientSize.Width - 122}
        Controls.Add(框)
        Return 框
    End Function

    Protected Function 加按钮(名称 As String, 标题 As String, 左 As Integer, 上 As Integer) As Button
        Dim 按钮 As New Button With {.Name = 名称, .Text = 标题, .Left = 左, .Top = 上, .Width = 80, .Height = 28}
        Controls.Add(按钮)
        Return 按钮
    End Function

    Protected Function 加说明(文字 As String, 上 As Integer, 高 As Integer) As Label
        Dim 说明 As New Label With {.Name = "Label1", .Text = 文字, .Left = 12, .Top = 上, .Width = ClientSize.Width - 24, .Height = 高}
        Controls.Add(说明)
        Return 说明
    End Function
End Class
