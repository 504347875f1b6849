Namespace ValleVan
    ''' <summary>
    ''' The values the ValleVan screens share, and the one instance of each reused screen.
    ''' </summary>
    Public Module Module1
        ' The reused screens: each cancels its closing and only hides.
        Public 分发 As New 中分发
        Public OTYX As New OT邮箱
        Public 收人 As New 中收人
        ''' <summary>"NQ" when 分发 opened 中收人, so the list goes back to it; else to OTYX.</summary>
        Public pdkqng As String

        ' Recipients, 1-based: e-mail, salutation (+SJR), sex (+XB), custom (+ZDY), other (+QT).
        Public arsjr1(10000), arsjr2(10000), arsjr3(10000), arsjr4(10000), arsjr5(10000) As String
        Public sjrzs As Integer
        Public yxdz As String()
        Public yxzgs As Integer
        Public hqyxdz As String
        Public hbgitm As ListViewItem
        Public xzsjr, xgsjr As String
        Public fzl, fzlz, xgdjg As Integer

        ' Attachments: paths, names, and the entries the senders split ("<name>+" & 33 spaces & "+<path>").
        Public arfj(10000), arfjm(10000), arfjx(10000), arfjxt(10000) As String
        Public fjzs As Object = 0
        Public fjzst As Integer
        Public tjfj As Object
        Public zzfs As Integer
        Public dqfss As Long

        ' Sender settings: address, password, SMTP server, port, display name.
        Public yxt1, yxt2, yxt3, yxt5 As String
        Public yxt4 As Object = ""

        ' Body, preview and cell content.
        Public dygqx, ndygqx, yall, zall, tjsbx As String
        Public ylbt, ylzw As String
        Public bglk As Integer
        Public cbbf, cbbfg, pdyxyl As String
        Public jlyxzw, ztyspd, txx As String

        ' Registration.
        Public jcy As Boolean
        Public zcm As Object = ""

        ''' <summary>
        ''' An Excel colour number as Dec2Hex writes it (blue-green-red, no leading zeros) as HTML's
        ''' six-digit red-green-blue: "FF00" (green) gives "00FF00", "FF" (red) gives "FF0000".
        ''' </summary>
        Public Function 网页色(十六进制 As String) As String
            Dim 蓝绿红 As String = Strings.Right("00000" & 十六进制, 6)
            Return Strings.Right(蓝绿红, 2) & Mid(蓝绿红, 3, 2) & Strings.Left(蓝绿红, 2)
        End Function
    End Module
End Namespace
