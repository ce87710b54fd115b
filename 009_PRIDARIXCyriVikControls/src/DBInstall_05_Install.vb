Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Install
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager

''' <summary>
''' Wizard step that runs the installers on a BackgroundWorker. Back, next and cancel stay disabled,
''' and the step moves on by itself when the work completes.
''' </summary>
Public Class DBInstall_05_Install
    Inherits AdvancedControls.WizardControl

    Private _databaseInstaller As DataBaseInstaller = Nothing
    Private _currentInstaller As ICyriVikInstaller = Nothing

    ''' <summary>
    ''' Copied from the InstallContext in DoWork, so the running installation is not affected if the
    ''' context is changed meanwhile.
    ''' </summary>
    Private _currentConString As CyriVikConnectionString = Nothing

    Private _currentConnectionCheckResult As ProgressBarDlg.CheckSqlInstallationResult

    Private ReadOnly _log As log4net.ILog = PRIDARIX.CyriVik.Common.LoggingManager.GetLogger(GetType(DBInstall_05_Install))

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    ''' <summary>
    ''' Returns false since the button "back" should be disabled
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Returns false since the button "next" should be disabled
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Returns false since the button "cancel" should be disabled
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property ButtonCancelEnabled() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides Function CancelWork() As Boolean
        Return False
    End Function
    Public Overrides ReadOnly Property CanCancel() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' The step is skipped in both directions when the user has no admin rights.
    ''' </summary>
    Public Overrides Function SkipStep(ByVal direction As AdvancedControls.MoveDirection) As Boolean
        'only skip if no admin rights
        Return Not InstallContext.IsUserAdmin
    End Function
    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Localisation.Properties.Resources.Install_CreateDatabse
        End Get
    End Property
    Private ReadOnly Property InstallContext() As InstallContext
        Get
            Return CType(Me.Context("InstallContext"), InstallContext)
        End Get
    End Property
    Public Overrides Sub DoWork()
        MyBase.DoWork()
        'copy the necessary information to ensure that the user can do something else
        'with the context (e.g. change the instance) while the installation proceeds.
        lblMsg.Text = Localisation.Properties.Resources.Install_PleaseWait
        ' Starts at 1 so the timer has something to advance while no progress is reported.
        prgProgress.Value = 1

        ' Ticks every 4500 ms and adds 1 per tick. Going from 1 past 100 takes 100 ticks, about
        ' 7.5 minutes, before the "takes longer" text appears.
        Timer1.Enabled = True

        _currentConString = InstallContext.ConnectionString
        _currentConnectionCheckResult = InstallContext.ConnectionCheckResult

        'Some checks to know whether we know what we might have to do. 
        'However, real actions must be determined in the backgroundworker task
        Dim createServer As Boolean = (_currentConnectionCheckResult And ProgressBarDlg.CheckSqlInstallationResult.ActionCreateServer) = ProgressBarDlg.CheckSqlInstallationResult.ActionCreateServer
        ' Creating the server always implies creating the database.
        Dim createDB As Boolean = createServer OrElse (_currentConnectionCheckResult And ProgressBarDlg.CheckSqlInstallationResult.ActionCreateDatabase) = ProgressBarDlg.CheckSqlInstallationResult.ActionCreateDatabase
        Dim createUser As Boolean = (createDB And Not InstallContext.AddToExisting) OrElse (_currentConnectionCheckResult And ProgressBarDlg.CheckSqlInstallationResult.ActionCreateUser) = ProgressBarDlg.CheckSqlInstallationResult.ActionCreateUser

        Dim saUserConnection As CyriVikConnectionString = InstallContext.GetSaUserConnection()
        ' When adding to an existing database, the master-db connection of the current connection
        ' string stands in for the sa connection.
        If InstallContext.AddToExisting Then
            ' Override the sa user connection to "simulate" the current user has the sa rights
            saUserConnection = CyriVikConnectionString.GetCustomConnection(_currentConString.ConnectionStringForMasterDb, False)
        End If

        ' Erstelle Datenbank Installer
        Dim dbInstaller As DataBaseInstaller = New DataBaseInstaller(_currentConString, saUserConnection, createDB, createUser)
        ' Only the database installer reports progress; the server installer's notifications are
        ' not handled here.
        AddHandler dbInstaller.Notification, AddressOf HandleNotificationEvent

        ' Wenn Engine und Datenbank installiert werden sollen, ist dbInstaller noch nicht der current Installer
        If createServer Then
            ' The server installer runs first. The database installer is kept in
            ' _databaseInstaller and started in a second pass from RunWorkerCompleted.
            _currentInstaller = SqlExpressInstallerBase.GetLatestSqlInstaller(saUserConnection, True)
            _databaseInstaller = dbInstaller
        Else
            ' Andernfalls wird das die aktuelle Datenbank
            _currentInstaller = dbInstaller
            ' Kein zweites Update
            _databaseInstaller = Nothing
        End If

        ' RunWorkerAsync throws InvalidOperationException if the worker is still busy.
        bgwInstaller.RunWorkerAsync()

    End Sub
    Public Overrides Function UnloadControl() As Boolean
        If _databaseInstaller IsNot Nothing Then
            RemoveHandler _databaseInstaller.Notification, AddressOf HandleNotificationEvent
        End If
        _databaseInstaller = Nothing
        Return MyBase.UnloadControl()
    End Function
    ''' <summary>
    ''' Once the bar passes 100 it wraps to 1, and the "takes longer" text is shown.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim val As Integer = prgProgress.Value
        val += 1
        If val > 100 Then
            lblLonger.Text = Localisation.Properties.Resources.Install_ProcessTakesLonger
            val = 1
        End If
        prgProgress.Value = val
    End Sub

#Region "Worker Thread"

    ''' <summary>
    ''' Runs on the worker thread and must not touch controls. An exception thrown here arrives as
    ''' e.Error in RunWorkerCompleted.
    ''' </summary>
    Private Sub bgwInstaller_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwInstaller.DoWork
        _currentInstaller.Install()
    End Sub
    Private Sub bgwInstaller_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwInstaller.RunWorkerCompleted
        Timer1.Enabled = False
        If e.Error Is Nothing Then
            ' After the server pass the two installers differ, so the database pass is started.
            ' After that pass they are the same object and the code falls through to AddNewUser.
            If _databaseInstaller IsNot Nothing AndAlso Not DirectCast(_currentInstaller, Object).Equals(_databaseInstaller) Then
                'If SQL Server was installed and the original installer is not the current one we need to start the installation of the database: 
                If _log.IsInfoEnabled Then
                    _log.Info("SQL Server installed. Start creating the database...")
                End If
                _currentInstaller = _databaseInstaller
                ' IsBusy is already false inside RunWorkerCompleted, so restarting here does not
                ' throw. Return skips navigation until the second pass ends.
                bgwInstaller.RunWorkerAsync()
                Return
            Else
                If _log.IsInfoEnabled Then
                    _log.Info("Database created. Start creating the user...")
                End If
                ' AddNewUser shows its own error and does not set LastException, so a failed user
                ' creation still counts as a successful install.
                AddNewUser()
            End If

        End If
        'Set last exception
        InstallContext.LastException = e.Error
        ' LastException is Nothing on success; the finish step reads it to choose its message.
        ContainerForm.ShowNextControl()
    End Sub
    Private Sub bgwInstaller_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwInstaller.ProgressChanged
        Dim progress As Integer = e.ProgressPercentage
        Dim args As NotificationEventArgs = TryCast(e.UserState, NotificationEventArgs)
        ' The value must lie within the bar's range, or ProgressBar throws.
        prgProgress.Value = progress
        If args IsNot Nothing Then
            lblLonger.Text = args.Notification
        End If
    End Sub
    ''' <summary>
    ''' We cannot navigate to the next dialog here. Only report progress
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HandleNotificationEvent(ByVal sender As Object, ByVal e As NotificationEventArgs)
        ' Notifications come from the worker thread. ReportProgress marshals them to the UI
        ' thread, which needs WorkerReportsProgress set to True in the designer. Notifications
        ' arriving while no worker runs are dropped.
        If bgwInstaller.IsBusy Then
            bgwInstaller.ReportProgress(e.PercentComplete, e)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Saves the user data set to the new database and grants all rights to its first user row.
    ''' </summary>
    Private Sub AddNewUser()
        Dim ds As Database.DsBenutzer = InstallContext.User
        Dim curUser As Database.DsBenutzer.BenutzerRow = GetCurUser()
        Try
            Dim inForm As InfoManager = New InfoManager(_currentConString.ConnectionString, 0)
            inForm.UserManager.UpdateUser(ds)
            inForm.UserManager.AddAllRightForUser(curUser)
        Catch ex As Exception
            Dim str As String = String.Empty
            If curUser IsNot Nothing Then
                ' With no user row, the error message shows an empty name.
                str = curUser.Nachname
            End If
            Common.ExceptionHandler.ShowError(String.Format(Localisation.Properties.Resources.User_CannotAddUser, str), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the first user row, or Nothing when the table is empty.
    ''' </summary>
    Private Function GetCurUser() As Database.DsBenutzer.BenutzerRow
        Dim tempDs As Database.DsBenutzer = InstallContext.User
        Dim currentBenutzer As Database.DsBenutzer.BenutzerRow = Nothing
        If tempDs.Benutzer.Count > 0 Then
            currentBenutzer = tempDs.Benutzer(0)
        End If
        Return currentBenutzer
    End Function
End Class
