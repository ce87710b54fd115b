''' <summary>
''' Order items > New order from items > Create return announcement on a locking plan whose
''' installation has an object address, built as MainFormController.NewOrderFromDeliveryItems
''' builds it.
''' </summary>
Public Class ReturnAnnouncementTests
    Implements IClassFixture(Of LoggedInUserFixture)

    ''' <summary>
    ''' The constructor ignores its fixture; taking it only ties the class to the fixture instance
    ''' xUnit shares across its tests.
    ''' </summary>
    Public Sub New(fixture As LoggedInUserFixture)
    End Sub

    <Fact>
    Public Sub TheNewOrdersInstallationTakesTheCopyOfTheObjectAddressAndTheSourceStaysUnchanged()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        Dim manager = InfoManager.Current.OrderManager
        Dim user = CyriVikContext.Current.CurrentUser
        ' The plan with its object address (Order head > Object address) and a position.
        Dim plan = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Schliessplan, "H3200001")
        Dim address = plan.AuftragsAdressen.AddNewAuftragsAdressenRow(False)
        address.BenutzerFirmenname1 = "Object of the return"
        ' The installation head now references the new address row; the returned order must get
        ' its own copy of this address rather than this row.
        plan.AnlagenKopf(0).AdressenID = address.ID
        plan.Positionen.AddNewPositionenRow(plan.Kopf.ID, "N").AnlagenKopfId = plan.AnlagenKopf(0).ID
        manager.UpdateOrder(plan, user)
        ' The order is reloaded without locking, so the position and IDs used next are the ones
        ' the database saved.
        Dim source = manager.GetOrderByAuftragsKopfIdWithoutLocking(plan.Kopf.ID)
        Dim position = source.Positionen(0)

        Dim rows As New SortedList(Of Guid, DsAuftrag.PositionenRow) From {{position.ID, position}}
        ' A UserConfig on a unique temp-file path keeps this run's configuration apart from any
        ' other run's.
        Dim returned = manager.CreateNewOrderFromSpl(source, AuftragsArt.Nacharbeit, rows, user,
                                                     New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config")))
        OrderManager.ApplyStandardComlaintAdressToOrder(returned)
        manager.UpdateOrder(returned, user)

        ' A different AdressenID, together with the same company name on the next line, shows the
        ' new installation got a copied address row.
        Assert.NotEqual(address.ID, returned.Anlage.AdressenID)
        Assert.Equal("Object of the return", returned.Anlage.AuftragsAdressenRow.BenutzerFirmenname1)
        ' The source is checked both in memory and after a reload, so the copy changed neither the
        ' loaded rows nor the saved plan.
        Assert.Equal(address.ID, source.Anlage.AdressenID)
        Assert.Equal(address.ID, manager.GetOrderByAuftragsKopfIdWithoutLocking(plan.Kopf.ID).Anlage.AdressenID)
        ' The reloaded return announcement holds the one position that was passed in rows.
        Assert.Equal(1, manager.GetOrderByAuftragsKopfIdWithoutLocking(returned.Kopf.ID).Positionen.Count)
    End Sub

End Class
