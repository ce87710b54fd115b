Imports System.IO
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.Wizards.NEUExpressWizard
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog
Imports Xunit

' An order of the new-installation express wizard, whose closures have no closure number: its
' Excel export read back by the Excel import wizard, and as a locking plan in the
' cylinder express wizard.
Public Class ExpressOrderClosuresTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    ''' <summary>A master key system of two groups of two room cylinders, as the wizard's last step builds it.</summary>
    Private Shared Function ExpressOrder() As DsAuftrag
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Neuanlage, "n")
        order.AnlagenKopf.AddNewAnlagenKopfRow().AnlagenArt = "GH"
        Using wizard As New WizardForm(), last As New CtrlNEUAnlagenWizzard05()
            last.LoadControl(wizard)
            last.Context("NEUExpressContext") = New CtrlNeuAnlagenWizzard01.NeuExpressContext() With {.Order = order, .AnlagenArt = "GH", .AnzGruppen = 2, .AnzZylProGruppe = 2}
            Assert.True(last.UnloadControl())
        End Using
        Return order
    End Function

    ''' <summary>File > Export > Order export Excel of the order, into a new file.</summary>
    Private Shared Function ExportExcel(order As DsAuftrag) As String
        Dim file = Path.Combine(Path.GetTempPath(), "express-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Call New ExcelManager().ExportOrder(order, New PositionView(order.Positionen), file, New DsArtikel(), 0)
        Return file
    End Function

    <Fact>
    Public Sub TheCheckOfTheImportWizardFindsNoFunctionInTheEmptyMatrixCellsOfAnExport()
        Dim file = ExportExcel(ExpressOrder())
        Try
            Dim notPossible = PRIDARIX.CyriVik.Localisation.Properties.Resources.Matrix_FunctionNotPossible.Split("{"c)(0)
            Assert.DoesNotContain(New ExcelManager().CheckExcelPlan(file, True), Function(e) e.Message.StartsWith(notPossible))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    ''' <summary>File > Import > Order import Excel of the file as a new order; the file is deleted.</summary>
    Private Shared Function ImportExcel(file As String) As DsAuftrag
        Dim imported As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        imported.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Schliessplan, "n")
        imported.AnlagenKopf.AddNewAnlagenKopfRow()
        Try
            ' The kind the import wizard hands on for its "New order".
            Call New ExcelManager().ImportOrder(imported, file, Enums.AuftragsArt.Neuanlage, "12345", Nothing, Nothing)
        Finally
            IO.File.Delete(file)
        End Try
        Return imported
    End Function

    <Fact>
    Public Sub TheExcelExportImportsAsANewOrderWithTheSameClosuresAndFunctions()
        Dim imported = ImportExcel(ExportExcel(ExpressOrder()))

        ' Each closure without a number stays a closure of its own: the master key, two group keys, four rooms.
        Assert.Equal({"E", "E", "E", "E", "GHS", "GS", "GS"}, imported.Schliessungen.Select(Function(s) s.SchliessungsArtID).OrderBy(Function(k) k).ToArray())
        Assert.Equal({"Room 1.1", "Room 1.2", "Room 2.1", "Room 2.2"}, imported.Positionen.Where(Function(p) p.SchliessungenRow IsNot Nothing AndAlso p.SchliessungenRow.SchliessungsArtID = "E").Select(Function(p) p.Bezeichnung1).OrderBy(Function(b) b).ToArray())
        ' The master key opens the four rooms, each group key the two of its group.
        Assert.Equal(8, imported.Funktionen.Where(Function(f) f.SchliessungsArtID = "X").Count())
    End Sub

    <Fact>
    Public Sub TheExcelExportImportsWithADistinctNumberForEachPosition()
        Dim imported = ImportExcel(ExportExcel(ExpressOrder()))

        ' The group keys' positions, made first from their columns, and the positions of the sheet's six rows
        ' (rooms and the empty ones), which take the rows' numbers 1 to 6: each position a number of its own.
        Assert.Equal(Enumerable.Range(1, 9), imported.Positionen.Select(Function(p) p.AuftragsPositionNr).OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub TheCylinderExpressWizardShowsThePositionStepOfSuchAPlan()
        Dim plan = ExpressOrder()
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Zylinder, "n")
        ' What the first step leaves for an installation of its own with the plan found for it.
        Dim context As New ctlZylExpressWizard_01_Sika.ZylExpressContext() With {.Order = order, .SPL = plan, .BU = ArtikelBu.KSA,
            .LastInstallation = order.AnlagenKopf.AddNewAnlagenKopfRow("4711"), .SearchedSchlNr = "S1"}

        Using wizard As New WizardForm(), position As New ctlZylExpressWizard_02_Position()
            wizard.SharedObject("ZylExpressContext") = context
            position.LoadControl(wizard)
            ' No closure of the plan has that number: the key number field says so.
            Assert.Equal(PositionLineColors.Errorbackgroundcolor, position.Controls.Find("txtSchlNr", True).Single().BackColor)
        End Using
    End Sub

    ' The cylinder express wizard on the fetched plan of an SK6 SW express installation: Plus takes the
    ' plan's half cylinder, chosen from the closure's articles, as an article of the catalogue, without asking.
    <Fact>
    Public Sub ThePositionStepTakesThePlansCylinderArticleWithoutAsking()
        ItemCatalog.ReadFileAsync(New FileInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ItemCatalog.xml")), New Language(0, "English", "EN"))
        Assert.Empty(ItemCatalog.WaitForReadCompletition())
        Dim plan As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        Dim kopf = plan.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Schliessplan, plan.AuftragsStatus(0).ID)
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Zylinder, "n")
        ' The plan's installation, and the new order's as the first step copies it from the plan.
        For Each installation In {plan.AnlagenKopf.AddNewAnlagenKopfRow("H2900001"), order.AnlagenKopf.AddNewAnlagenKopfRow("H2900001")}
            installation.AnlagenSystem = "SK6"
            installation.ProfilAusfuehrung = "19"
            installation.AnlagenArt = "GH"
        Next
        plan.Anlage.AnlagenDatum = New Date(2026, 12, 16)
        Dim cylinder = plan.Positionen.AddNewPositionenRow(kopf.ID, "N")
        cylinder.AnlagenKopfId = plan.Anlage.ID
        cylinder.AnzahlZ = 1
        cylinder.SchliessungenRow = plan.Schliessungen.AddNewSchliessungenRow(plan.Anlage.ID, 1, Nothing, "00ZA03", "Z", "N")
        cylinder.SetArtikelString("Z532,L=30,OF=MV")
        InfoManager.Current.OrderManager.UpdateOrder(plan, Nothing, False)
        Dim context As New ctlZylExpressWizard_01_Sika.ZylExpressContext() With {.Order = order, .SPL = plan, .BU = ArtikelBu.KSA,
            .Artikel = InfoManager.Current.ArticleManager.LoadArticleDataBase(), .LastInstallation = order.Anlage, .SearchedSchlNr = "00ZA03"}

        Using wizard As New WizardForm(), position As New ctlZylExpressWizard_02_Position(), answer As New Timer() With {.Interval = 200}
            wizard.SharedObject("ZylExpressContext") = context
            wizard.ControlsCollection.Add(position)
            wizard.Show()
            ' A question is answered No, which leaves the line out.
            AddHandler answer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.DialogResult = DialogResult.No)
            answer.Start()
            position.Controls.Find("txtCyl", True).Single().Text = "1"
            DirectCast(position.Controls.Find("CbxOriginArticles", True).Single(), ComboBox).SelectedItem = "Z532,L=30,OF=MV"
            DirectCast(position.Controls.Find("btnPlus", True).Single(), Button).PerformClick()
        End Using

        Assert.Equal("Z532", order.Positionen.Single().ArtikelNr)
    End Sub

End Class
