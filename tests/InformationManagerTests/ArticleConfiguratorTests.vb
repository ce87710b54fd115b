''' <summary>
''' The article configurator checks an attribute value against what the article database allows
''' for the article (business unit MLE, whose articles have no catalogue platform).
''' </summary>
Public Class ArticleConfiguratorTests

    Private Shared Sub AddValue(articles As DsArtikel, attribute As String, value As String, isDefault As Boolean)
        Dim row = articles.ArtikelMerkmale.NewArtikelMerkmaleRow()
        row.ArtikelID = "ABC"
        row.ArtikelBU = CInt(ArtikelBu.MLE)
        row.Merkmal = attribute
        row.Wert = value
        row.Bezeichnung = value
        row.IstInklusiv = False
        row.IstPflicht = (attribute = "L")
        row.IstStandard = isDefault
        row.Aufpreis = 0
        articles.ArtikelMerkmale.AddArtikelMerkmaleRow(row)
    End Sub

    <Fact>
    Public Sub AttributeValuesAreCheckedAgainstTheArticleDatabase()
        Dim articles As New DsArtikel() With {.EnforceConstraints = False}
        AddValue(articles, "L", "30/30", True)
        AddValue(articles, "L", "35/35", False)
        AddValue(articles, "OF", "NI", True)

        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim pos = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        pos.ArtikelNr = "ABC"

        Dim configurator As New ArticleConfigurator(pos, ArtikelBu.MLE, articles)

        Assert.Equal(ArticleConfigurator.AttributeValidationResult.Valid, configurator.IsValidAttributeValue("L", "35/35"))
        Assert.Equal(ArticleConfigurator.AttributeValidationResult.Valid, configurator.IsValidAttributeValue("OF", ""))
        Assert.Equal(ArticleConfigurator.AttributeValidationResult.InvalidAttributeValue, configurator.IsValidAttributeValue("L", "99/99"))
        Assert.Equal(ArticleConfigurator.AttributeValidationResult.InvalidAttribute, configurator.IsValidAttributeValue("KNF", "1"))
        Assert.Throws(Of ArgumentNullException)(Function() configurator.IsValidAttributeValue("L", Nothing))
    End Sub

    ' The configurator's line for attribute V (ConfiguratorObject) lists its values: an MLE article has no
    ' catalogue platform, and the list of V read the platform's profile all the same (NullReferenceException).
    <Fact>
    Public Sub TheValueListOfVForAnArticleWithoutPlatformListsItsValues()
        Dim articles As New DsArtikel() With {.EnforceConstraints = False}
        AddValue(articles, "V", "E1", False)
        AddValue(articles, "V", "E2", False)

        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim pos = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        pos.ArtikelNr = "ABC"

        Dim configurator As New ArticleConfigurator(pos, ArtikelBu.MLE, articles)

        Dim values = configurator.GetAttributeValueList("V", PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog.ItemType.Cylinder)
        Assert.Equal({"", "E1", "E2"}, values.Select(Function(v) v.Value))
    End Sub

End Class
