''' <summary>
''' Copying positions for a new order (OrderManager.Copy, the start of the paste-as jobs): the
''' chosen positions become new rows without their former order mark and internal features; the
''' others stay as they were.
''' </summary>
Public Class CopyTests

    <Fact>
    Public Sub OnlyTheChosenPositionsBecomeNewRowsWithoutInternalFeatures()
        ' With constraints off, rows can point at keys such as order mark F without the rows those
        ' keys refer to.
        Dim source As New DsAuftrag() With {.EnforceConstraints = False}
        source.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim kept = source.Positionen.AddNewPositionenRow(source.Kopf.ID, "F")
        Dim chosen = source.Positionen.AddNewPositionenRow(source.Kopf.ID, "F")
        chosen.ArtikelNr = "ABC"
        chosen.SetMerkmalUnique("L", "30/30")
        chosen.SetMerkmalUnique(TableValues.Merkmale.Oldspos, "3")
        ' AcceptChanges marks every row Unchanged, so the RowState checks below can tell rows
        ' added by Copy from untouched ones.
        source.AcceptChanges()

        ' Only the chosen position is passed, keyed by its ID; kept is left out.
        Dim rows As New SortedList(Of Guid, DsAuftrag.PositionenRow) From {{chosen.ID, chosen}}
        Dim copy = OrderManager.Copy(source, CopyMode.SelectedPositions, rows)

        Dim keptCopy = copy.Positionen.Single(Function(p) p.ID = kept.ID)
        Assert.Equal(DataRowState.Unchanged, keptCopy.RowState)
        Assert.Equal("F", keptCopy.AuftragskennzeichenID)

        Dim newRow = copy.Positionen.Single(Function(p) p.ID <> kept.ID)
        Assert.NotEqual(chosen.ID, newRow.ID)
        ' The chosen row comes back under a new ID, marked Added and with order mark N instead of
        ' F.
        Assert.Equal(DataRowState.Added, newRow.RowState)
        Assert.Equal("N", newRow.AuftragskennzeichenID)
        Dim features = newRow.ArtikelMerkmaleInklInternals.ToList()
        Assert.Contains(features, Function(f) f.Merkmal = "L" AndAlso f.Auspraegung = "30/30")
        ' The Oldspos characteristic counts as internal and is dropped, while the ordinary L
        ' characteristic stays.
        Assert.DoesNotContain(features, Function(f) f.Merkmal = TableValues.Merkmale.Oldspos)

        ' The source order is not touched.
        Assert.Equal(2, source.Positionen.Count)
        ' Chosen stays Unchanged, which shows that Copy did not edit the source rows.
        Assert.Equal(DataRowState.Unchanged, chosen.RowState)
    End Sub

    <Fact>
    Public Sub APositionOfAPlanTakesItsClosureWithEveryStepFunctionIntoTheNewOrder()
        Dim plan As New DsAuftrag() With {.EnforceConstraints = False}
        plan.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Schliessplan, "n")
        Dim anlage = plan.AnlagenKopf.AddNewAnlagenKopfRow("H3200001")
        Dim closure = plan.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, Nothing, Nothing, "HS", "N")
        ' The closure's electronic key has two step functions (locking levels 1 and 2).
        Dim stepFunctions = {1, 2}.Select(Function(level)
                                              ' The lambda runs when ToList forces the Select,
                                              ' once per level; without ToList, each later
                                              ' enumeration would add the rows to the plan again.
                                              Dim stepFunction = plan.ESchliessungen.AddNewESchliessungenRow(closure, "", ESchliessungsArt.Key, ECylinderType.None, "")
                                              stepFunction.SLA = level
                                              Return stepFunction
                                          End Function).ToList()
        Dim position = plan.Positionen.AddNewPositionenRow(plan.Kopf.ID, "N")
        position.AnlagenKopfId = anlage.ID
        position.SchliessungenID = closure.ID
        ' The position points only at the first step function, yet the copy must bring both.
        position.ESchliessungenID = stepFunctions(0).ID

        Dim newOrder As New DsAuftrag() With {.EnforceConstraints = False}
        newOrder.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nacharbeit, "n")
        Dim rows As New SortedList(Of Guid, DsAuftrag.PositionenRow) From {{position.ID, position}}
        ' The chosen plan positions are copied into newOrder together with the closures they use.
        Dim copy = OrderManager.CreateNewOrderFromSpl(plan, newOrder, rows, Nothing, Nothing)

        Dim newClosure = copy.Schliessungen.Single()
        Assert.NotEqual(closure.ID, newClosure.ID)
        ' SLA levels 1 and 2 must both hang on the new closure; OrderBy makes the check
        ' independent of row order.
        Assert.Equal({1, 2}, copy.ESchliessungen.Where(Function(e) e.SchliessungenID = newClosure.ID).Select(Function(e) CInt(e.SLA)).OrderBy(Function(l) l))
        ' The copied position must point at one of the copied electronic rows, not at the plan's.
        Assert.Contains(copy.ESchliessungen, Function(e) e.ID = copy.Positionen.Single().ESchliessungenID)
    End Sub

    <Fact>
    Public Sub ADescriptionWithAKeywordIsDroppedFromTheCopyAndKeptInThePlan()
        Dim plan As New DsAuftrag() With {.EnforceConstraints = False}
        plan.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Schliessplan, "n")
        Dim anlage = plan.AnlagenKopf.AddNewAnlagenKopfRow("H3200001")
        Dim position = plan.Positionen.AddNewPositionenRow(plan.Kopf.ID, "N")
        position.AnlagenKopfId = anlage.ID
        position.Bezeichnung1 = "Ersatz Eingang"
        position.Bezeichnung2 = "Keller"

        Dim newOrder As New DsAuftrag() With {.EnforceConstraints = False}
        newOrder.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nacharbeit, "n")
        Dim rows As New SortedList(Of Guid, DsAuftrag.PositionenRow) From {{position.ID, position}}
        Dim copy = OrderManager.CreateNewOrderFromSpl(plan, newOrder, rows, Nothing, Nothing)

        Dim newPosition = copy.Positionen.Single()
        ' In the copy, Bezeichnung1 is null while Bezeichnung2 passes through unchanged.
        Assert.True(newPosition.IsBezeichnung1Null())
        Assert.Equal("Keller", newPosition.Bezeichnung2)
        ' The plan's own position keeps its text, because only the copy is changed.
        Assert.Equal("Ersatz Eingang", position.Bezeichnung1)
    End Sub

End Class
