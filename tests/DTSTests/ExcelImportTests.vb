Imports System.IO
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The Excel lock chart: a workbook made from the program's order template through the Excel
' stand-in, as a user fills it in Excel, and read back by the Excel import wizard's call.
Public Class ExcelImportTests
    Implements IClassFixture(Of OrderDatabase)

    Private ReadOnly _database As OrderDatabase

    Public Sub New(database As OrderDatabase)
        _database = database
        InfoManager.Configure(database.ConnectionString, 1)
    End Sub

    ''' <summary>
    ''' A lock chart: a master key column (A1, two keys) that opens the front door and the cellar.
    ''' </summary>
    Private Shared Function WriteLockChart(fileName As String, cells As IEnumerable(Of (String, String))) As String
        Dim excel As Object = CreateObject("Excel.Application")
        Try
            Dim workbook As Object = excel.Workbooks.Add(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "OrderExportTemplate.xlsx"))
            Dim sheet As Object = workbook.Worksheets.Item(1)
            For Each cell In cells
                sheet.Range(cell.Item1).Value = cell.Item2
            Next
            excel.DisplayAlerts = False
            workbook.SaveAs(Filename:=fileName)
        Finally
            excel.Quit()
        End Try
        Return fileName
    End Function

    <Fact>
    Public Sub ALockChartMadeFromTheTemplateImportsIntoAnOrder()
        Dim file = Path.Combine(Path.GetTempPath(), "dts-" & Guid.NewGuid().ToString("N") & ".xlsx")
        WriteLockChart(file, {("G2", "4711"), ("G5", "Town hall"), ("G7", "Deliver in May"),
                              ("AA10", "2"), ("AA16", "GHS Master"), ("AA17", "A1"),
                              ("D18", "Front door"), ("G18", "5"), ("H18", "1"), ("I18", "2"), ("J18", "Z200"), ("AA18", "X"),
                              ("D19", "Cellar"), ("G19", "6"), ("H19", "1"), ("J19", "Z200"), ("L19", "30"), ("M19", "35"), ("AA19", "x")})
        Dim order As DsAuftrag = _database.Db.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Schliessplan, order.AuftragsStatus(0).ID)
        order.AnlagenKopf.AddNewAnlagenKopfRow()
        Try
            ' The kind the import wizard hands on for its "New order".
            Call New ExcelManager().ImportOrder(order, file, Enums.AuftragsArt.Neuanlage, "12345", Nothing, Nothing)
        Finally
            IO.File.Delete(file)
        End Try

        Assert.Equal("Town hall", order.Kopf.Kommission)
        Assert.Equal("Deliver in May", order.Kopf.Hinweis)
        Assert.Equal("12345", order.Kopf.KundenNr)
        Assert.Equal("4711", order.AnlagenKopf(0).AnlagenNr)

        ' The master key column: its kind from the description, its key count, and a key position.
        Dim master = order.Schliessungen.Single(Function(s) s.SchliessungsArtID = "GHS")
        Assert.Equal(2, master.SLA)
        Assert.Equal("GHS Master", master.Bezeichnung)
        Assert.Equal(3, order.Schliessungen.Count)

        ' One delivery position per row, numbered as the rows (1, 2), then the master key's position, each
        ' row with a closure of its own that the master key opens (X in its column on both rows).
        Dim positions = order.Positionen.OrderBy(Function(p) p.AuftragsPositionNr).ToList()
        Assert.Equal(3, positions.Count)
        Assert.Equal(master.ID, positions(2).SchliessungenID)
        Assert.Equal(2, positions(2).AnzahlS)
        Assert.Equal({"Front door", "1", "2", "Z200"}, {positions(0).Bezeichnung1, CStr(positions(0).AnzahlZ), CStr(positions(0).AnzahlS), positions(0).ArtikelNr})
        Assert.Equal({"Cellar", "1", "0", "Z200"}, {positions(1).Bezeichnung1, CStr(positions(1).AnzahlZ), CStr(positions(1).AnzahlS), positions(1).ArtikelNr})
        Assert.Equal("30/35", positions(1).GetMerkmaleRows().Single(Function(m) m.Merkmal = "L").Auspraegung)
        For Each door In {positions(0), positions(1)}
            Assert.NotEqual(master.ID, door.SchliessungenID)
            Assert.Single(order.Funktionen.Where(Function(f) f.XSchlID = master.ID AndAlso f.YSchlID = door.SchliessungenID AndAlso f.SchliessungsArtID = "X"))
        Next
    End Sub

    <Fact>
    Public Sub TheCheckOfALockChartPointsAtTheCellsInError()
        Dim file = Path.Combine(Path.GetTempPath(), "dts-" & Guid.NewGuid().ToString("N") & ".xlsx")
        WriteLockChart(file, {("G2", "4711"), ("AA10", "2"), ("AA16", "GHS Master"), ("AA17", "A1"),
                              ("D18", "Front door"), ("H18", "1"), ("AA18", "X"),
                              ("D19", "Cellar"), ("G19", "6"), ("H19", "two"), ("AA19", "X")})
        Dim errors As List(Of Exceptions.ImportException)
        Try
            errors = New ExcelManager().CheckExcelPlan(file, True)
        Finally
            IO.File.Delete(file)
        End Try

        ' A row with a function but no SPos, in the SPos column (G); a count that is no number,
        ' in the cylinder count column (H). Rows and columns count from 0.
        Assert.Contains(errors, Function(e) e.Message = PRIDARIX.CyriVik.Localisation.Properties.Resources.Matrix_NoSPosSet AndAlso e.Range.Location = New Drawing.Point(6, 17))
        Assert.Contains(errors, Function(e) e.Message = PRIDARIX.CyriVik.Localisation.Properties.Resources.Validation_NotNumeric AndAlso e.Range.Location = New Drawing.Point(7, 18))
        ' Besides them only hints that system, profile and installation type (AJ2 to AJ4) are not
        ' set; the master key column is right.
        Assert.Equal({1, 2, 3}, errors.Where(Function(e) e.Range.X = 35).Select(Function(e) e.Range.Y).ToArray())
        Assert.Equal(5, errors.Count)
    End Sub

    <Fact>
    Public Sub AColumnNameOfOtherThanCapitalLettersGivesNoColumn()
        ' The template dialog takes column names of capital letters only; others give the failure value -1.
        Assert.Equal({0, 26, -1, -1, -1}, {"A", "AA", "c", "A1", "B-"}.Select(AddressOf ExcelImport.ImportHelper.GetColumnIndex).ToArray())
    End Sub

End Class
