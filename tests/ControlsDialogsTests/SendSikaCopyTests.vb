Imports System.IO

''' <summary>
''' Sending a security-card copy as the controller opens it with a read card: the dialog builds a
''' maintenance order for the card's installation, and Send needs a commission or HBN.
''' </summary>
Public Class SendSikaCopyTests
    Implements IClassFixture(Of ConfiguredInformationManager), IDisposable

    Private ReadOnly _home As String = Path.Combine(Path.GetTempPath(), "SendSikaCopyTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New(manager As ConfiguredInformationManager)
        Directory.CreateDirectory(_home)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _home)
        CyriVikConfig.Current.Discard()
        ' The signed-in user of a branch with its address, as the login hands it over.
        Dim users As New PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer() With {.EnforceConstraints = False}
        Dim user = users.AddNewBenutzer("Tester")
        user.AnmeldeName = "tester"
        user.Mail = "tester@example.com"
        Dim address = users.Adressen.NewAdressenRow()
        address.ID = Guid.NewGuid()
        address.Firmenname1 = "Miller Locks"
        users.Adressen.AddAdressenRow(address)
        Dim firm = users.Firmierungen.NewFirmierungenRow()
        firm.ID = Guid.NewGuid()
        firm.AdressenID = address.ID
        firm.KundenNr = "4711"
        users.Firmierungen.AddFirmierungenRow(firm)
        Dim branch = users.Filialen.NewFilialenRow()
        branch.ID = Guid.NewGuid()
        branch.FirmierungID = firm.ID
        branch.AdressenID = address.ID
        users.Filialen.AddFilialenRow(branch)
        user.FilialenID = branch.ID
        CyriVikContext.Current.CurrentUserDs = users
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CyriVikConfig.Current.Discard()
        Directory.Delete(_home, True)
    End Sub

    <Fact>
    Public Sub ACardCopyIsAMaintenanceOrderOfTheCardsInstallationSentWithItsCommission()
        ' Number, kind, system, certificate, profile, date, division, firm code: the card's fixed layout.
        Dim card As New PRIDARIX.CyriVik.InformationManager.Sika("4711      SER" & "P0        " & "123" & "          " & "01022020" & "          " & "ABC")
        Assert.True(card.SikaOk)
        Using dialog As New frmSendSikaCopy With {.Sicherungskarte = card}
            Dim order = dialog.Order
            Assert.Equal(AuftragsArt.Wartung, order.Kopf.AuftragsArt)
            Assert.Equal("4711", order.AnlagenKopf.Single().AnlagenNr)

            PositionsGrid.Click(dialog, "btnSubmit_Click")
            Assert.NotEqual(DialogResult.OK, dialog.DialogResult)

            PositionsGrid.Part(Of TextBox)(dialog, "txtKommission").Text = "Hall 3"
            PositionsGrid.Click(dialog, "btnSubmit_Click")
            Assert.Equal(DialogResult.OK, dialog.DialogResult)
            Assert.Equal("Hall 3", order.Kopf.Kommission)
        End Using
    End Sub

End Class
