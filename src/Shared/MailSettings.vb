Namespace SharedState
    ''' <summary>
    ''' The values the MideBex screens share; a Module, since files use its members bare after
    ''' Imports SharedState.
    ''' </summary>
    Public Module MailSettings
        ' The program's recipient screen, which the MideBex screens open.
        Public ReadOnly Property ResultForm As Form
            Get
                Return ValleVan.收人
            End Get
        End Property

        Public ReadOnly Property RecipientsForm As Form
            Get
                Return ValleVan.收人
            End Get
        End Property

        ' Recipients.
        Public RecipientList, RecipientParts As String()
        Public RecipientCount As Integer
        Public RecipientNames, RecipientAddresses, RecipientEmails, RecipientPhones, RecipientTexts As String()
        Public SecondFieldValues, ThirdFieldValues, FourthFieldValues, FifthFieldValues As String()
        Public FirstColumnValues, SecondColumnValues, ThirdColumnValues As String()
        Public FirstCounter, SecondCounter, ThirdCounter As Integer
        Public ExtraNames, ExtraAddresses, ExtraEmails As String()
        Public R_收件人, S_收件人, S_抄送, S_密送, S_内容, S_主题, S_附件, S_发送日期 As String()
        Public 群组 As String()
        Public group_L As Integer
        Public RecipientLine As String

        ' 中分发's shared values.
        Public PidForm, PidNumber, PidIniPath, PidCount, PidIndex As Integer
        Public PidStr, PidTitle, PidEmail, PidNewText, PidNewTitle, PidStrX, PidFrom As String
        Public PidUrl As String()
        Public PidNameX, PidEmailX, PidFormat, PidProperty, PidValue, PidFormatY, PidMailPath, PidMailName As String()
        Public PidUrl2 As Object

        ' Body, preview and cell content.
        Public Result, PrimaryText, EmptyValue, ErrorLog, CellContentHtml, CellMessage As String
        Public PreviewMarker, PreviewSubject, PreviewBody, 预览样式, html内容, 预览内容 As String
        Public BodyText, MailBody, Subject, PromptText, dp_ba, CurrentColor, OLE_IMG As String
        Public SendStatus, 附件倒位置, 发送标识, 历史操作, 垃圾U, Iff, Ls3, Ls6qYRiA7v As String
        Public ContinueMode, comBodyFlg中, DatabasePath As String
        Public CurrentRow, comBodyUpRow中 As Long
        Public LBodyFlg1 As Control
        Public Text1台 As Object
        Public 中角标, 小角标, 图片计数, InsertCount, RecordCount, 服务器序号 As Integer

        ' Sender settings and accounts.
        Public 配置1, ZT, HfB, 配置4, 配置5 As String
        Public AccountCount, AccountIndex As Integer
        Public AccountName, AccountText As String
    End Module
End Namespace

Namespace AppSession
    ''' <summary>The session values of the MideBex editors.</summary>
    Public Class SessionSettings
        Public Shared ColorTarget, Ls6qYRiA7v, PrimaryText, SavedHtml, Sjund658OY, StatusText As String
    End Class
End Namespace

Namespace StringResources
    ''' <summary>
    ''' The code's hidden strings. Their data is not in the repository, so nothing is decoded:
    ''' every id gives an empty string.
    ''' </summary>
    Public Class StringLookup
        Public Shared Function GetString(id As Integer) As String
            Return ""
        End Function

        Public Shared Function wVdcdL3He5(id As Integer) As String
            Return ""
        End Function
    End Class
End Namespace
