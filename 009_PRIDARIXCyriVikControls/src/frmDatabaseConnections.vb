' Hosts a database connections control and passes it the configuration that the caller hands over
' in Init. Init must therefore run before the form loads, because the Load handler forwards the
' stored config to that control. The create button opens the installation wizard with the
' PostLogin flag and the same config, then refreshes the control.
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.Install

Public Class frmDatabaseConnections

    Private _config As ApplicationContext.CyriVikConfig
    ''' <summary>
    ''' Shadows hides any base member named Init. If the form loads without this call, the
    ''' connections control receives Nothing as its config.
    ''' </summary>
    Public Shadows Sub Init(ByVal config As ApplicationContext.CyriVikConfig)
        _config = config
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDatabaseConnections_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Focus()
        Me.BringToFront()
    End Sub

    Private Sub frmDatabaseConnections_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.DatabaseRepair_32x32
        Me.DatabaseConnections1.Init(_config)
    End Sub

    Private Sub btnCreateDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateDatabase.Click
        DatabaseInstallationWizzard.Show(PostLogin, False, _config)
        ' The control is refreshed only after the wizard call returns.
        DatabaseConnections1.RefreshAll()
    End Sub

    ''' <summary>
    ''' Defaults to True and is read only when the create button is clicked, so callers may set it
    ''' at any time before then.
    ''' </summary>
    Public Property PostLogin As Boolean = True

End Class
