' Wizard step where an administrator enters the data and password of the main user, editing the
' first row of the user dataset in the shared InstallContext. DoWork binds the editor to that row
' each time the step is shown. UnloadControl checks that both password boxes match, saves the
' editor, then marks the row as admin and main contact with a hashed password.
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.AdvancedControls
Imports System.Data.SqlClient

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.Controls.Localization

Public Class DBInstall_03_UserData
    Inherits WizardControl


#Region "Base class members - getters, setters, enabling, events, ..."

    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Localisation.Properties.Resources.UserData_UserInformation
        End Get
    End Property

    Private ReadOnly Property InstallContext() As InstallContext
        Get
            Return DirectCast(Context(DBInstall_01_Welcome.InstallContextKey), InstallContext)
        End Get
    End Property

    ''' <summary>
    ''' Non-admins never see this step, in either direction.
    ''' </summary>
    Public Overrides Function SkipStep(ByVal direction As AdvancedControls.MoveDirection) As Boolean
        Return Not InstallContext.IsUserAdmin
    End Function

    Public Overrides Sub DoWork()
        MyBase.DoWork()

        ' GetCurUser may return Nothing when the dataset has no rows yet; the editor gets that
        ' value as it is.
        UserData1.Init(InstallContext.User, GetCurUser(), True)
        Me.ErrorProvider1.Clear()
        UserData1.Focus()
    End Sub

    Public Overrides Function UnloadControl() As Boolean

        ' Comparison is exact and case-sensitive. On a mismatch the error stays on the first box
        ' and the step is not left.
        If txtPassword.Text <> txtPassword2.Text Then
            ErrorProvider1.SetError(txtPassword, Localisation.Properties.Resources.PasswordsAreNotIdentical)
            Return False
        End If

        If (Not UserData1.PersistChanges()) Then
            Return False
        End If

        ' The row is read again after PersistChanges because saving may have added it.
        Dim curUser As DsBenutzer.BenutzerRow = GetCurUser()

        If curUser Is Nothing Then
            Return False
        End If

        ' Only the hash of the password is stored in the row.
        curUser.PasswortHash = Logging.Helper.SecurityHelper.ComputeHash(txtPassword.Text)
        curUser.Admin = True
        curUser.Hauptkontakt = True

        Me.ErrorProvider1.Clear()

        Return True

    End Function

#End Region

    ''' <summary>
    ''' Returns the first Benutzer row, or Nothing for an empty table; rows after the first are
    ''' ignored.
    ''' </summary>
    Private Function GetCurUser() As DsBenutzer.BenutzerRow
        Dim ds As DsBenutzer = Me.InstallContext.User
        Dim curUser As DsBenutzer.BenutzerRow = Nothing
        If (ds.Benutzer.Count > 0) Then
            curUser = ds.Benutzer(0)
        End If
        Return curUser
    End Function

    Private Sub DBInstall_03_UserData_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        UserData1.Focus()
    End Sub
End Class
