Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' Deleted and detached rows count as gone everywhere the order's rows are walked.
Public Class RowValidityTests

    ''' <summary>
    ''' Adds a position under a random head ID, then overwrites the number that AddNewPositionenRow
    ''' gave it.
    ''' </summary>
    Private Shared Function NewPosition(ds As DsAuftrag, nr As Integer) As DsAuftrag.PositionenRow
        Dim row = ds.Positionen.AddNewPositionenRow(Guid.NewGuid(), "N")
        row.AuftragsPositionNr = nr
        Return row
    End Function

    <Fact>
    Public Sub DeletedAndDetachedRowsAreNotValidAndSaveDeleteLeavesThemAlone()
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        Dim kept = NewPosition(ds, 1)
        Dim gone = NewPosition(ds, 2)
        ' AcceptChanges makes the row Unchanged, so deleting it marks it Deleted instead of
        ' removing an Added row outright.
        gone.AcceptChanges()
        gone.SaveDelete()
        ' A second SaveDelete on the deleted row must not throw.
        gone.SaveDelete()
        Dim detached = ds.Positionen.NewPositionenRow()
        ' This row was never added to the table; SaveDelete leaves it Detached.
        detached.SaveDelete()

        Assert.True(kept.IsValid())
        Assert.False(gone.IsValid())
        Assert.Equal(DataRowState.Deleted, gone.RowState)
        Assert.False(detached.IsValid())
        Assert.Equal(DataRowState.Detached, detached.RowState)
        ' ValidRows skips the deleted row, and the detached row is not in the table at all.
        Assert.Equal({kept}, ds.Positionen.ValidRows().ToArray())
    End Sub

    <Fact>
    Public Sub NewPositionsTakeTheGivenNumberTheLowestFreeOneOrTheNextAfterTheHighest()
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        Dim kopf = Guid.NewGuid()
        Dim first = ds.Positionen.AddNewPositionenRow(kopf, "N")
        Dim given = ds.Positionen.AddNewPositionenRow(kopf, "N", PositionenArt.Unknown, 3)
        ' 0 asks for the lowest free number: 1 and 3 are taken, so it gets 2.
        Dim lowestFree = ds.Positionen.AddNewPositionenRow(kopf, "N", PositionenArt.Unknown, 0)
        ' No number given: the next one after the highest, 3, is 4.
        Dim last = ds.Positionen.AddNewPositionenRow(kopf, "N")

        Assert.Equal({1, 3, 2, 4}, {first.AuftragsPositionNr, given.AuftragsPositionNr, lowestFree.AuftragsPositionNr, last.AuftragsPositionNr})

        first.Delete()
        ' The remaining numbers 2, 3 and 4 become 1, 2 and 3 in their existing order, so
        ' lowestFree gets 1, given 2 and last 3.
        ds.Positionen.SeriallyNumberAuftragsPositionenNr(0)
        Assert.Equal({2, 1, 3}, {given.AuftragsPositionNr, lowestFree.AuftragsPositionNr, last.AuftragsPositionNr})
    End Sub

End Class
