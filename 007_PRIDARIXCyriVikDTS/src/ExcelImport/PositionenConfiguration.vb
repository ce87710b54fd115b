Imports PRIDARIX.CyriVik.Common.Exceptions

Namespace  ExcelImport
''' <summary>
''' Maps each position field to a worksheet column. The row comes from the caller, so one
''' configuration reads every position row.
''' </summary>
<Serializable()> _
Public Class PositionenConfiguration
    ''' <summary>
    ''' Keeps one column mapping per position field in a single dictionary, and each typed property
    ''' reads or writes the entry for its own field. CheckWorkbookFormat, ColumnIdx, GetMinColumnIdx
    ''' and GetExcelValues all loop over or look up that same dictionary, so they see exactly the
    ''' fields assigned so far through the properties. The mappings must therefore be assigned
    ''' before the caption row is checked or any row is read. IsValid only counts the entries.
    ''' </summary>
    Private Property AllColumns As New Dictionary(Of PositionColumnNames, CompareColumnMapping)

    Public Property PosNummer As CompareColumnMapping
        Get
            ' An unassigned column reads as Nothing rather than throwing KeyNotFoundException.
            If Not AllColumns.ContainsKey(PositionColumnNames.PosNummer) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.PosNummer)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            ' Adds or replaces the column for this field.
            AllColumns.Item(PositionColumnNames.PosNummer) = value
        End Set
    End Property

    ''' <summary>
    ''' The remaining field properties follow the PosNummer pattern, each bound to its own
    ''' PositionColumnNames key, so a new field needs a new enum member and a property copied from
    ''' this one.
    ''' </summary>
    Public Property Bezeichnung1 As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.Bezeichnung1) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.Bezeichnung1)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            ' The setter stores whatever value it is given, Nothing included. The key then exists,
            ' so the field still counts toward IsValid and is visited by every loop below.
            AllColumns.Item(PositionColumnNames.Bezeichnung1) = value
        End Set
    End Property

    Public Property Bezeichnung2 As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.Bezeichnung2) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.Bezeichnung2)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            AllColumns.Item(PositionColumnNames.Bezeichnung2) = value
        End Set
    End Property

    Public Property SPos As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.SPos) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.SPos)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            AllColumns.Item(PositionColumnNames.SPos) = value
        End Set
    End Property

    Public Property Sobez As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.Sobez) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.Sobez)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            AllColumns.Item(PositionColumnNames.Sobez) = value
        End Set
    End Property

    Public Property AnzahlZ As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.AnzahlZ) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.AnzahlZ)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            AllColumns.Item(PositionColumnNames.AnzahlZ) = value
        End Set
    End Property

    Public Property AnzahlS As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.AnzahlS) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.AnzahlS)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            AllColumns.Item(PositionColumnNames.AnzahlS) = value
        End Set
    End Property

    Public Property ArtikelNr As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.ArtikelNr) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.ArtikelNr)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            AllColumns.Item(PositionColumnNames.ArtikelNr) = value
        End Set
    End Property

    Public Property Oberflaeche As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.Oberflaeche) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.Oberflaeche)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            AllColumns.Item(PositionColumnNames.Oberflaeche) = value
        End Set
    End Property

    Public Property LaengeA As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.LaengeA) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.LaengeA)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            AllColumns.Item(PositionColumnNames.LaengeA) = value
        End Set
    End Property

    Public Property LaengeB As CompareColumnMapping
        Get
            If Not AllColumns.ContainsKey(PositionColumnNames.LaengeB) Then
                Return Nothing
            Else
                Return AllColumns.Item(PositionColumnNames.LaengeB)
            End If
        End Get
        Set(ByVal value As CompareColumnMapping)
            AllColumns.Item(PositionColumnNames.LaengeB) = value
        End Set
    End Property

    ''' <summary>
    ''' True as soon as at least one column is configured. Which columns are present is not checked.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            ' For example, a configuration with only LaengeB assigned has Count 1 and reads as
            ' valid, even though PosNummer and ArtikelNr are unset.
            Return 0 < AllColumns.Count
        End Get
    End Property

    ''' <summary>
    ''' Every configured column must match its configuration in the caption row. The first mismatch
    ''' throws UnknownFormatException, and the message carries that column's zero-based index.
    ''' </summary>
    Friend Sub CheckWorkbookFormat(worksheet As Object, captionRowIdx As Integer)
        ' Each configured mapping checks itself against the caption row, the same worksheet and
        ' row index for all of them, and no other columns are checked.
        For Each columnKeyValue In AllColumns
            ' The loop stops at the first failing mapping in dictionary enumeration order. When
            ' several columns are wrong, only one index is reported.
            If Not columnKeyValue.Value.ValueContainsConfiguration(worksheet, captionRowIdx) Then
                ' The index in the message is the mapping's own ColumnIdx, not the field name, so
                ' the message points at a worksheet column.
                Throw New UnknownFormatException("Wrong column name (" & columnKeyValue.Value.ColumnIdx.ToString() & ").")
            End If
        Next
    End Sub

    Friend Function ColumnIdx(columnName As PositionColumnNames) As Integer
        ' Returns -1 for a field with no configured column, the same error value ImportHelper
        ' uses.
        If Not AllColumns.ContainsKey(columnName) Then Return -1
        ' A configured field returns the index stored in its mapping unchanged.
        Return AllColumns.Item(columnName).ColumnIdx
    End Function

    ''' <summary>
    ''' Gives the smallest worksheet column index among all configured fields, or -1 when none is
    ''' configured.
    ''' </summary>
    Friend Function GetMinColumnIdx() As Integer
        Dim minIdx As Integer = -1
        For Each column In AllColumns.Values
            ' The -1 start value marks that no column has been seen yet, so the first mapping's
            ' index is taken as is. Comparing against -1 with Math.Min would always keep -1.
            If minIdx = -1 Then
                minIdx = column.ColumnIdx
            Else
                ' Tracing columns 4, 2 and 7 in that order: minIdx becomes 4, then Min(4, 2) = 2,
                ' then Min(2, 7) stays 2.
                minIdx = Math.Min(minIdx, column.ColumnIdx)
            End If
        Next
        Return minIdx
    End Function

    ''' <summary>
    ''' Reads one spreadsheet row. The result holds only the configured fields, keyed by field.
    ''' </summary>
    Public Function GetExcelValues(worksheet As Object, rowIdx As Integer) As PositionContent
        ' A fresh content object is built per call, so results from different rows do not share
        ' state.
        Dim content As New PositionContent()
        ' Only fields present in the dictionary are read. An unassigned field is absent from the
        ' result rather than stored as an empty value, so callers must check for the key.
        For Each columnKeyValue In AllColumns
            ' Every field is read from the same rowIdx, while each mapping supplies its own
            ' column. Keys come from the dictionary and are therefore unique, so Add never sees a
            ' duplicate field.
            content.Add(columnKeyValue.Key, columnKeyValue.Value.GetExcelValue(worksheet, rowIdx))
        Next
        Return content
    End Function
End Class
End Namespace
