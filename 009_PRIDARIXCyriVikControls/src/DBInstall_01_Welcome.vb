' Welcome step of a database installation wizard: when the user leaves it, UnloadControl builds a
' fresh InstallContext, checks the default SQL connection unless expert mode is ticked, and stores
' the context in the wizard's shared Context under InstallContextKey. Later steps read that same
' object to fill and show the user dataset. SetAndCheckConnection turns the flags returned by the
' SQL installation check into a fatal message, which stops the step, or a yes/no warning. The
' current principal is also replaced so later permission checks succeed.
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.AdvancedControls
Imports System.Data.SqlClient
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Controls.Localization

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.InformationManager
Imports System.Security.Principal

Public Class DBInstall_01_Welcome
    Inherits WizardControl
    ''' <summary>
    ''' Later steps look up the InstallContext under this exact key, so the key and the stored type
    ''' must stay in step with them.
    ''' </summary>
    Friend Const InstallContextKey As String = "InstallContext"

#Region "Base class members - getters, setters, enabling, events, ..."

    ''' <summary>
    ''' Back stays disabled because this is the wizard's first step.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Localisation.Properties.Resources.Install_CreateDatabse
        End Get
    End Property

    ''' <summary>
    ''' Returning False keeps the wizard on this step. Each forward move replaces the stored
    ''' context, so earlier entries in User are dropped.
    ''' </summary>
    Public Overrides Function UnloadControl() As Boolean

        Dim newInstallContext As New InstallContext
        ' In expert mode the check is skipped, so the context keeps DefaultConnection and
        ' ConnectionCheckResult None.
        If (Not chkExpert.Checked) Then
            If (Not newInstallContext.SetAndCheckConnection(CyriVikConnectionString.DefaultConnection, Me.ContainerForm.Text, True)) Then
                Return False
            End If
        End If

        DbUserManager.FillLeanderWithDefaultValues(newInstallContext.User.Laender)
        ' The context is a class instance, so the fields set after this line are still seen
        ' through Context.
        Context(InstallContextKey) = newInstallContext
        ' Later steps read IsUserAdmin in SkipStep, so non-admins skip the user and firm data
        ' steps.
        newInstallContext.IsUserAdmin = Logging.Helper.SecurityHelper.IsCurrentUserAdmin
        newInstallContext.ShowExpertSettings = chkExpert.Checked
        InfoManager.Configure(newInstallContext.ConnectionString.ConnectionString, 0)

        'need to setCurrentPrincipal, otherwise the buttons are not visible and tooltips not named
        Dim myIdentity As New GenericIdentity("CyriVikAdmin", "CyriVik")
        'Create the GenericPrincipal using the GenericIdentity object
        Dim myPrincipal As New GenericPrincipal(myIdentity, Nothing)

        'Set the thread's CurrentPrincipal property to the GenericPrincipal object
        'because it'a the only place to save, because any checks are done against the PrincipalObject and not the ApplicationContext
        My.User.CurrentPrincipal = myPrincipal

        Return MyBase.UnloadControl()

    End Function

#End Region

End Class

