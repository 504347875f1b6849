Imports ValleVan

''' <summary>添加新组: a new group name, added to the recipient lists' Combo1 and selected.</summary>
Public Class 中新建组
    Inherits 小窗口
    Friend ReadOnly Text1 As TextBox
    Friend WithEvents Button1 As Button

    Public Sub New()
        MyBase.New("添加新组", 300, 80)
        Text1 = 加行("Text1", "组名：", "", 0)
        Button1 = 加按钮("Button1", "确 定", 208, 44)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim 组名 = Text1.Text.Trim()
        ' Rejects an empty name, the reserved 全部, and any name already in 收人.Combo1, so each group
        ' appears once. On rejection the screen stays open for another try.
        If 组名 = "" Or 组名 = "全部" Or 收人.Combo1.Items.Contains(组名) Then
            MsgBox("请输入一个新的组名！", MsgBoxStyle.Exclamation, "提示：")
            Exit Sub
        End If
        收人.Combo1.Items.Add(组名)
        收人.Combo1.SelectedItem = 组名
        ' The new group is already selected in 收人.Combo1 before this screen closes.
        Close()
    End Sub
End Class
