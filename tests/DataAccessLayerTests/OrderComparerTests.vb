Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' OrderComparer tells two orders apart by their business columns (the IMD import's duplicate check).
Public Class OrderComparerTests

    ''' <summary>
    ''' Builds an in-memory order with two positions that AddNewPositionenRow numbers 1 and 2, with
    ''' articles S101 and S102; constraints are off, so no lookup rows are needed.
    ''' </summary>
    Private Shared Function OrderWithTwoPositions() As DsAuftrag
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        Dim kopf = ds.AuftragsKopf.NewAuftragsKopfRow()
        kopf.ID = Guid.NewGuid()
        ds.AuftragsKopf.AddAuftragsKopfRow(kopf)
        For nr As Integer = 1 To 2
            Dim pos = ds.Positionen.AddNewPositionenRow(kopf.ID, "N")
            pos.ArtikelNr = "S10" & nr
            pos.Bezeichnung1 = "Position " & nr
        Next
        Return ds
    End Function

    <Fact>
    Public Sub PositionsAreMatchedByNumberAndArticleNotByIdAndOnlyContentDiffers()
        Dim order1 = OrderWithTwoPositions()
        ' Copy keeps IDs and content, so order2 starts out identical to order1.
        Dim order2 = CType(order1.Copy(), DsAuftrag)
        order2.EnforceConstraints = False
        ' A new ID must not count as a difference, since VirtualIndex matches rows by position
        ' number and article.
        order2.Positionen(0).ID = Guid.NewGuid()
        order2.Positionen(1).Bezeichnung1 = "Changed"

        ' Left as Nothing: CompareTwoOrders creates the list through its ByRef argument.
        Dim diffs As List(Of String) = Nothing
        OrderComparer.CompareTwoOrders(order1, order2, OrderComparer.RowComparison.VirtualIndex, diffs)

        ' Only the changed Bezeichnung1 is reported, with the column name and both values.
        Assert.Equal(1, diffs.Count)
        Assert.Contains("Spalte: Bezeichnung1: Position 2 <> Changed", diffs(0))
    End Sub

    <Fact>
    Public Sub AMissingPositionIsCountedAndReported()
        Dim order1 = OrderWithTwoPositions()
        Dim order2 = CType(order1.Copy(), DsAuftrag)
        order2.Positionen.RemovePositionenRow(order2.Positionen(0))

        Dim diffs As New List(Of String)
        OrderComparer.CompareTwoOrders(order1, order2, OrderComparer.RowComparison.VirtualIndex, diffs)

        ' A missing row gives one message about the differing count and one about the row that
        ' found no match.
        Assert.Contains("Die Anzahl der Positionen unterscheidet sich", diffs)
        Assert.Single(diffs.Where(Function(d) d.StartsWith("Keine passende Zeile gefunden")))
    End Sub

End Class
