Imports System.Reflection
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Controls.Wizards.NEUExpressWizard
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' The new-installation express wizard: its last step builds the locking plan the earlier steps
' asked for into a new order of the program's information manager (on the SQL Server stand-in).
Public Class NeuExpressWizardTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    <Fact>
    Public Sub LastStepBuildsGeneralMasterGroupKeysAndRoomCylindersWithTheirFunctions()
        ' A new order with its fixed tables, as the wizard's first step gets it.
        Dim order As DsAuftrag = PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Neuanlage, "n")
        order.AnlagenKopf.AddNewAnlagenKopfRow().AnlagenArt = "GH"
        Dim context As New CtrlNeuAnlagenWizzard01.NeuExpressContext() With {.Order = order, .AnlagenArt = "GH", .AnzGruppen = 2, .AnzZylProGruppe = 3}

        Using wizard As New WizardForm(), last As New CtrlNEUAnlagenWizzard05()
            CType(last.GetType().GetProperty("txtKommission", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(last), TextBox).Text = "Town hall"
            last.LoadControl(wizard)
            last.Context("NEUExpressContext") = context
            Assert.True(last.UnloadControl())
        End Using

        Assert.Equal("Town hall", order.AuftragsKopf(0).Kommission)
        Dim kinds = order.Schliessungen.Select(Function(s) s.SchliessungsArtID).ToList()
        Assert.Equal(1, kinds.Where(Function(k) k = "GHS").Count())
        Assert.Equal(2, kinds.Where(Function(k) k = "GS").Count())
        Assert.Equal(6, kinds.Where(Function(k) k = "E").Count())
        Dim ghs = order.Schliessungen.Single(Function(s) s.SchliessungsArtID = "GHS")
        Assert.Equal("A1", ghs.FullSPos)
        ' The general master key and each group key lock the rooms of their groups.
        Assert.Equal(6 + 6, order.Funktionen.Count)
    End Sub

    <Fact>
    Public Sub PlatformStepGoesOnOnlyOnceAPlatformIsChosen()
        Dim order As DsAuftrag = PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Neuanlage, "n")
        Dim context As New CtrlNeuAnlagenWizzard01.NeuExpressContext() With {.Order = order, .AnlagenArt = "GH"}

        Using wizard As New WizardForm(), platform As New CtrlNeuAnlagenWizzard03()
            wizard.SharedObject("NEUExpressContext") = context
            wizard.ControlsCollection.Add(platform)
            wizard.Show()
            Dim nextButton = wizard.Controls.Find("btnNext", True).Single()
            ' A fresh order has no platform, so the header would get no system.
            Assert.False(nextButton.Enabled)

            CType(platform.GetType().GetProperty("rbD11Protec2", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(platform), RadioButton).Checked = True
            Assert.True(nextButton.Enabled)
            Assert.True(platform.UnloadControl())
        End Using

        Assert.Equal("D11", order.AnlagenKopf(0).AnlagenSystem)
    End Sub

End Class
