''' <summary>
''' The hint after a range pick: txx "A" when no e-mail address was found below the picked cells,
''' "B" when the range was moved to the address column. 提示 follows the title-row pick, 提示B the
''' content-range pick.
''' </summary>
Public Class 提示
    Inherits 小窗口

    Public Sub New()
        Me.New("标题行")
    End Sub

    Protected Sub New(区域 As String)
        MyBase.New("提示", 360, 110)
        Dim 文字 = If(ValleVan.txx = "A", "所选" & 区域 & "下方没有找到邮箱地址，请确认所选区域的第一列（或其左侧一列）是收件人的邮箱地址。",
                    "所选" & 区域 & "已调整为从邮箱地址所在的列开始。")
        加说明(文字, 12, 50)
        AddHandler 加按钮("Button1", "确 定", 268, 72).Click, Sub() Close()
    End Sub
End Class

Public Class 提示B
    Inherits 提示

    Public Sub New()
        MyBase.New("内容区域")
    End Sub
End Class
