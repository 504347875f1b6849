Imports ValleVan

''' <summary>
''' The attachment list: the files picked by the caller's Button7 (arfj, arfjm), with more added or
''' one removed. 确定 writes them as the entries the senders split (arfjx, fjzs), sets the caller's
''' Button7 caption and shows the caller again.
''' </summary>
Public Class 中附件
    Inherits 小窗口
    Friend ReadOnly ListBox1 As New ListBox With {.Name = "ListBox1", .Left = 12, .Top = 12, .Width = 336, .Height = 160}
    Friend WithEvents Button1, Button2, Button3 As Button
    Private ReadOnly 路径 As New List(Of String)

    Public Sub New()
        MyBase.New("附件", 360, 215)
        Controls.Add(ListBox1)
        Button1 = 加按钮("Button1", "添 加", 96, 180)
        Button2 = 加按钮("Button2", "删 除", 182, 180)
        Button3 = 加按钮("Button3", "确 定", 268, 180)
    End Sub

    ''' <summary>The caller makes this screen before it picks the files, so the list is read at Load.</summary>
    Private Sub 中附件_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For i = 0 To UBound(arfj)
            If arfj(i) <> "" Then 加入(arfj(i), arfjm(i))
        Next
    End Sub

    Private Sub 加入(文件 As String, 名称 As String)
        路径.Add(文件)
        ListBox1.Items.Add(If(名称 = "", 文件, 名称))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim 选择 = Globals.ThisAddIn.Application.GetOpenFilename("任意文件,*.*", , "选择要添加的附加", , True)
        If TypeName(选择) = "Boolean" Then Exit Sub
        For Each 文件 As String In 选择
            加入(文件, Split(文件, "\")(UBound(Split(文件, "\"))))
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        路径.RemoveAt(ListBox1.SelectedIndex)
        ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ReDim arfj(10000), arfjm(10000), arfjx(10000)
        For i = 0 To 路径.Count - 1
            arfj(i) = 路径(i)
            arfjm(i) = ListBox1.Items(i)
            arfjx(i) = arfjm(i) & "+" & Space(33) & "+" & arfj(i)
        Next
        fjzs = 路径.Count
        调用者控件("Button7").Text = "已添加" & fjzs & "个附件(添加/修改)"
        Close()
    End Sub

    Private Sub 中附件_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        调用者().Show()
    End Sub
End Class
