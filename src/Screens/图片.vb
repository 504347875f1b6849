''' <summary>插入图片 and 插入链接: each pastes what its name says at the selection of the caller's editor.</summary>
Public Class 图片
    Inherits 小窗口
    Friend ReadOnly Text1 As TextBox
    Friend WithEvents Button1 As Button

    Public Sub New()
        MyBase.New("插入图片", 360, 80)
        Text1 = 加行("Text1", "图片地址：", "http://", 0)
        Button1 = 加按钮("Button1", "插 入", 268, 44)
    End Sub

    ''' <summary>
    ''' Button1_Click pastes whatever this returns, so 链接 overrides only the markup.
    ''' </summary>
    Protected Overridable Function 内容() As String
        Return "<img src='" & Text1.Text & "'>"
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        粘贴(内容())
        Close()
    End Sub
End Class

Public Class 链接
    Inherits 图片
    Friend ReadOnly Text2 As TextBox

    Public Sub New()
        Text = "插入链接"
        ' The base constructor's 加行 added Text1's caption as the first Label, so this retitles it.
        Controls.OfType(Of Label)().First().Text = "链接地址："
        Text1.Text = "http://"
        ' The window grows so that row 1 (box top 42) and the moved button fit.
        ClientSize = New Drawing.Size(360, 110)
        Text2 = 加行("Text2", "链接文字：", "", 1)
        Button1.Top = 74
    End Sub

    Protected Overrides Function 内容() As String
        Return "<a href='" & Text1.Text & "'>" & If(Text2.Text = "", Text1.Text, Text2.Text) & "</a>"
    End Function
End Class
