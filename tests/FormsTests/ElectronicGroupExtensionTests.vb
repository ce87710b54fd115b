''' <summary>
''' Order items > Edit > New extension for electronic group on a locking plan, as the main window's
''' controller makes it (NewExtensionForElectronicGroup): the plan copied, then the extension order
''' with new keys for the chosen group. The plan's group has two keys of article N109.
''' </summary>
Public Class ElectronicGroupExtensionTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Private ReadOnly config As New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config"))
    Private ReadOnly plan As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder(AuftragsArt.Schliessplan, CyriVikContext.Current.CurrentUser, config)
    Private ReadOnly group As DsAuftrag.EGruppenRow
    Private newKey As DsAuftrag.ESchliessungenRow = Nothing

    Public Sub New()
        Dim closure = plan.Schliessungen.AddNewSchliessungenRow(plan.AnlagenKopf.AddNewAnlagenKopfRow("4711").ID, 1, Nothing, Nothing, "HS", "N")
        plan.Positionen.AddNewPositionenRow(plan.Kopf.ID, "N").SchliessungenID = closure.ID
        group = closure.AddElectronicGroup("Staff")
        For i As Integer = 1 To 2
            Dim position As DsAuftrag.PositionenRow = Nothing
            group.AddKey(position)
            position.ArtikelNr = "N109"
        Next
    End Sub

    Private Function Extension() As DsAuftrag
        Return InfoManager.Current.OrderManager.PasteAsNewPlusCliqExtensionWithNewEKey(
            OrderManager.Copy(plan, CopyMode.SplWithNewMks), group, newKey, 1, CyriVikContext.Current.CurrentUser, config)
    End Function

    <Fact>
    Public Sub TheExtensionForAnElectronicGroupOfAPlanHoldsThatGroup()
        Dim copied = Extension().EGruppen.Single()
        Assert.Equal("Staff", copied.Bezeichnung)
        Assert.Equal(3, copied.GetESchliessungenRows().Count())
        Assert.Same(copied, newKey.EGruppenRow)
    End Sub

    <Fact>
    Public Sub TheNewKeyOfAnElectronicGroupTakesTheArticleOfItsKeys()
        Extension()
        Assert.Equal("N109", newKey.GetPositionenRows().Single().ArtikelNr)
    End Sub

End Class
