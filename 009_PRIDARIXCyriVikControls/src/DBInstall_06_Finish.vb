' Shows the last page of the database setup wizard, reading the shared install context filled by
' the earlier steps. LoadControl picks a success or failure message from the admin flag, the last
' recorded exception and the reboot flag. After a successful run it may offer a panel for saving
' the new connection string under a name. DoWork then shows any stored failure in an error dialog.
' UnloadControl either adds and optionally activates that named connection, or, after a clean
' admin install, stores the new connection as the online connection string when none is set yet.
Imports PRIDARIX.CyriVik.Common.Configuration

Public Class DBInstall_06_Finish
    Inherits AdvancedControls.WizardControl

    ''' <summary>
    ''' Configuration passed in through the constructor; if it is Nothing, the add-connection panel
    ''' stays hidden.
    ''' </summary>
    Private _Config As ApplicationContext.CyriVikConfig
    ''' <summary>
    ''' Failure details kept by LoadControl for DoWork; they are only set when the user is an admin
    ''' and the install failed.
    ''' </summary>
    Private _showException As Exception = Nothing
    Private _showExceptionMessage As String = String.Empty

    Public Sub New(ByVal config As ApplicationContext.CyriVikConfig)
        MyBase.New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        '' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.CurrentConfig = config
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
    Public Overrides ReadOnly Property ButtonCancelEnabled() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Localisation.Properties.Resources.Install_CreateDatabse
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Localisation.Properties.Resources.Buttons_Finish
        End Get
    End Property

    Private ReadOnly Property InstallContext() As InstallContext
        Get
            Return CType(Me.Context("InstallContext"), InstallContext)
        End Get
    End Property
    Private Property CurrentConfig() As ApplicationContext.CyriVikConfig
        Get
            Return _Config
        End Get
        Set(ByVal value As ApplicationContext.CyriVikConfig)
            _Config = value
        End Set
    End Property
    Public Overrides Sub LoadControl(ByVal parentCtrl As AdvancedControls.WizardForm)
        MyBase.LoadControl(parentCtrl)
        Dim lastException As Exception = InstallContext.LastException
        Dim mustReboot As Boolean = InstallContext.MustReboot
        ' Resets the panel, name and checkbox on every load, so a previous visit to this page
        ' leaves no values behind.
        pnlAddConnection.Visible = False
        tbAddConnectionName.Text = String.Empty
        chkActivateConnection.Checked = False
        ' Success needs both admin rights and no exception recorded by the install step.
        If InstallContext.IsUserAdmin AndAlso lastException Is Nothing Then
            picSymbol.Image = My.Resources.Checked_256x256
            If mustReboot Then
                lblMessage.Text = Localisation.Properties.Resources.Install_SuccessReboot
            Else
                lblMessage.Text = Localisation.Properties.Resources.Install_Success
            End If
            ' The And masks out all other flags, so the panel appears whenever the DatabaseMissing
            ' bit is set, whatever else the check result holds.
            pnlAddConnection.Visible = (CurrentConfig IsNot Nothing) AndAlso ((InstallContext.ConnectionCheckResult And ProgressBarDlg.CheckSqlInstallationResult.DatabaseMissing) = ProgressBarDlg.CheckSqlInstallationResult.DatabaseMissing)
            If pnlAddConnection.Visible Then
                ' Calling the handler directly brings the checkbox in line with the text box that
                ' was just emptied, so it starts disabled and unchecked.
                tbAddConnectionName_TextChanged(tbAddConnectionName, New System.EventArgs())
                lblMessage.TextAlign = ContentAlignment.TopLeft
            End If
        Else
            picSymbol.Image = My.Resources.Cancel_256_256
            Dim InstallationText As String
            Dim ex As Exception = lastException
            ' The install page skips itself without admin rights, so there is no exception to show
            ' and only the fixed text is displayed.
            If Not InstallContext.IsUserAdmin Then
                InstallationText = Localisation.Properties.Resources.NoAdminRights
            Else
                ' For an installation exception, its own message is the text shown to the user and
                ' its inner exception becomes the details. Any other exception gets the general
                ' failure text.
                If TypeOf lastException Is PRIDARIX.CyriVik.Install.CyriVikInstallationException Then
                    InstallationText = lastException.Message
                    ex = lastException.InnerException
                Else
                    InstallationText = String.Format(Localisation.Properties.Resources.Install_GeneralFailure, -1)
                End If
                _showException = ex
                _showExceptionMessage = InstallationText
            End If
            lblMessage.Text = InstallationText
        End If
    End Sub
    Public Overrides Sub DoWork()
        MyBase.DoWork()
        ' Nothing is shown after a success or when admin rights are missing, because the fields
        ' are only set in the failure branch.
        If _showException IsNot Nothing Then
            Common.ExceptionHandler.ShowError(_showExceptionMessage, _showException)
        End If
    End Sub
    Public Overrides Function UnloadControl() As Boolean
        ' Runs only when the panel is visible and a name is entered. Each failure path returns
        ' False without calling the base unload.
        If pnlAddConnection.Visible AndAlso tbAddConnectionName.Text.Length > 0 Then
            Try
                ' Add returning Nothing means the connection could not be stored; the checkbox is
                ' then cleared and the page refuses to unload.
                Dim newConString As AppConfig.ConnectionString = CurrentConfig.ApplicationConfiguration.ConnectionStringSection.Add(tbAddConnectionName.Text, InstallContext.ConnectionString)
                If newConString Is Nothing Then
                    Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Install_CouldNotAddConnection, String.Empty, Nothing, MessageBoxButtons.OK, String.Empty)
                    chkActivateConnection.Checked = False
                    Return False
                End If
                If chkActivateConnection.Checked Then
                    ' The handler is attached only around this activation, so the quiet-shutdown
                    ' flag comes from this change alone. Finally detaches it even if activation
                    ' throws; a new delegate for the same method and target compares equal, so the
                    ' removal matches.
                    CurrentConfig.ConnectionStringManager.AddDatabaseChangingHandler(New AppConfig.DatabaseChangingDelegate(AddressOf HandleDatabaseChange))
                    Try
                    If Not CurrentConfig.ConnectionStringManager.ActivateConnectionString(newConString) Then
                        Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Install_CouldNotActivateConnection, String.Empty, Nothing, MessageBoxButtons.OK, String.Empty)
                        chkActivateConnection.Checked = False
                    End If
                    Finally
                    CurrentConfig.ConnectionStringManager.RemoveDatabaseChangingHandler(New AppConfig.DatabaseChangingDelegate(AddressOf HandleDatabaseChange))
                    End Try
                End If

            Catch
                ' Any exception from adding or activating shows one general message and keeps the
                ' page open.
                Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Install_AddActivateConnectionError, String.Empty, Nothing, MessageBoxButtons.OK, String.Empty)
                Return False
            End Try
        ElseIf InstallContext.IsUserAdmin AndAlso InstallContext.LastException Is Nothing AndAlso String.IsNullOrEmpty(ApplicationContext.CyriVikConfig.Current.ApplicationConfiguration.OnlineConnectionString) Then
            ' If not only the db but also the user was created (e.g. in the case of local computer)
            ' then make sure the connection string from the new database is saved as OnlineConnectionString
            ' Otherwise, the Online Synchronization will get lost. In other words the empty OnlineConnectionString 
            ' leads to the creation of a new OnlineGuid every time a change is commited...
            ApplicationContext.CyriVikConfig.Current.SetNewOnlineConnectionString(InstallContext.ConnectionString)
        End If
        Return MyBase.UnloadControl()
    End Function
    Private Sub tbAddConnectionName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAddConnectionName.TextChanged
        ' Activation needs a connection name, so emptying the box also unchecks the option.
        chkActivateConnection.Enabled = tbAddConnectionName.Text.Length > 0
        If Not chkActivateConnection.Enabled Then chkActivateConnection.Checked = False
    End Sub

    Private Sub HandleDatabaseChange(ByVal e As AppConfig.DatabaseChangingArgs)
        ' Acts only at the BeforeCommit stage of a change that was not cancelled, copying the
        ' restart request into the container form's quiet-shutdown flag.
        If Not e.Cancel AndAlso e.State <> AppConfig.DatabaseChangingState.Finished AndAlso e.State = AppConfig.DatabaseChangingState.BeforeCommit Then
            ' App should be restarted
            ContainerForm.QuietShutdown = e.RestartAfterCommit
        End If
    End Sub
End Class
