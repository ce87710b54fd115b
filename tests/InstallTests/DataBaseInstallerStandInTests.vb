Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAbstractionLayer
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Install
Imports Xunit

''' <summary>
''' One SqlStandIn server is built by xUnit for the whole class, shared by its tests and disposed
''' after the last one.
''' </summary>
Public Class DataBaseInstallerStandInTests
    Implements IClassFixture(Of SqlStandIn)

    Private ReadOnly _server As SqlStandIn

    Public Sub New(server As SqlStandIn)
        _server = server
    End Sub

    Private Function NewCatalogConnection() As CyriVikConnectionString
        ' A fresh catalog name per call keeps the tests apart on the shared server. The login is
        ' derived from it: catalog CyriVikTestab12cd34 gives user CyriVikTestab12cd34User.
        Dim catalog As String = "CyriVikTest" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Return CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog={1};User ID={1}User;Password=Pw-{1}", _server.DataSource, catalog), False)
    End Function

    Private Function SaConnection() As CyriVikConnectionString
        ' The sa login on master is the admin connection the installer uses to create the database
        ' and its login.
        Return CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", _server.DataSource, _server.SaPassword), False)
    End Function

    <Fact>
    Public Sub InstallMakesANewDatabaseOfTheVersionTheProgramExpects()
        Dim target As CyriVikConnectionString = NewCatalogConnection()

        Call New DataBaseInstaller(target, SaConnection(), True, True).Install()

        ' The new login reaches the new database, which holds the program's version and static data.
        Dim db As Database = New DatabaseFactory().Configure(target.ConnectionString)
        ' The stored procedure returns the version as text, so it is parsed into a Version before
        ' it is compared.
        Dim version As Object = db.ExecuteScalar(db.GetStoredProcCommand("dbo.Management_GetDBVersion"))
        Assert.Equal(CyriVikVersion.DatabaseVersion, New Version(CStr(version)))
        Assert.Contains(New DbLanguageManager().ReadLanguagesFromDatabase(target.ConnectionString).List, Function(l) l.Id = Languages.DefaultLanguageID)
    End Sub

    <Fact>
    Public Sub InstallReportsADatabaseThatCannotBeCreated()
        Dim target As CyriVikConnectionString = NewCatalogConnection()
        ' The first install creates the catalog. The second one, on the same catalog with its last
        ' flag False, must fail with the localized message and keep the cause as its inner
        ' exception.
        Call New DataBaseInstaller(target, SaConnection(), True, True).Install()

        Dim ex = Assert.Throws(Of CyriVikInstallationException)(Sub() Call New DataBaseInstaller(target, SaConnection(), True, False).Install())
        Assert.Equal(PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_CannotCreateDatabase, ex.Message)
        Assert.NotNull(ex.InnerException)
    End Sub

End Class
