' Drives the application's startup and shutdown through the Visual Basic application framework
' events. Startup runs in a fixed order: it registers the print licence, starts catalog loading,
' moves old configs, sets up logging, handles command-line switches, verifies the database
' connection, configures the information manager and culture, logs the user in, and compares
' database and application versions. Any failing step calls ExitOnApplicationStarting, which runs
' the shutdown cleanup and cancels the start. StartUpdate is shared by the version check and
' outside callers, and it either relaunches the program elevated with an update switch or shows
' the update dialog.
Imports System.Threading
Imports System.IO
Imports System.Globalization
Imports log4net
Imports System.Diagnostics.FileVersionInfo
Imports PRIDARIX.CyriVik
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Forms.frmMain
Imports PRIDARIX.CyriVik.Printing
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration


Namespace My
Partial Friend Class MyApplication
    ''' <summary>
    ''' Stays Nothing until ConfigureLogging runs in Startup, so SetThreadCulture and
    ''' LoginUserWithUI, which write to it, must run after that step.
    ''' </summary>
    Private _log As ILog
    ''' <summary>
    ''' When set, LoginUserWithUI uses this connection in preference to the connection manager's
    ''' current connection.
    ''' </summary>
    Private _commandLineConnection As AppConfig.ConnectionString

    ''' <summary>
    ''' Returning True makes the framework's generated startup enable compatible (GDI+) text
    ''' rendering for Windows Forms controls.
    ''' </summary>
    Protected Shared ReadOnly Property UseCompatibleTextRendering() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>Hides the splash screen and exists the application.</summary>
    Private Sub ExitOnApplicationStarting(ByVal e As ApplicationServices.StartupEventArgs)
        ' The shutdown handler is called directly so the config singleton is disposed and logging
        ' is stopped even though the main form never opens.
        Me.HideSplashScreen()
        MyApplication_Shutdown(Me, EventArgs.Empty)
        ' Cancelling the startup arguments stops the framework from going on to create and show
        ' the main form.
        e.Cancel = True
    End Sub

    ''' <summary>Configures the logging system.</summary>
    Private Sub ConfigureLogging()
        ' The log file path and level are read from the configuration, so Startup moves old
        ' configs before this call.
        Common.LoggingManager.Configure(CyriVikPath.MatrixLogFile, CyriVikConfig.Current.ApplicationConfiguration.LogLevel.ToString)
        _log = Common.LoggingManager.GetLogger(Me.GetType())
    End Sub

    ''' <summary>
    ''' Returns the connection string if a connection can be established, even if first configuration was wrong
    ''' </summary>
    Private Shared Function GetConnectionString() As String

        Dim lMatrixConnectionString As CyriVikConnectionString = CyriVikContext.Current.ConnectionString

        ' CheckConnection returns the failure as an exception object rather than throwing; Nothing
        ' means the connection works.
        Dim ex As Exception = InformationManager.InfoManager.CheckConnection(lMatrixConnectionString.ConnectionString, 5)
        If ex IsNot Nothing Then
            ExceptionHandler.ShowInformation(Localisation.Properties.Resources.ConnectionFailed & " " & _
               String.Format(Localisation.Properties.Resources.CheckConnectionStringSettings, lMatrixConnectionString.InitialCatalog))
            Dim opt As New FrmOptions
            opt.StartPosition = FormStartPosition.CenterScreen
            opt.ShowInTaskbar = True
            opt.ShowOnlyOneTab(FrmOptions.OptionTabs.Database)
            ' Only on OK is the manager's current connection made the online one and tested again;
            ' on cancel, ex still holds the first failure, so the error below is shown.
            If opt.ShowDialog() = DialogResult.OK Then
                ' Use current connection, see frmOptions
                CyriVikConfig.Current.SetNewOnlineConnectionString(CyriVikConfig.Current.ConnectionStringManager.CurrentConnection)
                ex = InformationManager.InfoManager.CheckConnection(CyriVikContext.Current.ConnectionString.ConnectionString)
            End If
            If ex IsNot Nothing Then
                ExceptionHandler.ShowError(Localisation.Properties.Resources.ConnectionFailed & " " & Localisation.Properties.Resources.ApplicationTerminating, ex)
                ' Nothing is the signal that makes MyApplication_Startup abort the start.
                Return Nothing
            End If
        End If

        ' The connection is remembered as last used only after a successful check.
        CyriVikConfig.Current.UserConfiguration.LastUsedConnection = CyriVikConfig.Current.ConnectionStringManager.CurrentConnection.Name

        Return CyriVikContext.Current.ConnectionString.ConnectionString

    End Function

    ''' <summary>Sets culture and ui culture of current thread according to current config.</summary>
    ''' <remarks>On first start it detects the current culture info and sets it as default value in config file.</remarks>
    Private Sub SetThreadCulture(ByVal lang As Language)
        Dim culture As CultureInfo = Nothing
        Try
            ' An unknown ISO name throws here, which leaves culture as Nothing, so only the
            ' formatting culture change is skipped while the UI culture is still attempted.
            culture = CultureInfo.CreateSpecificCulture(lang.IsoName)
        Catch ex As Exception
            If _log.IsErrorEnabled Then _log.Error("Cannot find found languge " & lang.IsoName & " on this plattform.", ex)
        End Try
        ' the application-wide culture info is set via change-methods
        Try
            ' The framework's change methods apply the culture to the whole application, not only
            ' to a local variable.
            My.Application.ChangeUICulture(lang.IsoName)
        Catch ex As Exception
            If _log.IsErrorEnabled Then _log.Error("Cannot set UI culture " & lang.IsoName & " on this plattform.", ex)
        End Try
        If culture IsNot Nothing Then
            My.Application.ChangeCulture(culture.Name)
        End If
        'IMPORTANT: the language setting must be set been changing the threads culture,
        '           because else the selected language/culture can be reset 
        '           when the user has English (US) - američka (en-US) in his windows settings 

        CyriVikConfig.Current.UserConfiguration.LanguageId = lang.Id


        If _log.IsDebugEnabled Then _log.DebugFormat("Language is set to {0}: {1} ({2}).", lang.Id, lang.Name, lang.IsoName)
    End Sub

    ''' <summary>Logs the user in, showing the login dialog if needed. Returns False if login is canceled.</summary>
    Public Function LoginUserWithUI() As Boolean
        Try

            Dim ctx As CyriVikContext = CyriVikContext.Current
            Dim lastUser As String = CyriVikConfig.Current.UserConfiguration.UserLoginName

            Dim connection As AppConfig.ConnectionString
            If Not _commandLineConnection Is Nothing Then
                connection = _commandLineConnection
            Else
                connection = CyriVikConfig.Current.ConnectionStringManager.CurrentConnection
            End If
            ' Reconfigures the information manager with the chosen connection and current language
            ' before any login attempt.
            InformationManager.InfoManager.Configure(connection.CyriVikConnectionString.ConnectionString, ctx.CurrentLanguage.Id)

            ' First tries a login with the stored login name and no second argument; if it
            ' succeeds, no dialog appears and the chosen connection becomes the online connection.
            If ctx.LoginUser(lastUser, Nothing) Then
                CyriVikConfig.Current.SetNewOnlineConnectionString(connection)
                CyriVikConfig.Current.UserConfiguration.LastUsedConnection = connection.Name
                Return True
            Else
                ' The dialog works on a clone, so choices made in it reach the live config only
                ' after OK; on cancel the clone is dropped and False is returned.
                Dim runtimeConfig As CyriVikConfig = CyriVikConfig.Current.Clone()
                Dim loginForm As New frmLogin
                loginForm.SetRuntimeConfiguration(runtimeConfig)
                loginForm.LoginName = lastUser
                If loginForm.ShowDialog() = DialogResult.OK Then
                    ' After OK, the connection is recorded, the current config is disposed, the
                    ' clone's application settings are saved and the connection is made online; a
                    ' failure here is only logged, and the login still counts as successful.
                    Try
                        Dim currentConnection As AppConfig.ConnectionString = runtimeConfig.ConnectionStringManager.CurrentConnection
                        CyriVikConfig.Current.UserConfiguration.LastUsedConnection = currentConnection.Name
                        CyriVikConfig.Current().Dispose()
                        runtimeConfig.ApplicationConfiguration.Save()
                        CyriVikConfig.Current.SetNewOnlineConnectionString(currentConnection)
                    Catch ex As Exception
                        If _log.IsErrorEnabled Then _log.Error("Fehler bei runtimeConfig", ex)
                    End Try
                    Return True

                End If
                Return False
            End If

        Catch ex As Exception
            ' Any exception counts as a failed login, which Startup turns into termination.
            If _log.IsErrorEnabled Then _log.Error("Error during login.", ex)
            Return False
        End Try
    End Function

    ''' <summary> Checks the database version. 
    ''' If they differ in major or minor versions the user will be queried to update.
    ''' If the User has admin rights otherwise a Information will be shown.
    ''' Returns false if program shouldn't be started, else true. </summary>
    Private Shared Function CheckDatabaseVersion() As Boolean
        Try
            ' The database reports its version as a string; a malformed value throws and is routed
            ' to the handler below.
            Dim dbVersion As Version = New Version(InformationManager.InfoManager.Current.GetDatabaseVersion())
            Dim appVersion As Version = CyriVikVersion.DatabaseVersion

            Select Case CyriVikVersion.CompareWithoutRevision(dbVersion, appVersion)
                Case 0
                    ' versions are equal
                    Return True
                Case Is > 0
                    Dim msg As String = Localisation.Properties.Resources.Update_ApplicationOlder
                    If ContextSecurityHelper.MayUserUpdate Then
                        msg &= " " & Localisation.Properties.Resources.Update_ConfirmStart
                        If ExceptionHandler.ShowQuestion(msg) = DialogResult.Yes Then
                            ' Returns Not StartUpdate, so a successful update stops this start
                            ' (the user was told to restart), and a failed or cancelled update
                            ' lets the program continue.
                            Return Not StartUpdate(True)
                        Else
                            Return True
                        End If
                    Else

                        ' Users without update rights only see information, and the program still
                        ' starts with mismatched versions.
                        ExceptionHandler.ShowInformation(msg & Environment.NewLine & Localisation.Properties.Resources.Update_AskAdmin)

                    End If
                    Return True
                Case Else
                    ' A negative comparison means the database is older, and the update started
                    ' below is a data update (StartUpdate(False)).
                    Dim msg As String = Localisation.Properties.Resources.Update_DBVersionOlder
                    If ContextSecurityHelper.MayUserUpdate Then
                        msg &= " " & Localisation.Properties.Resources.Update_ConfirmStart
                        If ExceptionHandler.ShowQuestion(msg) = DialogResult.Yes Then
                            Return Not StartUpdate(False)
                        Else
                            Return True
                        End If
                    Else

                        ExceptionHandler.ShowInformation(msg & Environment.NewLine & Localisation.Properties.Resources.Update_AskAdmin)

                    End If
                    Return True
            End Select

        Catch ex As Exception
            Dim handled As Boolean = True
            ExceptionHandler.Current.HandleException(ex, handled)
            ' Startup stops when handled comes back True from the handler and continues when it
            ' comes back False.
            Return Not handled
        End Try

    End Function

    ''' <summary>Dispose the CyriVikConfig singleton instance.</summary>
    Private Shared Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
        ' Runs both for the framework Shutdown event and from ExitOnApplicationStarting during a
        ' cancelled start.
        CyriVikConfig.Current.Dispose()
        Common.LoggingManager.ShutDown()
    End Sub

    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

        PrintManager.RegisterSyncfusionLicence()

        Try
            ' Catalog loading runs asynchronously; a failure to start it is shown but does not
            ' stop startup.
            CyriVikContext.Current.LoadTaldetraCatalogAsync()
        Catch ex As Exception
            ExceptionHandler.ShowError(ex.Message, ex)
        End Try

        ' Check for old configfile before adding a user and change to a new version
        CyriVikConfig.MoveConfigs()

        ConfigureLogging()

        ' False means a switch was handled by launching something else, so this instance ends
        ' without a main form.
        If Not EvaluateCommandLineArgs(e.CommandLine) Then
            ExitOnApplicationStarting(e)
            Exit Sub
        End If

        Dim connectionString As String = String.Empty


        If String.IsNullOrEmpty(connectionString) Then
            ' GetConnectionString may show the options dialog, and it returns Nothing only when
            ' both its first check and its retry fail.
            connectionString = GetConnectionString()
        End If
        If connectionString Is Nothing Then
            ExitOnApplicationStarting(e)
            Exit Sub
        End If

        Dim lang As Language = CyriVikContext.Current.CurrentLanguage
        InformationManager.InfoManager.Configure(connectionString, lang.Id)
        ' Startup arguments are kept so the version check below, and later code, can see which
        ' switches were passed.
        InformationManager.InfoManager.StartParameter = e
        ' set language for user (thread)
        SetThreadCulture(lang)

        ' LOGIN
        If Not LoginUserWithUI() Then
            ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Login_YouMustLogin & " " & Localisation.Properties.Resources.ApplicationTerminating, "")
            ExitOnApplicationStarting(e)
            Exit Sub
        End If

        ' An instance started with "udapp" (as StartUpdate does for an elevated application
        ' update) skips the version check; "uddata" does not.
        If Not InformationManager.InfoManager.StartParameter.CommandLine.Any(Function(s) s.Equals("udapp")) AndAlso
           Not CheckDatabaseVersion() Then

            ExitOnApplicationStarting(e)
            Exit Sub
        End If

        ' Registered only after a complete start, so the main form is told when the database
        ' changes.
        CyriVikConfig.Current.ConnectionStringManager.AddDatabaseChangingHandler(AddressOf frmMain.HandleDatabaseChanging)

        CyriVikContext.Current.LoadArticleDataBaseAsync()

    End Sub

    Private Shared Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
        ' The handler decides through ExitApplication whether the program ends, and the main form
        ' is flagged so it knows the shutdown was abnormal.
        ExceptionHandler.Current.HandleException(e.Exception, e.ExitApplication)
        If e.ExitApplication Then frmMain.AbnormalShutdown = True
    End Sub

    Public Shared Function StartCatalogUpdate() As Boolean
        ' A catalog update is the data update, with runApplicationUpdate set to False.
        Return StartUpdate(False)
    End Function

    Public Shared Function StartUpdate(ByVal runApplicationUpdate As Boolean) As Boolean
        ' Without update rights, a confirmed question relaunches the executable with the runas
        ' verb and "udapp" or "uddata", then exits this instance; False is returned in both
        ' branches.
        If Not ContextSecurityHelper.MayUserUpdate Then
            If ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.Question_RestartAsAdmin) = DialogResult.Yes Then
                Dim startInfo = New ProcessStartInfo() With {
                    .FileName = System.Windows.Forms.Application.ExecutablePath,
                    .Verb = "runas",
                    .UseShellExecute = True,
                    .Arguments = IIf(runApplicationUpdate, "udapp", "uddata").ToString()}
                Process.Start(startInfo)
                System.Windows.Forms.Application.Exit()
            End If
            Return False
        End If

        Dim updateForm As New frmUpdate
        updateForm.ShowInTaskbar = True
        updateForm.RunApplicationUpdate = runApplicationUpdate

        ' One message is shown for each outcome: restart needed, catalog files updated, or nothing
        ' to update. Only an OK dialog with UpdateResult True returns True.
        If updateForm.ShowDialog() = DialogResult.OK Then
            If updateForm.UpdateResult Then
                ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Update_RestartApplication)

            ElseIf updateForm.HasUpdatedCatalogFiles Then
                ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Update_CatalogDataSuccessfullyUpdated)

            Else
                ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Update_NoUpdatesAvailable)

            End If
            Return updateForm.UpdateResult
        End If

        Return False
    End Function

    Private Shared Function EvaluateCommandLineArgs(ByVal args As ObjectModel.ReadOnlyCollection(Of String)) As Boolean

        ' The switches are tested in the order cd, h, u, and only the first match is handled;
        ' unknown arguments let startup continue.
        If args.Count = 0 Then
            ' no args -> continue
            Return True

        ElseIf Common.CommandLineArguments.Contains(args, "cd") Then

            ' Waits for running Windows Installer processes to exit before showing the database
            ' installation wizard.
            Install.CommandLineInstaller.WaitForRunningProcessExit("msiexec")
            Controls.DatabaseInstallationWizzard.Show(False)
            Return False

        ElseIf Common.CommandLineArguments.Contains(args, "h") Then

            ' Opens the help file in the Windows HTML Help viewer and ends this instance.
            Process.Start(New ProcessStartInfo With {.FileName = "hh.exe", .Arguments = CyriVikPath.CyriVikHelpFile})
            Return False

        ElseIf Common.CommandLineArguments.Contains(args, "u") Then

            ' Runs MsiExec with the /I switch and the fixed identifier, then returns without
            ' waiting for the process to finish.
            Dim updateProcessStartInfo As New ProcessStartInfo With {
                .FileName = "MsiExec.exe",
                .Arguments = "/I{6521CA47-0A1B-4F7E-80C7-2B2F6DA36914}"}
            Dim updateProcess = Process.Start(updateProcessStartInfo)
            Return False

        End If

        Return True
    End Function
End Class
End Namespace
