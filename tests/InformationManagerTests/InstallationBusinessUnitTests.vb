Imports System.IO
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog

''' <summary>
''' The Installation control of a new order asks the catalogue for the business unit that the
''' order logic gives the installation's profile type and maker, and must find the installation's
''' system there (the order head and order items showed none of it).
''' </summary>
Public Class InstallationBusinessUnitTests

    <Fact>
    Public Sub ANumericProfileLeadsToTheCatalogueMakerThatHoldsTheInstallationsSystem()
        Dim catalog As New ItemCatalog()
        Assert.True(catalog.ReadFile(New FileInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ItemCatalog.xml")), New Language(0, "English", "EN")))
        Assert.Empty(catalog.WaitForRead())
        Dim order As New DsAuftrag() With {.EnforceConstraints = False}
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, "n")
        Dim installation = order.AnlagenKopf.AddNewAnlagenKopfRow()
        installation.AnlagenSystem = "P5"
        installation.ProfilAusfuehrung = "14"
        installation.AnlagenArt = "H"

        Dim maker = OrderManager.GetHerstellerByProfileType(installation)
        Dim bu = OrderManager.GetArticleBuByProfile(installation, maker)

        Assert.Contains("P5", catalog.Manufactorer(bu).GetAllSystems(True, False).Select(Function(s) s.Key))
    End Sub

End Class
