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
        Assert.Equal({"P5", "P6", "R10", "SK6"}, manufactorer.GetAllSystems(True, False).Select(Function(s) s.Key).OrderBy(Function(k) k))
        Assert.Equal({"14", "15", "21"}, manufactorer.GetAllSubSystems(True, False).Select(Function(s) s.Key).OrderBy(Function(k) k))
        Assert.Contains("GH", manufactorer.GetAllMksTypes(True, False).Select(Function(t) t.Name))

        Dim platform = catalog.Platform(ArtikelBu.PRIDARIX, "P5", "14", "H", True)
        Assert.False(platform.IsDummyOrFallback)
        Assert.Equal(ItemType.Cylinder, platform.GetItem(ItemType.All, "DZ").Type)
    End Sub

End Class
