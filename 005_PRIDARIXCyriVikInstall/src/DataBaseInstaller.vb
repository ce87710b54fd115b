' Installs a database by running SQL scripts that are embedded as manifest resources in the
' executing assembly. When either create flag is set, Install first opens the administrator
' connection to create the database and, without integrated security, a user. It then always opens
' the application connection and runs the table, stored procedure, static data and article data
' scripts in that order on one reused command. Each step wraps its failure in
' CyriVikInstallationException with a localised message. Progress goes out through the
' Notification event, which handlers receive asynchronously.
Imports System.IO
Imports System.Text
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAbstractionLayer
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports System.Data.Common

Public Class DataBaseInstaller
  Inherits Logging.LogBase
  Implements ICyriVikInstaller

  ''' <summary>
  ''' Raised only through OnNotification, with a message and a percentage for the current stage or
  ''' batch script.
  ''' </summary>
  Public Event Notification As NotificationEventHandler

  'scripts that are needed to create a new matrix database
  Private Const Sql00DeleteDatabase As String = "Sql_00_DeleteDatabase.sql"
  ''' <summary>
  ''' GetSqlScript finds each script under the resource name namespace + "." + file name. The create
  ''' database script gets {0} = initial catalog, and the create user script gets {0} user id, {1}
  ''' password and {2} catalog.
  ''' </summary>
  Private Const Sql01Createdatabase As String = "Sql_01_CreateDatabase.sql"
  Private Const Sql02Createuser As String = "Sql_02_CreateUser.sql"
  Private Const Sql03CreateTables As String = "Sql_03_CreateTables.sql"
  Private Const Sql04CreateSps As String = "Sql_04_CreateSPs.sql"
  Private Const Sql05FillStaticTables As String = "Sql_05_FillStaticTables.sql"
  Private Const Sql06FillArticledb As String = "Sql_06_FillArticleDB.sql"

  ''' <summary>
  ''' Names the target catalog and the credentials the user step creates; the table and data scripts
  ''' run under this connection.
  ''' </summary>
  Private ReadOnly _connectionString As CyriVikConnectionString
  ''' <summary>
  ''' Read only in the first phase, when createDatabase or createUser is True.
  ''' </summary>
  Private ReadOnly _saUserConnectionString As CyriVikConnectionString

  Private ReadOnly _createDatabase As Boolean
  Private ReadOnly _createUser As Boolean

  ''' <summary>
  ''' Filled lazily by the first GetSqlScript call and reused afterwards.
  ''' </summary>
  Private _assembly As Reflection.Assembly

  Public Sub New(ByVal connectionString As CyriVikConnectionString, ByVal saUserConnectionString As CyriVikConnectionString, ByVal createDatabase As Boolean, ByVal createUser As Boolean)
    ' Only the application connection string is checked; the administrator one is dereferenced in
    ' Install only when a create flag is set.
    ValidationHelper.CheckObjectIsNotNull(connectionString, "appConfig")
    _connectionString = connectionString
    _saUserConnectionString = saUserConnectionString
    _createDatabase = createDatabase
    _createUser = createUser
  End Sub

  Public Sub Install() Implements ICyriVikInstaller.Install
    If IsDebugEnabled Then Log.Debug("Start install the database. ConnectionString: " & _connectionString.ConnectionStringWithoutCredentials)

    ' Administrator phase: the database must exist before the second phase can connect to it with
    ' the application connection.
    If _createDatabase OrElse _createUser Then
      If IsDebugEnabled Then Log.Debug("Start create the database.")

      Dim saDatabase As Database = New DatabaseFactory().Configure(_saUserConnectionString.ConnectionString)

      OnNotification(Resources.Install_OpeningConnection, 1)
      Using connection As DbConnection = OpenConnection(saDatabase)
        Using cmd As DbCommand = saDatabase.GetSqlStringCommand(String.Empty)
          cmd.Connection = connection
          cmd.CommandType = Data.CommandType.Text    'Sicherstellen, dass wir wirklich mit Text arbeiten
          ' Allows each statement up to 600 seconds; the same command carries every script of this
          ' phase.
          cmd.CommandTimeout = 600

          If _createDatabase Then
            OnNotification(Resources.Install_CreatingDatabase, 5)
            CreateDatabase(cmd)
          End If

          If _createDatabase OrElse _createUser Then
            'only when not windows authentification is used the user needs to be created
            If Not _connectionString.IntegratedSecurity Then
              OnNotification(Resources.Install_CreatingUser, 10)
              CreateUser(cmd)
            End If
          End If

        End Using
      End Using
    End If

    ' Runs in every case, so the catalog and its login must already exist, either from the block
    ' above or set up beforehand.
    Dim database As Database = New DatabaseFactory().Configure(_connectionString.ConnectionString)


    If IsDebugEnabled Then Log.Debug("Start create the tables.")

    OnNotification(Resources.Install_OpeningConnection, 11)
    Using connection As DbConnection = OpenConnection(database)
      Using cmd As DbCommand = database.GetSqlStringCommand(String.Empty)
        cmd.Connection = connection
        cmd.CommandType = Data.CommandType.Text    'Sicherstellen, dass wir wirklich mit Text arbeiten
        cmd.CommandTimeout = 600

        ' Stage percentages are fixed steps (1, 5, 10, 11, 45, 60, 100); the two fill steps then
        ' report their own 0 to 100 under their own messages.
        OnNotification(Resources.Install_CreatingTables, 45)
        CreateTables(cmd)
        OnNotification(Resources.Install_CreatingTables, 60)
        CreateSPs(cmd)

        OnNotification(Resources.Install_CreatingTables, 100)
        FillStaticTables(cmd)
        FillArticleDb(cmd)

        OnNotification(Resources.Install_DatabaseCreationComplete, 100)
      End Using
    End Using
  End Sub

  Private Shared Function OpenConnection(ByVal db As Database) As DbConnection
    Try
      ' Any failure to open, whatever its type, becomes a CyriVikInstallationException carrying
      ' the original as inner exception.
      Return db.GetNewOpenConnection()
    Catch ex As Exception
      Throw New CyriVikInstallationException(Resources.ConnectionFailed, ex)
    End Try
  End Function

  Private Sub CreateDatabase(ByVal cmd As DbCommand)
    Try
      ' Because the script passes through String.Format, literal braces in it must be doubled. A
      ' text such as "CREATE DATABASE [{0}]" with catalog "Shop" becomes "CREATE DATABASE [Shop]".
      Dim sql As String = String.Format(GetSqlScript(Sql01Createdatabase), _connectionString.InitialCatalog)
      cmd.CommandText = sql
      cmd.ExecuteNonQuery()
    Catch ex As Exception
      Throw New CyriVikInstallationException(Resources.Install_CannotCreateDatabase, ex)
    End Try
  End Sub

  Private Sub CreateUser(ByVal cmd As DbCommand)
    Try
      'Create user
      Dim sql As String = String.Format(GetSqlScript(Sql02Createuser), _connectionString.UserId, _connectionString.Password, _connectionString.InitialCatalog)
      cmd.CommandText = (sql)
      cmd.ExecuteNonQuery()
    Catch ex As Exception
      Throw New CyriVikInstallationException(Resources.Install_CannotCreateUser, ex)
    End Try
  End Sub

  Private Sub CreateTables(ByVal cmd As DbCommand)
    Try
      ' The whole script goes in one command without GO splitting, unlike the two fill scripts.
      Dim sql As String = GetSqlScript(Sql03CreateTables)
      cmd.CommandText = sql
      cmd.ExecuteNonQuery()
    Catch ex As Exception
      Throw New CyriVikInstallationException(Resources.Install_CannotCreateDatabaseObjects, ex)
    End Try
  End Sub

  Private Sub CreateSPs(ByVal cmd As DbCommand)
    Try
      Dim sql As String = GetSqlScript(Sql04CreateSps)
      cmd.CommandText = sql
      cmd.ExecuteNonQuery()
    Catch ex As Exception
      Throw New CyriVikInstallationException(Resources.Install_CannotCreateSPs, ex)
    End Try
  End Sub

  Private Sub FillStaticTables(ByVal cmd As DbCommand)
    Try
      ExecuteSqlBatch(Sql05FillStaticTables, cmd, Resources.Install_FillingTables)
    Catch ex As Exception
      Throw New CyriVikInstallationException(Resources.Install_CannotFillTables, ex)
    End Try
  End Sub

  Private Sub FillArticleDb(ByVal cmd As DbCommand)
    Try
      ExecuteSqlBatch(Sql06FillArticledb, cmd, Resources.Install_FillingArticleDB)
    Catch ex As Exception
      Throw New CyriVikInstallationException(Resources.Install_CannotCreateArticleDB, ex)
    End Try
  End Sub

  Private Sub ExecuteSqlBatch(ByVal fileName As String, ByVal cmd As DbCommand, ByVal notificationMessage As String)
    OnNotification(notificationMessage, 0)
    ' Example: four batches give 25 per batch and reports of 25, 50, 75, 100; three give 33, 67,
    ' 100 after CInt rounding.
    Dim sql As List(Of String) = GetSqlBatchParts(GetSqlScript(fileName))
    Dim percentPerSql As Double = 0
    ' With no batches the loop does not run, so only the initial 0 notification is sent.
    If sql.Count > 0 Then percentPerSql = 100 / sql.Count

    For i As Integer = 0 To sql.Count - 1
      cmd.CommandText = sql(i)
      cmd.ExecuteNonQuery()
      OnNotification(notificationMessage, CInt((i + 1) * percentPerSql))
    Next
  End Sub

  Private Function GetSqlScript(ByVal fileName As String) As String
    If _assembly Is Nothing Then
      _assembly = Reflection.Assembly.GetExecutingAssembly()
    End If

    Dim sql As String = Nothing
    ' The embedded file name must match these constants exactly, including case.
    Dim resourceName As String = GetType(DataBaseInstaller).Namespace & "." & fileName
    Using stream As IO.Stream = _assembly.GetManifestResourceStream(resourceName)
      If stream IsNot Nothing Then
        Using reader As New IO.StreamReader(stream)
          sql = reader.ReadToEnd()
        End Using
      End If
    End Using

    ' A missing resource and an empty file both end here; every caller calls this inside its Try,
    ' so it reaches the installer as CyriVikInstallationException.
    If String.IsNullOrEmpty(sql) Then
      Throw New InvalidExpressionException("Install package is damaged. Script " & fileName & " cannot be found.")
    End If

    Return sql
  End Function

  ''' <summary>
  ''' Splits a script into its batches: a line that holds only GO ends a batch. Batches that
  ''' hold nothing but white space are dropped.
  ''' </summary>
  Public Shared Function GetSqlBatchParts(ByVal script As String) As List(Of String)
    Dim parts As New List(Of String)()

    Dim reader As New StringReader(script)
    ' Peek returns -1 only when the text is used up. Each ReadBlock call consumes lines up to and
    ' including one GO line, so "A", "GO", "", "GO", "B" yields "A" and "B"; the blank middle
    ' block is dropped.
    While reader.Peek() >= 0
      Dim part As String = ReadBlock(reader)
      If part.Trim().Length > 0 Then parts.Add(part)
    End While

    Return parts
  End Function

  ''' <summary>
  ''' Splits on the exact sequence Environment.NewLine + "GO", case sensitive, dropping only empty
  ''' pieces. "A\r\nGO\r\nB" gives "A" and "\r\nB", so the line break after GO stays with the next
  ''' piece.
  ''' </summary>
  Public Shared Function SplitSqlBatchByGo(ByVal script As String) As List(Of String)
    Dim parts As New List(Of String)()
    Dim splitter As New List(Of String)()
    splitter.Add(Environment.NewLine & "GO")
    parts.AddRange(script.Split(splitter.ToArray(), StringSplitOptions.RemoveEmptyEntries))
    Return parts
  End Function

  Private Shared Function ReadBlock(ByVal reader As System.IO.TextReader) As String
    Dim b As New StringBuilder()
    Dim ready As Boolean = False
    Do While Not ready
      Dim line As String = reader.ReadLine()

      If line Is Nothing Then
        ready = True
      ElseIf String.Equals(line.Trim(), "GO", StringComparison.OrdinalIgnoreCase) Then
        ' The separator itself is no T-SQL and is not sent.
        ready = True
      Else
        ' AppendLine adds Environment.NewLine, so every kept line, including the last, ends with a
        ' line break.
        b.AppendLine(line)
      End If
    Loop

    Return b.ToString()
  End Function

  Private Sub OnNotification(ByVal msg As String, ByVal percent As Integer)
    ' NotificationEvent is the event's hidden backing delegate and is Nothing while no handler is
    ' attached.
    If NotificationEvent IsNot Nothing Then
      ' BeginInvoke runs each handler on a thread pool thread. They may arrive out of order or after
      ' Install has returned.
      Dim args As New NotificationEventArgs(msg, percent)
      For Each handler As NotificationEventHandler In NotificationEvent.GetInvocationList()
        ' The handler is passed as the async state so that EndNotification can call EndInvoke on
        ' the same delegate that started the call.
        handler.BeginInvoke(Me, args, AddressOf EndNotification, handler)
      Next
    End If
  End Sub

  Private Sub EndNotification(ByVal ar As IAsyncResult)
    Dim handler As NotificationEventHandler = DirectCast(ar.AsyncState, NotificationEventHandler)
    Try
      ' EndInvoke rethrows any exception from the handler; it is logged here so that a failing
      ' listener does not stop the install.
      handler.EndInvoke(ar)
    Catch ex As Exception
      Log.Error("Notification handler failed.", ex)
    End Try
  End Sub

End Class
