' Stand-in for Excel's Range (Microsoft.Office.Interop.Excel) and the cell formats it shows (Font,
' Interior, Borders, alignment), with Excel's default values. A Range used as a value gives its
' Value, as COM's default member does.
Namespace Microsoft.Office.Interop.Excel

    Public Class Cell
        Public Value As Object
        Public ReadOnly Font As New Font()
        Public ReadOnly Interior As New Interior()
        Public ReadOnly Borders As New Borders()
        Public HorizontalAlignment As Integer = 1 ' xlGeneral
        Public VerticalAlignment As Integer = -4107 ' xlBottom

        Public ReadOnly Property Text As String
            Get
                If Value Is Nothing Then Return ""
                ' Excel's Text shows the value through the cell's number format and column width.
                ' Here a Double is written with invariant ToString and anything else through CStr.
                If TypeOf Value Is Double Then Return CDbl(Value).ToString(Globalization.CultureInfo.InvariantCulture)
                Return CStr(Value)
            End Get
        End Property

        Friend Function Clone() As Cell
            ' Only the value and the two alignments are copied, so the copy's Font, Interior and
            ' Borders start at their defaults, while Excel copies a cell's formats with it.
            Dim copy As New Cell With {.Value = Value, .HorizontalAlignment = HorizontalAlignment, .VerticalAlignment = VerticalAlignment}
            Return copy
        End Function
    End Class

    Public Class Characters
        Public Count As Integer
    End Class

    Public Class Font
        Public Name As String = "宋体"
        Public Size As Double = 11
        Public Bold As Boolean = False
        Public Italic As Boolean = False
        Public Underline As Integer = -4142 ' xlUnderlineStyleNone
        Public Color As Double = 0
        Public ColorIndex As Integer = 1
        Public Outline As Boolean = False
        Public Shadow As Boolean = False
    End Class

    Public Class Interior
        Public Color As Double = 16777215
        Public ColorIndex As Integer = -4142 ' xlNone
    End Class

    Public Class Borders
        Public Color As Double = 0
        Public ColorIndex As Integer = -4105 ' xlAutomatic
        Public Weight As Integer = 2 ' xlThin
        Public ThemeColor As Integer = 0
    End Class

    ''' <summary>A range of cells. Item is its default member, as Excel's _Default is.</summary>
    <System.Reflection.DefaultMember("Item")>
    Public Class Range
        Implements IConvertible

        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxColumns As Integer = 16384
        Private ReadOnly _sheet As Worksheet
        Friend ReadOnly FirstRow, FirstColumn, LastRow, LastColumn As Integer
        ''' <summary>What Count counts: cells, rows (a Rows collection) or columns.</summary>
        Private ReadOnly _counts As Char

        Friend Sub New(sheet As Worksheet, row1 As Integer, column1 As Integer, row2 As Integer, column2 As Integer, Optional counts As Char = "c"c)
            _sheet = sheet
            FirstRow = Math.Min(row1, row2) : LastRow = Math.Max(row1, row2)
            FirstColumn = Math.Min(column1, column2) : LastColumn = Math.Max(column1, column2)
            _counts = counts
        End Sub

        ''' <summary>"B2", "B2:D9", "$B$2:$D$9" or "2:2" on the given sheet.</summary>
        Friend Shared Function Parse(sheet As Worksheet, address As String) As Range
            Dim parts = address.Replace("$", "").ToUpperInvariant().Split(":"c)
            Dim corners = parts.Select(Function(p) ParseCell(p)).ToArray()
            Dim last = corners(corners.Length - 1)
            Dim r1 = If(corners(0).Item1 = 0, 1, corners(0).Item1), c1 = If(corners(0).Item2 = 0, 1, corners(0).Item2)
            Dim r2 = If(last.Item1 = 0, MaxRows, last.Item1), c2 = If(last.Item2 = 0, MaxColumns, last.Item2)
            Return New Range(sheet, r1, c1, r2, c2)
        End Function

        Private Shared Function ParseCell(text As String) As Tuple(Of Integer, Integer)
            Dim column = 0, i = 0
            While i < text.Length AndAlso Char.IsLetter(text(i))
                column = column * 26 + (AscW(text(i)) - AscW("A"c) + 1)
                i += 1
            End While
            Dim row = If(i < text.Length, Integer.Parse(text.Substring(i)), 0)
            If i = 0 AndAlso row = 0 Then Throw New ArgumentException("不是单元格地址：" & text)
            Return Tuple.Create(row, column)
        End Function

        Private Shared Function ColumnName(column As Integer) As String
            Dim name = ""
            While column > 0
                name = ChrW(AscW("A"c) + (column - 1) Mod 26) & name
                column = (column - 1) \ 26
            End While
            Return name
        End Function

        Private ReadOnly Property First As Cell
            Get
                Return _sheet.Cell(FirstRow, FirstColumn)
            End Get
        End Property

        ''' <summary>The cells of the range, bounded by the used range for whole rows or columns.</summary>
        Private Iterator Function EachCell() As IEnumerable(Of Cell)
            Dim used = _sheet.UsedRange
            Dim firstRow = If(Me.LastRow = MaxRows, Math.Max(Me.FirstRow, used.FirstRow), Me.FirstRow)
            Dim firstColumn = If(Me.LastColumn = MaxColumns, Math.Max(Me.FirstColumn, used.FirstColumn), Me.FirstColumn)
            Dim lastRow = If(Me.LastRow = MaxRows, Math.Max(firstRow, used.LastRow), Me.LastRow)
            Dim lastColumn = If(Me.LastColumn = MaxColumns, Math.Max(firstColumn, used.LastColumn), Me.LastColumn)
            For r = firstRow To lastRow
                For c = firstColumn To lastColumn
                    Yield _sheet.Cell(r, c)
                Next
            Next
        End Function

        ''' <summary>Excel's default member with no index, as a late-bound call reaches it: Value.</summary>
        Public ReadOnly Property Item() As Object
            Get
                Return Value
            End Get
        End Property

        ''' <summary>Excel's default member: the cell at RowIndex, ColumnIndex; one off the sheet fails.</summary>
        Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                ' With one index, Excel counts across each row of the range and then down, so
                ' Range("A1:C3").Item(2) is B1. Here a missing ColumnIndex keeps the first column,
                ' giving A2.
                Dim row = FirstRow + CInt(RowIndex) - 1
                Dim column = FirstColumn + If(ColumnIndex Is Nothing, 0, CInt(ColumnIndex) - 1)
                ' Only indexes before row 1 or column 1 fail here, while Excel also fails past the
                ' sheet's last row or column.
                If row < 1 OrElse column < 1 Then Throw New System.Runtime.InteropServices.COMException("应用程序定义或对象定义错误", &H800A03EC)
                Return New Range(_sheet, row, column, row, column)
            End Get
        End Property

        Public ReadOnly Property Parent As Object
            Get
                Return _sheet
            End Get
        End Property

        Public ReadOnly Property Address(Optional RowAbsolute As Object = True, Optional ColumnAbsolute As Object = True) As String
            Get
                Dim rowMark = If(CBool(RowAbsolute), "$", ""), columnMark = If(CBool(ColumnAbsolute), "$", "")
                Dim first = columnMark & ColumnName(FirstColumn) & rowMark & FirstRow
                If FirstRow = LastRow AndAlso FirstColumn = LastColumn Then Return first
                ' A range of whole rows is written with both corners, as $A$2:$XFD$2, where Excel
                ' writes $2:$2.
                Return first & ":" & columnMark & ColumnName(LastColumn) & rowMark & LastRow
            End Get
        End Property

        Public Sub [Select]()
            _sheet.Activate()
            _sheet.Parent.Application._selection = Me
        End Sub

        Public Sub Activate()
            [Select]()
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return FirstRow
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return FirstColumn
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(_sheet, FirstRow, FirstColumn, LastRow, LastColumn, "r"c)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(_sheet, FirstRow, FirstColumn, LastRow, LastColumn, "k"c)
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(_sheet, FirstRow, 1, LastRow, MaxColumns)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Dim rowCount = LastRow - FirstRow + 1, columnCount = LastColumn - FirstColumn + 1
                If _counts = "r"c Then Return rowCount
                If _counts = "k"c Then Return columnCount
                Return rowCount * columnCount
            End Get
        End Property

        Public Property Value As Object
            Get
                If FirstRow = LastRow AndAlso FirstColumn = LastColumn Then Return First.Value
                Dim values(LastRow - FirstRow, LastColumn - FirstColumn) As Object
                For r = FirstRow To LastRow
                    For c = FirstColumn To LastColumn
                        values(r - FirstRow, c - FirstColumn) = _sheet.Cell(r, c).Value
                    Next
                Next
                Return values
            End Get
            Set(value As Object)
                ' Excel spreads an array over the range's cells, but here every cell gets the same
                ' object, an array included. A range of whole rows or columns is filled only
                ' within the used range.
                For Each cell In EachCell()
                    cell.Value = value
                Next
            End Set
        End Property

        Public ReadOnly Property Text As String
            Get
                Return First.Text
            End Get
        End Property

        ''' <summary>No cell is merged here: a cell's merge area is the cell itself.</summary>
        Public ReadOnly Property MergeArea As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Characters As Characters
            Get
                Return New Characters With {.Count = Text.Length}
            End Get
        End Property

        ''' <summary>
        ''' Locked and Hidden are kept on this Range object rather than on the cells, and each
        ''' lookup makes a new Range, so a value set here is lost on the next lookup, unlike Excel.
        ''' </summary>
        Public Property Locked As Boolean = True
        Public Property Hidden As Boolean = False

        Public ReadOnly Property Font As Font
            Get
                ' Font, Interior and Borders are the first cell's only, so a format set through
                ' them changes that one cell, where Excel changes every cell of the range.
                Return First.Font
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return First.Interior
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return First.Borders
            End Get
        End Property

        Public ReadOnly Property HorizontalAlignment As Integer
            Get
                Return First.HorizontalAlignment
            End Get
        End Property

        Public ReadOnly Property VerticalAlignment As Integer
            Get
                Return First.VerticalAlignment
            End Get
        End Property

        ''' <summary>Excel's Replace: with LookAt 2 (part) What is replaced inside the text; with 1 (whole)
        ''' only cells equal to What. An empty What fills the empty cells.</summary>
        Public Function Replace(What As Object, Replacement As Object, Optional LookAt As Object = 2, Optional SearchOrder As Object = Nothing,
                                Optional MatchCase As Object = False, Optional MatchByte As Object = Nothing,
                                Optional SearchFormat As Object = Nothing, Optional ReplaceFormat As Object = Nothing) As Boolean
            Dim find = CStr(What), replaceBy = CStr(Replacement)
            Dim comparison = If(CBool(If(MatchCase, False)), StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            For Each cell In EachCell()
                Dim text = cell.Text
                If find = "" Then
                    If text = "" Then cell.Value = replaceBy
                ElseIf CInt(If(LookAt, 2)) = 1 Then
                    If String.Equals(text, find, comparison) Then cell.Value = replaceBy
                ElseIf text.IndexOf(find, comparison) >= 0 Then
                    ' The result is stored as text, so a number whose digits are replaced stays a
                    ' string, while Excel re-enters the new text and keeps a number as a number.
                    Dim changed = Strings.Replace(text, find, replaceBy, Compare:=If(comparison = StringComparison.Ordinal, CompareMethod.Binary, CompareMethod.Text))
                    cell.Value = If(changed, "")
                End If
            Next
            Return True
        End Function

        Public Overrides Function ToString() As String
            Return Text
        End Function

        ''' <summary>An empty cell reads as an empty text, as COM's Empty does in a text context.</summary>
        Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            If First.Value Is Nothing Then Return TypeCode.String
            Return Convert.GetTypeCode(First.Value)
        End Function

        Private Function ToBoolean(provider As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return Convert.ToBoolean(First.Value, provider)
        End Function
        Private Function ToChar(provider As IFormatProvider) As Char Implements IConvertible.ToChar
            Return Convert.ToChar(First.Value, provider)
        End Function
        Private Function ToSByte(provider As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return Convert.ToSByte(First.Value, provider)
        End Function
        Private Function ToByte(provider As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return Convert.ToByte(First.Value, provider)
        End Function
        Private Function ToInt16(provider As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return Convert.ToInt16(First.Value, provider)
        End Function
        Private Function ToUInt16(provider As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return Convert.ToUInt16(First.Value, provider)
        End Function
        Private Function ToInt32(provider As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return Convert.ToInt32(First.Value, provider)
        End Function
        Private Function ToUInt32(provider As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return Convert.ToUInt32(First.Value, provider)
        End Function
        Private Function ToInt64(provider As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return Convert.ToInt64(First.Value, provider)
        End Function
        Private Function ToUInt64(provider As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return Convert.ToUInt64(First.Value, provider)
        End Function
        Private Function ToSingle(provider As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return Convert.ToSingle(First.Value, provider)
        End Function
        Private Function ToDouble(provider As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return Convert.ToDouble(First.Value, provider)
        End Function
        Private Function ToDecimal(provider As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return Convert.ToDecimal(First.Value, provider)
        End Function
        Private Function ToDateTime(provider As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return Convert.ToDateTime(First.Value, provider)
        End Function
        Private Function ToStringWith(provider As IFormatProvider) As String Implements IConvertible.ToString
            Return Text
        End Function
        Private Function ToType(conversionType As Type, provider As IFormatProvider) As Object Implements IConvertible.ToType
            Return Convert.ChangeType(First.Value, conversionType, provider)
        End Function
    End Class
End Namespace
