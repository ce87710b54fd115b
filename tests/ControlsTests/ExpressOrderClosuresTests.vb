Imports System.IO
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.Wizards.NEUExpressWizard
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' An order of the new-installation express wizard, whose closures have no closure number: its
' Excel export read back by the Excel import wizard (jobs 34 and 32), and as a locking plan in the
' cylinder express wizard (job 45).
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

End Class
