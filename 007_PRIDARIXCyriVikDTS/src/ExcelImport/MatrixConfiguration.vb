' Reads a function matrix from a worksheet, with FunktionenStart marking its top-left cell. Each
' column from there to the last found cell yields closure data through Schliessungen. Each row
' yields position data through Positionen. Single-character cells become function letters, keyed
' by their column and row offsets. The result and the last cell are cached after the first read.
' ReleaseAllObjects frees the held sheet object and clears both caches, so the next read starts
' over.
Imports PRIDARIX.CyriVik.Common
Imports System.Drawing
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace  ExcelImport
<Serializable()> _
Public Class MatrixConfiguration
    Inherits ExcelProxy

#Region " Konfiguration "

    Public Property FunktionenStart As CellMapping

#Region " NEU 03.2009 "

    Public Property TitelZeile As String

    Public Property Positionen As PositionenConfiguration

    Public Property Schliessungen As ClosureConfiguration

#End Region

    ''' <summary>
    ''' Gives the caption row. When TitelZeile is set it is parsed as a one-based row, so "3" gives
    ''' 2. Otherwise the row directly above FunktionenStart is used.
    ''' </summary>
    Public ReadOnly Property CaptionRowIndex As Integer
        Get
            If String.IsNullOrEmpty(Me.TitelZeile) Then
                Return Me.FunktionenStart.RowIdx - 1
            Else
                Return ImportHelper.GetRowIndex(Me.TitelZeile)
            End If
        End Get
    End Property

    ''' <summary>
    ''' True only when FunktionenStart is set and Positionen and Schliessungen both exist and report
    ''' themselves valid.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            If FunktionenStart Is Nothing Then Return False
            If Positionen Is Nothing OrElse Not Positionen.IsValid Then Return False
            If Schliessungen Is Nothing OrElse Not Schliessungen.IsValid Then Return False
            Return True
        End Get
    End Property

#End Region

#Region " Private cached Properties "

    ''' <summary>
    ''' These caches are filled lazily and cleared only by ReleaseAllObjects.
    ''' </summary>
    Private _lastCell As Nullable(Of Point)
    Private _schliessplanSheetObject As Object
    Private _matrixContent As MatrixContent

    ''' <summary>
    ''' Searches the sheet held in _schliessplanSheetObject. The search starts at FunktionenStart's
    ''' row and at whichever is further left of FunktionenStart's column and Positionen's smallest
    ''' column. It is bounded by row 65535 and column MAX_COLUMNS_COUNT - 1, and the result is
    ''' computed once.
    ''' </summary>
    Private ReadOnly Property LastCell As Point
        Get
            If Not _lastCell.HasValue Then
                _lastCell = MyBase.FindLastCellAddress(_schliessplanSheetObject, FunktionenStart.RowIdx, Math.Min(FunktionenStart.ColumnIdx, Positionen.GetMinColumnIdx), 65535, MatrixConfiguration.MAX_COLUMNS_COUNT - 1, Nothing)
            End If
            Return _lastCell.Value
        End Get
    End Property
#End Region

#Region " Excel "

    Public Sub CheckWorkbookFormat(worksheet As Object)
        ' Positionen performs the check against CaptionRowIndex.
        Me.Positionen.CheckWorkbookFormat(worksheet, CaptionRowIndex)
    End Sub

    ''' <summary>
    ''' Once _matrixContent exists it is returned unchanged, even for a different worksheet, until
    ''' ReleaseAllObjects runs.
    ''' </summary>
    Public Function GetExcelValues(worksheet As Object) As MatrixContent
        If _matrixContent Is Nothing Then
            _matrixContent = New MatrixContent()

            'Schließungen
            For columnIdx As Integer = FunktionenStart.ColumnIdx To LastCell.X
                ' Keys are offsets from FunktionenStart. With the start at column 3, row 4, the
                ' cell at column 5, row 6 lands at closure 2, row key 2.
                Dim closureIdx = columnIdx - FunktionenStart.ColumnIdx
                _matrixContent.Closures.Add(closureIdx, Schliessungen.GetExcelValues(worksheet, columnIdx))

                'Positionen, Funktionen
                For rowIdx As Integer = FunktionenStart.RowIdx To LastCell.Y
                    Dim rowKey As Integer = rowIdx - FunktionenStart.RowIdx

                    ' Each row's position data is read only during the first column pass, because
                    ' later columns find the key already present.
                    If Not _matrixContent.Positions.ContainsKey(rowKey) Then
                        _matrixContent.Positions.Add(rowKey, Positionen.GetExcelValues(worksheet, rowIdx))
                    End If

                    Dim val As String = MyBase.GetValue(worksheet, rowIdx, columnIdx)
                    If Not String.IsNullOrEmpty(val) Then
                        ' A lone space or dot counts as an empty cell, so no function is stored
                        ' for it.
                        If val = " " OrElse val = "." Then
                            val = String.Empty
                        End If

                        ' Only one-character values become functions, upper-cased: "x" stores 'X'.
                        ' A value such as "xx" is ignored, and that cell reads as Char.MinValue.
                        If Not String.IsNullOrEmpty(val) AndAlso val.Length = 1 Then
                            Dim funk As Char = val.ToUpper()(0)
                            _matrixContent.Functions(closureIdx, rowKey) = funk
                        End If
                    End If
                Next
            Next
        End If
        Return _matrixContent
    End Function

    ''' <summary>
    ''' Resetting _lastCell and _matrixContent makes the next LastCell and GetExcelValues read the
    ''' sheet again.
    ''' </summary>
    Public Sub ReleaseAllObjects()
        MyBase.ReleaseComObject(_schliessplanSheetObject)
        _lastCell = Nothing
        _matrixContent = Nothing
    End Sub

