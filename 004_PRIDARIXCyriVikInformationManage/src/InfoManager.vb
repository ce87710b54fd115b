Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAccessLayer



''' <summary>
''' Owns one DbManager and creates the order, article and user managers on first use. Every
''' manager shares that connection and has this instance as its parent.
''' </summary>
Public Class InfoManager
    Inherits LogBase

#Region " Fields "

    Private Shared _current As InfoManager = Nothing
    Private Shared _startparameter As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs = Nothing

#End Region

#Region " Ctors "


    ''' <summary>
    ''' Creates a new instance of the InfoManager class.
    ''' </summary>
    ''' <param name="connectionString">The connection string.</param>
    Public Sub New(ByVal connectionString As String, ByVal languageId As Integer)
        _dbManager = New DbManager(connectionString, languageId)
    End Sub

#End Region

#Region " Initialisation "

    ''' <summary>
    ''' Configures the Default property.
    ''' </summary>
    ''' <param name="connectionString">The connection string.</param>
    ''' <param name="languageId">The language identifier.</param>
    Public Shared Sub Configure(ByVal connectionString As String, ByVal languageId As Integer)
        ' Replaces any earlier instance under a type-wide lock. Managers taken from the old
        ' instance keep referencing its DbManager.
        SyncLock GetType(InfoManager)
            _current = Nothing
            _current = New InfoManager(connectionString, languageId)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Throws until Configure has run; IsConfigured tests this without an exception.
    ''' </summary>
    Public Shared ReadOnly Property Current() As InfoManager
        Get
            If _current Is Nothing Then
                Throw New InvalidOperationException("Call the InfoManager.Configure method bevor using the default instance.")
            End If
            Return _current
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating wheter or not the Default instance has been configured.
    ''' </summary>
    Public Shared ReadOnly Property IsConfigured() As Boolean
        Get
            Return _current IsNot Nothing
        End Get
    End Property

#End Region

#Region " Readonly Properties "

    Private ReadOnly _dbManager As DbManager

    Public ReadOnly Property DbManager() As DbManager
        Get
            Return _dbManager
        End Get
    End Property

    Private _orderManager As OrderManager = Nothing

    Public ReadOnly Property OrderManager() As OrderManager
        Get
            ' Created on first access and then cached for the lifetime of this instance.
            If _orderManager Is Nothing Then
                _orderManager = New OrderManager(_dbManager, Me)

            End If
            Return _orderManager
        End Get
    End Property

    Private _articleManager As ArticleManager = Nothing

    Public ReadOnly Property ArticleManager() As ArticleManager
        Get
            If _articleManager Is Nothing Then
                _articleManager = New ArticleManager(_dbManager, Me)
            End If
            Return _articleManager
        End Get
    End Property

    Private _userManager As UserManager = Nothing
    Public ReadOnly Property UserManager() As UserManager
        Get
            If _userManager Is Nothing Then
                _userManager = New UserManager(Me._dbManager, Me)
            End If
            Return _userManager
        End Get
    End Property

#End Region

#Region " Properties "
    Public ReadOnly Property ConnectionStringWithoutCredentials() As String
        Get
            Return _dbManager.ConnectionStringWithoutCredentials
        End Get
    End Property

    Public ReadOnly Property ConnectionString() As String
        Get
            Return _dbManager.ConnectionString
        End Get
    End Property
#End Region

    ''' <summary>
    ''' This is shared across all instances, and Configure does not reset it.
    ''' </summary>
    Public Shared Property StartParameter() As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs
        Get
            Return _startparameter
        End Get
        Set(ByVal value As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs)
            _startparameter = value
        End Set
    End Property

#Region " Public Methods "

    ''' <summary>
    ''' Reports the failure instead of throwing; Nothing means the check succeeded.
    ''' </summary>
    Public Shared Function CheckConnection(ByVal connectionString As String, ByVal connectionTimeout As Integer) As Exception
        Try
            DbManager.CheckConnection(connectionString, connectionTimeout)
            Return Nothing
        Catch ex As Exception
            Return ex
        End Try
    End Function

    Public Shared Function CheckConnection(ByVal connectionString As String) As Exception
        Return CheckConnection(connectionString, -1)
    End Function

    ''' <summary>
    ''' Obsolete data is deleted and old orders compressed first, so the database optimisation
    ''' runs after those rows are gone.
    ''' </summary>
    Public Sub OptimizeDatabase()
        OrderManager.DeleteObsoleteData()
        OrderManager.CompressOldOrders()
        _dbManager.OptimizeDatabase()
    End Sub

    ''' <summary>
    ''' Gets the version number of the database.
    ''' </summary>
    ''' <remarks>The version number is representative for a particular database schema.</remarks>
    Public Function GetDatabaseVersion() As String
        ' Any error yields an empty string, which callers cannot tell apart from an empty
        ' version.
        Try
            Return _dbManager.GetDatabaseVersion
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Gets the data version number.
    ''' </summary>
    ''' <remarks>The data version number is incremented if update scripts have been applied to the database.</remarks>
    Public Function GetDataVersion() As Integer
        ' Any error is passed on to the caller, so it is not mistaken for a stored version of 0.
        Return _dbManager.GetDataVersion
    End Function

    Public Function GetDbUserInstallState(ByVal databaseName As String, ByVal userName As String) As DataTable
        Return _dbManager.GetDbUserInstallState(databaseName, userName)
    End Function


    Public Function GetDbUserDataBases() As List(Of String)
        Return _dbManager.GetDbUserDataBases()
    End Function

    Public Function DbUserHasCreateDbRights() As Boolean
        Return _dbManager.DbUserHasCreateDbRights()
    End Function

#End Region

End Class
