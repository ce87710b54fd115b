' Holds four named cell mappings for an order header in one dictionary keyed by
' OrderHeadCellNames, and reads them into an OrderHeadContent. Each property getter returns
' Nothing until its setter has run. GetExcelValues visits only the cells that were assigned, so
' unassigned fields are absent from the result.
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace  ExcelImport
<Serializable()> _
Public Class OrderHeadConfiguration
    ''' <summary>
    ''' This is the single store behind all four properties, and each setter replaces the entry for
    ''' its key.
    ''' </summary>
    Private Property AllCells As New Dictionary(Of OrderHeadCellNames, CellMapping)

    Public Property Kundennummer As CellMapping
        Get
            If AllCells.ContainsKey(OrderHeadCellNames.Kundennummer) Then
                Return AllCells.Item(OrderHeadCellNames.Kundennummer)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As CellMapping)
            AllCells.Item(OrderHeadCellNames.Kundennummer) = value
        End Set
    End Property

    Public Property Kommission As CellMapping
        Get
            If AllCells.ContainsKey(OrderHeadCellNames.Kommission) Then
                Return AllCells.Item(OrderHeadCellNames.Kommission)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As CellMapping)
            AllCells.Item(OrderHeadCellNames.Kommission) = value
        End Set
    End Property

    Public Property Liefertermin As CellMapping
        Get
            If AllCells.ContainsKey(OrderHeadCellNames.Liefertermin) Then
                Return AllCells.Item(OrderHeadCellNames.Liefertermin)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As CellMapping)
            AllCells.Item(OrderHeadCellNames.Liefertermin) = value
        End Set
    End Property

    Public Property Hinweisfeld As CellMapping
        Get
            If AllCells.ContainsKey(OrderHeadCellNames.Hinweisfeld) Then
                Return AllCells.Item(OrderHeadCellNames.Hinweisfeld)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As CellMapping)
            AllCells.Item(OrderHeadCellNames.Hinweisfeld) = value
        End Set
    End Property

    ''' <summary>
    ''' The keys come from a dictionary, so Add never meets a duplicate. Each CellMapping receives
    ''' the worksheet unchanged.
    ''' </summary>
    Friend Function GetExcelValues(worksheet As Object) As OrderHeadContent
        Dim content As New OrderHeadContent()
        For Each cellKeyValue In AllCells
            content.Add(cellKeyValue.Key, cellKeyValue.Value.GetExcelValue(worksheet))
        Next
        Return content
    End Function
End Class

Public Class OrderHeadContent
    Inherits Dictionary(Of OrderHeadCellNames, String)

    ''' <summary>
    ''' Fields that were not mapped read as an empty string instead of throwing
    ''' KeyNotFoundException.
    ''' </summary>
    Default Public Overloads Property Item(key As OrderHeadCellNames) As String
        Get
            If Not ContainsKey(key) Then Return String.Empty
            Return MyBase.Item(key)
        End Get
        Set(value As String)
            MyBase.Item(key) = value
        End Set
    End Property

End Class
End Namespace
