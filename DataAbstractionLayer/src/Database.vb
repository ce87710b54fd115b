Imports System.Data.Common
Imports System.Data.SqlClient

''' <summary>
''' The program's SQL Server client: builds commands and parameters, opens connections and runs
''' commands, loads DataTables and writes DataRows back. A call that is given no connection or
''' transaction opens its own connection and closes it again.
''' </summary>
Public Class Database

    Private ReadOnly _connectionString As String

    Public Sub New(ByVal connectionString As String)
        If String.IsNullOrEmpty(connectionString) Then
            Throw New ArgumentNullException("connectionString")
        End If
        ' Parsing here rejects a malformed connection string before the first use.
        Dim builder As New SqlConnectionStringBuilder(connectionString)
        _connectionString = builder.ConnectionString
    End Sub

#Region "Connection"

    Public ReadOnly Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
    End Property

    ''' <summary>
    ''' The connection string without user name and password, for logs and messages.
    ''' </summary>
    Public ReadOnly Property ConnectionStringWithoutCredentials() As String
        Get
            Dim builder As New SqlConnectionStringBuilder(_connectionString)
            builder.Remove("User ID")
            builder.Remove("Password")
            Return builder.ConnectionString
        End Get
    End Property

    Public Function GetNewOpenConnection() As DbConnection
        Dim con As New SqlConnection(_connectionString)
        Try
            con.Open()
        Catch
            con.Dispose()
            Throw
        End Try
        Return con
    End Function

    ''' <summary>
    ''' Opens a new connection that waits at most <paramref name="connectionTimeout"/> seconds.
    ''' </summary>
    Public Function GetNewOpenConnection(ByVal connectionTimeout As Integer) As DbConnection
        Dim builder As New SqlConnectionStringBuilder(_connectionString)
        builder.ConnectTimeout = connectionTimeout
        Dim con As New SqlConnection(builder.ConnectionString)
        Try
            con.Open()
        Catch
            con.Dispose()
            Throw
        End Try
        Return con
    End Function

#End Region

#Region "Commands and parameters"

    Public Function GetSqlStringCommand(ByVal query As String) As DbCommand
        Return New SqlCommand(query) With {.CommandType = CommandType.Text}
    End Function

    Public Function GetStoredProcCommand(ByVal storedProcedureName As String) As DbCommand
        Return New SqlCommand(storedProcedureName) With {.CommandType = CommandType.StoredProcedure}
    End Function

    Public Sub AddParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal size As Integer,
                            ByVal direction As ParameterDirection, ByVal nullable As Boolean, ByVal precision As Byte,
                            ByVal scale As Byte, ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion,
                            ByVal value As Object)
        Dim param As DbParameter = command.CreateParameter()
        ' SQL Server names parameters with a leading @; a column name passed as the name gets it.
        param.ParameterName = If(name.StartsWith("@"), name, "@" & name)
        param.DbType = dbType
        param.Size = size
        param.Direction = direction
        param.IsNullable = nullable
        CType(param, IDbDataParameter).Precision = precision
        CType(param, IDbDataParameter).Scale = scale
        param.SourceColumn = sourceColumn
        param.SourceVersion = sourceVersion
        ' A Nothing value is sent as NULL, since a parameter without a value counts as not supplied.
        param.Value = If(value, DBNull.Value)
        command.Parameters.Add(param)
    End Sub

    Public Sub AddInParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal value As Object)
        AddParameter(command, name, dbType, 0, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Default, value)
    End Sub

    ''' <summary>
    ''' Adds an input parameter whose value an update takes from <paramref name="sourceColumn"/> of each row.
    ''' </summary>
    Public Sub AddInParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType,
                              ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion)
        AddParameter(command, name, dbType, 0, ParameterDirection.Input, True, 0, 0, sourceColumn, sourceVersion, Nothing)
    End Sub

    Public Sub AddOutParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal size As Integer)
        AddParameter(command, name, dbType, size, ParameterDirection.Output, True, 0, 0, String.Empty, DataRowVersion.Default, DBNull.Value)
    End Sub

#End Region

