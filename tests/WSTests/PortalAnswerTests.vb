''' <summary>
''' What the program makes of the order portal's answers (through ClientWSProxy against the
''' order-portal stand-in): the technical values and page/line ids of a locking plan it fetches, and
''' the tracking of a shipped order.
''' </summary>
Partial Public Class SendOrderTests

    ''' <summary>
    ''' A new SVA installation with the platform P5, profile 32: a master key (SPos A1) that opens two
    ''' cylinders, a position each, sent (with the key numbers GS1, Z1, Z2 or, not numbered, none);
    ''' then a request for its locking plan, which is fetched.
    ''' </summary>
    Private Function FetchedPlan(user As DsBenutzer, anlagenNr As String, Optional numbered As Boolean = True) As DsAuftrag
        Dim order As DsAuftrag = _info.OrderManager.GetNewOrder(AuftragsArt.Neuanlage, user.Benutzer(0), New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config")))
        Dim installation As DsAuftrag.AnlagenKopfRow = order.AnlagenKopf.AddNewAnlagenKopfRow(anlagenNr)
        installation.AnlagenSystem = "P5"
        installation.ProfilAusfuehrung = "32"
        installation.AnlagenArt = "H"
        installation.IsSVA = True
        Dim master As DsAuftrag.SchliessungenRow = order.Schliessungen.AddNewSchliessungenRow(installation.ID, 1, "A", If(numbered, "GS1", Nothing), "GS", "N")
        For Each closure In {master, order.Schliessungen.AddNewSchliessungenRow(installation.ID, 1, Nothing, If(numbered, "Z1", Nothing), "Z", "N"), order.Schliessungen.AddNewSchliessungenRow(installation.ID, 2, Nothing, If(numbered, "Z2", Nothing), "Z", "N")}
            Dim position As DsAuftrag.PositionenRow = order.Positionen.AddNewPositionenRow(order.AuftragsKopf(0).ID, "N")
            position.AnlagenKopfId = installation.ID
            position.SchliessungenID = closure.ID
            If numbered Then position.Bezeichnung1 = closure.SchliessungsNr
            position.AnzahlS = 1
            position.AnzahlZ = If(closure Is master, 0, 1)
            If closure IsNot master Then order.Funktionen.AddNewFunktionenRow(master.ID, closure.ID, "X")
        Next
        _info.OrderManager.UpdateOrder(order, user.Benutzer(0))
        Dim args As New OrderManager.SendOrderArgs With {.Order = order, .User = user, .Url = _service.Url}
        _info.OrderManager.SendOrder2(args)
        Assert.True(args.OrderSent)
        Return PlanFetchedAgain(user, anlagenNr)
    End Function

    ''' <summary>A request for the installation's locking plan, sent; the plan fetched.</summary>
    Private Function PlanFetchedAgain(user As DsBenutzer, anlagenNr As String) As DsAuftrag
        SendNewOrder(user, AuftragsArt.Datenanforderung, anlagenNr)
        Dim loaded As String() = Nothing, expired As String() = Nothing, incorrect As String() = Nothing
        Dim mustRestart As Boolean
        _info.OrderManager.GetLockingPlans(loaded, expired, incorrect, user, _service.Url, mustRestart)
        Return _info.OrderManager.GetLatestLockchart(anlagenNr)
    End Function

    <Fact>
    Public Sub ADocuOnlyOrderOnAFetchedPlanIsReadyForProductionWithThePlansTechnicalValues()
        Dim user As DsBenutzer = UserOfANewCompany("4721")
        Dim plan As DsAuftrag = FetchedPlan(user, "312345")
        ' The docu-only order the Orders view makes of it (MainFormController.CreateNewDocuOnlyOrder), sent.
        Dim docu As DsAuftrag = _info.OrderManager.PasteAsNewLockingExtension2(PasteType.NewMkstoSc, plan, user.Benutzer(0), New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config")))
        docu.Kopf.DocumentationOnly = True
        ' Its items: keys of the master key and of the cylinder of SPos 1.
        For Each closure In docu.Schliessungen.Where(Function(s) s.SPos = 1)
            Dim position As DsAuftrag.PositionenRow = docu.Positionen.AddNewPositionenRow(docu.AuftragsKopf(0).ID, "N")
            position.AnlagenKopfId = docu.Anlage.ID
            position.SchliessungenID = closure.ID
            position.AnzahlS = 2
        Next
        _info.OrderManager.UpdateOrder(docu, user.Benutzer(0))
        Dim args As New OrderManager.SendOrderArgs With {.Order = docu, .User = user, .Url = _service.Url}
        _info.OrderManager.SendOrder2(args)
        Assert.True(args.OrderSent)

        ' Update order states finds technical values in the plan for each of its closures.
        Assert.Equal("1 documentation-only order(s) are ready for production.", _info.OrderManager.UpdateStatusDocOnlyOrders(user.Benutzer(0)))
        Dim ready As DsAuftrag = _info.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(_info.OrderManager.GetOrdersForProduction().AuftragsKopf.Single().ID)
        Assert.Equal(docu.AuftragsKopf(0).ID, ready.AuftragsKopf(0).ID)

        ' The production papers and the Silca export take them over: the profile, a cut a pin, and a
        ' cylinder's fillings hold the cuts of the master key that opens it.
        _info.OrderManager.AddTechValsToOrder(ready)
        Dim master As DsAuftrag.SchliessungenRow = ready.Schliessungen.Single(Function(s) s.FullSPos = "A1")
        Dim cylinder As DsAuftrag.SchliessungenRow = ready.Schliessungen.Single(Function(s) s.FullSPos = "1")
        For Each closure In {master, cylinder}
            Assert.Equal("32", ready.TechnischenWerte.GetProfil(closure.ID))
            Assert.Equal(6, ready.TechnischenWerte.GetKerben(closure.ID).Count())
        Next
        Assert.Equal(6, ready.TechnischenWerte.GetFüllungen(cylinder.ID).Count())
        Assert.All(ready.TechnischenWerte.GetFüllungen(cylinder.ID), Sub(filling) Assert.Contains(ready.TechnischenWerte.GetKerben(master.ID).Single(Function(k) k.Merkmal = filling.Merkmal).Wert, filling.Wert))
    End Sub

    <Fact>
    Public Sub AFetchedPlanIsWrittenAsWinFileAndToTaldetraAndImportsAgain()
        InfoManager.Configure(_service.ConnectionString, 1)
        Dim user As DsBenutzer = UserOfANewCompany("4722")
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        Try
            ' File > Export > WIN export: a C record of each closure with the profile.
            FelicsManager.ExportFelixKomplett(FetchedPlan(user, "312346"), file)
            Assert.Equal(3, IO.File.ReadAllLines(file).Count(Function(l) l.StartsWith("C312346") AndAlso l.Substring(17, 5).Trim() = "32"))

            ' PRIDARIX > Taldetra export, then Taldetra import of the file.
            Assert.True(New TaldetraManager(_info.OrderManager.GetLatestLockchart("312346")).WriteOrderAsSamXml(New FileInfo(file)))
            Dim imported As DsAuftrag = TaldetraManager.ReadOrderFromTaldetraXml(file, True)
            Assert.Equal({"GS1", "Z1", "Z2"}, imported.Positionen.OrderBy(Function(p) p.AuftragsPositionNr).Select(Function(p) p.Bezeichnung1))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub AShippedOrderIsTrackedWithTheLinkOfItsCarrier()
        Dim user As DsBenutzer = UserOfANewCompany("4723")
        Dim id As Guid = SendNewOrder(user, AuftragsArt.Nachbestellung, "765433", "S-79").AuftragsKopf(0).ID
        Dim mustRestart As Boolean
        ' Update order states: sent, in production, shipped.
        For i As Integer = 1 To 3
            _info.OrderManager.UpdateOrderStates_V2(Nothing, user, _service.Url, mustRestart)
        Next
        Dim stored As DsAuftrag.AuftragsKopfRow = _info.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(id).AuftragsKopf(0)
        Assert.Equal("shp", stored.PRIDARIXAuftrStatusID)

        ' The tracking view's double-click opens the carrier's page of the shipment (no cylinders: UPS).
        Dim remark As String = _info.OrderManager.RefreshOrderTracking(user, _service.Url, mustRestart).OrderTracking.Single().Bemerkung
        Dim url As String = CyriVikContext.Current.TrackingUrl(remark)
        Assert.StartsWith(String.Format(CyriVikConfig.Current.UserConfiguration.UpsUrl, ""), url)
        Assert.EndsWith(CStr(stored.PRIDARIXAuftragsNr), url)
    End Sub

End Class
