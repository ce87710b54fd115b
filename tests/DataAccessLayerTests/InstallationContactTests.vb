Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' Next steps > Contact (issue 36): the installation's contact row the order manager writes must not
' keep the order list from loading.
Public Class InstallationContactTests
    Implements IClassFixture(Of InstalledDatabase)

    Private ReadOnly _db As DbManager

    Public Sub New(database As InstalledDatabase)
        _db = New DbManager(database.ConnectionString, 1)
    End Sub

    <Fact>
    Public Sub AnInstallationWithAnAssignedContactIsListedByTheOrderList()
        Dim order As DsAuftrag = _db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, order.AuftragsStatus(0).ID)
        order.AnlagenKopf.AddNewAnlagenKopfRow("K7654321")
        Assert.True(_db.OrderManager.UpdateOrderNeu(order, "test", Nothing, Nothing))
        Dim book = _db.OrderManager.GetAddressBook()
        Dim contact = book.AddNewAuftragsAdressenRow(True)
        _db.OrderManager.UpdateAddressBook(book)

        Assert.True(_db.OrderManager.AssociatAdressWithInstallation("K7654321", contact))

        Dim list As DsAuftrag = _db.OrderManager.GetOrderList(New OrderFilter())
        Assert.NotNull(list)
        Assert.Contains(list.AuftragsKopf, Function(k) k.ID = kopf.ID)
    End Sub

End Class
