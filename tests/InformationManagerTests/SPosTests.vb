''' <summary>
''' A position that gets a closure of its own takes the next free position number (SPos) of the
''' order (ChangeSPosToNextFree, as the order items view calls it); a key number typed into a
''' reorder's position gives it that closure of the plan (HandleEditOfSchliessungsInfo, as the
''' order items view's closure number cell calls it), and an SPos typed into a new installation's
''' position the closure of that SPos, on an extension a new one where the plan has none, while a
''' reorder refuses it (as its SP pos. cell calls it).
''' </summary>
Public Class SPosTests

    ''' <summary>A reorder of installation 4711 with its closures at SPos 1 and 2.</summary>
    Private Shared Function ReorderWithTwoClosures() As DsAuftrag
        InfoManager.Configure("Data Source=127.0.0.1;Initial Catalog=CyriVik2;User ID=none;Password=none", 1)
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
        Return ds
    End Function

    ''' <summary>A new position of the order's installation, without a closure.</summary>
    Private Shared Function NewPositionOfTheInstallation(ds As DsAuftrag) As DsAuftrag.PositionenRow
        Dim position = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        position.AnlagenKopfId = ds.AnlagenKopf(0).ID
        Return position
    End Function

    <Fact>
    Public Sub PositionsGetTheNextFreeSPosInTurn()
        Dim manager = InfoManager.Current.OrderManager
        Dim ds = ReorderWithTwoClosures()

        Dim first = NewPositionOfTheInstallation(ds)
        Dim second = NewPositionOfTheInstallation(ds)

        manager.ChangeSPosToNextFree(ds, first, Nothing)
        manager.ChangeSPosToNextFree(ds, second, Nothing)

        Assert.Equal(3, first.SchliessungenRow.SPos)
        Assert.Equal(4, second.SchliessungenRow.SPos)
        Assert.Equal("E", first.SchliessungenRow.SchliessungsArtID)
        Assert.Equal(4, ds.Schliessungen.Count)
        Assert.Equal({1, 2, 3, 4}, ds.Schliessungen.Select(Function(c) c.SPos).OrderBy(Function(n) n).ToArray())
    End Sub

    ' The reorder's kind is the one whose positions take the plan's closures by key number.
    <Fact>
    Public Sub AKeyNumberTypedIntoAReorderPositionGivesItThatClosureOfThePlan()
        Dim ds = ReorderWithTwoClosures()
        Dim closure = ds.Schliessungen(1)
        closure.SchliessungsNr = "00ZA02"
        Dim pos = NewPositionOfTheInstallation(ds)

        Dim result = InfoManager.Current.OrderManager.HandleEditOfSchliessungsInfo("00ZA02", SchliessungsInfoType.SchlN, pos, ds, "E", Nothing)

        Assert.Equal(HandleEditOfSchliessungsInfoResult.Success, result)
        Assert.Same(closure, pos.SchliessungenRow)
    End Sub

    ' The order items view's SP pos. cell passes a plain SPos number.
    <Fact>
    Public Sub AnSPosTypedIntoANewInstallationPositionGivesItTheClosureOfThatSPos()
        Dim ds = ReorderWithTwoClosures()
        ds.Kopf.AuftragsArt = AuftragsArt.Neuanlage
        Dim pos = NewPositionOfTheInstallation(ds)
        Dim manager = InfoManager.Current.OrderManager

        Assert.Equal(HandleEditOfSchliessungsInfoResult.Success, manager.HandleEditOfSchliessungsInfo("2", SchliessungsInfoType.SPos, pos, ds, "E", Nothing))
        Assert.Same(ds.Schliessungen(1), pos.SchliessungenRow)
        manager.HandleEditOfSchliessungsInfo("3", SchliessungsInfoType.SPos, pos, ds, "E", Nothing)
        Assert.Equal(3, pos.SchliessungenRow.SPos)
    End Sub

    ' On an extension an SPos that is not in the plan gives the position a new closure.
    <Fact>
    Public Sub AnSPosNotInThePlanTypedIntoAnExtensionPositionGivesItANewClosure()
        Dim ds = ReorderWithTwoClosures()
        ds.Kopf.AuftragsArt = AuftragsArt.Erweiterung
        Dim pos = NewPositionOfTheInstallation(ds)

        Assert.Equal(HandleEditOfSchliessungsInfoResult.Success, InfoManager.Current.OrderManager.HandleEditOfSchliessungsInfo("5", SchliessungsInfoType.SPos, pos, ds, "E", Nothing))
        Assert.Equal(5, pos.SchliessungenRow.SPos)
        Assert.Equal(3, ds.Schliessungen.Count)
    End Sub

    ' Reorders take closure numbers only; an SPos typed there gets the handler's message.
    <Fact>
    Public Sub AnSPosTypedIntoAReorderPositionIsRefusedWithTheReorderMessage()
        Dim ds = ReorderWithTwoClosures()
        Dim pos = NewPositionOfTheInstallation(ds)

        Dim ex = Assert.Throws(Of NotSupportedException)(Sub() InfoManager.Current.OrderManager.HandleEditOfSchliessungsInfo("2", SchliessungsInfoType.SPos, pos, ds, "E", Nothing))
        Assert.Equal("Bei Nachbestellungen dürfen keine SPOS vergeben werden.", ex.Message)
    End Sub

End Class