#End Region

End Class


''' <summary>
''' Holds one read: Closures are keyed by column offset, Positions by row offset, and Functions by
''' column offset, then row offset.
''' </summary>
Public Class MatrixContent
    Public Property Closures As New ClosureCollection
    Public Property Functions As New FunctionMatrix
    Public Property Positions As New PositionenCollection
End Class

Public Class ClosureContent
    Public Property SPos As String
    Public Property Description As String
    Public Property Sobez As String
    Public Property SchlA As String
End Class

Public Class ClosureCollection
    Inherits Dictionary(Of Integer, ClosureContent)
    ''' <summary>
    ''' A missing key gives a fresh empty ClosureContent that is not added, so changes made to it
    ''' are lost.
    ''' </summary>
    Default Public Overloads Property Item(key As Integer) As ClosureContent
        Get
            If Not ContainsKey(key) Then Return New ClosureContent
            Return MyBase.Item(key)
        End Get
        Set(value As ClosureContent)
            MyBase.Item(key) = value
        End Set
    End Property
End Class

''' <summary>
''' The outer key is the closure (column) offset and the inner key is the row offset. Unknown pairs
''' read as Char.MinValue, and the setter creates the inner dictionary on demand.
''' </summary>
Public Class FunctionMatrix
    Inherits Dictionary(Of Integer, Dictionary(Of Integer, Char))

    Default Public Overloads Property Item(key1 As Integer, key2 As Integer) As Char
        Get
            If Not ContainsKey(key1) Then Return Char.MinValue
            If Not MyBase.Item(key1).ContainsKey(key2) Then Return Char.MinValue

            Return MyBase.Item(key1)(key2)
        End Get
        Set(value As Char)
            If Not ContainsKey(key1) Then Add(key1, New Dictionary(Of Integer, Char))
            MyBase.Item(key1)(key2) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the distinct function letters of one column in first-seen order. An unknown column
    ''' gives an empty list.
    ''' </summary>
    Public Function GetDistinctVerticalFunctions(columnIdx As Integer) As List(Of Char)
        Dim result As New List(Of Char)
        If MyBase.ContainsKey(columnIdx) Then
            For Each functionValue In MyBase.Item(columnIdx).Values
                If Not result.Contains(functionValue) Then result.Add(functionValue)
            Next
        End If
        Return result
    End Function
End Class

Public Class PositionContent
    Inherits Dictionary(Of PositionColumnNames, String)

    ''' <summary>
    ''' Unset position columns read as an empty string.
    ''' </summary>
    Default Public Overloads Property Item(key As PositionColumnNames) As String
        Get
            If Not ContainsKey(key) Then Return String.Empty
            Return MyBase.Item(key)
        End Get
        Set(value As String)
            MyBase.Item(key) = value
        End Set
    End Property
End Class

Public Class PositionenCollection
    Inherits Dictionary(Of Integer, PositionContent)

    ''' <summary>
    ''' A missing row gives a new empty PositionContent that is not stored.
    ''' </summary>
    Default Public Overloads Property Item(key As Integer) As PositionContent
        Get
            If Not ContainsKey(key) Then Return New PositionContent()
            Return MyBase.Item(key)
        End Get
        Set(value As PositionContent)
            MyBase.Item(key) = value
        End Set
    End Property
End Class

End Namespace
