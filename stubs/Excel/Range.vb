' Stand-in for Microsoft Excel's Range, Interior and cell-comment handling (see Application.vb).
' A range is a rectangle of one-based rows and columns on a ClosedXML worksheet. Value reads and
' writes what Excel would: Double for numbers, String, Boolean, Date, Nothing for an empty cell,
' and a one-based two-dimensional array for a range of several cells.
Imports System.Globalization
Imports ClosedXML.Excel

Public Class Range
    Private Const XlByRows As Integer = 1
    Private Const XlByColumns As Integer = 2
    Private Const XlPrevious As Integer = 2
    Private Const XlWhole As Integer = 1

    Private ReadOnly _worksheet As Worksheet
    Private ReadOnly _row1, _column1, _row2, _column2 As Integer

    Friend Sub New(worksheet As Worksheet, row1 As Integer, column1 As Integer, row2 As Integer, column2 As Integer)
        _worksheet = worksheet
        _row1 = Math.Min(row1, row2)
        _row2 = Math.Max(row1, row2)
        _column1 = Math.Min(column1, column2)
        _column2 = Math.Max(column1, column2)
    End Sub

    Public ReadOnly Property Worksheet As Worksheet
        Get
            Return _worksheet
        End Get
    End Property

    Public ReadOnly Property Row As Integer
        Get
            Return _row1
        End Get
    End Property

    Public ReadOnly Property Column As Integer
        Get
            Return _column1
        End Get
    End Property

    ''' <summary>The cell at a row and column counted from this range's top-left cell (one-based).</summary>
    Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
        Get
            Dim r As Integer = CInt(RowIndex)
            Dim c As Integer
            If ColumnIndex Is Nothing Then
                ' A single index counts along the rows of the range.
                Dim width As Integer = _column2 - _column1 + 1
                c = (r - 1) Mod width + 1
                r = (r - 1) \ width + 1
            Else
                c = CInt(ColumnIndex)
            End If
            Dim row As Integer = _row1 + r - 1
            Dim column As Integer = _column1 + c - 1
            Return New Range(_worksheet, row, column, row, column)
        End Get
    End Property

    Public ReadOnly Property Cells As Range
        Get
            Return Me
        End Get
    End Property

    ''' <summary>A range given by an address relative to this range ("B3", "A1:D9"), or by two corner cells.</summary>
    Public Function Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        Dim first As Range = ToRange(Cell1)
        If Cell2 Is Nothing Then Return first
        Dim second As Range = ToRange(Cell2)
        Return New Range(_worksheet, Math.Min(first._row1, second._row1), Math.Min(first._column1, second._column1),
                         Math.Max(first._row2, second._row2), Math.Max(first._column2, second._column2))
    End Function

    Private Function ToRange(cell As Object) As Range
        Dim given As Range = TryCast(cell, Range)
        If given IsNot Nothing Then Return given
        Dim address As IXLRangeAddress = _worksheet.Sheet.Range(CStr(cell).Replace("$", "")).RangeAddress
        Return New Range(_worksheet, _row1 + address.FirstAddress.RowNumber - 1, _column1 + address.FirstAddress.ColumnNumber - 1,
                         _row1 + address.LastAddress.RowNumber - 1, _column1 + address.LastAddress.ColumnNumber - 1)
    End Function

    Private ReadOnly Property IsSingleCell As Boolean
        Get
            Return _row1 = _row2 AndAlso _column1 = _column2
        End Get
    End Property

    Private Function XLRange() As IXLRange
        Return _worksheet.Sheet.Range(_row1, _column1, _row2, _column2)
    End Function

    Private Function UsedCells() As IEnumerable(Of IXLCell)
        Return XLRange().CellsUsed(XLCellsUsedOptions.Contents).Where(Function(c) Not c.Value.IsBlank)
    End Function

    Public Property Value As Object
        Get
            If IsSingleCell Then Return ToObject(_worksheet.Sheet.Cell(_row1, _column1).Value)
            Dim values As Array = Array.CreateInstance(GetType(Object), New Integer() {_row2 - _row1 + 1, _column2 - _column1 + 1}, New Integer() {1, 1})
            For Each cell As IXLCell In UsedCells()
                values.SetValue(ToObject(cell.Value), cell.Address.RowNumber - _row1 + 1, cell.Address.ColumnNumber - _column1 + 1)
            Next
            Return values
        End Get
        Set(value As Object)
            For Each cell As IXLCell In XLRange().Cells()
                cell.Value = ToCellValue(value)
            Next
        End Set
    End Property

    Private Shared Function ToObject(value As XLCellValue) As Object
        Select Case value.Type
            Case XLDataType.Blank
                Return Nothing
            Case XLDataType.Boolean
                Return value.GetBoolean()
            Case XLDataType.Number
                Return value.GetNumber()
            Case XLDataType.DateTime
                Return value.GetDateTime()
            Case XLDataType.TimeSpan
                Return value.GetUnifiedNumber()
            Case Else
                Return value.ToString(CultureInfo.CurrentCulture)
        End Select
    End Function

    ''' <summary>
    ''' As Excel does for a cell of the General format, text that reads as a number is stored as a
    ''' number; text that would change by it (leading zeros, trailing decimal zeros) stays text.
    ''' </summary>
    Private Shared Function ToCellValue(value As Object) As XLCellValue
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return Blank.Value
        If TypeOf value Is String Then
            Dim text As String = CStr(value)
            ' A workbook's cell can't hold a NUL character: the text is kept up to it (a lone NUL
            ' makes an empty cell).
            If text.IndexOf(ControlChars.NullChar) >= 0 Then text = text.Substring(0, text.IndexOf(ControlChars.NullChar))
            If text.Length = 0 Then Return Blank.Value
            Dim number As Double
            If Double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, number) AndAlso
               number.ToString(CultureInfo.CurrentCulture) = text Then
                Return number
            End If
            Return text
        End If
        Return XLCellValue.FromObject(value, CultureInfo.CurrentCulture)
    End Function

    Public ReadOnly Property Interior As Interior
        Get
            Return New Interior(XLRange())
        End Get
    End Property

    ''' <summary>Gives the top-left cell a comment; a cell that has one already fails.</summary>
    Public Sub AddComment(Optional Text As Object = Nothing)
        Dim cell As IXLCell = _worksheet.Sheet.Cell(_row1, _column1)
        If cell.HasComment Then Throw New InvalidOperationException("The cell already has a comment.")
        cell.CreateComment().AddText(If(Text Is Nothing, String.Empty, Text.ToString()))
    End Sub

    Public Sub ClearComments()
        XLRange().Clear(XLClearOptions.Comments)
    End Sub

    ''' <summary>
    ''' The next cell after After (or, with SearchDirection xlPrevious, the one before it) whose text
    ''' fits What, in the order of SearchOrder, wrapping round the range; Nothing when none fits.
    ''' What may hold the wildcards * and ?; by default a part of the text fits, case aside.
    ''' </summary>
    Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing,
                         Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing,
                         Optional SearchDirection As Object = Nothing, Optional MatchCase As Object = Nothing) As Range
        Dim byColumns As Boolean = SearchOrder IsNot Nothing AndAlso CInt(SearchOrder) = XlByColumns
        Dim backwards As Boolean = SearchDirection IsNot Nothing AndAlso CInt(SearchDirection) = XlPrevious
        Dim caseSensitive As Boolean = MatchCase IsNot Nothing AndAlso CBool(MatchCase)
        Dim pattern As String = CStr(What)
        If LookAt Is Nothing OrElse CInt(LookAt) <> XlWhole Then pattern = "*" & pattern & "*"
        If Not caseSensitive Then pattern = pattern.ToUpperInvariant()

        Dim start As Range = If(TryCast(After, Range), Me.Item(1, 1))
        Dim startKey As Long = OrderKey(start._row1, start._column1, byColumns)

        Dim found As IXLCell = Nothing
        Dim foundKey As Long
        Dim wrapped As IXLCell = Nothing
        Dim wrappedKey As Long
        For Each cell As IXLCell In UsedCells()
            Dim text As String = cell.Value.ToString(CultureInfo.CurrentCulture)
            If Not caseSensitive Then text = text.ToUpperInvariant()
            If Not text Like pattern Then Continue For
            Dim key As Long = OrderKey(cell.Address.RowNumber, cell.Address.ColumnNumber, byColumns)
            ' Ahead of the start in the search direction: the nearest one wins. Else the farthest
            ' one behind it is where the search arrives after wrapping round.
            Dim ahead As Boolean = If(backwards, key < startKey, key > startKey)
            If ahead Then
                If found Is Nothing OrElse If(backwards, key > foundKey, key < foundKey) Then found = cell : foundKey = key
            ElseIf wrapped Is Nothing OrElse If(backwards, key > wrappedKey, key < wrappedKey) Then
                wrapped = cell : wrappedKey = key
            End If
        Next
        If found Is Nothing Then found = wrapped
        If found Is Nothing Then Return Nothing
        Return New Range(_worksheet, found.Address.RowNumber, found.Address.ColumnNumber, found.Address.RowNumber, found.Address.ColumnNumber)
    End Function

    Private Shared Function OrderKey(row As Integer, column As Integer, byColumns As Boolean) As Long
        If byColumns Then Return CLng(column) * 2000000L + row
        Return CLng(row) * 20000L + column
    End Function