''' <summary>
''' Holds the state shared across wizard steps through the Context entry: the user dataset,
''' connection details and check result.
''' </summary>
Class InstallContext

    Public User As New Database.DsBenutzer
    Public IsUserAdmin As Boolean = False
    Public LastException As Exception = Nothing
    Public MustReboot As Boolean = False
    Public ShowExpertSettings As Boolean = False
    Public DefaultInstallation As Boolean = True
    Public ConnectionString As CyriVikConnectionString = CyriVikConnectionString.DefaultConnection
    Public ConnectionCheckResult As ProgressBarDlg.CheckSqlInstallationResult = ProgressBarDlg.CheckSqlInstallationResult.None
    ''' <summary>
    ''' Stays Nothing until set elsewhere; both the installation check and GetSaUserConnection read
    ''' it.
    ''' </summary>
    Public SaUserPwd As String = Nothing

    Public AddToExisting As Boolean = False

    ''' <summary>
    ''' Returns True when the check sets no Message bit or the user confirms the warning. Connection
    ''' and result are stored only then, so a refusal leaves the earlier values in place.
    ''' </summary>
    Friend Function SetAndCheckConnection(ByVal connection As CyriVikConnectionString, ByVal captionText As String, ByVal isFirstStep As Boolean) As Boolean
        Dim result As ProgressBarDlg.CheckSqlInstallationResult = ProgressBarDlg.ProgressBarDialog.CheckSqlInstallation(connection, SaUserPwd, AddToExisting)
        ' Message marks any outcome that needs user feedback. For example, Message plus
        ' DatabasePresent without Fatal shows the override-database question, and answering No
        ' returns False.
        If ((result And ProgressBarDlg.CheckSqlInstallationResult.Message) <> 0) Then
            Dim msg As New Text.StringBuilder()

            If ((result And ProgressBarDlg.CheckSqlInstallationResult.Fatal) <> 0) Then
                ' Each specific flag is tested by masking and comparing with the whole flag value,
                ' so a combined flag matches only when all its bits are set.
                If ((result And ProgressBarDlg.CheckSqlInstallationResult.DbUserCannotCreateDatabase) = ProgressBarDlg.CheckSqlInstallationResult.DbUserCannotCreateDatabase) Then
                    msg.AppendLine(Localisation.Properties.Resources.DbInstall_NoDbCreator)
                Else
                    If ((result And ProgressBarDlg.CheckSqlInstallationResult.ServerAccessDenied) = ProgressBarDlg.CheckSqlInstallationResult.ServerAccessDenied) Then
                        msg.AppendFormat(Localisation.Properties.Resources.Install_FatalServerExists, connection.InstanceName)
                    Else
                        msg.AppendLine(Localisation.Properties.Resources.Install_CheckError)
                    End If
                End If
                msg.AppendLine(Localisation.Properties.Resources.Install_CanNotContinue)
                ' On the first step the text also points to expert mode as a way around the fatal
                ' condition.
                If isFirstStep Then
                    msg.AppendLine("")
                    msg.AppendLine(Localisation.Properties.Resources.Install_FatalUseExpertMode)
                End If
                ' A fatal result ends here after an OK-only dialog and never reaches the question
                ' below.
                Common.ExceptionHandler.ShowInformation(msg.ToString, captionText, Nothing, MessageBoxButtons.OK, "")
                Return False
            ElseIf ((result And ProgressBarDlg.CheckSqlInstallationResult.DatabasePresent) = ProgressBarDlg.CheckSqlInstallationResult.DatabasePresent) Then
                'warning
                msg.AppendLine(String.Format(Localisation.Properties.Resources.Install_ConfirmOverrideDatabase, connection.InstanceName))
            ElseIf ((result And ProgressBarDlg.CheckSqlInstallationResult.WarningUser) = ProgressBarDlg.CheckSqlInstallationResult.WarningUser) Then
                'warning
                msg.AppendLine(String.Format(Localisation.Properties.Resources.Install_ConfirmOverrideUser, connection.InstanceName))
            End If

            ' If Message is set without DatabasePresent or WarningUser, the question holds only
            ' this hint, or is empty when this is not the first step.
            If isFirstStep Then
                msg.AppendLine("")
                msg.AppendLine(Localisation.Properties.Resources.Install_WarningUseExpertMode)
            End If
            If Common.ExceptionHandler.ShowQuestion(msg.ToString, captionText, MessageBoxButtons.YesNo, Nothing, "") = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If
        Me.ConnectionString = connection
        Me.ConnectionCheckResult = result

        Return True
    End Function

    Friend Function GetSaUserConnection() As CyriVikConnectionString
        ' Targets the master database of the connection stored by SetAndCheckConnection. The
        ' stored password is replaced only when SaUserPwd is non-empty.
        Dim saConnection As CyriVikConnectionString = CyriVikConnectionString.GetCustomConnection(Me.ConnectionString.ConnectionStringForMasterDb, True)
        If Not String.IsNullOrEmpty(Me.SaUserPwd) Then
            saConnection.Password = Me.SaUserPwd
        End If
        Return saConnection
    End Function
End Class
