Imports System.Reflection
Imports PRIDARIX.CyriVik.Common.Configuration.AppConfig

''' <summary>
''' Tools > Options > Database in the running program: a connection activated there (the
''' main window's switch handler asks, the user answers Yes) is saved with the options and the
''' restart is left to the main window, which ends this program as the other path does. The user
''' folder is a temporary one; the machine-wide AppConfig.config is put back afterwards.
''' </summary>
Public Class OptionsDatabaseSwitchTests
    Implements IClassFixture(Of LoggedInUserFixture), IDisposable

    Private ReadOnly _home As String = Path.Combine(Path.GetTempPath(), "OptionsSwitchTests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _appConfigBytes As Byte()

    Public Sub New(fixture As LoggedInUserFixture)
        Directory.CreateDirectory(_home)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _home)
        If File.Exists(CyriVikPath.AppConfigFile) Then _appConfigBytes = File.ReadAllBytes(CyriVikPath.AppConfigFile)
        CyriVikConfig.Current.Discard()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CyriVikConfig.Current.Discard()
        If _appConfigBytes Is Nothing Then File.Delete(CyriVikPath.AppConfigFile) Else File.WriteAllBytes(CyriVikPath.AppConfigFile, _appConfigBytes)
        Directory.Delete(_home, True)
    End Sub

    <Fact>
    Public Sub ActivatingAConnectionInTheOptionsSavesThemAndLeavesTheRestartToTheMainWindow()
        CyriVikConfig.Current.ApplicationConfiguration.ConnectionStringSection.Add("Second DB", CyriVikConnectionString.GetCustomConnection(InfoManager.Current.ConnectionString, False))
        Dim restartInDialog As Boolean? = Nothing
        Dim guard As DatabaseChangingDelegate =
            Sub(e)
                ' No test host restarts: what the dialog left to the switch is noted and taken back.
                If e.State = DatabaseChangingState.BeforeCommit Then restartInDialog = e.RestartAfterCommit
                e.RestartAfterCommit = False
            End Sub
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        Using main As New frmMain(), options As New FrmOptions(), answer As New Timer() With {.Interval = 100}
            CyriVikConfig.Current.ConnectionStringManager.AddDatabaseChangingHandler(
                CType([Delegate].CreateDelegate(GetType(DatabaseChangingDelegate), main, GetType(frmMain).GetMethod("HandleDatabaseChanging", flags)), DatabaseChangingDelegate))
            options.ShowOnlyOneTab(FrmOptions.OptionTabs.Database)
            Dim ticks As Integer = 0
            AddHandler answer.Tick,
                Sub()
                    ticks += 1
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f.GetType().Name = "frmInformationDialog" Then f.DialogResult = DialogResult.Yes
                    Next
                    If ticks = 2 Then
                        ' Database tab: the user picks the connection and presses Activate (outside the tick, whose
                        ' timer answers the question).
                        CType(GetType(FrmOptions).GetField("_config", flags).GetValue(options), CyriVikConfig).ConnectionStringManager.AddDatabaseChangingHandler(guard)
                        Dim grid = CType(options.Controls.Find("dgvConnections", True)(0), DataGridView)
                        grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.DataBoundItem, ConnectionString).Name = "Second DB").Selected = True
                        options.BeginInvoke(New MethodInvoker(AddressOf CType(options.Controls.Find("btnActivate", True)(0), Button).PerformClick))
                    ElseIf ticks = 100 AndAlso options.Visible Then
                        options.DialogResult = DialogResult.Cancel
                    End If
                End Sub
            answer.Start()
            Dim result As DialogResult = options.ShowDialog()
            answer.Stop()

            Assert.Equal(False, restartInDialog)
            Assert.Equal(DialogResult.OK, result)
            Assert.Equal(LogoutReason.DatabaseChanged, GetType(FrmOptions).GetField("UserMustLoginAgain", flags).GetValue(options))
        End Using
        Assert.NotNull(New AppConfig(CyriVikPath.AppConfigFile).ConnectionStringSection("Second DB"))
        Assert.Equal("Second DB", New UserConfig(CyriVikPath.UserConfigurationFile2).LastUsedConnection)
    End Sub

End Class
