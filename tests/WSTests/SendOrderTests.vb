''' <summary>
''' A fresh database on the SQL Server stand-in (made by the program's own installer) and the
''' order-portal stand-in (stubs/WebService) on a free loopback port with an empty data folder.
''' </summary>
Public Class OrderServiceFixture
    Implements IDisposable

    ''' <summary>
    ''' Connection to the fresh catalog; every test reaches the database through it via InfoManager.
    ''' </summary>
    Public ReadOnly ConnectionString As String
    Public ReadOnly Url As String
    ''' <summary>
    ''' Unique per fixture, handed to the portal as its data folder and deleted with all contents on
    ''' Dispose.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "WSTests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _endpoint As SoapEndpoint

    Public Sub New()
        ' Environment variables override server and sa password; otherwise loopback defaults
        ' apply.
        Dim server As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_DATASOURCE"), "127.0.0.1")
        Dim saPassword As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD"), "StandIn-sa-1")
        ' The eight-hex-digit random suffix gives each fixture its own catalog.
        Dim catalog As String = "WsTest" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ConnectionString = String.Format("Data Source={0};Initial Catalog={1};User ID=WsTestUser;Password=WsTest-1", server, catalog)
        ' The sa connection to master gives the installer the rights it needs; Install runs once,
        ' because xUnit builds the fixture once for the class.
        Dim sa = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", server, saPassword), False)
        Call New DataBaseInstaller(CyriVikConnectionString.GetCustomConnection(ConnectionString, False), sa, True, True).Install()

        ' Same free-port probe as in the compression tests: port 0, read, then released for the
        ' SOAP endpoint.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Url = String.Format("http://127.0.0.1:{0}/ClientWS.asmx", CType(probe.LocalEndpoint, IPEndPoint).Port)
        probe.Stop()
        _endpoint = New SoapEndpoint(New OrderPortal(_folder))
        _endpoint.Start(Url)
    End Sub

    ''' <summary>
    ''' The endpoint is stopped before its data folder is deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _endpoint.Stop()
        Directory.Delete(_folder, True)
    End Sub

End Class

''' <summary>
''' Sending an order and fetching order states as the program does it: OrderManager, through
''' ClientWSProxy and its CompressionExtension, against the order-portal stand-in.
''' </summary>
Public Class SendOrderTests
    Implements IClassFixture(Of OrderServiceFixture)

    ''' <summary>
    ''' One fixture is shared by all tests of the class, the partial files included, so each test
    ''' uses its own customer number to keep its data apart.
    ''' </summary>
    Private ReadOnly _service As OrderServiceFixture
    Private ReadOnly _info As InfoManager

    Public Sub New(service As OrderServiceFixture)
        _service = service
        _info = New InfoManager(service.ConnectionString, 1)
    End Sub

    ''' <summary>An administrator of a company not yet confirmed, with its customer number.</summary>
    Private Function UserOfANewCompany(kundenNr As String) As DsBenutzer
        ' Login names derive from the customer number, which keeps the users of different tests
        ' apart.
        _info.DbManager.UserManager.AddAdminUser("ws-" & kundenNr, SecurityHelper.ComputeHash("ws-pw"), "Admin")
        Dim exists As Boolean
        Dim user As DsBenutzer = _info.UserManager.Login("ws-" & kundenNr, "ws-pw", exists)
        ' The first login supplies the user row and the country table; address, firm and branch
        ' are then added with fresh IDs and linked address, firm, branch, user.
        Dim address = user.Adressen.NewAdressenRow()
        address.ID = Guid.NewGuid()
        address.LandID = user.Land(0).ID
        address.Firmenname1 = "Company " & kundenNr
        user.Adressen.AddAdressenRow(address)
        Dim firm = user.Firmierungen.NewFirmierungenRow()
        firm.ID = Guid.NewGuid()
        firm.AdressenID = address.ID
        firm.KundenNr = kundenNr
        ' KundeBekannt False and Lizenztyp.Unbekannt leave the firm unconfirmed.
        firm.KundeBekannt = False
        firm.BestaetigteRolle = Lizenztyp.Unbekannt
        user.Firmierungen.AddFirmierungenRow(firm)
        Dim branch = user.Filialen.NewFilialenRow()
        branch.ID = Guid.NewGuid()
        branch.FirmierungID = firm.ID
        branch.AdressenID = address.ID
        branch.KundeBekannt = False
        user.Filialen.AddFilialenRow(branch)
        user.Benutzer(0).FilialenID = branch.ID
        _info.UserManager.UpdateUser(user)
        ' Logging in again returns the saved user with branch and firm loaded.
        Return _info.UserManager.Login("ws-" & kundenNr, "ws-pw", exists)
    End Function

    <Fact>
    Public Sub ASavedOrderIsSentAndItsStateFromTheServiceIsStored()
        Dim user As DsBenutzer = UserOfANewCompany("4711")
        Dim userConfig As New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config"))

        Dim order As DsAuftrag = _info.OrderManager.GetNewOrder(AuftragsArt.Nachbestellung, user.Benutzer(0), userConfig)
        order.AuftragsKopf(0).Kommission = "Sent through the stand-in"
        ' The order is saved before it is sent; SendOrder2 reports both OrderSent and OrderSaved.
        _info.OrderManager.UpdateOrder(order, user.Benutzer(0))
        Dim id As Guid = order.AuftragsKopf(0).ID

        Dim args As New OrderManager.SendOrderArgs With {.Order = order, .User = user, .Url = _service.Url}
        _info.OrderManager.SendOrder2(args)
        Assert.True(args.OrderSent)
        Assert.True(args.OrderSaved)

        Dim mustRestart As Boolean
        ' Fetching states is what writes the portal's status and order number into the stored
        ' header; "v" is the status after one round.
        _info.OrderManager.UpdateOrderStates_V2(Nothing, user, _service.Url, mustRestart)
        Dim stored As DsAuftrag.AuftragsKopfRow = _info.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(id).AuftragsKopf(0)
        Assert.Equal("v", stored.PRIDARIXAuftrStatusID)
        Assert.True(stored.PRIDARIXAuftragsNr > 0)

        ' The same order again is not taken a second time.
        args = New OrderManager.SendOrderArgs With {.Order = _info.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(id), .User = user, .Url = _service.Url}
        _info.OrderManager.SendOrder2(args)
        Assert.False(args.OrderSent)
    End Sub

    ''' <summary>A new order of that kind for that installation, saved and sent; with a key number, one closure.</summary>
    Private Function SendNewOrder(user As DsBenutzer, art As AuftragsArt, anlagenNr As String, Optional schlNr As String = Nothing) As DsAuftrag
        Dim order As DsAuftrag = _info.OrderManager.GetNewOrder(art, user.Benutzer(0), New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config")))
        order.AuftragsKopf(0).Kommission = "Commission " & anlagenNr
        Dim installation As DsAuftrag.AnlagenKopfRow = order.AnlagenKopf.AddNewAnlagenKopfRow(anlagenNr)
        ' With a key number, one closure is added under the installation and the order's first
        ' Auftragskennzeichen row.
        If schlNr IsNot Nothing Then order.Schliessungen.AddNewSchliessungenRow(installation.ID, order.Auftragskennzeichen(0).ID).SchliessungsNr = schlNr
        _info.OrderManager.UpdateOrder(order, user.Benutzer(0))
        Dim args As New OrderManager.SendOrderArgs With {.Order = order, .User = user, .Url = _service.Url}
        _info.OrderManager.SendOrder2(args)
        Assert.True(args.OrderSent)
        ' Returns the order held by args after sending.
        Return args.Order
    End Function

    <Fact>
    Public Sub ALockingPlanAskedForIsFetchedIntoTheDatabaseAndTakenOffTheService()
        Dim user As DsBenutzer = UserOfANewCompany("4712")
        ' An order for installation 123456 reaches the service, then a data request for it.
        SendNewOrder(user, AuftragsArt.Nachbestellung, "123456")
        ' The data request for an installation the portal already knows makes exactly one locking
        ' plan available.
        SendNewOrder(user, AuftragsArt.Datenanforderung, "123456")
        Assert.Equal(1, _info.OrderManager.CheckForLockingPlans(user.Benutzer(0), _service.Url))

        Dim loaded As String() = Nothing, expired As String() = Nothing, incorrect As String() = Nothing
        Dim mustRestart As Boolean
        ' GetLockingPlans fills the three arrays by reference: this installation loaded, none
        ' expired or incorrect.
        Assert.True(_info.OrderManager.GetLockingPlans(loaded, expired, incorrect, user, _service.Url, mustRestart))
        Assert.Equal({"123456"}, loaded)
        Assert.Empty(expired)
        Assert.Empty(incorrect)
        ' AuftragsArtID holds the enum value as text, so Schliessplan is compared as a string.
        Assert.Contains(_info.OrderManager.GetLockinPlansForInstallNr("123456").AuftragsKopf, Function(k) k.AuftragsArtID = CInt(AuftragsArt.Schliessplan).ToString())
        ' Once fetched, the plan is no longer offered by the service.
        Assert.Equal(0, _info.OrderManager.CheckForLockingPlans(user.Benutzer(0), _service.Url))
    End Sub

    <Fact>
    Public Sub TheOrdersSentAreTracked()
        Dim user As DsBenutzer = UserOfANewCompany("4713")
        Dim order As DsAuftrag = SendNewOrder(user, AuftragsArt.Nachbestellung, "654321")
        Dim mustRestart As Boolean
        ' The company has sent one order, matched back by its commission and header ID.
        Dim tracking As dsOrderTracking = _info.OrderManager.RefreshOrderTracking(user, _service.Url, mustRestart)
        Assert.Equal("Commission 654321", tracking.OrderTracking.Single().Kommission)
        Assert.Equal(order.AuftragsKopf(0).ID, tracking.OrderTracking.Single().MatrixAuftrID)
    End Sub

    <Fact>
    Public Sub AKeyNumberLeadsToTheInstallationOfTheOrdersSentWithIt()
        Dim user As DsBenutzer = UserOfANewCompany("4714")
        SendNewOrder(user, AuftragsArt.Nachbestellung, "765432", "S-77")
        Dim mustRestart As Boolean
        ' The portal links S-77 to installation 765432 through the order sent with it.
        Assert.Equal({"765432"}, _info.OrderManager.GetAnlagennummerBySchlNr("S-77", user, _service.Url, mustRestart))
        ' A number no order names gets no array, which the key express wizard reads as not found.
        Assert.Null(_info.OrderManager.GetAnlagennummerBySchlNr("S-78", user, _service.Url, mustRestart))
    End Sub

End Class
