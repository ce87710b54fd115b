' Runs the database installation wizard, but only for an administrator. For any other user it asks
' whether to restart elevated. On Yes it launches the same executable with the "runas" verb and
' then exits this instance. On No it simply returns. For an administrator it builds a modal
' WizardForm with six pages, shows it and disposes it. When a main form exists and InfoManager was
' configured, it then calls InfoManager.Configure again with the connection string captured before
' the wizard ran.
Imports System.Diagnostics
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Controls.Common.ExceptionHandler
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.Properties

Public NotInheritable Class DatabaseInstallationWizzard
    Public Shared Sub Show(ByVal mainFormExists As Boolean)
        DatabaseInstallationWizzard.Show(mainFormExists, Nothing)
    End Sub

    Public Shared Sub Show(ByVal mainFormExists As Boolean, ByVal config As CyriVikConfig)
        ' Shows the wizard in the taskbar only when no main form exists, since there is then no
        ' parent window to find it by.
        Show(mainFormExists, Not mainFormExists, config)

    End Sub

    Public Shared Sub Show(ByVal mainFormExists As Boolean, ByVal showInTaskBar As Boolean, ByVal config As CyriVikConfig)
        If Not SecurityHelper.IsCurrentUserAdmin Then
            Dim res = ShowQuestion(Resources.Question_RestartAsAdmin, "", MessageBoxButtons.YesNo, Nothing, "")
            If res = DialogResult.Yes Then
                Dim si As New ProcessStartInfo
                si.FileName = Application.ExecutablePath
                si.Verb = "runas"
                si.UseShellExecute = True
                ' This argument is passed to the new elevated process unchanged; this code does
                ' not interpret it.
                si.Arguments = "cd"
                ' If the elevation prompt is declined, Process.Start throws and this instance
                ' returns without exiting.
                Try
                    Process.Start(si)
                Catch ex As System.ComponentModel.Win32Exception
                    Return
                End Try
                ' Reached only when the elevated process started, so the application quits and
                ' leaves the wizard to that process.
                Application.Exit()
                Return
            End If
        Else
            Dim connectionstring As String = Nothing
            Dim wizzard As New WizardForm()
            wizzard.Text = Resources.Install_CreateDatabse
            wizzard.Icon = My.Resources.M_Logo
            wizzard.ShowInTaskbar = showInTaskBar

            If mainFormExists Then
                ' Captured before the wizard runs so the current database can be configured again
                ' afterwards, whatever the wizard changes.
                If InfoManager.IsConfigured Then connectionstring = InfoManager.Current.ConnectionString
                wizzard.StartPosition = FormStartPosition.CenterParent
                ' Without a main form and with no config passed in, config stays Nothing and the
                ' finish page receives Nothing.
                If config Is Nothing Then
                    config = CyriVikConfig.Current
                End If
            Else
                wizzard.StartPosition = FormStartPosition.CenterScreen
            End If

            ' Pages are added in this fixed order; the finish page is the only one that receives
            ' the config.
            wizzard.ControlsCollection.Add(New DBInstall_01_Welcome)
            wizzard.ControlsCollection.Add(New DBInstall_02_InstallType)
            wizzard.ControlsCollection.Add(New DBInstall_03_UserData)
            wizzard.ControlsCollection.Add(New DBInstall_04_FirmData)
            wizzard.ControlsCollection.Add(New DBInstall_05_Install)
            wizzard.ControlsCollection.Add(New DBInstall_06_Finish(config))
            wizzard.ShowDialog()
            wizzard.Dispose()
            ' Empty when no main form exists or InfoManager was not configured; then no
            ' reconfiguration is done.
            If Not String.IsNullOrEmpty(connectionstring) Then
                InfoManager.Configure(connectionstring, CyriVikContext.Current.CurrentLanguage.Id)

            End If
        End If

    End Sub
End Class
