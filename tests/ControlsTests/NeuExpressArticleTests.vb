Imports System.IO
Imports System.Reflection
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Controls.Wizards.NEUExpressWizard
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog
Imports Xunit

' The new-installation express wizard's cylinder step writes the article of the cylinders (the
' system's letter, 531, 532 or 534, finish, lengths and knob); on a platform of that system, Order
' items' configurator finds it in the item catalogue that ships beside the program and takes its
' configuration (Mass determination and the cylinder express wizard check it the same way).
Public Class NeuExpressArticleTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    Private Shared Function Field(Of T)(page As CtrlNeuAnlagenWizzard04, name As String) As T
        Return CType(page.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(page), T)
    End Function

    <Theory>
    <InlineData("SK6", "19")>
    <InlineData("D11", "21")>
    Public Sub EachCylinderArticleTheWizardWritesIsAnArticleOfTheConfigurator(system As String, profile As String)
        ItemCatalog.ReadFileAsync(New FileInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ItemCatalog.xml")), New Language(0, "English", "EN"))
        Assert.Empty(ItemCatalog.WaitForReadCompletition())
        Dim articles = InfoManager.Current.ArticleManager.LoadArticleDataBase()
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Neuanlage, "n")
        Dim installation = order.AnlagenKopf.AddNewAnlagenKopfRow()
        installation.AnlagenArt = "GH"
        installation.AnlagenSystem = system
        installation.ProfilAusfuehrung = profile
        Dim context As New CtrlNeuAnlagenWizzard01.NeuExpressContext() With {.Order = order, .AnlagenArt = "GH"}

        ' Each product with the finish the wizard sets and each the user can choose, each knob of a
        ' knob cylinder, at the wizard's lengths.
        Dim written As New List(Of String)
        Using wizard As New WizardForm(), page As New CtrlNeuAnlagenWizzard04()
            wizard.SharedObject("NEUExpressContext") = context
            page.LoadControl(wizard)
            Dim knobs = Field(Of ComboBox)(page, "drbxKNF")
            For Each product In {"rbDZ", "rbHZ", "rbKNF"}
                Field(Of RadioButton)(page, product).Checked = True
                Dim finishes = {"rbMV", "rbMG", "rbMP", "rbCS"}.Select(Function(n) Field(Of RadioButton)(page, n)).Where(Function(f) f.Checked OrElse f.Enabled).ToList()
                For Each finish In finishes
                    finish.Checked = True
                    For Each knob In If(product = "rbKNF", knobs.Items.Cast(Of Object)().ToArray(), New Object() {Nothing})
                        If knob IsNot Nothing Then knobs.SelectedItem = knob
                        Assert.True(page.UnloadControl())
                        written.Add(context.ArtikelString)
                    Next
                Next
            Next
        End Using
        ' Each finish of the double and the half cylinder, and of the knob cylinder with each of its eight knobs:
        ' SK6 offers MV, MG, MP; D11 MP and CS (MV is disabled there, so the wizard sets MP).
        Dim finishCount = If(system = "D11", 2, 3)
        Assert.Equal(finishCount + finishCount + finishCount * 8, written.Distinct().Count())
        If system = "D11" Then Assert.DoesNotContain(written, Function(a) a.Contains("OF=MV"))

        For Each article In written
            ' A cylinder of the plan, as the wizard's last step makes it.
            Dim closure = order.Schliessungen.AddNewSchliessungenRow(installation.ID, "N")
            closure.SchliessungsArtID = "E"
            Dim position = order.Positionen.AddNewPositionenRow(order.AuftragsKopf(0).ID, "N")
            position.AnlagenKopfId = installation.ID
            position.SchliessungenRow = closure
            position.AnzahlZ = 1
            position.SetArtikelString(article)

            ' Order items offers it in the configurator's article list, and its configuration has no fault.
            Dim offered = ArticleManager.GetFilteredArticleList(articles, position.ArtikelBU, installation.AnlagenArt, system, profile, ItemType.Cylinder)
            Assert.Contains(position.ArtikelNr, offered.Select(Function(o) o.Value))
            Dim faults = New ArticleConfigurator(position, position.ArtikelBU, articles).ValidateConfiguration()
            Assert.True(faults.Count = 0, article & ": " & String.Join("; ", faults.Select(Function(f) f.ErrorText)))
        Next
    End Sub

End Class
