' Stand-in for Excel's Workbooks, Workbook, Sheets and Worksheet (Microsoft.Office.Interop.Excel),
' cells held in memory; a workbook is read from and saved as CSV.
Namespace Microsoft.Office.Interop.Excel

    Public Class Workbooks
        Inherits List(Of Workbook)
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Default Public Shadows ReadOnly Property Item(index As Object) As Workbook
            Get
                ' A name that matches no workbook gives Nothing here, where Excel fails with a
                ' subscript-out-of-range error.
                If TypeOf index Is String Then Return Find(Function(b) String.Equals(b.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                Return MyBase.Item(CInt(index) - 1)
            End Get
        End Property
    End Class

    Public Class Workbook
        Public ReadOnly Application As Application
        Public Name As String
        Public Path As String
        Public ReadOnly Sheets As New Sheets()
        Friend ActiveSheet As Worksheet

        Public Sub New(app As Application, name As String, path As String)
            Application = app
            Me.Name = name
            Me.Path = path
        End Sub

        ''' <summary>Writes the active sheet as CSV. As in Excel, a .xlsx needs file format 51 and a .xls 56.</summary>
        Public Sub SaveAs(Filename As Object, Optional FileFormat As Object = Nothing)
            Dim extension = IO.Path.GetExtension(CStr(Filename)).ToLowerInvariant()
            If FileFormat IsNot Nothing AndAlso (extension = ".xlsx" AndAlso CInt(FileFormat) <> 51 OrElse extension = ".xls" AndAlso CInt(FileFormat) <> 56) Then
                Throw New System.Runtime.InteropServices.COMException("此扩展名不能用于所选文件类型。", &H800A03EC)
            End If
            ' Whatever the extension or FileFormat, only the active sheet's values are written, as
            ' UTF-8 CSV text.
            IO.File.WriteAllText(CStr(Filename), ActiveSheet.ToCsv(), Text.Encoding.UTF8)
            Path = IO.Path.GetDirectoryName(CStr(Filename))
            Name = IO.Path.GetFileName(CStr(Filename))
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            ' SaveChanges is ignored: nothing is saved and no prompt appears.
            Application.Workbooks.Remove(Me)
            If Application._activeWorkbook Is Me Then
                Application._activeWorkbook = Application.Workbooks.LastOrDefault()
                If Application._activeWorkbook IsNot Nothing Then Application._activeWorkbook.ActiveSheet.Activate()
            End If
        End Sub
    End Class

    Public Class Sheets
        Inherits List(Of Worksheet)

        Default Public Shadows ReadOnly Property Item(index As Object) As Worksheet
            Get
                ' As with Workbooks, an unknown sheet name gives Nothing instead of Excel's error.
                If TypeOf index Is String Then Return Find(Function(s) String.Equals(s.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                Return MyBase.Item(CInt(index) - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Public ReadOnly Parent As Workbook
        Public Name As String
        Friend ReadOnly Cells_ As New Dictionary(Of Long, Cell)

        Public Sub New(parent As Workbook, name As String)
            Me.Parent = parent
            Me.Name = name
        End Sub

        Public Shared Function FromCsv(parent As Workbook, path As String) As Worksheet
            Dim sheet As New Worksheet(parent, IO.Path.GetFileNameWithoutExtension(path))
            Using parser As New FileIO.TextFieldParser(path, Text.Encoding.UTF8)
                parser.SetDelimiters(",")
                parser.HasFieldsEnclosedInQuotes = True
                Dim row = 0
                While Not parser.EndOfData
                    row += 1
                    Dim fields = parser.ReadFields()
                    For col = 1 To fields.Length
                        If fields(col - 1) <> "" Then sheet.Cell(row, col).Value = ParseValue(fields(col - 1))
                    Next
                End While
            End Using
            Return sheet
        End Function

        Private Shared Function ParseValue(text As String) As Object
            Dim number As Double
            If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, number) Then Return number
            Return text
        End Function

        Public Function ToCsv() As String
            Dim used = UsedRange
            Dim lines As New List(Of String)
            For r = 1 To used.LastRow
                Dim fields As New List(Of String)
                For c = 1 To used.LastColumn
                    Dim t = Cell(r, c).Text
                    fields.Add(If(t.IndexOfAny({","c, """"c, ControlChars.Lf}) >= 0, """" & t.Replace("""", """""") & """", t))
                Next
                lines.Add(String.Join(",", fields))
            Next
            Return String.Join(vbCrLf, lines) & vbCrLf
        End Function

        ''' <summary>The cell at row, column, made when first asked for.</summary>
        Friend Function Cell(row As Integer, column As Integer) As Cell
            Dim key = CLng(row) * 100000 + column
            Dim found As Cell = Nothing
            If Not Cells_.TryGetValue(key, found) Then
                found = New Cell()
                Cells_(key) = found
            End If
            Return found
        End Function

        Public ReadOnly Property Cells As Range
            Get
                Return New Excel.Range(Me, 1, 1, Excel.Range.MaxRows, Excel.Range.MaxColumns)
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim first = Excel.Range.Parse(Me, CStr(Cell1))
                If Cell2 Is Nothing Then Return first
                Dim last = Excel.Range.Parse(Me, CStr(Cell2))
                Return New Range(Me, first.FirstRow, first.FirstColumn, last.LastRow, last.LastColumn)
            End Get
        End Property

        ''' <summary>From the first to the last row and column that hold a value (A1 on an empty sheet).</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim firstRow = Integer.MaxValue, firstColumn = Integer.MaxValue, lastRow = 1, lastColumn = 1
                For Each pair In Cells_
                    ' Only cells holding a value count, while Excel's UsedRange also takes in
                    ' cells that only carry formats.
                    If pair.Value.Value IsNot Nothing AndAlso CStr(pair.Value.Value) <> "" Then
                        firstRow = Math.Min(firstRow, CInt(pair.Key \ 100000))
                        firstColumn = Math.Min(firstColumn, CInt(pair.Key Mod 100000))
                        lastRow = Math.Max(lastRow, CInt(pair.Key \ 100000))
                        lastColumn = Math.Max(lastColumn, CInt(pair.Key Mod 100000))
                    End If
                Next
                Return New Range(Me, Math.Min(firstRow, lastRow), Math.Min(firstColumn, lastColumn), lastRow, lastColumn)
            End Get
        End Property

        Public ReadOnly Property Rows(index As Integer) As Range
            Get
                Return New Excel.Range(Me, index, 1, index, Excel.Range.MaxColumns)
            End Get
        End Property

        Public Sub Activate()
            Parent.ActiveSheet = Me
            Parent.Application._activeWorkbook = Parent
            ' The selection moves to A1 on each activation, where Excel keeps each sheet's own
            ' selection.
            Parent.Application._selection = New Range(Me, 1, 1, 1, 1)
        End Sub

        Public Sub [Select]()
            Activate()
        End Sub

        ''' <summary>
        ''' This does nothing, since no sheet here is ever protected and no password is checked.
        ''' </summary>
        Public Sub Unprotect()
        End Sub

        ''' <summary>Copies the sheet into a new workbook, which becomes the active one.</summary>
        Public Sub Copy()
            Dim app = Parent.Application
            Dim book As New Workbook(app, "工作簿" & (app.Workbooks.Count + 1), "")
            Dim sheet As New Worksheet(book, Name)
            For Each pair In Cells_
                sheet.Cells_(pair.Key) = pair.Value.Clone()
            Next
            book.Sheets.Add(sheet)
            app.Workbooks.Add(book)
            sheet.Activate()
        End Sub
    End Class
End Namespace