#Region "Execute"

    Public Function ExecuteNonQuery(ByVal command As DbCommand) As Integer
        Using con As DbConnection = GetNewOpenConnection()
            Return ExecuteNonQuery(con, command)
        End Using
    End Function

    Public Function ExecuteNonQuery(ByVal connection As DbConnection, ByVal command As DbCommand) As Integer
        command.Connection = connection
        Return command.ExecuteNonQuery()
    End Function

    Public Function ExecuteScalar(ByVal command As DbCommand) As Object
        Using con As DbConnection = GetNewOpenConnection()
            Return ExecuteScalar(con, command)
        End Using
    End Function

    Public Function ExecuteScalar(ByVal connection As DbConnection, ByVal command As DbCommand) As Object
        command.Connection = connection
        Return command.ExecuteScalar()
    End Function

    ''' <summary>
    ''' Runs the command on a new connection, which is closed when the reader is closed.
    ''' </summary>
    Public Function ExecuteReader(ByVal command As DbCommand) As IDataReader
        Dim con As DbConnection = GetNewOpenConnection()
        Try
            command.Connection = con
            Return command.ExecuteReader(CommandBehavior.CloseConnection)
        Catch
            con.Close()
            Throw
        End Try
    End Function

#End Region

#Region "Load"

    Public Sub LoadDataTable(ByVal command As DbCommand, ByVal table As DataTable)
        Using con As DbConnection = GetNewOpenConnection()
            LoadDataTable(con, command, table)
        End Using
    End Sub

    Public Sub LoadDataTable(ByVal connection As DbConnection, ByVal command As DbCommand, ByVal table As DataTable)
        command.Connection = connection
        Using adapter As New SqlDataAdapter(CType(command, SqlCommand))
            adapter.Fill(table)
        End Using
    End Sub

    Public Sub LoadDataTable(ByVal transaction As DbTransaction, ByVal command As DbCommand, ByVal table As DataTable)
        command.Transaction = transaction
        LoadDataTable(transaction.Connection, command, table)
    End Sub

    ''' <summary>
    ''' Fills the tables of <paramref name="dataSet"/> from the command's result sets, the first
    ''' result set into the first table and so on.
    ''' </summary>
    Public Sub LoadDataTable(ByVal command As DbCommand, ByVal dataSet As DataSet, ByVal ParamArray tables() As DataTable)
        Using con As DbConnection = GetNewOpenConnection()
            LoadDataTable(con, command, dataSet, tables)
        End Using
    End Sub

    Public Sub LoadDataTable(ByVal connection As DbConnection, ByVal command As DbCommand, ByVal dataSet As DataSet, ByVal ParamArray tables() As DataTable)
        command.Connection = connection
        Using adapter As New SqlDataAdapter(CType(command, SqlCommand))
            For i As Integer = 0 To tables.Length - 1
                adapter.TableMappings.Add(If(i = 0, "Table", "Table" & i), tables(i).TableName)
            Next
            adapter.Fill(dataSet)
        End Using
    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Writes the rows back on a new connection with the insert, update and delete commands;
    ''' <paramref name="updateBatchSize"/> rows go to the server per round trip (all when 0, the
    ''' adapter's default when it has no value).
    ''' </summary>
    Public Function UpdateDataRows(ByVal rows As DataRow(), ByVal insertCommand As DbCommand, ByVal updateCommand As DbCommand,
                                   ByVal deleteCommand As DbCommand, ByVal updateBehavior As UpdateBehavior,
                                   ByVal updateBatchSize As Int32?) As Integer
        Using con As DbConnection = GetNewOpenConnection()
            Return UpdateDataRows(con, rows, insertCommand, updateCommand, deleteCommand, updateBehavior, updateBatchSize)
        End Using
    End Function

    Public Function UpdateDataRows(ByVal connection As DbConnection, ByVal rows As DataRow(), ByVal insertCommand As DbCommand,
                                   ByVal updateCommand As DbCommand, ByVal deleteCommand As DbCommand,
                                   ByVal updateBehavior As UpdateBehavior, ByVal updateBatchSize As Int32?) As Integer
        Return updateRows(connection, Nothing, rows, insertCommand, updateCommand, deleteCommand, updateBatchSize)
    End Function

    Public Function UpdateDataRows(ByVal rows As DataRow(), ByVal insertCommand As DbCommand, ByVal updateCommand As DbCommand,
                                   ByVal deleteCommand As DbCommand, ByVal transaction As DbTransaction,
                                   ByVal updateBatchSize As Int32?) As Integer
        Return updateRows(transaction.Connection, transaction, rows, insertCommand, updateCommand, deleteCommand, updateBatchSize)
    End Function

    Private Shared Function updateRows(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal rows As DataRow(),
                                       ByVal insertCommand As DbCommand, ByVal updateCommand As DbCommand,
                                       ByVal deleteCommand As DbCommand, ByVal updateBatchSize As Int32?) As Integer
        If rows Is Nothing OrElse rows.Length = 0 Then Return 0

        Dim batched As Boolean = updateBatchSize.HasValue AndAlso updateBatchSize.Value <> 1
        For Each command As DbCommand In {insertCommand, updateCommand, deleteCommand}
            If command IsNot Nothing Then
                command.Connection = connection
                command.Transaction = transaction
                ' Rows sent in batches cannot take values back from a returned record.
                If batched Then command.UpdatedRowSource = UpdateRowSource.None
            End If
        Next

        Using adapter As New SqlDataAdapter()
            adapter.InsertCommand = CType(insertCommand, SqlCommand)
            adapter.UpdateCommand = CType(updateCommand, SqlCommand)
            adapter.DeleteCommand = CType(deleteCommand, SqlCommand)
            If updateBatchSize.HasValue Then adapter.UpdateBatchSize = updateBatchSize.Value
            Return adapter.Update(rows)
        End Using
    End Function

#End Region

End Class
