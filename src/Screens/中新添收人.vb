Imports ValleVan

''' <summary>
''' 增加 (xzsjr "A") adds a recipient row to the recipient lists; 修改 (xgsjr "A") edits row xgdjg.
''' The columns: e-mail, salutation (+SJR), sex (+XB), custom (+ZDY), other (+QT).
''' </summary>
Public Class 中新添收人
    Inherits 小窗口
    Friend ReadOnly 框 As TextBox()
    Friend WithEvents Button1 As Button

    Public Sub New()
        MyBase.New("增加收件人", 360, 200)
        框 = {加行("Text1", "邮箱地址：", "", 0), 加行("Text2", "称呼(+SJR)：", "", 1), 加行("Text3", "性别(+XB)：", "", 2),
             加行("Text4", "自定义(+ZDY)：", "", 3), 加行("Text5", "其他(+QT)：", "", 4)}
        Button1 = 加按钮("Button1", "确 定", 268, 162)
    End Sub

    ''' <summary>The caller sets xgsjr and xgdjg after it makes this screen, so they are read when it shows.</summary>
    Private Sub 中新添收人_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If xgsjr <> "A" Then Exit Sub
        Text = "修改收件人"
        Dim 行 = 收人.ListView1.Items(xgdjg)
        For i = 0 To Math.Min(框.Length, 行.SubItems.Count) - 1
            框(i).Text = 行.SubItems(i).Text
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Not 框(0).Text Like "*@*" Then
            MsgBox("邮箱地址不正确！", MsgBoxStyle.Exclamation, "提示：")
            Exit Sub
        End If
        Dim 值 = 框.Select(Function(t) t.Text.Trim()).ToArray()
        If xgsjr = "A" Then
            Dim 行 = 收人.ListView1.Items(xgdjg)
            行.SubItems.Clear()
            行.Text = 值(0)
            行.SubItems.AddRange(值.Skip(1).ToArray())
        Else
            hbgitm = 收人.ListView1.Items.Add(值(0))
            hbgitm.SubItems.AddRange(值.Skip(1).ToArray())
        End If
        Close()
    End Sub
End Class
