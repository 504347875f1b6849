Imports ValleVan

''' <summary>
''' 字体颜色 (ztyspd "T") or 字体背景色 (ztyspd "B"): the colour picked is put on the selection of the
''' caller's editor.
''' </summary>
Public Class 颜色
    Inherits 小窗口
    Private Shared ReadOnly 颜色表 As String() = {"000000", "FF0000", "FF9900", "FFFF00", "00B050", "00B0F0", "0000FF", "7030A0", "808080", "FFFFFF"}

    Public Sub New()
        MyBase.New("字体颜色", 12 + 颜色表.Length * 30, 48)
        For i = 0 To 颜色表.Length - 1
            Dim 色 = 颜色表(i)
            Dim 按钮 As New Button With {.Name = "C" & 色, .Left = 12 + i * 30, .Top = 12, .Width = 24, .Height = 24, .BackColor = Drawing.ColorTranslator.FromHtml("#" & 色)}
            AddHandler 按钮.Click, Sub() 上色(色)
            Controls.Add(按钮)
        Next
    End Sub

    ''' <summary>True for 字体背景色, False for 字体颜色.</summary>
    Protected Overridable Function 背景色() As Boolean
        Return ztyspd = "B"
    End Function

    Private Sub 颜色_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If 背景色() Then Text = "字体背景色"
    End Sub

    Private Sub 上色(色 As String)
        If 背景色() Then
            粘贴("<span style='background-color:#" & 色 & "'>" & 选中内容() & "</span>")
        Else
            粘贴("<font color=#" & 色 & ">" & 选中内容() & "</font>")
        End If
        Close()
    End Sub
End Class
