Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.Install
Imports Xunit

' A fresh database on the SQL Server stand-in (started by .ci/run), made by the program's own installer.
Public Class InstalledDatabase

    Public ReadOnly ConnectionString As String

    ''' <summary>
    ''' Falls back to a local server and a default administrator password when the environment
    ''' variables are unset; If substitutes only for Nothing, so a variable set to an empty string
    ''' is passed on empty.
    ''' </summary>
    Public Sub New()
        Dim server As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_DATASOURCE"), "127.0.0.1")
        Dim saPassword As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD"), "StandIn-sa-1")
        ' Eight hex digits of a new GUID, for example DalTest3f9a1c2b, give each fixture instance
        ' a catalog of its own on a shared server.
        Dim catalog As String = "DalTest" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ConnectionString = String.Format("Data Source={0};Initial Catalog={1};User ID=DalTestUser;Password=DalTest-1", server, catalog)
        ' The administrator connection opens the master catalog, which exists before the test
        ' catalog does; the installer receives it beside the test connection.
        Dim sa = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", server, saPassword), False)
        ' Install runs inside the fixture constructor, so if it throws, every test of the class
        ' fails before any of them runs.
        Call New DataBaseInstaller(CyriVikConnectionString.GetCustomConnection(ConnectionString, False), sa, True, True).Install()
    End Sub

End Class

''' <summary>
''' xUnit builds one InstalledDatabase for this class, so all tests share one catalog and see each
''' other's rows; tests therefore use fresh IDs and filter by their own values, such as DAL-1 or
''' K7654321.
''' </summary>
Public Class DbRoundTripTests
    Implements IClassFixture(Of InstalledDatabase)

    Private ReadOnly _db As DbManager
    ''' <summary>
    ''' Kept beside _db so a test can build a raw SqlConnection of its own, as the lost-connection
    ''' test does.
    ''' </summary>
    Private ReadOnly _connectionString As String

    Public Sub New(database As InstalledDatabase)
        _db = New DbManager(database.ConnectionString, 1)
        _connectionString = database.ConnectionString
    End Sub

    <Fact>
    Public Sub LoginFindsTheUserAndTellsAWrongPasswordFromAnUnknownName()
        _db.UserManager.AddAdminUser("dal-admin", "HASH-1", "Admin")
        Dim exists As Boolean

        ' Login returns the user's ID only on a matching name and password, and Nothing otherwise;
        ' its ByRef exists argument reports separately whether the name is known, which tells a
        ' wrong password (exists True) from an unknown name (exists False).
        Dim id As Guid? = _db.UserManager.Login("dal-admin", "HASH-1", exists)
        Assert.True(id.HasValue AndAlso id.Value <> Guid.Empty)
        Assert.True(exists)

        ' Same name, wrong password: no ID is returned, but exists stays True.
        Assert.False(_db.UserManager.Login("dal-admin", "WRONG", exists).HasValue)
        Assert.True(exists)

        ' Unknown name: only exists is checked here; the returned ID is ignored.
        _db.UserManager.Login("nobody", "HASH-1", exists)
        Assert.False(exists)
        ' GetUser returns a data set whose Benutzer table holds the user row, so the last name
        ' given to AddAdminUser must come back there.
        Assert.Equal("Admin", _db.UserManager.GetUser(id.Value).Benutzer(0).Nachname)
    End Sub

    <Fact>
    Public Sub AnOrderIsSavedAndLoadedWithItsHeaderDataAndPositions()
        ' The order tables of the new data set already hold rows, which is why AuftragsStatus(0)
        ' and Auftragskennzeichen(0) can be read without adding them.
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Nachbestellung, order.AuftragsStatus(0).ID)
        kopf.Kommission = "Round trip"
        ' AuftragsDaten is read and written by name on the header, and this value must survive the
        ' save alongside the header's own columns.
        kopf.AuftragsDaten("AngebotsNummer") = "Q-42"
        Dim pos = order.Positionen.AddNewPositionenRow(kopf.ID, order.Auftragskennzeichen(0).ID)
        pos.Bezeichnung1 = "First position"

        Dim errors As List(Of String) = Nothing
        Dim failure As Exception = Nothing
        ' UpdateOrderNeu reports problems through its ByRef errors and exception arguments; the
        ' exception's message becomes the assertion text, so a failed save shows its cause.
        Assert.True(_db.OrderManager.UpdateOrderNeu(order, "test", errors, failure), If(failure Is Nothing, "", failure.Message))

        Dim loaded As DsAuftrag = _db.OrderManager.GetOrderByAuftragsKopfId(kopf.ID)
        Assert.Equal("Round trip", loaded.Kopf.Kommission)
        Assert.Equal("Q-42", loaded.Kopf.AuftragsDaten("AngebotsNummer"))
        Assert.Equal("First position", loaded.Positionen.Single().Bezeichnung1)
        ' The position was added without a number and must come back as number 1, the first
        ' position.
        Assert.Equal(1, loaded.Positionen.Single().AuftragsPositionNr)
    End Sub

    ' Open an order whose connection was lost: the load fails instead of giving back a part of the order.
    <Fact>
    Public Sub LoadingAnOrderOnALostConnectionFails()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Nachbestellung, order.AuftragsStatus(0).ID)
        Assert.True(_db.OrderManager.UpdateOrderNeu(order, "test", Nothing, Nothing))
        ' The connection is created here but never opened; the test expects a load over it to
        ' throw.
        Dim lost As New System.Data.SqlClient.SqlConnection(_connectionString)

        Dim loaded As DsAuftrag = _db.OrderManager.GetNewOrder()
        ' ThrowsAny accepts any exception type, derived ones included, so the test does not depend
        ' on which error the loader raises.
        Assert.ThrowsAny(Of Exception)(Sub() _db.OrderManager.LoadOrderByAuftragsKopfId_neu(lost, loaded, kopf.ID))
        ' FullyLoaded must stay False after the failure, so a caller can tell a partly filled data
        ' set from a complete one.
        Assert.False(loaded.FullyLoaded)
    End Sub

    <Fact>
    Public Sub AnOrderCopiedIntoANewOneBecomesAnExtensionOfItsInstallation()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        order.Positionen.AddNewPositionenRow(kopf.ID, order.Auftragskennzeichen(0).ID)

        ' A new-installation (Neuanlage) order copies into an extension (Erweiterung), carrying
        ' its single position over.
        Dim copy As DsAuftrag = order.CopyToNewOrder()

        Assert.Equal(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Erweiterung, copy.Kopf.AuftragsArt)
        Assert.Single(copy.Positionen)
    End Sub

    ' A Verso order of two installations copied into a new one: the copied installation's key marking is
    ' its own although the other installation holds the same marking.
    <Fact>
    Public Sub AVersoOrderCopiedIntoANewOneKeepsTheKeyMarkingsOfItsOwnInstallation()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("V4711")
        ' Installation V4711 has no marking of its own, while V4712 carries marking A as a
        ' characteristic; the position below belongs to V4711 and carries A as its own mark.
        order.Merkmale.AddMerkmal(order.AnlagenKopf.AddNewAnlagenKopfRow("V4712"), "_VersoSchluesselMarking", "A")
        Dim pos = order.Positionen.AddNewPositionenRow(kopf.ID, "N", PositionenArt.Gruppenschluessel)
        pos.SchliessungenID = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, Nothing, Nothing, "GS", "N").ID
        pos.SobezS = "S1"
        pos.SobezZ = "A"

        Dim copy As DsAuftrag = order.CopyToNewOrder()

        ' Exactly one A is expected, so a copy that also took V4712's characteristic row would
        ' fail this check.
        Assert.Equal({"A"}, copy.Merkmale.Where(Function(m) m.Merkmal = "_VersoSchluesselMarking").Select(Function(m) m.Auspraegung).ToArray())
    End Sub

    ' An order with electronic closures unloaded from its data set: no table of the order keeps a row.
    <Fact>
    Public Sub ClearingAnOrderWithElectronicClosuresEmptiesItsTables()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        Dim closure = order.Schliessungen.AddNewSchliessungenRow(order.AnlagenKopf.AddNewAnlagenKopfRow("E4711").ID, "N")
        Dim group = order.AddNewEGruppenRow(closure, Nothing)
        ' Closure, electronic group and electronic cylinder form a chain of related rows, and
        ' ClearOrderData must empty the child tables as well as the parent ones.
        order.ESchliessungen.AddNewESchliessungenRow(closure, Nothing, ESchliessungsArt.Cylinder, ECylinderType.E, Nothing).EGruppenID = group.ID

        _db.OrderManager.ClearOrderData(order)

        Assert.Empty(order.ESchliessungen)
        Assert.Empty(order.Schliessungen)
    End Sub

    ' An order loaded with its header and characteristics alone brings the characteristics of the order itself.
    <Fact>
    Public Sub AnOrderLoadedWithItsCharacteristicsAloneBringsTheOrdersOwnCharacteristics()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        order.Merkmale.AddMerkmal(kopf.ID, "Colour", "Red")
        order.Merkmale.AddMerkmal(order.AnlagenKopf.AddNewAnlagenKopfRow("M4711"), "Colour", "Blue")
        Assert.True(_db.OrderManager.UpdateOrderNeu(order, "test", Nothing, Nothing))

        ' TableLoad flags combine with Or; only the header and characteristics tables are loaded.
        Dim loaded As DsAuftrag = _db.OrderManager.GetOrder(DbOrderManager.TableLoad.Auftragskopf Or DbOrderManager.TableLoad.Merkmale, kopf.ID)

        ' Blue belongs to the installation, not to the order header, so only Red may come back.
        Assert.Equal({"Red"}, loaded.Merkmale.Select(Function(m) m.Auspraegung).ToArray())
    End Sub

    <Fact>
    Public Sub StoredSikasAreSavedTogetherAndOnlyUnusedOnesAreOfferedAgain()
        ' False returns every stored row; True returns only rows not yet used (Verbraucht False),
        ' as the assertions below show.
        Dim ds As dsStoredSikas = _db.OrderManager.GetStoredSikas(False)
        For Each used As Boolean In {False, True, False}
            Dim row = ds.StoredSikas.NewStoredSikasRow()
            row.ID = Guid.NewGuid()
            row.Anlagennummer = "DAL-1"
            ' The name is taken from the row count before each add; starting from an empty table,
            ' the loop over False, True, False yields SIKA-0 unused, SIKA-1 used and SIKA-2
            ' unused.
            row.SikaString = "SIKA-" & ds.StoredSikas.Count
            row.EinleseDatum = New Date(2024, 5, 1)
            row.Verbraucht = used
            ds.StoredSikas.AddStoredSikasRow(row)
        Next
        ' One UpdateStoredSikas call writes all three added rows together.
        _db.OrderManager.UpdateStoredSikas(ds)

        ' Filtering by DAL-1 keeps rows of other installations out of the check.
        Dim unused = _db.OrderManager.GetStoredSikas(True).StoredSikas.Where(Function(r) r.Anlagennummer = "DAL-1").ToList()
        Assert.Equal({"SIKA-0", "SIKA-2"}, unused.Select(Function(r) r.SikaString).OrderBy(Function(s) s).ToArray())
        Assert.Equal(3, _db.OrderManager.GetStoredSikas(False).StoredSikas.Count(Function(r) r.Anlagennummer = "DAL-1"))
    End Sub

    ' Next steps > Contact: the installation's contact row the order manager writes must not
    ' keep the order list from loading.
    <Fact>
    Public Sub AnInstallationWithAnAssignedContactIsListedByTheOrderList()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        order.AnlagenKopf.AddNewAnlagenKopfRow("K7654321")
        Assert.True(_db.OrderManager.UpdateOrderNeu(order, "test", Nothing, Nothing))
        Dim book = _db.OrderManager.GetAddressBook()
        Dim contact = book.AddNewAuftragsAdressenRow(True)
        ' The contact is written to the address book before it is associated with the
        ' installation.
        _db.OrderManager.UpdateAddressBook(book)

        ' The association goes by installation number, which the order saved above created.
        Assert.True(_db.OrderManager.AssociatAdressWithInstallation("K7654321", contact))

        ' An empty filter: the list must still load and contain the header of the saved order.
        Dim list As DsAuftrag = _db.OrderManager.GetOrderList(New PRIDARIX.CyriVik.Common.TransferObjects.OrderFilter())
        Assert.NotNull(list)
        Assert.Contains(list.AuftragsKopf, Function(k) k.ID = kopf.ID)
    End Sub

    ' Database backup import (ImportDatabaseWorker): merging the backup's users carries over the
    ' customer numbers of permissions that the target has none for, and keeps the target's own.
    <Fact>
    Public Sub AMergeCarriesOverTheCustomerNumbersOfPermissionsTheTargetHasNone()
        Dim target As New DsBenutzer(), source As New DsBenutzer()
        Dim firm As DsBenutzer.FirmierungenRow = target.Firmierungen.NewFirmierungenRow()
        firm.ID = Guid.NewGuid() : firm.Firmenname1 = "Firm" : firm.KundeBekannt = True
        target.Firmierungen.AddFirmierungenRow(firm)
        ' Target holds number 4711 for one permission key; source holds 4712 for the same key and
        ' 4713 for a key target lacks, under IDs unrelated to target's rows.
        target.Kundennummern.Rows.Add(firm.ID, "00orderfromPRIDARIX.DE", "4711")
        source.Kundennummern.Rows.Add(Guid.NewGuid(), "00orderfromPRIDARIX.DE", "4712")
        source.Kundennummern.Rows.Add(Guid.NewGuid(), "04orderfromMIVIRO.NL", "4713")

        _db.UserManager.Merge(source, target)

        ' Target keeps its own 4711, drops source's 4712 and gains 4713, in that row order.
        Assert.Equal({"4711", "4713"}, target.Kundennummern.Select(Function(k) k.KundenNr).ToArray())
    End Sub

End Class
