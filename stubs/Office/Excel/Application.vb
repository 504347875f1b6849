' Stand-in for the Excel object model (Microsoft.Office.Interop.Excel): the Application that an
' add-in is loaded into, over workbooks whose cells are held in memory. Only the members that the
' add-in calls are here (shared/notes/outside-surface.md); Excel's own prompts are small dialogs.
Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Workbooks As New Workbooks(Me)
        Public DisplayAlerts As Boolean = True
        Public ScreenUpdating As Boolean = True
        Friend _activeWorkbook As Workbook
        Friend _selection As Range

        ''' <summary>Opens the CSV files as the sheets of one workbook, named after the first file.</summary>
        Public Function OpenCsv(ParamArray paths As String()) As Workbook
            Dim book As New Workbook(Me, IO.Path.GetFileNameWithoutExtension(paths(0)) & ".xlsx", IO.Path.GetDirectoryName(IO.Path.GetFullPath(paths(0))))
            For Each p In paths
                book.Sheets.Add(Worksheet.FromCsv(book, p))
            Next
            Workbooks.Add(book)
            book.Sheets(1).Activate()
            Return book
        End Function

        Public ReadOnly Property Application As Object
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return _activeWorkbook
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return _activeWorkbook.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return _activeWorkbook.Sheets
            End Get
        End Property

        Public ReadOnly Property Selection As Object
            Get
                Return _selection
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return _activeWorkbook.ActiveSheet.Cells
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return _activeWorkbook.ActiveSheet.Range(Cell1, Cell2)
            End Get
        End Property

        Public Function Dec2Hex(Number As Object, Optional Places As Object = Nothing) As String
            ' Excel's DEC2HEX writes a negative number as ten hex digits in two's complement and
            ' fails when the result is longer than Places. Here Hex gives sixteen digits for a
            ' negative Long, and PadLeft only lengthens, so it never fails.
            Dim s = Hex(CLng(Number))
            If Places IsNot Nothing Then s = s.PadLeft(CInt(Places), "0"c)
            Return s
        End Function

        Public ReadOnly WorksheetFunction As New WorksheetFunction(Me)

        ''' <summary>Evaluates a literal: a number, TRUE/FALSE, else the text itself.</summary>
        Public Function Evaluate(Name As Object) As Object
            Dim text = CStr(Name)
            Dim number As Double
            ' Excel's Evaluate computes formulas and resolves names and references. This one only
            ' turns a number or TRUE/FALSE text into a value and returns any other text unchanged.
            If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, number) Then Return number
            Dim truth As Boolean
            If Boolean.TryParse(text, truth) Then Return truth
            Return text
        End Function

        ''' <summary>Excel's InputBox: Type 8 asks for a cell address and returns that Range; False on cancel.</summary>
        Public Function InputBox(Prompt As String, Optional Title As Object = Nothing, Optional [Default] As Object = Nothing,
                                 Optional Left As Object = Nothing, Optional Top As Object = Nothing, Optional HelpFile As Object = Nothing,
                                 Optional HelpContextID As Object = Nothing, Optional [Type] As Object = Nothing) As Object
            Dim answer = PromptDialog.Ask(If(Title, "Microsoft Excel").ToString(), Prompt, If([Default], "").ToString())
            If answer Is Nothing Then Return False
            ' Only Type 8 is honoured. Excel would return a Double for Type 1 or a Boolean for
            ' Type 4, but here every other Type gives the typed text.
            If [Type] IsNot Nothing AndAlso CInt([Type]) = 8 Then Return ResolveAddress(answer)
            Return answer
        End Function

        ''' <summary>Asks for paths: an array of them with MultiSelect, else one; False on cancel.</summary>
        Public Function GetOpenFilename(Optional FileFilter As Object = Nothing, Optional FilterIndex As Object = Nothing,
                                        Optional Title As Object = Nothing, Optional ButtonText As Object = Nothing,
                                        Optional MultiSelect As Object = False) As Object
            Dim answer = PromptDialog.Ask(If(Title, "打开").ToString(), "文件路径 (" & If(FileFilter, "*.*").ToString() & ")；多个用 | 分隔", "")
            If String.IsNullOrEmpty(answer) Then Return False
            Dim paths = answer.Split("|"c).Select(Function(p) p.Trim()).Where(Function(p) p <> "").ToArray()
            If CBool(MultiSelect) Then Return paths
            Return paths(0)
        End Function

        Public Function FileDialog(fileDialogType As Microsoft.Office.Core.MsoFileDialogType) As Object
            ' The dialog type is ignored: every call gives a folder picker, whatever kind Excel
            ' would show.
            Return New FileDialog()
        End Function

        ''' <summary>"Sheet1!B2:D9", "'My sheet'!$B$2" or "B2:D9" (on the active sheet) as a Range.</summary>
        Friend Function ResolveAddress(address As String) As Range
            Dim sheet = _activeWorkbook.ActiveSheet
            Dim bang = address.LastIndexOf("!"c)
            If bang >= 0 Then
                sheet = _activeWorkbook.Sheets(address.Substring(0, bang).Trim("'"c))
                address = address.Substring(bang + 1)
            End If
            Return sheet.Range(address)
        End Function
    End Class

    Public Class WorksheetFunction
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Public Function Dec2Hex(Arg1 As Object, Optional Arg2 As Object = Nothing) As String
            Return _app.Dec2Hex(Arg1, Arg2)
        End Function
    End Class

    ''' <summary>The folder picker that Application.FileDialog returns.</summary>
    Public Class FileDialog
        Public Title As String = "浏览"
        Private _chosen As String = ""

        ''' <summary>-1 when a folder was chosen, 0 on cancel.</summary>
        Public Function Show() As Integer
            Dim answer = PromptDialog.Ask(Title, "文件夹路径", _chosen)
            If String.IsNullOrEmpty(answer) Then Return 0
            _chosen = answer
            Return -1
        End Function

        Public ReadOnly Property SelectedItems(index As Integer) As String
            Get
                ' The index is ignored, so the last folder chosen comes back for any index,
                ' whereas Excel's SelectedItems fails for an index past its count.
                Return _chosen
            End Get
        End Property
    End Class

    ''' <summary>The small modal dialog behind Excel's prompts: a line of text, OK and Cancel.</summary>
    Public Class PromptDialog
        Inherits Form
        Public ReadOnly Answer As New TextBox With {.Left = 12, .Top = 40, .Width = 360}
        Public ReadOnly OkButton As New Button With {.Text = "确定", .Left = 216, .Top = 72, .Height = 28, .DialogResult = DialogResult.OK}
        Public ReadOnly CancelButtonControl As New Button With {.Text = "取消", .Left = 297, .Top = 72, .Height = 28, .DialogResult = DialogResult.Cancel}

        Public Sub New(title As String, prompt As String, value As String)
            Text = title
            ClientSize = New Drawing.Size(384, 106)
            Controls.Add(New Label With {.Text = prompt, .Left = 12, .Top = 12, .Width = 360})
            Answer.Text = value
            Controls.AddRange({Answer, OkButton, CancelButtonControl})
            AcceptButton = OkButton
            CancelButton = CancelButtonControl
        End Sub

        ''' <summary>The text entered, or Nothing on cancel.</summary>
        Public Shared Function Ask(title As String, prompt As String, value As String) As String
            Using dialog As New PromptDialog(title, prompt, value)
                If dialog.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return dialog.Answer.Text
            End Using
        End Function
    End Class

    Public Enum Constants
        xlLeft = -4131
        xlRight = -4152
        xlTop = -4160
        xlCenter = -4108
    End Enum

    Public Enum XlLookAt
        xlPart = 2
    End Enum

    Public Enum XlSearchOrder
        xlByRows = 1
    End Enum
End Namespace
