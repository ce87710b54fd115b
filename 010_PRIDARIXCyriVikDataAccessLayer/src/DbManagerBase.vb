' Provides a base for data managers that load DataTables through stored procedures and write
' changed rows back, plus shared helpers that run plain SqlCommands. A derived class first gets a
' CommandCollection from GetDefaultCommandCollection or its ByAuftragsKopfId variant, which build
' select, update, insert and delete stored procedure commands from a table-name mapping and cache
' them per name. It then passes that collection to FillTable, FillTables or UpdateTable, which
' hand the work to the Database abstraction and wrap failures in a UserErrorException. The shared
' helpers open the command's connection when needed and dispose it on exit, while the instance
' ExecuteNonQuery leaves the connection entirely to the caller.
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAbstractionLayer
Imports PRIDARIX.CyriVik.Localisation
Imports System.Data.Common
Imports System.Data.SqlClient

''' <summary>
''' Base class holding the database abstraction and the language id that every derived manager uses
''' for its stored procedure commands; it inherits logging, so IsDebugEnabled and Log come from
''' LogBase.
''' </summary>
Public MustInherit Class DbManagerBase
    Inherits LogBase


    ''' <summary>
    ''' Set once in the constructor and never null afterwards, since the constructor rejects null.
    ''' </summary>
    Private _Database As DataAbstractionLayer.Database

    Private _CurrentLanguage As Integer

    Protected Sub New(ByVal database As DataAbstractionLayer.Database, ByVal languageId As Integer)
        ' Only the database is checked; any integer is accepted as a language id.
        If database Is Nothing Then
            Throw New ArgumentNullException("database")
        End If

        _Database = database
        _CurrentLanguage = languageId
    End Sub

    Protected ReadOnly Property Database() As DataAbstractionLayer.Database
        Get
            Return _Database
        End Get
    End Property

    Protected ReadOnly Property CurrentLanguage() As Integer
        Get
            Return _CurrentLanguage
        End Get
    End Property


