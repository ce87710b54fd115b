Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

''' <summary>
''' The order list under a search context of the Orders view's filter strip (job 18), as the view asks the
''' order logic for it.
''' </summary>
Public Class OrderListSearchTests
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

End Class
