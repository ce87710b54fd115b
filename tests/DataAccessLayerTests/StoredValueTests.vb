Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

''' <summary>
''' Jobs of the order logic under the names of search contexts and order kinds, on orders of the database: the
''' order list under a search context of the Orders view's filter strip, and Order items > Edit >
''' Renumber SPos, where the items view has the order's closures close their SPos gaps.
''' </summary>
Public Class StoredValueTests
    Implements IClassFixture(Of InstalledDatabase)

    Private ReadOnly _db As DbManager

    Public Sub New(database As InstalledDatabase)
        _db = New DbManager(database.ConnectionString, 1)
    End Sub

    <Fact>
    Public Sub TheHbnContextListsTheOrdersOfThatHbn()
        For Each hbn As String In {"4711-A", "4712-B"}
            Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
            order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, order.AuftragsStatus(0).ID).HBN = hbn
            Dim errors As List(Of String) = Nothing
            Dim failure As Exception = Nothing
            Assert.True(_db.OrderManager.UpdateOrderNeu(order, "test", errors, failure))
        Next

        ' The strip's text with the context HBN chosen in its box (a search for a part of the text).
        Dim filter As New OrderFilter() With {.SearchString = "4711", .SearchContext = OrderFilter.GetSearchContextItemByName("HBN")}
        Assert.Equal({"4711-A"}, _db.OrderManager.GetOrderList(filter).AuftragsKopf.Select(Function(k) k.HBN).ToArray())
    End Sub

    <Fact>
    Public Sub RenumberingANewInstallationClosesTheGapsOfItsSPos()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        ' Cylinders at SPos 1, 3 and 6, each on a position of the order.
        For Each spos As Integer In {1, 3, 6}
            Dim closure = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, spos, Nothing, Nothing, "Z", "N")
            Dim pos = order.Positionen.AddNewPositionenRow(kopf.ID, "N")
            pos.AnlagenKopfId = anlage.ID
            pos.SchliessungenID = closure.ID
        Next

        order.Schliessungen.CloseSPosGaps()

        Assert.Equal({1, 2, 3}, order.Schliessungen.Select(Function(s) s.SPos).OrderBy(Function(s) s).ToArray())
    End Sub

    ' Order items > Edit > New start SPos on an extension: the plan's numbered closures keep their SPos.
    <Fact>
    Public Sub ANewStartSPosOfAnExtensionRenumbersOnlyItsNewClosures()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Erweiterung, order.AuftragsStatus(0).ID)
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        ' The plan's cylinders 00ZA01 and 00ZA02 at SPos 1 and 2, new ones at SPos 7 and 9.
        For Each spos As Integer In {1, 2, 7, 9}
            Dim closure = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, spos, Nothing, If(spos < 3, "00ZA0" & spos, Nothing), "Z", "N")
            Dim pos = order.Positionen.AddNewPositionenRow(kopf.ID, "N")
            pos.AnlagenKopfId = anlage.ID
            pos.SchliessungenID = closure.ID
        Next

        order.SetNewStartSPos(1)

        Assert.Equal({1, 2, 3, 4}, order.Positionen.Select(Function(p) p.SchliessungenRow.SPos).ToArray())
    End Sub

    ' Orders context menu > Planned items fetch: the plan's planned items become a reorder of call-offs.
    <Fact>
    Public Sub ThePlannedItemsOfALockingPlanBecomeAReorderTheDatabaseTakes()
        Dim plan As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = plan.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Schliessplan, plan.AuftragsStatus(0).ID)
        Dim anlage = plan.AnlagenKopf.AddNewAnlagenKopfRow("4545")
        ' A planned cylinder at SPos 1 (a closure, quantities 0/0) and an ordered one at SPos 2.
        For Each spos As Integer In {1, 2}
            Dim pos = plan.Positionen.AddNewPositionenRow(kopf.ID, "N")
            pos.AnlagenKopfId = anlage.ID
            pos.SchliessungenID = plan.Schliessungen.AddNewSchliessungenRow(anlage.ID, spos, Nothing, Nothing, "Z", "N").ID
            pos.AnzahlZ = spos - 1
        Next

        Dim order As DsAuftrag = plan.SwitchSpLtoPpReorder()

        Assert.True(_db.OrderManager.UpdateOrderNeu(order, "test", Nothing, Nothing))
        Dim saved As DsAuftrag = _db.OrderManager.GetOrderByAuftragsKopfId(kopf.ID)
        Assert.Equal(AuftragsArt.Nachbestellung, saved.Kopf.AuftragsArt)
        Assert.Equal({1}, saved.Positionen.Select(Function(p) p.SchliessungenRow.SPos).ToArray())
        Assert.Equal("A", saved.Positionen.Single().AuftragskennzeichenID)
    End Sub

    ' File > Export > Order export Excel and the printed views of technical values: a fetched
    ' plan's values, one column for each TYP/Merkmal, in the order the code sorts them.
    <Fact>
    Public Sub TheTechnicalValuesOfALockingPlanAreReadForPrintAndExport()
        Dim plan As DsAuftrag = _db.OrderManager.GetNewOrder()
        plan.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Schliessplan, plan.AuftragsStatus(0).ID)
        Dim anlage = plan.AnlagenKopf.AddNewAnlagenKopfRow("H2900001")
        ' A cylinder at SPos 1 as the vendor delivers it: the cuts of its key by pin, its fillings and profiles.
        Dim closure = plan.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, Nothing, "00ZA03", "Z", "N")
        For Each typ In {"KEY_4", "CYL_4"}
            For Each pin In {"2", "10", "1"}
                plan.TechnischenWerte.AddNewTechnischeWerteRow(closure.ID, typ, pin, pin & "5")
            Next
        Next
        plan.TechnischenWerte.AddNewTechnischeWerteRow(closure.ID, "KEY_5", "Name", "P19")
        plan.TechnischenWerte.AddNewTechnischeWerteRow(closure.ID, "CYL_5", "Name", "P19")

        Dim values As DataTable = plan.Schliessungen.GetTechnicalValuesForPrint(Nothing, Nothing)

        Assert.Equal({"KEY_4:1", "KEY_4:2", "KEY_4:10", "KEY_5:Name", "ZYL_4:1", "ZYL_4:2", "ZYL_4:10"},
                     values.Columns.Cast(Of DataColumn).Skip(3).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal({"1", "00ZA03", "105", "P19"}, {values.Rows(0)(0), values.Rows(0)(1), values.Rows(0)("ZYL_4:10"), values.Rows(0)("KEY_5:Name")})
    End Sub

    ' File > Export > Order export Excel writes an installation's special design, File > Import > Order import Excel
    ' gives that text to the new order's installation.
    <Fact>
    Public Sub TheSpecialDesignAnInstallationWritesIsReadBack()
        Dim plan As DsAuftrag = _db.OrderManager.GetNewOrder()
        plan.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Schliessplan, plan.AuftragsStatus(0).ID)
        Dim anlage = plan.AnlagenKopf.AddNewAnlagenKopfRow("H3760001")
        anlage.IsSVA = True
        anlage.SetAnlagenkopfdatenUnique("OF", "MP")
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)

        order.AnlagenKopf.AddNewAnlagenKopfRow("H3760001").AnlagenkopfMerkmale = anlage.AnlagenkopfMerkmale

        Assert.Equal("SVA=J,OF=MP,", order.AnlagenKopf(0).AnlagenkopfMerkmale)
    End Sub

    ' Order items > Edit > Renumber SPos on a plan whose highest SPos is a key of key set B, as the Excel
    ' import brings it: the renumbering comes to an end instead of hanging the program.
    <Fact>
    Public Sub RenumberingSPosEndsWhenTheHighestSPosCarriesAKeySet()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        For Each spos As Integer In {1, 3, 6}
            Dim closure = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, spos, If(spos = 6, "B", Nothing), Nothing, If(spos = 6, "E", "Z"), "N")
            order.Positionen.AddNewPositionenRow(kopf.ID, "N").SchliessungenID = closure.ID
        Next

        Assert.True(Threading.Tasks.Task.Run(Function() order.Schliessungen.CloseSPosGaps()).Wait(10000))
    End Sub

    ' Edit > Cylinder group new (Verso) and paste with the next free SPos copy a closure with its functions: a
    ' function deleted earlier in the loaded order is passed over, and the copy inherits no X function.
    <Fact>
    Public Sub AClosureIsCopiedWithItsFunctionsAfterAnotherFunctionWasDeleted()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        Dim key = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, Nothing, Nothing, "GS", "N")
        Dim lock = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 2, Nothing, Nothing, "Z", "N")
        Dim other = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 3, Nothing, Nothing, "Z", "N")
        order.Funktionen.AddNewFunktionenRow(key.ID, lock.ID, "X")
        order.Funktionen.AddNewFunktionenRow(lock.ID, lock.ID, "Z")
        order.Funktionen.AddNewFunktionenRow(other.ID, other.ID, "Z")
        order.AcceptChanges()
        order.Funktionen.GetFunktionenRow(other.ID, other.ID).Delete()

        Dim copy = lock.CopyWithMechFunctions()

        Assert.Equal({"Z"}, order.Funktionen.Where(Function(f) f.IsValid AndAlso (f.XSchlID = copy.ID OrElse f.YSchlID = copy.ID)).Select(Function(f) f.SchliessungsArtID).Distinct().ToArray())
    End Sub

    ' Order items > Edit > New start SPos on a new installation whose closures have no SPos yet: they are numbered too.
    <Fact>
    Public Sub ANewStartSPosAlsoNumbersClosuresThatHaveNoSPosYet()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        For i As Integer = 1 To 2
            order.Positionen.AddNewPositionenRow(kopf.ID, "N").SchliessungenID = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, "N").ID
        Next

        order.SetNewStartSPos(5)

        Assert.Equal({5, 6}, order.Positionen.Select(Function(p) p.SchliessungenRow.SPos).ToArray())
    End Sub

End Class
