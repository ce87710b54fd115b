Imports System.Runtime.CompilerServices

''' <summary>
''' Table helpers that the typed DataSets and the managers of this part use.
''' </summary>
Public Module DataTableExtensions

    ''' <summary>
    ''' The largest value of the column, among the rows whose filter column equals (or, for a list,
    ''' is in) <paramref name="filterColumnValue"/> when one is given; Nothing for no rows. The
    ''' filter value is put into the filter as it is, so strings must come quoted.
    ''' </summary>
    <Extension()>
    Public Function FindMaxValue(ByVal table As DataTable, ByVal columnIndex As Integer, ByVal filterColumnIndex As Integer, ByVal filterColumnValue As Object, ByVal filterIsList As Boolean) As Object
        If table Is Nothing Then Throw New ArgumentNullException("table")
        If columnIndex < 0 OrElse columnIndex > table.Columns.Count - 1 Then
            Throw New IndexOutOfRangeException("columnIndex")
        End If

        Dim filter As String = Nothing
        If filterColumnValue IsNot Nothing Then
            If filterColumnIndex < 0 OrElse filterColumnIndex > table.Columns.Count - 1 Then
                Throw New IndexOutOfRangeException("filterColumnIndex")
            End If
            filter = String.Format(If(filterIsList, "({0} IN ({1}))", "({0} = {1})"), table.Columns(filterColumnIndex).ColumnName, filterColumnValue)
        End If

        Dim maxValue As Object = table.Compute(String.Format("MAX({0})", table.Columns(columnIndex).ColumnName), filter)
        If TypeOf maxValue Is DBNull Then Return Nothing
        Return maxValue
    End Function

    ''' <summary>
    ''' "SELECT [col], ... FROM [dbo].[table]" over the table's stored (not computed) columns.
    ''' </summary>
    <Extension()>
    Public Function GetDefaultSelectString(ByVal table As DataTable) As String
        Dim columns = table.Columns.Cast(Of DataColumn)().Where(Function(c) String.IsNullOrEmpty(c.Expression)).Select(Function(c) "[" & c.ColumnName & "]")
        Return String.Format("SELECT {0} FROM [dbo].[{1}]", String.Join(", ", columns), table.TableName)
    End Function

    ''' <summary>
    ''' Copies every row of <paramref name="source"/> into the table, keeping values and row state.
    ''' </summary>
    <Extension()>
    Public Sub AddRange(ByVal table As DataTable, ByVal source As DataTable)
        For Each row As DataRow In source.Rows
            table.ImportRow(row)
        Next
    End Sub

End Module
