Imports System.Data.SqlClient
Imports System.IO
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Install
Imports Xunit

Public Class SqlExpressInstallerTests

    Private Shared Function Connection(password As String) As CyriVikConnectionString
        Return CyriVikConnectionString.GetCustomConnection("Data Source=.\CyriVikTest;Initial Catalog=master;User ID=sa;Password=" & password, False)
    End Function

    <Fact>
    Public Sub InstallRunsTheSetupAndFailsOnItsErrorCode()
        ' The setup refuses an empty sa password; its exit code becomes an installation error.
        Dim failing As SqlExpressInstallerBase = SqlExpressInstallerBase.GetLatestSqlInstaller(Connection(""), False)
        Dim ex = Assert.Throws(Of CyriVikInstallationException)(Sub() failing.Install())
        Assert.Contains("87", ex.Message)
    End Sub

    <Fact>
    Public Sub TheInstalledInstanceTakesTheSaPasswordOfTheConnection()
        ' A fresh user data folder, where the SQL Server stand-in keeps its data (as start.sh starts it).
        Dim dataHome As String = Path.Combine(Path.GetTempPath(), "datahome-" & Guid.NewGuid().ToString("N"))
        Dim userDataHome As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", dataHome)
        Try
            Using server As New SqlStandIn("CyriVikTest", Path.Combine(dataHome, "SqlServerStandIn"))
                ' The wizard's default path: the setup installs the instance, then the database installer logs in as sa.
                Dim installer As SqlExpressInstallerBase = SqlExpressInstallerBase.GetLatestSqlInstaller(Connection("Secret1"), True)
                Assert.IsType(Of SqlExpressInstaller2019)(installer)
                installer.Install()

                ' The instance is reached by its port (there is no SQL Browser for it in the tests).
                Using login As New SqlConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password=Secret1", server.DataSource))
                    login.Open()
                End Using
            End Using
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", userDataHome)
            Directory.Delete(dataHome, True)
        End Try
    End Sub

End Class
