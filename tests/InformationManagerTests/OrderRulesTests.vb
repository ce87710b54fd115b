''' <summary>
''' The rules the order jobs rest on, through OrderManager and OrderValidator as the program calls
''' them, on small orders built in memory.
''' </summary>
Public Class OrderRulesTests

    Private Shared Function NewOrder() As DsAuftrag
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Return ds
    End Function

    Private Shared Function NewAddress(ds As DsAuftrag, zip As String, tel As String) As DsAuftrag.AuftragsAdressenRow
        Dim adr = ds.AuftragsAdressen.AddNewAuftragsAdressenRow(False)
        adr.BenutzerNachname = "Miller"
        adr.BenutzerVorname = "Ann"
        adr.BenutzerFirmenname1 = "Miller Locks"
        adr.BenutzerStrasse = "Main Street 1"
        adr.BenutzerPLZ = zip
        adr.BenutzerOrt = "Springfield"
        adr.BenutzerLand = "DE"
        adr.BenutzerTel = tel
        adr.BenutzerMail = "ann@example.org"
        Return adr
    End Function

    Private Shared Function NewPosition(ds As DsAuftrag, article As String, cylinders As Integer, keys As Integer) As DsAuftrag.PositionenRow
        Dim pos = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        pos.ArtikelNr = article
        pos.AnzahlZ = cylinders
        pos.AnzahlS = keys
        Return pos
    End Function

    <Fact>
    Public Sub CheckOrderReportsErrorsWarningsAndHintsOfASmallOrder()
        Dim ds = NewOrder()
        ds.Kopf.BearbeiterAdressenID = NewAddress(ds, "12345", "").ID
        ds.Kopf.ALAAdressenID = NewAddress(ds, "", "0123").ID
        Dim pos = NewPosition(ds, "ABC", 0, 0)

        Dim result = OrderManager.CheckOrder(ds, New DataView(ds.Positionen), New DsArtikel(), Nothing, False)

        Assert.True(result.Errors.Any(Function(e) e.Message = Res.CheckOrder_TelNotSet))
        Assert.False(result.Errors.Any(Function(e) e.Message = Res.CheckOrder_ZipNotSet))
        Assert.True(result.Warnings.Any(Function(e) e.Message = Res.CheckOrder_ALA_ZipNotSet))
        Assert.True(result.Hints.Any(Function(e) e.Message = Res.CheckOrder_QuantityNotSet AndAlso e.Details.Contains(pos.AuftragsPositionNr.ToString)))

        ' Without a processor address the order head gets that one error instead of the field checks.
        ds.Kopf.SetBearbeiterAdressenIDNull()
        result = OrderManager.CheckOrder(ds, New DataView(ds.Positionen), New DsArtikel(), Nothing, False)
        Assert.True(result.Errors.Any(Function(e) e.Message = Res.UserData_UserInformation))
        Assert.False(result.Errors.Any(Function(e) e.Message = Res.CheckOrder_TelNotSet))
    End Sub

    <Fact>
    Public Sub TheCardOfAnInstallationFitsAnExtensionOfIt()
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Erweiterung, "n")
        ds.AnlagenKopf.AddNewAnlagenKopfRow("H3100001")
        ' The card of installation H3100001 (GH on SK6, profile type 31: an installation of its own), as the
        ' reader hands it on; New order > Locking installation extension > Read from card checks it so.
        Dim card As New Sika("H3100001  GH SK6       12325        01022024T1        ABC31D 2024")
        Dim message As String = String.Empty

        Assert.True(OrderManager.IsSiKaOrderCompliant(card, ds.Kopf, message), message)
        ' Without the profile type the card reads as a series card (SV, by its profile 25): refused.
        Assert.False(OrderManager.IsSiKaOrderCompliant(New Sika("H3100001  GH SK6       12325        01022024T1        ABC"), ds.Kopf, message))
    End Sub

    <Fact>
    Public Sub AServerCertificateWithErrorsIsRefusedWhenNoOneConfirmsIt()
        InfoManager.Configure("Data Source=127.0.0.1;Initial Catalog=CyriVik2;User ID=none;Password=none", 1)
        Dim manager = InfoManager.Current.OrderManager

        ' The order-service calls set this check for every HTTPS call; without a window that asks the
        ' user, a certificate issued for another host is not taken.
        Assert.False(manager.ValidateServerCertificate(Nothing, Nothing, Nothing, Net.Security.SslPolicyErrors.RemoteCertificateNameMismatch))
        Assert.True(manager.ValidateServerCertificate(Nothing, Nothing, Nothing, Net.Security.SslPolicyErrors.None))
    End Sub

End Class
