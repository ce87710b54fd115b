Imports System.Drawing
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration.AppConfig
Imports PRIDARIX.CyriVik.Common.Configuration.UserConfigNeu
Imports Xunit

Public Class ConfigurationTests

    <Fact>
    Public Sub ApplicationConfigurationIsSavedAndLoadedAgain()
        ' The GUID folder is never created here, so saving must create it for the reload to
        ' succeed.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "AppConfig.config")
        ' No Save is called: leaving the Using block, and so disposing the AppConfig, is what
        ' writes the file read back below.
        Using config As New AppConfig(file)
            config.LogLevel = LogLevel.DEBUG
            config.AuthenticationOrderSend = True
            config.OnlineConnectionString = "Data Source=srv;Initial Catalog=Orders;User ID=u;Password=p"
            config.OnlineConnectionStringIsUserDefined = True
            config.ConnectionStringSection.Add("Office", CyriVikConnectionString.GetCustomConnection("Data Source=srv;Initial Catalog=A;Integrated Security=True", False))
        End Using

        Dim loaded As New AppConfig(file)
        Assert.Equal(LogLevel.DEBUG, loaded.LogLevel)
        Assert.True(loaded.AuthenticationOrderSend)
        ' The saved connection string is checked through the builder's parsed parts, not compared
        ' as text.
        Assert.Equal("Orders", loaded.OnlineConnectionStringBuilder.InitialCatalog)
        Assert.Equal("u", loaded.OnlineConnectionStringBuilder.UserId)
        Dim office = loaded.ConnectionStringSection("Office")
        Assert.NotNull(office)
        ' IsUserDefined, on the entry built by GetCustomConnection, must survive the round trip.
        Assert.True(office.IsUserDefined)
        Assert.Equal("A", office.CyriVikConnectionString.InitialCatalog)
    End Sub

    <Fact>
    Public Sub UserConfigurationIsSavedAndLoadedAgain()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "UserConfig.config")
        Dim config As New UserConfig(file)
        config.NextOrderNumber = 42
        config.UserLoginName = "anna"
        config.LastUsedConnection = "Office"
        config.UseAutomaticHBN = True
        config.MainWindowRectangle = New Rectangle(10, 20, 300, 400)
        config.CatalogUpdateFrequency = Enums.Frequency.Weekly
        ' Unlike AppConfig above, UserConfig is written only by this explicit Save.
        config.Save()

        Dim loaded As New UserConfig(file)
        Assert.Equal(42, loaded.NextOrderNumber)
        Assert.Equal("anna", loaded.UserLoginName)
        Assert.Equal("Office", loaded.LastUsedConnection)
        Assert.True(loaded.UseAutomaticHBN)
        ' All four values of the window rectangle must round-trip.
        Assert.Equal(New Rectangle(10, 20, 300, 400), loaded.MainWindowRectangle)
        Assert.Equal(Enums.Frequency.Weekly, loaded.CatalogUpdateFrequency)
    End Sub
End Class
