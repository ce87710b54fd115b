' Last wizard step before the installation starts: an administrator enters company data for the
' first user row of the shared InstallContext. Like the user data step, it is skipped for
' non-admins, and the editor writes back into the same dataset.
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.AdvancedControls
Imports System.Data.SqlClient

Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.Controls.Localization

Public Class DBInstall_04_FirmData
    Inherits WizardControl

#Region "Base class members - getters, setters, enabling, events, ..."

    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Localisation.Properties.Resources.UserData_CutomerInformation
        End Get
    End Property

    ''' <summary>
    ''' The Next button reads Start here, because leaving this step begins the installation.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Localisation.Properties.Resources.Buttons_Start
        End Get
    End Property

    Private ReadOnly Property InstallContext() As InstallContext
        Get
            Return DirectCast(Context(DBInstall_01_Welcome.InstallContextKey), InstallContext)
        End Get
    End Property


    ''' <summary>
    ''' Uses the same admin flag as the user data step, so non-admins skip both.
    ''' </summary>
    Public Overrides Function SkipStep(ByVal direction As AdvancedControls.MoveDirection) As Boolean
        Return Not InstallContext.IsUserAdmin
    End Function

    Public Overrides Sub DoWork()
        MyBase.DoWork()
        ' Same dataset and first row as the user data step, so company data is stored with the
        ' main user.
        FirmData1.Init(InstallContext.User, getCurUser)
        FirmData1.Focus()
    End Sub

    Public Overrides Function UnloadControl() As Boolean
        ' The result of the editor's save decides whether the wizard may move on.
        Return FirmData1.PersistChanges()
    End Function

#End Region

    ''' <summary>
    ''' Same lookup as in the user data step: the first Benutzer row, or Nothing if the table is
    ''' empty.
    ''' </summary>
    Private Function getCurUser() As DsBenutzer.BenutzerRow
        Dim ds As DsBenutzer = Me.InstallContext.User
        Dim curUser As DsBenutzer.BenutzerRow = Nothing
        If (ds.Benutzer.Count > 0) Then
            curUser = ds.Benutzer(0)
        End If
        Return curUser
    End Function


End Class
