Imports System.IO
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog

''' <summary>
''' The item catalogue that ships beside the program (008 Catalog/ItemCatalog.xml, packed into
''' Resources/Catalogs/Catalog.zip) loads through the program's own reader and offers the new-order
''' dialog the systems, profiles and installation types of the installed article database.
''' </summary>
Public Class ItemCatalogTests

    <Fact>
    Public Sub ShippedCatalogueOffersTheSystemsOfTheArticleDatabase()
        Dim catalog As New ItemCatalog()
        Dim file As New FileInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ItemCatalog.xml"))

        Assert.True(catalog.ReadFile(file, New Language(0, "English", "EN")))
        Assert.Empty(catalog.WaitForRead())

        ' The Installation control asks for the business unit of the order's supplier (PRIDARIX).
        Dim manufactorer = catalog.Manufactorer(ArtikelBu.PRIDARIX)
        Assert.Equal({"D11", "E", "P5", "P6", "R10", "SK6"}, manufactorer.GetAllSystems(True, False).Select(Function(s) s.Key).OrderBy(Function(k) k))
        Assert.Equal({"14", "15", "18", "19", "21", "30", "32", "33", "41"}, manufactorer.GetAllSubSystems(True, False).Select(Function(s) s.Key).OrderBy(Function(k) k))
        Assert.Contains("GH", manufactorer.GetAllMksTypes(True, False).Select(Function(t) t.Name))
        ' A series order (Installation's OnlySeries) is offered the platforms of the series installation type (SER).
        Assert.Equal({"SK6"}, manufactorer.GetAllSystems(False, True).Select(Function(s) s.Key))
        Assert.Equal({"16"}, manufactorer.GetAllSubSystems(False, True).Select(Function(s) s.Key))
        Assert.Equal({"SER"}, manufactorer.GetAllMksTypes(False, True).Select(Function(t) t.Name))
        Assert.False(catalog.Platform(ArtikelBu.PRIDARIX, "E", "41", "H", True).IsDummyOrFallback)

        Dim platform = catalog.Platform(ArtikelBu.PRIDARIX, "P5", "32", "H", True)
        Assert.False(platform.IsDummyOrFallback)
        Assert.Equal(ItemType.Cylinder, platform.GetItem(ItemType.All, "DZ").Type)

        ' The Taldetra export writes a platform's id, which the import looks up in 011's platform list.
        Dim platforms = manufactorer.GetPlatforms(Nothing, False, False).Concat(manufactorer.GetPlatforms(Nothing, False, True))
        Assert.Empty(platforms.Where(Function(p) TORROFEN.Taldetra.Data.CAT_Platform.FromGuid(p.Id) Is Nothing).Select(Function(p) p.AnlagenSystem & "/" & p.ProfilAusfuehrung))
    End Sub

End Class
