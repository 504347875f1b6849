''' <summary>
''' The insert screens of the MideBex editors: as 图片, 链接 and 颜色, for the editor of the open
''' ES邮箱 (图片3, 链接3, 颜色3) or EX邮箱 (图片2).
''' </summary>
Public Class 图片3
    Inherits 图片

    Protected Overrides Function 调用者() As Form
        Return Application.OpenForms.OfType(Of MideBex.ES邮箱)().FirstOrDefault()
    End Function
End Class

Public Class 链接3
    Inherits 链接

    Protected Overrides Function 调用者() As Form
        Return Application.OpenForms.OfType(Of MideBex.ES邮箱)().FirstOrDefault()
    End Function
End Class

''' <summary>Font colour when AppSession.SessionSettings.ColorTarget is "258", back colour when "254".</summary>
Public Class 颜色3
    Inherits 颜色

    Protected Overrides Function 调用者() As Form
        Return Application.OpenForms.OfType(Of MideBex.ES邮箱)().FirstOrDefault()
    End Function

    Protected Overrides Function 背景色() As Boolean
        Return AppSession.SessionSettings.ColorTarget = "254"
    End Function
End Class

Public Class 图片2
    Inherits 图片

    Protected Overrides Function 调用者() As Form
        Return Application.OpenForms.OfType(Of MideBex.EX邮箱)().FirstOrDefault()
    End Function
End Class
