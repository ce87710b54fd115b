''' <summary>
''' A position that gets a closure of its own takes the next free position number (SPos) of the
''' order (ChangeSPosToNextFree, as the order items view calls it).
''' </summary>
Public Class SPosTests

    <Fact>
    Public Sub PositionsGetTheNextFreeSPosInTurn()
        InfoManager.Configure("Data Source=127.0.0.1;Initial Catalog=CyriVik2;User ID=none;Password=none", 1)
        Dim manager = InfoManager.Current.OrderManager

        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim anlage = ds.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        For Each art In {"HS", "E"}
            Dim row = ds.SchliessungsArt.NewSchliessungsArtRow()
            row.ID = art
            row.Bezeichnung = art
            row.Verwendung = CInt(SchliessungsArtVerwendung.KeyAndLock)
            ds.SchliessungsArt.AddSchliessungsArtRow(row)
        Next
        ds.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, Nothing, Nothing, "HS", "N")
        ds.Schliessungen.AddNewSchliessungenRow(anlage.ID, 2, Nothing, Nothing, "HS", "N")

        Dim first = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        first.AnlagenKopfId = anlage.ID
        Dim second = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        second.AnlagenKopfId = anlage.ID

        manager.ChangeSPosToNextFree(ds, first, Nothing)
        manager.ChangeSPosToNextFree(ds, second, Nothing)

        Assert.Equal(3, first.SchliessungenRow.SPos)
        Assert.Equal(4, second.SchliessungenRow.SPos)
        Assert.Equal("E", first.SchliessungenRow.SchliessungsArtID)
        Assert.Equal(4, ds.Schliessungen.Count)
        Assert.Equal({1, 2, 3, 4}, ds.Schliessungen.Select(Function(c) c.SPos).OrderBy(Function(n) n).ToArray())
    End Sub

End Class
