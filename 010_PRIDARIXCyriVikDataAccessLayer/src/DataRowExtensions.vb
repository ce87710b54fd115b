Imports System.Runtime.CompilerServices

''' <summary>
''' Row helpers that every typed DataSet of this part uses.
''' </summary>
Public Module DataRowExtensions

    ''' <summary>
    ''' True for a row that exists and is neither deleted nor detached, so its current values can
    ''' be read.
    ''' </summary>
    <Extension()>
    Public Function IsValid(ByVal row As DataRow) As Boolean
        Return row IsNot Nothing AndAlso row.RowState <> DataRowState.Deleted AndAlso row.RowState <> DataRowState.Detached
    End Function

    ''' <summary>
    ''' Deletes the row unless it is already deleted or not in a table, where Delete would fail.
    ''' </summary>
    <Extension()>
    Public Sub SaveDelete(ByVal row As DataRow)
        If IsValid(row) Then row.Delete()
    End Sub

    ''' <summary>
    ''' True when the row was added, changed or deleted since the last AcceptChanges.
    ''' </summary>
    <Extension()>
    Public Function HasChanges(ByVal row As DataRow) As Boolean
        Return row.RowState <> DataRowState.Unchanged
    End Function

    ''' <summary>
    ''' A new, detached row of <paramref name="targetTable"/> (of the row's own table when Nothing)
    ''' holding the values of the columns of the same name. Read-only and computed columns are
    ''' left to the target.
    ''' </summary>
    <Extension()>
    Public Function CopyRow(ByVal row As DataRow, ByVal targetTable As DataTable) As DataRow
        If targetTable Is Nothing Then targetTable = row.Table
        Dim result As DataRow = targetTable.NewRow()
        For Each column As DataColumn In targetTable.Columns
            If Not column.ReadOnly AndAlso String.IsNullOrEmpty(column.Expression) AndAlso row.Table.Columns.Contains(column.ColumnName) Then
                result(column) = row(column.ColumnName)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' True when both rows hold the same value in <paramref name="columnName"/>.
    ''' </summary>
    <Extension()>
    Public Function HasEqualContent(ByVal row As DataRow, ByVal other As DataRow, ByVal columnName As String) As Boolean
        Return Object.Equals(row(columnName), other(columnName))
    End Function

End Module
