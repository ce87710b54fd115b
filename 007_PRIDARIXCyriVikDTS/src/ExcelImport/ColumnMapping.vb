' Maps one worksheet column and reads its cells through the inherited GetValue. Spalte takes the
' column letters, ColumnIdx stores them as a zero-based index, and StandardWert fills in for empty
' cells.
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace  ExcelImport
<Serializable()> _
Public Class ColumnMapping
    Inherits BaseMapping


#Region " CellDaten Basis "

    ''' <summary>
    ''' Converts through ImportHelper, so "C" stores 2 and an invalid name stores -1.
    ''' </summary>
    Public Property Spalte() As String
        Get
            Return ImportHelper.GetColumnName(ColumnIdx)
        End Get
        Set(ByVal value As String)
            ColumnIdx = ImportHelper.GetColumnIndex(value)
        End Set
    End Property

    Public Property StandardWert() As String

    Friend Property ColumnIdx As Integer

    Public Function GetExcelValue(worksheet As Object, rowIndex As Integer) As String
        ValidationHelper.CheckObjectIsNotNull(worksheet, "worksheet")

        Dim value As String = MyBase.GetValue(worksheet, rowIndex, Me.ColumnIdx)
        ' An empty cell gives StandardWert. If that is Nothing too, the result is an empty string,
        ' so the function never returns Nothing.
        If String.IsNullOrEmpty(value) Then value = StandardWert
        If value Is Nothing Then value = String.Empty
        Return value
    End Function

    ''' <summary>
    ''' Keys are the row indexes, and both ends are inclusive. A start above the end gives an empty
    ''' dictionary.
    ''' </summary>
    Public Function GetExcelValueRange(worksheet As Object, startRowIndex As Integer, endRowIndex As Integer) As Dictionary(Of Integer, String)
        Dim result As New Dictionary(Of Integer, String)
        For rowIdx As Integer = startRowIndex To endRowIndex
            result.Add(rowIdx, GetExcelValue(worksheet, rowIdx))
        Next
        Return result
    End Function

#End Region
End Class
End Namespace
