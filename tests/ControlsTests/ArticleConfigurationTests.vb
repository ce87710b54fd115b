Imports System.Reflection
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The article configurator of the order items: choosing an article shows its attributes
' as lines of the configurator's attribute panel, each with its name.
Public Class ArticleConfigurationTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    ''' <summary>
    ''' The fixture is requested only so that the information manager is configured before the
    ''' configurator is built.
    ''' </summary>
    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    <Fact>
    Public Sub TheAttributesOfTheChosenArticleStandInTheAttributePanel()
        ' Two attribute rows, L and OF, for article ABC in the MLE business unit, all standard and
        ' not mandatory, in an in-memory article set with constraints off.
        Dim articles As New DsArtikel() With {.EnforceConstraints = False}
        For Each attribute In {"L", "OF"}
            Dim row = articles.ArtikelMerkmale.NewArtikelMerkmaleRow()
            row.ArtikelID = "ABC"
            row.ArtikelBU = CInt(ArtikelBu.MLE)
            row.Merkmal = attribute
            row.Wert = "1"
            row.Bezeichnung = "1"
            row.IstInklusiv = False
            row.IstPflicht = False
            row.IstStandard = True
            row.Aufpreis = 0
            articles.ArtikelMerkmale.AddArtikelMerkmaleRow(row)
        Next
        ' The single position of this order is what the configurator configures.
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim pos = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")

        ' The configurator sits on a shown 600 by 400 form, so its layout runs at a real size.
        Using form As New Form() With {.Size = New Drawing.Size(600, 400)}, configurator As New ConfiguratorObject()
            form.Controls.Add(configurator)
            form.Show()
            configurator.Configurator = New ArticleConfigurator(pos, ArtikelBu.MLE, articles)
            Dim article = CType(configurator.Controls.Find("cbArticle", True).Single(), ComboBox)
            ' The article box is bound to a blank entry and ABC. The panel is checked right after
            ' SelectedValue is set, so that selection alone must fill it.
            article.DisplayMember = "Key"
            article.ValueMember = "Value"
            article.DataSource = New List(Of KeyValuePair(Of String, String)) From {New KeyValuePair(Of String, String)("", ""), New KeyValuePair(Of String, String)("ABC", "ABC")}
            article.SelectedValue = "ABC"

            Dim panel = configurator.Controls.Find("pnlAttributes", True).Single()
            Dim lines = panel.Controls.Cast(Of Control)().Where(Function(c) c.Visible).ToList()
            ' One visible line for each attribute, and the panel must be tall enough to show the
            ' lowest one.
            Assert.Equal(2, lines.Count)
            Assert.True(panel.Height >= lines.Max(Function(l) l.Bottom))
            ' The mandatory mark stands before the attribute's name, not over it.
            For Each line In lines
                ' The mark's right edge may pass the name's left edge by at most one pixel.
                Assert.True(line.Controls.Find("pbIsMandatory", False).Single().Right <= line.Controls.Find("lblAttributeName", False).Single().Left + 1)
            Next
        End Using
    End Sub

End Class