#Region "Load and Save DataTable with CommandCollection"

    ''' <summary>
    ''' Loads the select results into the given table; if the collection has no SelectCommand,
    ''' nothing is loaded, nothing is logged and the table stays unchanged.
    ''' </summary>
    Protected Sub FillTable(ByVal table As System.Data.DataTable, ByVal commandCollection As CommandCollection, ByVal con As System.Data.Common.DbConnection)
        ' The null checks sit inside this Try, so a missing table or collection reaches the caller
        ' as a UserErrorException with the load error message, not as the validator's own
        ' exception.
        Try
            Helper.ValidationHelper.CheckObjectIsNotNull(table, "table")
            Helper.ValidationHelper.CheckObjectIsNotNull(commandCollection, "commandCollection")

            If Not commandCollection.SelectCommand Is Nothing Then
                Try
                    ' A null connection selects the Database overload that takes no connection;
                    ' otherwise the given connection is used.
                    If con Is Nothing Then
                        Database.LoadDataTable(commandCollection.SelectCommand, table)
                    Else
                        Database.LoadDataTable(con, commandCollection.SelectCommand, table)
                    End If

                    If IsDebugEnabled Then
                        Log.DebugFormat("Table {0} is filled.", table.TableName)
                    End If
                Finally
                    ' Runs whether the load succeeds or throws, so ClearConnections is called on
                    ' the collection even when the exception is about to be wrapped.
                    commandCollection.ClearConnections()
                End Try
            End If
        Catch ex As Exception
            Throw New UserErrorException(Properties.Resources.LoadDataUnknownError, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one select result into several tables of the given DataSet at once; dataTables,
    ''' commandCollection and ds must be non-null, and a null connection picks the Database overload
    ''' without one.
    ''' </summary>
    Protected Sub FillTables(ByVal commandCollection As CommandCollection, ByVal con As DbConnection, ByVal ds As DataSet, ByVal ParamArray dataTables() As DataTable)
        Try
            Helper.ValidationHelper.CheckObjectIsNotNull(dataTables, "dataTables")
            Helper.ValidationHelper.CheckObjectIsNotNull(commandCollection, "commandCollection")
            Helper.ValidationHelper.CheckObjectIsNotNull(ds, "ds")

            If Not commandCollection.SelectCommand Is Nothing Then
                Try
                    If con Is Nothing Then
                        Database.LoadDataTable(commandCollection.SelectCommand, ds, dataTables)
                    Else
                        Database.LoadDataTable(con, commandCollection.SelectCommand, ds, dataTables)
                    End If

                    If IsDebugEnabled Then
                        ' Logs the number of target tables passed in, not the number of rows read.
                        Log.DebugFormat("{0} Tables  are filled.", dataTables.Length)
                    End If
                Finally
                    commandCollection.ClearConnections()
                End Try
            End If
        Catch ex As Exception
            Throw New UserErrorException(Properties.Resources.LoadDataUnknownError, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the rows selected by rowState through the insert, update and delete commands, and
    ''' returns the count reported by Database.UpdateDataRows; with no transaction it falls back to
    ''' UpdateBehavior.Standard.
    ''' </summary>
    Protected Function UpdateTable(ByVal table As System.Data.DataTable, ByVal commandCollection As CommandCollection, ByVal rowState As RowChangeState, ByVal trans As DbTransaction, ByVal updateBatchSize As Int32?) As Integer
        ' This check is outside the Try, so a missing commandCollection is not wrapped, while a
        ' missing table is (collectRowsForUpdate checks it inside the Try).
        Helper.ValidationHelper.CheckObjectIsNotNull(commandCollection, "commandCollection")

        Try
            Dim rows As DataRow() = collectRowsForUpdate(table, rowState)
            ' Nothing here means rowState was None, so no database call is made and 0 rows are
            ' reported.
            If rows Is Nothing Then
                Return 0
            End If

            If trans Is Nothing Then
                Return Database.UpdateDataRows(rows, commandCollection.InsertCommand, commandCollection.UpdateCommand, _
                                               commandCollection.DeleteCommand, UpdateBehavior.Standard, updateBatchSize)
            Else
                Return Database.UpdateDataRows(rows, commandCollection.InsertCommand, commandCollection.UpdateCommand, _
                                               commandCollection.DeleteCommand, trans, updateBatchSize)
            End If
        Catch ex As Exception
            Throw New UserErrorException(Properties.Resources.SaveDataUnknownError, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same as the transaction overload, but it runs on an optional connection with a caller-chosen
    ''' UpdateBehavior; a null connection uses the Database overload that takes none.
    ''' </summary>
    Protected Function UpdateTable(ByVal table As System.Data.DataTable, ByVal commandCollection As CommandCollection, _
                                   ByVal rowState As RowChangeState, ByVal con As System.Data.Common.DbConnection, _
                                   ByVal updateBehavior As UpdateBehavior, ByVal updateBatchSize As Int32?) As Integer
        Helper.ValidationHelper.CheckObjectIsNotNull(commandCollection, "commandCollection")

        Try
            Dim rows As DataRow() = collectRowsForUpdate(table, rowState)
            If rows Is Nothing Then
                Return 0
            End If

            If con Is Nothing Then
                Return Database.UpdateDataRows(rows, commandCollection.InsertCommand, commandCollection.UpdateCommand, _
                                               commandCollection.DeleteCommand, updateBehavior, updateBatchSize)
            Else
                Return Database.UpdateDataRows(con, rows, commandCollection.InsertCommand, commandCollection.UpdateCommand, _
                                               commandCollection.DeleteCommand, updateBehavior, updateBatchSize)
            End If
        Catch ex As Exception
            Throw New UserErrorException(Properties.Resources.SaveDataUnknownError, ex)
        End Try
    End Function

    Protected Function UpdateTable(ByVal table As System.Data.DataTable, ByVal commandCollection As CommandCollection, ByVal rowState As RowChangeState, ByVal trans As DbTransaction) As Integer
        ' Fixes the batch size at 10 rows per round trip when the caller gives none.
        Return UpdateTable(table, commandCollection, rowState, trans, 10)
    End Function

    Protected Function UpdateTable(ByVal table As System.Data.DataTable, ByVal commandCollection As CommandCollection, ByVal rowState As RowChangeState) As Integer
        ' Resolves to the connection overload with no connection and standard behaviour, which
        ' then adds the default batch size of 10.
        Return UpdateTable(table, commandCollection, rowState, Nothing, UpdateBehavior.Standard)
    End Function

    Protected Function UpdateTable(ByVal table As System.Data.DataTable, ByVal commandCollection As CommandCollection, ByVal rowState As RowChangeState, ByVal con As DbConnection, ByVal updateBehavior As UpdateBehavior) As Integer
        ' Supplies the default batch size of 10 for the connection-based overload.
        Return UpdateTable(table, commandCollection, rowState, con, updateBehavior, 10)
    End Function

    Protected Function UpdateTable(ByVal table As System.Data.DataTable, ByVal commandCollection As CommandCollection, ByVal rowState As RowChangeState, ByVal updateBehavior As UpdateBehavior) As Integer
        ' Passes no connection, so the Database call without a connection is used with the given
        ' behaviour and a batch size of 10.
        Return UpdateTable(table, commandCollection, rowState, Nothing, updateBehavior)
    End Function

#End Region

#Region "Init and Create CommandCollections and Parameters"

    ''' <summary>
    ''' Returns the cached command set for the table's name, building and caching it on the first
    ''' request. It throws InvalidOperationException when TableMapper knows no stored procedures for
    ''' that name.
    ''' </summary>
    Protected Function GetDefaultCommandCollection(ByVal table As DataTable, ByVal addLanguageIdParameter As Boolean) As CommandCollection
        Helper.ValidationHelper.CheckObjectIsNotNull(table, "table")

        ' The cache key is the bare table name, so two tables with the same TableName share one
        ' command set.
        Dim commandCollection As CommandCollection = CommandCache.Instance.GetCommandCollection(table.TableName)

        If commandCollection Is Nothing Then
            Dim tableMapperResult As TableMapperResult = TableMapper.GetStoredProcNames(table.TableName)

            ' An empty mapping result means the table has no default stored procedures, and no
            ' collection can be built.
            If tableMapperResult.IsEmpty Then
                Throw New InvalidOperationException(String.Concat("No default CommandCollection for table ", table.TableName))
            End If

            commandCollection = CreateCommandCollection(tableMapperResult)

            ' The language parameter and its value are set here when the collection is first
            ' built. Later calls reuse the cached update, insert and delete commands and get
            ' their own SelectCommand, with the language parameter only when the flag asks.
            If addLanguageIdParameter Then
                AddLanguageParameter(commandCollection.SelectCommand)
            End If

            ' Update and insert get one parameter per writable column, while delete gets only the
            ' writable primary key columns.
            AddParameterForAllColumns(table, commandCollection.UpdateCommand)
            AddParameterForAllColumns(table, commandCollection.InsertCommand)
            AddParameterForPrimaryKeyColumns(table, commandCollection.DeleteCommand)

            ' On this first call the returned collection is the very instance placed in the cache,
            ' including its SelectCommand.
            CommandCache.Instance.SetCommandCollection(table.TableName, commandCollection)
        ElseIf (commandCollection.SelectCommand IsNot Nothing) Then
            ' Rebuilds the select command from the cached command's text, which createCommand
            ' treats as a stored procedure name; the new command again gets a @RETURN_VALUE
            ' parameter.
            Dim selectCommand As DbCommand = createCommand(commandCollection.SelectCommand.CommandText)
            If addLanguageIdParameter Then
                AddLanguageParameter(selectCommand)
            End If
            ' Update, insert and delete are the cached instances, so all callers for this table
            ' share them and their parameters.
            commandCollection = New CommandCollection(selectCommand, commandCollection.UpdateCommand, commandCollection.InsertCommand, commandCollection.DeleteCommand)
        End If

        Return commandCollection
    End Function

    Protected Function GetDefaultCommandCollectionByAuftragsKopfId(ByVal table As DataTable, ByVal auftragsKopfId As Guid) As CommandCollection
        Helper.ValidationHelper.CheckObjectIsNotNull(table, "table")

        ' Example: a table named Position is cached under PositionByAuftragsKopfID, so it never
        ' collides with the plain Position entry.
        Dim name As String = table.TableName + "ByAuftragsKopfID"
        Dim commandCollection As CommandCollection = CommandCache.Instance.GetCommandCollection(name)

        If commandCollection Is Nothing Then
            Dim tableMapperResult As TableMapperResult = TableMapperByAuftragsKopfId.GetStoredProcNames(table.TableName)

            If tableMapperResult.IsEmpty Then
                Throw New InvalidOperationException(String.Concat("No default CommandCollection for table ", table.TableName))
            End If

            commandCollection = CreateCommandCollection(tableMapperResult)

            ' A mapping may lack a select procedure, in which case createCommand returned Nothing
            ' and no @ID is added.
            If (commandCollection.SelectCommand IsNot Nothing) Then
                Database.AddInParameter(commandCollection.SelectCommand, "@ID", DbType.Guid, auftragsKopfId)
            End If

            AddParameterForAllColumns(table, commandCollection.UpdateCommand)
            AddParameterForAllColumns(table, commandCollection.InsertCommand)
            AddParameterForPrimaryKeyColumns(table, commandCollection.DeleteCommand)

            ' The cached select command keeps the @ID of this first caller, but later calls never
            ' use it, because they build their own select command below.
            CommandCache.Instance.SetCommandCollection(name, commandCollection)
        ElseIf (commandCollection.SelectCommand IsNot Nothing) Then
            ' The cached collection is shared by every caller for this table, so each call
            ' gets its own SelectCommand holding its own @ID value.
            Dim selectCommand As DbCommand = createCommand(commandCollection.SelectCommand.CommandText)
            Database.AddInParameter(selectCommand, "@ID", DbType.Guid, auftragsKopfId)
            commandCollection = New CommandCollection(selectCommand, commandCollection.UpdateCommand, commandCollection.InsertCommand, commandCollection.DeleteCommand)
        End If

        Return commandCollection

    End Function


    ''' <summary>
    ''' Builds one stored procedure command per mapped name; any name that is Nothing yields a
    ''' Nothing command in that slot of the collection.
    ''' </summary>
    Protected Function CreateCommandCollection(ByVal tableMapperResult As TableMapperResult) As CommandCollection
        Helper.ValidationHelper.CheckObjectIsNotNull(tableMapperResult, "tableMapperResult")

        If IsDebugEnabled Then
            Log.DebugFormat("Create new CommandCollection.")
        End If

        Dim selectCommand As DbCommand = createCommand(tableMapperResult.SelectName)
        Dim updateCommand As DbCommand = createCommand(tableMapperResult.UpdateName)
        Dim insertCommand As DbCommand = createCommand(tableMapperResult.InsertName)
        Dim deleteCommand As DbCommand = createCommand(tableMapperResult.DeleteName)

        Return New CommandCollection(selectCommand, updateCommand, insertCommand, deleteCommand)
    End Function

    Protected Sub AddLanguageParameter(ByVal cmd As DbCommand)
        If cmd IsNot Nothing Then
            ' Updating in place keeps a repeated call from adding a second @SpracheID parameter.
            If cmd.Parameters.Contains("@SpracheID") Then
                cmd.Parameters("@SpracheID").Value = CurrentLanguage
            Else
                Database.AddParameter(cmd, "@SpracheID", DbType.Int32, 4, ParameterDirection.Input, False, 10, 0, Nothing, DataRowVersion.Current, CurrentLanguage)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds an input parameter for each primary key column that is not read-only, named after the
    ''' column and bound to that source column's current row version; nothing happens if the table
    ''' or command is Nothing.
    ''' </summary>
    Protected Sub AddParameterForPrimaryKeyColumns(ByVal table As DataTable, ByVal cmd As DbCommand)
        If (Not cmd Is Nothing) AndAlso (Not table Is Nothing) Then
            For i As Integer = 0 To table.PrimaryKey.Length - 1
                Dim column As DataColumn = table.PrimaryKey(i)

                If Not column.ReadOnly Then
                    ' The DbType is derived from the column's .NET type through MetaType, so the
                    ' parameter type follows the DataTable schema.
                    Dim dbType As DbType = MetaType.GetMetaTypeFromType(column.DataType).DbType
                    Database.AddInParameter(cmd, column.ColumnName, dbType, column.ColumnName, DataRowVersion.Current)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Die Spalten des DataTable nicht mehr typsicher.
    ''' </summary>
    Protected Sub AddParameterForAllColumns(ByVal table As DataTable, ByVal cmd As DbCommand)
        ' Parameters are added in column order and skip read-only columns, so the stored
        ' procedures must accept exactly the writable columns by those names.
        If cmd IsNot Nothing AndAlso table IsNot Nothing Then
            For i As Integer = 0 To table.Columns.Count - 1
                Dim column As DataColumn = table.Columns(i)

                If Not column.ReadOnly Then
                    Dim dbType As DbType = MetaType.GetMetaTypeFromType(column.DataType).DbType
                    Database.AddInParameter(cmd, column.ColumnName, dbType, column.ColumnName, DataRowVersion.Current)
                End If
            Next
        End If
    End Sub

    Protected Sub AddReturnParameter(ByVal cmd As DbCommand)
        If cmd IsNot Nothing Then
            Database.AddParameter(cmd, "@RETURN_VALUE", DbType.Int32, 4, _
                ParameterDirection.ReturnValue, False, 10, 0, Nothing, _
                DataRowVersion.Current, Nothing)
        End If
    End Sub

    Private Function createCommand(ByVal storedProcName As String) As DbCommand
        If storedProcName Is Nothing Then
            Return Nothing
        End If

        Dim result As DbCommand = Database.GetStoredProcCommand(storedProcName)
        AddReturnParameter(result)
        Return result
    End Function

    ''' <summary>
    ''' Turns the RowChangeState flags into a DataViewRowState filter and returns the matching rows,
    ''' or Nothing when no kind of change is requested.
    ''' </summary>
    Private Function collectRowsForUpdate(ByVal table As System.Data.DataTable, ByVal rowState As RowChangeState) As DataRow()
        ' This runs before the table check, so None with a null table returns Nothing without
        ' raising an error.
        If rowState = RowChangeState.None Then
            Return Nothing
        End If

        Helper.ValidationHelper.CheckObjectIsNotNull(table, "table")

        Dim rowsForUpdate As DataViewRowState = DataViewRowState.None

        ' Each flag adds its own state to the filter. Example: Added Or Deleted gives
        ' DataViewRowState.Added Or DataViewRowState.Deleted, so modified rows are left out.
        If (rowState And RowChangeState.Added) = RowChangeState.Added Then
            rowsForUpdate = DataViewRowState.Added
        End If
        If (rowState And RowChangeState.Modified) = RowChangeState.Modified Then
            ' ModifiedCurrent selects modified rows by their current values, the version the
            ' update parameters read.
            rowsForUpdate = rowsForUpdate Or DataViewRowState.ModifiedCurrent
        End If
        If (rowState And RowChangeState.Deleted) = RowChangeState.Deleted Then
            rowsForUpdate = rowsForUpdate Or DataViewRowState.Deleted
        End If

        ' An empty filter and sort return every row in the chosen states, in the table's default
        ' order.
        Return table.Select(String.Empty, String.Empty, rowsForUpdate)
    End Function

#End Region

#Region "Schnittstelle für einfache Datenspeicher- und abfragezugriffe auf die Datenbank"

    ''' <summary>
    ''' Führt eine Abfrage mit einem SqlCommand aus und übergibt das Ergebnis in ein neues Datentabelle
    ''' </summary>
    ''' <param name="command">Der SqlCommand mit dem die Abfrage ausgeführt wird</param>
    ''' <returns>Die Datentabelle mit dem Abfrageergebnis. Bei einem Fehler wird eine leere Datentabelle zurückgegeben.</returns>   
    Public Shared Function TryGetDataTable(command As SqlCommand) As DataTable
        Try
            Return GetDataTable(command)
        Catch
            ' Any failure, including a null command, comes back as an empty new table, so an empty
            ' result cannot be told apart from an error.
            Return New DataTable()
        End Try
    End Function

    ''' <summary>
    ''' Führt eine Abfrage mit einem SqlCommand aus und übergibt das Ergebnis in ein neues Datentabelle
    ''' </summary>
    ''' <param name="command">Der SqlCommand mit dem die Abfrage ausgeführt wird</param>
    ''' <returns>Die Datentabelle mit dem Abfrageergebnis.</returns>   
    Public Shared Function GetDataTable(command As SqlCommand) As DataTable
        Dim dt As DataTable = New DataTable()
        ' The new table gets its columns from the query itself through SqlDataAdapter.Fill.
        GetDataTable(command, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Führt eine Abfrage mit einem SqlCommand aus und übergibt das Ergebnis in eine angegebene Datentabelle
    ''' </summary>
    ''' <param name="command">Der SqlCommand mit dem die Abfrage ausgeführt wird</param>
    ''' <param name="targetTable">Die Datentabelle in die das Ergebnis gefüllt wird.</param>
    ''' <returns>Ob die Abfrage erfolgreich abgelaufen ist. Bitte die Return-Variable nicht ignorieren - Daraus muss die Fehlersituation eindeutig hervorgehen.</returns>   
    Public Shared Function TryGetDataTable(command As SqlCommand, targetTable As DataTable) As Boolean
        Dim success As Boolean
        Try
            ' A load that fails partway may already have put rows into targetTable before False is
            ' returned.
            GetDataTable(command, targetTable)
            success = True
        Catch
            success = False
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Führt eine Abfrage mit einem SqlCommand aus und übergibt das Ergebnis in eine angegebene Datentabelle
    ''' </summary>
    ''' <param name="command">Der SqlCommand mit dem die Abfrage ausgeführt wird</param>
    ''' <param name="targetTable">Die Datentabelle in die das Ergebnis gefüllt wird.</param>
    Public Shared Sub GetDataTable(command As SqlCommand, ByVal targetTable As DataTable)
        ' The Using disposes the command's connection when the load ends, including a connection
        ' the caller had already opened.
        Using con As SqlConnection = command.Connection
            ' Opens only if needed, so a caller may pass a connection that is already open.
            If (con.State <> ConnectionState.Open) Then con.Open()
            ' Sets a 120 second timeout, overriding whatever timeout the command carried.
            command.CommandTimeout = 120
            Dim dap As SqlDataAdapter = New SqlDataAdapter(command)
            dap.Fill(targetTable)
        End Using
    End Sub

    ''' <summary>
    ''' Führt einen SqlCommand als ExecuteScalar aus und spielt evtl. aufgetretene Fehler in einen nicht existenten SqlCommand hoch.
    ''' Das hört sich vielleicht seltsam an, aber: Wenn keine Rows in dieser Funktion zurückgegeben werden führt dies zu einem Fehler.
    ''' Durch die Verwendung dieser Funktion wird dieser Fehler "verschluckt", was in vielen Fällen viel einfachere Implementationen ermöglicht.
    ''' </summary>
    ''' <param name="command">Der SqlCommand mit dem <see cref="SqlCommand.ExecuteScalar()">ExecuteScalar</see> aufgerufen wird</param>
    Public Shared Function TryExecuteScalar(command As SqlCommand) As Object
        Try
            Return ExecuteScalar(command)
        Catch
            ' Every failure returns Nothing, which is also what a query with no rows gives, so
            ' callers cannot tell the two apart.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Führt einen SqlCommand als ExecuteScalar aus.
    ''' </summary>
    ''' <param name="command">Der SqlCommand mit dem <see cref="SqlCommand.ExecuteScalar()">ExecuteScalar</see> aufgerufen wird</param>
    Public Shared Function ExecuteScalar(command As SqlCommand) As Object
        ' The connection is opened without a state check, so it must be closed on entry, since
        ' SqlConnection.Open throws on an open connection; it is disposed on exit.
        Using con As SqlConnection = command.Connection
            command.CommandTimeout = 120
            con.Open()
            Return command.ExecuteScalar()
        End Using
    End Function


#End Region

#Region "Schnittstelle für komplexe Datenspeicher- und abfragezugriffe auf die Datenbank"

    'Diese Methode wird aus Performanzgründen genutzt, um semantisch verbundene Massen-Updates schneller auszuführen.
    'Siehe auch: https://support.microsoft.com/en-us/knowledge-base/manual-tuning-batches-to-improve-performance
    Public Function ExecuteNonQuery(SQlStats As List(Of String), cmd As SqlCommand, TransactIsolation As String) As Integer
        ' Only COMMITTED or UNCOMMITTED pass the check below, so the header reads either READ
        ' COMMITTED or READ UNCOMMITTED followed by BEGIN TRANSACTION.
        Dim Header As String = $"SET TRANSACTION ISOLATION LEVEL READ {TransactIsolation};{vbCrLf}BEGIN TRANSACTION"
        Dim SafeLoops As Integer

        Dim IntCount As Integer = 0

        ' An empty list returns before the isolation level is checked, so an invalid level is not
        ' reported when there is nothing to run.
        If SQlStats.Count = 0 Then Return 0                                     ' nichts zu tun

        If Not (String.Equals(TransactIsolation, "COMMITTED", StringComparison.OrdinalIgnoreCase) OrElse _
                String.Equals(TransactIsolation, "UNCOMMITTED", StringComparison.OrdinalIgnoreCase)) Then
            Throw New ArgumentException("Invalid transaction isolation level.", NameOf(TransactIsolation))
        End If

        ' Assigning the Double to an Integer rounds, so adding just under one half acts as a
        ' ceiling. Example: 10000 statements give 1.4999... and round to 1 batch, while 10001 give
        ' 1.5000999... and round to 2.
        SafeLoops = SQlStats.Count / 10000 + 0.4999999999999            ' Anzahl loops errechnen ... falls mal mehr als 10.000 Sätze

        Try
        ' Each batch is sent as its own command on the same connection, so the transaction opened
        ' by the first batch stays open until the COMMIT in the last. cmd must already have an
        ' open connection, because this method neither opens nor closes it.
        For I As Integer = 0 To SafeLoops - 1                           ' Update in Gruppen von maximal 10.000 DB-Aktionen durchführen

            Dim SQlString As String = ""
            If I = 0 Then SQlString = Header & vbCrLf                   ' Nur bei erstem Update den Header hinzufügen

            ' Example: with 25000 statements, batches 0 and 1 take 10000 each and batch 2 takes
            ' the remaining 5000.
            Dim Elemente As Integer = Math.Min(10000, SQlStats.Count - I * 10000)
            SQlString = SQlString & String.Join(vbCrLf, SQlStats.GetRange(I * 10000, Elemente).ToArray)

            ' With only one batch, that batch gets both the header and the COMMIT.
            If I = SafeLoops - 1 Then
                SQlString = SQlString & vbCrLf & "COMMIT TRANSACTION"   ' Nur bei letztem Update den Footer hinzufügen
            End If
            cmd.CommandText = SQlString

            ' Sums the row counts returned by each batch, as reported by ExecuteNonQuery.
            IntCount = IntCount + cmd.ExecuteNonQuery                   ' Command ausführen
        Next
        Catch
            ' Rolls back only if a transaction is still open on the connection, so a failure in
            ' any batch undoes the earlier batches too.
            cmd.CommandText = "IF @@TRANCOUNT > 0 ROLLBACK TRANSACTION"
            Try
                cmd.ExecuteNonQuery()
            Catch
            End Try
            Throw
        End Try

        Return IntCount
    End Function


    ''' <summary>
    ''' Führt einen SqlCommand als ExecuteNonQuery in einer Transaktion aus. Bei einem Fehler wird die Transaktion zurückgesetzt und der Fehler weitergegeben.
    ''' </summary>
    ''' <param name="command">Der SqlCommand mit dem <see cref="SqlCommand.ExecuteNonQuery()">ExecuteNonQuery</see> aufgerufen wird</param>
    Public Shared Function ExecuteNonQuery(command As SqlCommand, Optional isoLevel As IsolationLevel = IsolationLevel.Serializable) As Integer
        ' A Nothing command is reported as 0 affected rows and never reaches the database.
        If command Is Nothing Then Return 0
        Using con As SqlConnection = command.Connection
            Dim transaction As SqlTransaction = Nothing
            Try
                ' The connection must be closed on entry, since Open throws on an already open
                ' SqlConnection.
                con.Open()

                transaction = con.BeginTransaction(isoLevel)
                command.Transaction = transaction
                command.CommandTimeout = 60

                ' The count is stored in the function's implicit return variable and returned
                ' after the commit succeeds.
                ExecuteNonQuery = command.ExecuteNonQuery()


                transaction.Commit()
            Catch ex As Exception
                ' The transaction is Nothing if Open or BeginTransaction failed, in which case
                ' there is nothing to roll back.
                If transaction IsNot Nothing Then transaction.Rollback()
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Führt einen SqlCommand als ExecuteNonQuery aus und spielt evtl. aufgetretene Fehler in einen nicht existenten SqlCommand hoch.
    ''' Das hört sich vielleicht seltsam an, aber: Wenn keine Rows in dieser Funktion zurückgegeben werden führt dies zu einem Fehler.
    ''' Durch die Verwendung dieser Funktion wird dieser Fehler "verschluckt", was in vielen Fällen viel einfachere Implementationen ermöglicht.
    ''' </summary>
    ''' <param name="command">Der SqlCommand mit dem <see cref="SqlCommand.ExecuteNonQuery()">ExecuteNonQuery</see> aufgerufen wird</param>
    Public Shared Function TryExecuteNonQuery(command As SqlCommand, Optional isoLevel As IsolationLevel = IsolationLevel.Serializable) As Integer
        Try
            Return ExecuteNonQuery(command, isoLevel)
        Catch ex As Exception
            ' Nothing converts to 0 for an Integer result, so a failure looks the same as a
            ' statement that changed no rows.
            Return Nothing
        End Try
    End Function

    Public Shared Function TryExecuteNonQuery(commandStr As String, connectionString As String, Optional isoLevel As IsolationLevel = IsolationLevel.Serializable) As Integer
        ' Each call builds a new connection from the string, and the called method disposes it.
        Return TryExecuteNonQuery(New SqlCommand(commandStr, New SqlConnection(connectionString)), isoLevel)
    End Function

    Public Shared Function ExecuteNonQuery(commandStr As String, connectionString As String, Optional isoLevel As IsolationLevel = IsolationLevel.Serializable) As Integer
        ' Unlike the Try variant, errors here propagate after the rollback in the called method.
        Return ExecuteNonQuery(New SqlCommand(commandStr, New SqlConnection(connectionString)), isoLevel)
    End Function


    ''' <summary>
    ''' Any exception ends the sequence silently, so the caller keeps the rows already yielded and
    ''' sees no error.
    ''' </summary>
    Public Shared Iterator Function TryExecuteReader(command As SqlCommand, dt As DataTable) As IEnumerable(Of DataRow)
        Try
            For Each row As DataRow In ExecuteReader(command, dt)
                Yield row
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs lazily: the connection opens when enumeration starts and is disposed when it finishes
    ''' or the enumerator is disposed. Yielded rows come from dt.NewRow and are not added to
    ''' dt.Rows; only columns may be added to dt.
    ''' </summary>
    Public Shared Iterator Function ExecuteReader(command As SqlCommand, dt As DataTable) As IEnumerable(Of DataRow)
        Using con As SqlConnection = command.Connection
            command.CommandTimeout = 120
            con.Open()

            Dim r As SqlDataReader = command.ExecuteReader()
            ' When dt has at least one column and all columns are named, values are matched by
            ' reader column name; otherwise they are copied by position.
            Dim selectedColumnsMustExistInTable = dt.Columns.Count > 0 AndAlso dt.Columns.OfType(Of DataColumn)().All(Function(c) Not String.IsNullOrEmpty(c.ColumnName))

            ' Example: an empty dt and a reader with 3 fields use position mode, so 3 unnamed
            ' columns are added and field i goes into column i.
            If r.FieldCount > dt.Columns.Count Then
                If selectedColumnsMustExistInTable Then
                    Throw New Exception($"When using a data table with column names, all selected columns must exist in the data table {NameOf(dt)}")
                End If
                For add As Integer = dt.Columns.Count To r.FieldCount - 1
                    dt.Columns.Add(New DataColumn())
                Next
            End If
            Dim nr As DataRow
            Do While r.Read()
                nr = dt.NewRow()
                If selectedColumnsMustExistInTable Then
                    For i As Integer = 0 To r.FieldCount - 1
                        Dim n = r.GetName(i)
                        ' In name mode each reader column must exist in dt under the same name; a
                        ' missing one makes the row assignment throw.
                        nr(n) = r(n)
                    Next
                Else
                    For i As Integer = 0 To r.FieldCount - 1
                        nr(i) = r(i)
                    Next
                End If
                Yield nr
            Loop
        End Using
    End Function


    ''' <summary>
    ''' Errors end the sequence silently, so a partial read looks the same as a complete one.
    ''' </summary>
    Public Shared Iterator Function TryExecuteReader(command As SqlCommand) As IEnumerable(Of Object)
        Try
            For Each value As Object In ExecuteReader(command)
                Yield value
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Flattens all rows into one sequence of field values in row order. Example: 2 rows of 3
    ''' fields yield 6 values, the first row's three before the second row's.
    ''' </summary>
    Public Shared Iterator Function ExecuteReader(command As SqlCommand) As IEnumerable(Of Object)
        Using con As SqlConnection = command.Connection
            command.CommandTimeout = 120
            con.Open()
            Dim r As SqlDataReader = command.ExecuteReader()
            Do While r.Read()
                For i As Int32 = 0 To r.FieldCount - 1
                    Yield r(i)
                Next i
            Loop
        End Using
    End Function

#End Region


End Class
