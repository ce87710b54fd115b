Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

''' <summary>
''' Order items > Edit > Renumber SPos (job 22): the items view has the order's closures close their SPos gaps.
''' </summary>
Public Class SPosRenumberTests
    Implements IClassFixture(Of InstalledDatabase)

    Private ReadOnly _db As DbManager

    Public Sub New(database As InstalledDatabase)
        _db = New DbManager(database.ConnectionString, 1)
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

End Class
