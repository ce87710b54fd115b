Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace ExcelImport
''' <summary>
''' Maps one field to a single worksheet cell, given by its name such as "B3".
''' </summary>
<Serializable()> _
Public Class CellMapping
    Inherits BaseMapping

    ''' <summary>
    ''' Cell name form of ColumnIdx and RowIdx: "B3" sets column 1 and row 2. A name that cannot be
    ''' split leaves both at -1.
    ''' </summary>
    Public Property Zelle() As String
        Get
            Return ImportHelper.GetCellName(ColumnIdx, RowIdx)
        End Get
        Set(ByVal value As String)
            ImportHelper.SplitCellName(value, ColumnIdx, RowIdx)
        End Set
    End Property

    Public Property StandardWert() As String

    Friend ColumnIdx As Integer = -1
    Friend RowIdx As Integer = -1

    ''' <summary>
    ''' An empty cell falls back to StandardWert, and then to String.Empty.
    ''' </summary>
    Public Function GetExcelValue(worksheet As Object) As String
        ValidationHelper.CheckObjectIsNotNull(worksheet, "worksheet")

        Dim value As String = MyBase.GetValue(worksheet, RowIdx, ColumnIdx)
        If String.IsNullOrEmpty(value) Then value = StandardWert
        If value Is Nothing Then value = String.Empty
        Return value
    End Function
End Class
End Namespace
