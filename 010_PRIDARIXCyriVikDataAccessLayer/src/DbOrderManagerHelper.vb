Imports System.Data.SqlClient

''' <summary>
''' Provides helper methods to manipulate
''' data for the <see cref="DbOrderManager" />.
''' </summary>
Public Module DbOrderManagerHelper
	''' <summary>
	''' Tries to insert the specified data row without 
	''' throwing any exception.
	''' </summary>
	''' <param name="row">The data row to insert.</param>
	''' <param name="con">The <see cref="SqlConnection" /> to insert the data row on.</param>
	''' <returns>
	''' If no error occurred, <c>True</c> is returned,
	''' <c>False</c> otherwise.
	''' </returns>
	''' <seealso cref="InsertDataRow" />
	Public Function TryInsertDataRow(row As DataRow, con As SqlConnection) As Boolean
		' Any exception, including ArgumentNullException for a missing argument, becomes
		' False, so callers cannot tell an error from zero affected rows.
		Try
			Return InsertDataRow(row, con)
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Insers the specified data <paramref name="row" /> 
	''' on the specified <see cref="SqlConnection" />
	''' using the insert command of the <see cref="DbOrderManager" />.
	''' </summary>
	''' <param name="row">The data row to insert.</param>
	''' <param name="con">The <see cref="SqlConnection" /> to insert the data row on.</param>
	''' <returns>
	''' If the data row was successfully inserted,
	''' <c>True</c> is returned, <c>False</c> otherwise.
	''' </returns>
	Public Function InsertDataRow(row As DataRow, con As SqlConnection) As Boolean
		If row Is Nothing Then Throw New ArgumentNullException(NameOf(row))
		If con Is Nothing Then Throw New ArgumentNullException(NameOf(con))
		Dim cmd As SqlCommand = DbOrderManager.GetInsertCommand(row)
		cmd.Connection = con
		' Only a positive affected-row count counts as success; on zero the row keeps its
		' pending changes and False is returned.
		If DbManagerBase.ExecuteNonQuery(cmd, IsolationLevel.Serializable) > 0 Then
			' AcceptChanges runs only after the write, so the row's state matches the
			' database.
			row.AcceptChanges()
			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' Tries to Update the specified data row without 
	''' throwing any exception.
	''' </summary>
	''' <param name="row">The data row to Update.</param>
	''' <param name="con">The <see cref="SqlConnection" /> to Update the data row on.</param>
	''' <returns>
	''' If no error occurred, <c>True</c> is returned,
	''' <c>False</c> otherwise.
	''' </returns>
	''' <seealso cref="UpdateDataRow" />
	Public Function TryUpdateDataRow(row As DataRow, con As SqlConnection) As Boolean
		' As with TryInsertDataRow, every exception becomes False.
		Try
			Return UpdateDataRow(row, con)
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Updates the specified data <paramref name="row" /> 
	''' on the specified <see cref="SqlConnection" />
	''' using the update command of the <see cref="DbOrderManager" />.
	''' </summary>
	''' <param name="row">The data row to Update.</param>
	''' <param name="con">The <see cref="SqlConnection" /> to Update the data row on.</param>
	''' <returns>
	''' If the data row was successfully updated,
	''' <c>True</c> is returned, <c>False</c> otherwise.
	''' </returns>
	Public Function UpdateDataRow(row As DataRow, con As SqlConnection) As Boolean
		If row Is Nothing Then Throw New ArgumentNullException(NameOf(row))
		If con Is Nothing Then Throw New ArgumentNullException(NameOf(con))
		If Not row.HasChanges() Then Return True ' row has no changes - nothing to update
		Dim cmd As SqlCommand = DbOrderManager.GetUpdateCommand(row)
		If cmd Is Nothing Then Return False ' row has changes, but no update command - the update is not performed
		cmd.Connection = con
		' Zero affected rows returns False and leaves the changes pending for a later attempt.
		If DbManagerBase.ExecuteNonQuery(cmd, IsolationLevel.Serializable) > 0 Then
			row.AcceptChanges()
			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' Tries to delete the specified data row without 
	''' throwing any exception.
	''' </summary>
	''' <param name="row">The data row to delete.</param>
	''' <param name="con">The <see cref="SqlConnection" /> to delete the data row on.</param>
	''' <returns>
	''' If no error occurred, <c>True</c> is returned,
	''' <c>False</c> otherwise.
	''' </returns>
	''' <seealso cref="DeleteDataRow" />
	Public Function TryDeleteDataRow(row As DataRow, con As SqlConnection) As Boolean
		' As with TryInsertDataRow, every exception becomes False.
		Try
			Return DeleteDataRow(row, con)
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Deletes the specified data <paramref name="row" /> 
	''' on the specified <see cref="SqlConnection" />
	''' using the delete command of the <see cref="DbOrderManager" />.
	''' </summary>
	''' <param name="row">The data row to delete.</param>
	''' <param name="con">The <see cref="SqlConnection" /> to delete the data row on.</param>
	''' <returns>
	''' If the data row was successfully deleted,
	''' <c>True</c> is returned, <c>False</c> otherwise.
	''' </returns>
	Public Function DeleteDataRow(row As DataRow, con As SqlConnection) As Boolean
		If row Is Nothing Then Throw New ArgumentNullException(NameOf(row))
		If con Is Nothing Then Throw New ArgumentNullException(NameOf(con))

		' This runs before the delete command is built, so GetDeleteCommand sees the row as
		' changed by this call.
		row.SaveDelete()

		Dim cmd As SqlCommand = DbOrderManager.GetDeleteCommand(row)

		cmd.Connection = con

		If DbManagerBase.ExecuteNonQuery(cmd, IsolationLevel.Serializable) > 0 Then
			' If the row is marked Deleted, AcceptChanges removes it from its table; doing
			' this only after a positive count keeps it when nothing was deleted.
			row.AcceptChanges()
			Return True
		End If

		Return False
	End Function
End Module
