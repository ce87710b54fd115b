' Creates one data-access Database from a connection string and gives it, together with a fixed
' language id, to the order, article and user managers. Each manager is created on first access
' and then reused. Besides that it runs administrative calls: a connection test, an optimisation
' stored procedure, version queries and checks against SQL Server system views for databases,
' logins and create rights. Most query methods catch their exceptions and return a default (empty
' string, zero, empty table or list, False), while CheckConnection lets failures propagate and
' OptimizeDatabase rewraps them as a user error.
Imports System.Data.Common
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.DataAbstractionLayer
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper
Imports PRIDARIX.CyriVik.DataAccessLayer.Manager

Public Class DbManager
    Inherits LogBase

#Region "Private members"

    ''' <summary>
    ''' Manager instances are cached here after the first property access, so every caller shares
    ''' the same manager and thereby the same Database.
    ''' </summary>
    Private _orderManager As DbOrderManager = Nothing
    Private _articleManager As DbArticleManager = Nothing
    Private _userManager As DbUserManager = Nothing
    Private ReadOnly _database As DataAbstractionLayer.Database = Nothing
    Private _CurrentLanguageId As Integer

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Connectionstring.
    ''' </summary>
    Public Sub New(ByVal connectionString As String, ByVal languageId As Integer)
        CheckStringNullOrEmpty(connectionString, "connectionString")

        Dim config As New DatabaseFactory()
        _database = config.Configure(connectionString)
        _CurrentLanguageId = languageId
        If IsDebugEnabled Then Log.DebugFormat("New DatabaseFactory created. ConnectionStringWithoutCredentials: '{0}'.", _database.ConnectionStringWithoutCredentials)
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property OrderManager() As DbOrderManager
        Get
            ' The first read constructs the manager with the shared Database and the language id
            ' set in the constructor; later reads return the cached object.
            If _orderManager Is Nothing Then
                _orderManager = New DbOrderManager(_database, CurrentLanguageId)
            End If
            Return _orderManager
        End Get
    End Property

    Public ReadOnly Property ArticleManager() As DbArticleManager
        Get
            If _articleManager Is Nothing Then
                _articleManager = New DbArticleManager(_database, CurrentLanguageId)
            End If
            Return _articleManager
        End Get
    End Property

    Public ReadOnly Property UserManager() As DbUserManager
        Get
            If _userManager Is Nothing Then
                _userManager = New DbUserManager(_database, CurrentLanguageId)
            End If

            Return _userManager
        End Get

    End Property

    Public ReadOnly Property CurrentLanguageId() As Integer
        Get
            Return _CurrentLanguageId
        End Get
    End Property

    Public ReadOnly Property ConnectionStringWithoutCredentials() As String
        Get
            Return _database.ConnectionStringWithoutCredentials
        End Get
    End Property
    Public ReadOnly Property ConnectionString() As String
        Get
            Return _database.ConnectionString
        End Get
    End Property

#End Region

#Region "Public functions"

    ''' <summary>
    ''' Shared connection test that needs no DbManager instance: it opens and immediately closes a
    ''' fresh connection, so any open failure reaches the caller as an exception. A timeout of zero
    ''' or less uses the overload without a timeout, e.g. 0 takes the default while 15 is passed
    ''' through.
    ''' </summary>
    Public Shared Sub CheckConnection(ByVal connectionString As String, ByVal connectionTimeout As Integer)
        CheckStringNullOrEmpty(connectionString, "connectionString")
        Dim con As DbConnection = Nothing
        Try
            Dim db As DataAbstractionLayer.Database = New DatabaseFactory().Configure(connectionString)
            If connectionTimeout <= 0 Then
                con = db.GetNewOpenConnection()
            Else
                con = db.GetNewOpenConnection(connectionTimeout)
            End If
        Finally
            If con IsNot Nothing Then con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the optimisation procedure on its own connection; any failure, including failing to
    ''' open, is rethrown as a UserErrorException with the localised OptimizeDatabaseError text and
    ''' the original as inner exception.
    ''' </summary>
    Public Sub OptimizeDatabase()
        Dim con As DbConnection = Nothing
        Try
            con = _database.GetNewOpenConnection()
            Dim cmd As DbCommand = _database.GetStoredProcCommand("dbo.Management_OptimizeDatabase")
            cmd.Connection = con
            cmd.CommandTimeout = 300000 'dauert relativ lange
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New UserErrorException(Resources.OptimizeDatabaseError, ex)
        Finally
            If con IsNot Nothing Then con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The function name acts as the return variable, preset to String.Empty; if the procedure
    ''' fails or returns Nothing (so ToString throws), the empty Catch leaves the empty string as
    ''' result.
    ''' </summary>
    Public Function GetDatabaseVersion() As String
        GetDatabaseVersion = String.Empty
        Try
            Dim cmd As DbCommand = _database.GetStoredProcCommand("dbo.Management_GetDBVersion")
            GetDatabaseVersion = _database.ExecuteScalar(cmd).ToString
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 on any failure: a DBNull result makes CInt throw, which the empty Catch turns into
    ''' the preset 0, while a Nothing result converts to 0 directly.
    ''' </summary>
    Public Function GetDataVersion() As Integer
        GetDataVersion = 0
        Try
            Dim cmd As DbCommand = _database.GetStoredProcCommand("dbo.Management_GetDataVersion")
            GetDataVersion = CInt(_database.ExecuteScalar(cmd))
        Catch ex As Exception
        End Try
    End Function

    Public Function GetDbUserInstallState(databaseName As String, userName As String) As DataTable
        Dim dt As DataTable = New DataTable("DbUserInstallState")

        Try
            Dim cmd As DbCommand
            ' In VB a Nothing string compares equal to String.Empty, so a missing user name also
            ' takes this branch, which checks the current login via SYSTEM_USER and returns an
            ' empty UserDbName.
            If userName = String.Empty Then
                cmd = _database.GetSqlStringCommand("SET NOCOUNT ON;
DECLARE @DbExists AS bit;
DECLARE @UserExists AS bit;
SET @DbExists = 0;
IF EXISTS(SELECT * FROM sysdatabases WHERE NAME = @DatabaseName)
BEGIN
	SET @DbExists = 1;
END
SET @UserExists = 0;
IF EXISTS(SELECT * FROM dbo.syslogins WHERE [name] = (SELECT SYSTEM_USER))
BEGIN
	SET @UserExists = 1;
END
SELECT @DbExists AS DbExists, @UserExists AS UserExists, '' AS UserDbName;")
                AddStringParameter(cmd, "@DatabaseName", databaseName)
            Else
                ' With a user name, the check is for that login, and UserDbName is its default
                ' database from sys.syslogins, NULL when no such login exists.
                cmd = _database.GetSqlStringCommand("SET NOCOUNT ON;
DECLARE @DbExists AS bit;
DECLARE @UserExists AS bit;
DECLARE @UserDbName AS nvarchar(128);
SET @DbExists = 0;
IF EXISTS(SELECT * FROM sysdatabases WHERE NAME = @DatabaseName)
BEGIN
	SET @DbExists = 1;
END
SET @UserExists = 0;
IF EXISTS(SELECT * FROM dbo.syslogins WHERE [name] = @UserName)
BEGIN
	SET @UserExists = 1;
END
SET @UserDbName = (SELECT dbname FROM sys.syslogins WHERE name = @UserName);
SELECT @DbExists AS DbExists, @UserExists AS UserExists, @UserDbName AS UserDbName;")
                AddStringParameter(cmd, "@DatabaseName", databaseName)
                AddStringParameter(cmd, "@UserName", userName)
            End If

            ' Exceptions are swallowed, so the DbUserInstallState table is returned even after a
            ' failed query, then possibly without rows.
            _database.LoadDataTable(cmd, dt)
        Catch ex As Exception
        End Try

        Return dt
    End Function

    Public Function GetDbUserDataBases() As List(Of String)
        Dim dt As New DataTable()

        Try
            ' GROUP BY name lists each database once, and HAS_DBACCESS keeps only those the
            ' current login can access.
            Dim cmd As DbCommand = _database.GetSqlStringCommand("SELECT [name] FROM [master].[sys].[sysdatabases] GROUP BY [name] HAVING HAS_DBACCESS([name]) = 1")
            _database.LoadDataTable(cmd, dt)
        Catch ex As Exception
        End Try

        Dim lst = New List(Of String)()

        For Each dataRow As DataRow In dt.Rows
            lst.Add(dataRow(0).ToString())
        Next

        Return lst
    End Function

    Public Function DbUserHasCreateDbRights() As Boolean
        ' Built outside the Try, so a failure here propagates; dbcreator | sysadmin ORs the two
        ' role flags, e.g. 0 | 1 gives 1, which converts to True.
        Dim cmd As DbCommand = _database.GetSqlStringCommand("SELECT dbcreator | sysadmin FROM [master].[sys].[syslogins] WHERE [name] = (SELECT SYSTEM_USER) ")

        Try
            ' If the login has no row, ExecuteScalar yields Nothing and CBool gives False; other
            ' failures are caught below and also give False.
            DbUserHasCreateDbRights = CBool(_database.ExecuteScalar(cmd))
        Catch ex As Exception
            DbUserHasCreateDbRights = False
        End Try
    End Function

#End Region

#Region "Private functions"

    Private Shared Sub AddStringParameter(ByVal cmd As DbCommand, ByVal name As String, ByVal value As String)
        Dim param As DbParameter = cmd.CreateParameter()
        param.ParameterName = name
        ' Nothing is bound as an empty string, so every parameter always carries a value, e.g. a
        ' Nothing database name is matched as ''.
        param.Value = If(value, String.Empty)
        cmd.Parameters.Add(param)
    End Sub

#End Region

End Class
