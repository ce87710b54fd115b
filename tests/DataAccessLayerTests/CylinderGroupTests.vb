Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' Edit > Cylinder group new of the order items asks the order for groups before the
' selected position: an installation without electronics takes none.
Public Class CylinderGroupTests

    <Fact>
    Public Sub ANewCylinderGroupOnAMechanicalInstallationLeavesThePositionNumbersAsTheyWere()
        ' With constraints off, rows can be added without every related row a full order would
        ' need.
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, "n")
        Dim installation = ds.AnlagenKopf.AddNewAnlagenKopfRow()
        Dim first = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        Dim second = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        first.AnlagenKopfId = installation.ID
        second.AnlagenKopfId = installation.ID
        Dim message As String = Nothing

        ' The installation has no electronic rows, so the call refuses and returns False. The
        ' reason comes back through the ByRef message.
        Assert.False(ds.CreateNewCylinderGroupBevor(first, 1, message))

        Assert.False(String.IsNullOrEmpty(message))
        ' The numbers 1 and 2 come from the order of adding. Unchanged numbers show that nothing
        ' was inserted before first.
        Assert.Equal({1, 2}, {first.AuftragsPositionNr, second.AuftragsPositionNr})
    End Sub

    <Fact>
    Public Sub SettingAKeyOrKeyGroupFunctionOnACylinderGroupRemovesTheirOwnFunctionsOnTheGroupsCylinders()
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, "n")
        Dim closure = ds.Schliessungen.AddNewSchliessungenRow(ds.AnlagenKopf.AddNewAnlagenKopfRow().ID, "N")
        Dim key = ds.ESchliessungen.AddNewESchliessungenRow(closure, Nothing, ESchliessungsArt.Key, ECylinderType.None, Nothing)
        Dim cylinder = ds.ESchliessungen.AddNewESchliessungenRow(closure, Nothing, ESchliessungsArt.Cylinder, ECylinderType.E, Nothing)
        Dim keyGroup = ds.AddNewEGruppenRow(closure, Nothing)
        Dim cylinderGroup = ds.AddNewEGruppenRow(closure, Nothing)
        key.EGruppenID = keyGroup.ID
        cylinder.EGruppenID = cylinderGroup.ID
        ' groupLock is the lock row of the group's pseudo position; functions set on it stand for
        ' the whole cylinder group.
        Dim groupLock = cylinderGroup.PseudoPostionForCylinderGroup.ESchliessungenRow
        ' These seed direct Inside functions on the group's cylinder, from the key and from its
        ' key group.
        ds.EFunktionen.AddNewEFunctionRow(key, cylinder, EFunction.Inside)
        ds.EFunktionen.AddNewEFunctionRow(keyGroup, cylinder, EFunction.Inside)

        ' Each setter is called on the group lock; afterwards the cylinder's own functions from
        ' that setter must be gone.
        ds.EFunktionen.SetElectronicFunction(key, groupLock, EFunction.Outside)
        ds.EFunktionen.SetElectronicFunction(keyGroup, groupLock, EFunction.Outside)

        ' Only rows where IsValid is true count, so rows marked invalid but still in the table
        ' also satisfy the check.
        Assert.DoesNotContain(ds.EFunktionen, Function(ef) ef.IsValid() AndAlso ef.YESchliessungenID = cylinder.ID)
    End Sub

End Class
