Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' Edit > Cylinder group new of the order items (job 23) asks the order for groups before the
' selected position: an installation without electronics takes none.
Public Class CylinderGroupTests

    <Fact>
    Public Sub ANewCylinderGroupOnAMechanicalInstallationLeavesThePositionNumbersAsTheyWere()
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, "n")
        Dim installation = ds.AnlagenKopf.AddNewAnlagenKopfRow()
        Dim first = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        Dim second = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        first.AnlagenKopfId = installation.ID
        second.AnlagenKopfId = installation.ID
        Dim message As String = Nothing

        Assert.False(ds.CreateNewCylinderGroupBevor(first, 1, message))

        Assert.False(String.IsNullOrEmpty(message))
        Assert.Equal({1, 2}, {first.AuftragsPositionNr, second.AuftragsPositionNr})
    End Sub

End Class
