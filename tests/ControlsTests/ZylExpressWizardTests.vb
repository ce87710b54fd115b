Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' The key express wizard's last step lists the positions the position step added to the new order.
Public Class ZylExpressWizardTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    ''' <summary>
    ''' xUnit creates the fixture once for the class and passes it in. The constructor keeps no
    ''' reference to it, so the fixture matters only because it is built before the test runs.
    ''' </summary>
    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    <Fact>
    Public Sub FinishStepListsTheKeysOrderedForAKeyNumber()
        ' The order comes from InfoManager.Current, so the current information manager must
        ' already be set up when this line runs.
        Dim order As DsAuftrag = PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Zylinder, "n")
        Dim installation = order.AnlagenKopf.AddNewAnlagenKopfRow()
        installation.AnlagenNr = "4711"
        ' Two keys of key number 1, as the position step's Plus adds them.
        Dim position = order.Positionen.AddNewPositionenRow(order.AuftragsKopf(0).ID, "N")
        ' The closure number "1" passed here is what the finish grid shows in SchlNr.
        position.SchliessungenRow = order.Schliessungen.AddNewSchliessungenRow(installation.ID, Nothing, Nothing, "1", "", "B")
        position.AnzahlS = 2
        Dim context As New ctlZylExpressWizard_01_Sika.ZylExpressContext() With {.Order = order, .LastInstallation = installation, .NurSchl = True}

        Using wizard As New WizardForm(), finish As New ctlZylExpressWizard_03_Finish()
            ' LoadControl reads the context through this key, so the key must be set first.
            wizard.SharedObject("ZylExpressContext") = context
            finish.LoadControl(wizard)
            ' Find with True searches nested controls too. Single fails the test if there is no
            ' grid named dgvItems or more than one.
            Dim grid = CType(finish.Controls.Find("dgvItems", True).Single(), DataGridView)
            ' Both values are compared as strings, so the cells hold text: AnzahlS 2 appears as
            ' "2".
            Assert.Equal("1", grid.Rows(0).Cells("SchlNr").Value)
            Assert.Equal("2", grid.Rows(0).Cells("AnzahlS").Value)
        End Using
    End Sub

End Class
