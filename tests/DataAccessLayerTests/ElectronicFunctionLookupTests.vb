Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' Functions matrix: toggling off a key's function on a lock also deletes the electronic functions
' the order finds between the two closures.
Public Class ElectronicFunctionLookupTests

    <Fact>
    Public Sub TheElectronicFunctionOfAKeyOutsideAnyGroupIsFoundBetweenItsClosures()
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        Dim installation = Guid.NewGuid()
        Dim keyClosure = ds.Schliessungen.AddNewSchliessungenRow(installation, "N")
        Dim lockClosure = ds.Schliessungen.AddNewSchliessungenRow(installation, "N")
        Dim eKey = ds.ESchliessungen.AddNewESchliessungenRow(keyClosure, Nothing, ESchliessungsArt.Key, ECylinderType.None, Nothing)
        Dim eLock = ds.ESchliessungen.AddNewESchliessungenRow(lockClosure, Nothing, ESchliessungsArt.Lock, ECylinderType.EE, Nothing)
        Dim func = ds.EFunktionen.AddNewEFunctionRow(eKey, eLock, EFunction.Both)

        Assert.Equal({func}, ds.GetElectronicFunctions(keyClosure, lockClosure))
    End Sub

End Class
