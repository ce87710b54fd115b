''' <summary>
''' The key numbers of a locking plan the program fetches (through ClientWSProxy against the
''' order-portal stand-in) for an order whose closures had none, as New order and the express
''' wizard make it.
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

End Class
