Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Install
Imports Xunit

Public Class SqlExpressInstallerTests

    Private Shared Function Connection(password As String) As CyriVikConnectionString
        Return CyriVikConnectionString.GetCustomConnection("Data Source=.\CyriVikTest;Initial Catalog=master;User ID=sa;Password=" & password, False)
    End Function

    <Fact>
    Public Sub InstallRunsTheSetupAndFailsOnItsErrorCode()
        Dim installer As SqlExpressInstallerBase = SqlExpressInstallerBase.GetLatestSqlInstaller(Connection("Secret1"), True)
        Assert.IsType(Of SqlExpressInstaller2019)(installer)
        installer.Install()

        ' The setup refuses an empty sa password; its exit code becomes an installation error.
        Dim failing As SqlExpressInstallerBase = SqlExpressInstallerBase.GetLatestSqlInstaller(Connection(""), False)
        Dim ex = Assert.Throws(Of CyriVikInstallationException)(Sub() failing.Install())
        Assert.Contains("87", ex.Message)
    End Sub

End Class
