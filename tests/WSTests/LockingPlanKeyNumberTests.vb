''' <summary>
''' The key numbers of a locking plan the program fetches (through ClientWSProxy against the
''' order-portal stand-in) for an order whose closures had none, as New order and the express
''' wizard make it, and the closures of its plan fetched again after a key reorder and an extension.
''' </summary>
Partial Public Class SendOrderTests

    <Fact>
    Public Sub APlanFetchedForAnOrderWithoutKeyNumbersHasDistinctKeyNumbersAndIsWrittenAsWinFile()
        InfoManager.Configure(_service.ConnectionString, 1)
        Dim plan As DsAuftrag = FetchedPlan(UserOfANewCompany("4724"), "312347", False)
        Dim numbers As String() = plan.Schliessungen.Select(Function(s) s.SchliessungsNr).ToArray()
        Assert.Equal(3, numbers.Distinct().Count())
        Assert.All(numbers, Sub(n) Assert.True(n.IsObjektSchlNr(), n))

        ' File > Export > WIN export: an S record of each closure with its key number.
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".win")
        Try
            FelicsManager.ExportFelixKomplett(plan, file)
            Assert.All(numbers, Sub(n) Assert.Contains(IO.File.ReadAllLines(file), Function(l) l.StartsWith("S312347  " & n)))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub APlanRequestedAfterAKeyReorderAndAfterAnExtensionHoldsEveryClosureOfTheInstallation()
        Dim user As DsBenutzer = UserOfANewCompany("4725")
        Dim userConfig As New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config"))
        Dim plan As DsAuftrag = FetchedPlan(user, "312348", False)
        Dim numbers As Dictionary(Of String, String) = plan.Schliessungen.ToDictionary(Function(s) s.FullSPos, Function(s) s.SchliessungsNr)
        ' Order items > New order from items on the cylinders of SPos 1 and 2, sent, and the plan requested and fetched.
        Dim sentAndFetched = Function(order As DsAuftrag) As DsAuftrag
                                 _info.OrderManager.UpdateOrder(order, user.Benutzer(0))
                                 Dim args As New OrderManager.SendOrderArgs With {.Order = order, .User = user, .Url = _service.Url}
                                 _info.OrderManager.SendOrder2(args)
                                 Assert.True(args.OrderSent)
                                 Return PlanFetchedAgain(user, "312348")
                             End Function
        Dim items = Function() New SortedList(Of Guid, DsAuftrag.PositionenRow)(plan.Positionen.Where(Function(p) p.AnzahlZ > 0).ToDictionary(Function(p) p.ID))

        ' New reorder with closure key reorder: the same closures with the same key numbers.
        plan = sentAndFetched(_info.OrderManager.PasteAsNewReOrder(PasteType.KeyReorder, OrderManager.Copy(plan, CopyMode.SplWithNewMks, items()), user.Benutzer(0), userConfig))
        Assert.Equal(numbers, plan.Schliessungen.ToDictionary(Function(s) s.FullSPos, Function(s) s.SchliessungsNr))

        ' New extension next SPos copy functions: two closures more, the others with their numbers.
        plan = sentAndFetched(_info.OrderManager.PasteAsNewLockingExtension2(PasteType.NewSctoSc, OrderManager.Copy(plan, CopyMode.SplWithNewMks, items()), user.Benutzer(0), userConfig))
        Assert.Equal({"1", "2", "3", "4", "A1"}, plan.Schliessungen.Select(Function(s) s.FullSPos).OrderBy(Function(p) p))
        Assert.All(numbers, Sub(n) Assert.Equal(n.Value, plan.Schliessungen.Single(Function(s) s.FullSPos = n.Key).SchliessungsNr))
    End Sub

End Class