End Class

Public Class Interior
    Private ReadOnly _range As IXLRange

    Friend Sub New(range As IXLRange)
        _range = range
    End Sub

    ''' <summary>The fill colour, given as a Color or as Excel's number (red + green * 256 + blue * 65536).</summary>
    Public WriteOnly Property Color As Object
        Set(value As Object)
            Dim c As Drawing.Color
            If TypeOf value Is Drawing.Color Then
                c = DirectCast(value, Drawing.Color)
            Else
                Dim n As Integer = CInt(value)
                c = Drawing.Color.FromArgb(n And &HFF, (n >> 8) And &HFF, (n >> 16) And &HFF)
            End If
            _range.Style.Fill.PatternType = XLFillPatternValues.Solid
            _range.Style.Fill.BackgroundColor = XLColor.FromColor(c)
        End Set
    End Property

    ''' <summary>A colour of Excel's palette; 0 or xlNone (-4142) takes the fill away.</summary>
    Public WriteOnly Property ColorIndex As Object
        Set(value As Object)
            Dim index As Integer = CInt(value)
            If index = 0 OrElse index = -4142 Then
                _range.Style.Fill.PatternType = XLFillPatternValues.None
            Else
                _range.Style.Fill.PatternType = XLFillPatternValues.Solid
                _range.Style.Fill.BackgroundColor = XLColor.FromIndex(index)
            End If
        End Set
    End Property
End Class
