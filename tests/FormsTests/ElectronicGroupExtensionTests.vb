''' <summary>
''' Order items > Edit > New extension for electronic group on a locking plan, as the main window's
''' controller makes it (NewExtensionForElectronicGroup): the plan copied, then the extension order
''' with new keys for the chosen group.
''' </summary>
Public Class ElectronicGroupExtensionTests
    Implements IClassFixture(Of LoggedInUserFixture)

    <Fact>
    Public Sub TheExtensionForAnElectronicGroupOfAPlanHoldsThatGroup()
        Dim config As New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config"))
        Dim plan As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder(AuftragsArt.Schliessplan, CyriVikContext.Current.CurrentUser, config)
        Dim closure = plan.Schliessungen.AddNewSchliessungenRow(plan.AnlagenKopf.AddNewAnlagenKopfRow("4711").ID, 1, Nothing, Nothing, "HS", "N")
        plan.Positionen.AddNewPositionenRow(plan.Kopf.ID, "N").SchliessungenID = closure.ID
        Dim group = closure.AddElectronicGroup("Staff")
        group.AddKey()
        group.AddKey()

        Dim newKey As DsAuftrag.ESchliessungenRow = Nothing
        Dim extension As DsAuftrag = InfoManager.Current.OrderManager.PasteAsNewPlusCliqExtensionWithNewEKey(
            OrderManager.Copy(plan, CopyMode.SplWithNewMks), group, newKey, 1, CyriVikContext.Current.CurrentUser, config)

        Dim copied = extension.EGruppen.Single()
        Assert.Equal("Staff", copied.Bezeichnung)
        Assert.Equal(3, copied.GetESchliessungenRows().Count())
        Assert.Same(copied, newKey.EGruppenRow)
    End Sub

End Class
