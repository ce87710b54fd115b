Imports System.IO
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Install
Imports PRIDARIX.CyriVik.Printing
Imports Xunit

' The program's data layer on a fresh database on the SQL Server stand-in (started by .ci/run), made
' by the program's own installer; printing reads the order tables and filters through it.
Public Class ConfiguredInfoManager

    ''' <summary>
    ''' Both environment variables fall back to defaults. Each fixture instance gets its own
    ''' catalog, so test runs do not share order data.
    ''' </summary>
    Public Sub New()
        Dim server As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_DATASOURCE"), "127.0.0.1")
        Dim saPassword As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD"), "StandIn-sa-1")
        Dim catalog As String = "PrintTest" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim connectionString = String.Format("Data Source={0};Initial Catalog={1};User ID=PrintTestUser;Password=PrintTest-1", server, catalog)
        Dim sa = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", server, saPassword), False)
        ' The program's installer creates the database and the PrintTestUser login as sa. It must
        ' run before Configure, so InfoManager connects to a database that exists.
        Call New DataBaseInstaller(CyriVikConnectionString.GetCustomConnection(connectionString, False), sa, True, True).Install()
        InfoManager.Configure(connectionString, 1)
    End Sub

End Class

' Printing: PrintManager lays an order out as PDF pages and writes the file to the print folder.
Public Class PrintManagerTests
    Implements IClassFixture(Of ConfiguredInfoManager)

    ''' <summary>
    ''' The parameter is unused. Taking it makes xUnit build the configured fixture once, before the
    ''' first test of the class.
    ''' </summary>
    Public Sub New(infoManager As ConfiguredInfoManager)
    End Sub

    ''' <summary>
    ''' Each call makes a fresh folder under the temp path, so each test sees only the files it
    ''' wrote itself.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "PrintingTests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' GetNewOrder supplies the lookup tables, and the first status and the first order mark are
    ''' used. Position nr gets article S10nr, text "Door nr" and quantity nr: the default 3 gives
    ''' S101 to S103 with quantities 1 to 3.
    ''' </summary>
    Private Shared Function SmallOrder(Optional commission As String = "Town hall east wing", Optional positions As Integer = 3) As DsAuftrag
        Dim ds As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        Dim kopf = ds.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Nachbestellung, ds.AuftragsStatus(0).ID)
        kopf.PRIDARIXAuftragsNr = 4711
        kopf.Kommission = commission
        kopf.AuftragsDatum = New Date(2026, 3, 1)
        ds.AnlagenKopf.AddNewAnlagenKopfRow("A100")
        For nr As Integer = 1 To positions
            Dim pos = ds.Positionen.AddNewPositionenRow(kopf.ID, ds.Auftragskennzeichen(0).ID)
            pos.ArtikelNr = "S10" & nr
            pos.Bezeichnung1 = "Door " & nr
            pos.AnzahlZ = nr
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Extracts the words of all pages with PdfPig and joins them with single spaces. Tests search
    ''' this string or split it again on spaces.
    ''' </summary>
    Private Shared Function PdfText(fileName As String) As String
        Using pdf = UglyToad.PdfPig.PdfDocument.Open(fileName)
            Return String.Join(" ", pdf.GetPages().SelectMany(Function(p) p.GetWords()).Select(Function(w) w.Text))
        End Using
    End Function

    <Fact>
    Public Sub OrderHeadAndPositionListGoIntoOnePdfInThePrintFolderWithNumberCommissionAndPositions()
        ' Set up as the views set it up: documents and action as properties, no folder or name.
        Dim printer As New PrintManager() With {
            .DruckAnsichten = PrintManager.PrintTasks.orderhead Or PrintManager.PrintTasks.positionlist,
            .PrintAction = PrintManager.PrintActions.Save}

        ' No folder or file name is set, so PrintOrder picks both itself. The second argument
        ' shows Fehlertext when printing fails.
        Assert.True(printer.PrintOrder(SmallOrder()), printer.Fehlertext)

        Assert.True(printer.PdfFileInfo.Exists)
        ' DirectoryName carries no trailing separator, so the expected path is made full and
        ' trimmed the same way.
        Assert.Equal(Path.GetFullPath(Configuration.CyriVikPath.CyriVikTempPrintPath).TrimEnd(Path.DirectorySeparatorChar),
                     printer.PdfFileInfo.DirectoryName)
        ' The file name begins with an underscore, then the installation A100 and the commission,
        ' each followed by an underscore.
        Assert.StartsWith("_A100_Town hall east wing_", printer.PdfFileInfo.Name)
        Dim text = PdfText(printer.PdfFileInfo.FullName)
        Assert.Contains("4711", text)
        Assert.Contains("Town hall east wing", text)
        Assert.Contains("A100", text)
        For nr As Integer = 1 To 3
            Assert.Contains("Door " & nr, text)
            Assert.Contains("S10" & nr, text)
        Next
        ' The file lies in the program's shared print folder, so the test removes it itself.
        printer.PdfFileInfo.Delete()
    End Sub

    <Fact>
    Public Sub ThePositionListPrintsTheLengthsOfEachPosition()
        Dim ds = SmallOrder()
        ' The first position gets two lengths, the second one and the third none. Counting only
        ' the exact words 35 and 30 in print order must therefore give 35, 30, 35.
        ds.Positionen(0).SetArtikelString("DZ,L=35/30")
        ds.Positionen(1).SetArtikelString("HZ,L=35")
        Dim printer As New PrintManager() With {.PdfSavePath = NewFolder()}

        Assert.True(printer.PrintOrder(ds, PrintManager.PrintTasks.positionlist, PrintManager.PrintActions.Save), printer.Fehlertext)

        Dim words = PdfText(printer.PdfFileInfo.FullName).Split(" "c)
        Assert.Equal({"35", "30", "35"}, words.Where(Function(w) w = "35" OrElse w = "30"))
    End Sub

    <Fact>
    Public Sub AttachmentsAreMergedBehindThePrintedPages()
        Dim folder = NewFolder()
        ' A fixed file name makes the attachment's path known before it is added to the second
        ' printer.
        Dim attachment As New PrintManager() With {.PdfSavePath = folder, .PdfFileName = "attachment.pdf"}
        Assert.True(attachment.PrintOrder(SmallOrder("Attached commission"), PrintManager.PrintTasks.positionlist, PrintManager.PrintActions.Save), attachment.Fehlertext)

        Dim printer As New PrintManager() With {.PdfSavePath = folder}
        printer.Attachements.Add(attachment.PdfFileInfo.FullName)
        Assert.True(printer.PrintOrder(SmallOrder(), PrintManager.PrintTasks.orderhead, PrintManager.PrintActions.Save), printer.Fehlertext)

        Using pdf = UglyToad.PdfPig.PdfDocument.Open(printer.PdfFileInfo.FullName)
            Dim pages = pdf.GetPages().ToList()
            ' One page for the order head, then the attachment's single position-list page. The
            ' two commissions tell the pages apart.
            Assert.Equal(2, pages.Count)
            Assert.Contains("Town hall east wing", pages(0).Text)
            Assert.Contains("Attached commission", pages(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub AProductionListOfExactlyOneFullPageStillEndsWithItsTotal()
        ' 20 positions fill the first page; the total goes on the next one.
        Dim printer As New PrintManager() With {.PdfSavePath = NewFolder()}

        ' Twenty positions with the production papers task, so the last position and the total
        ' must both appear in the text.
        Assert.True(printer.PrintOrder(SmallOrder(positions:=20), PrintManager.PrintTasks.productionpapers, PrintManager.PrintActions.Save), printer.Fehlertext)

        Dim text = PdfText(printer.PdfFileInfo.FullName)
        Assert.Contains("Door 20", text)
        Assert.Contains(PRIDARIX.CyriVik.Localisation.Properties.Resources.Drucken_Total, text)
    End Sub

    <Fact>
    Public Sub TheLockChartKeepsItsFunctionsWhenALockHasNoPositionNumberYet()
        ' A key locking two cylinders; the second cylinder has no SPos, so it gets no column.
        Dim ds As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        Dim kopf = ds.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Neuanlage, ds.AuftragsStatus(0).ID)
        kopf.PRIDARIXAuftragsNr = 4711
        kopf.AuftragsDatum = New Date(2026, 3, 1)
        Dim anlage = ds.AnlagenKopf.AddNewAnlagenKopfRow("A100")
        Dim kennz = ds.Auftragskennzeichen(0).ID
        ' The key gets no SPos, and only LOCK1 gets one below. LOCK2 has rows in the closures and
        ' functions tables but no column in the chart.
        Dim key = ds.Schliessungen.AddNewSchliessungenRow(anlage.ID, kennz)
        key.SchliessungsArtID = "E"
        key.SchliessungsNr = "KEY1"
        Dim lock1 = ds.Schliessungen.AddNewSchliessungenRow(anlage.ID, kennz)
        lock1.SchliessungsArtID = "Z"
        lock1.SPos = 1
        lock1.SchliessungsNr = "LOCK1"
        Dim lock2 = ds.Schliessungen.AddNewSchliessungenRow(anlage.ID, kennz)
        lock2.SchliessungsArtID = "Z"
        lock2.SchliessungsNr = "LOCK2"
        For Each cylinder In {lock1, lock2}
            ds.Funktionen.AddNewFunktionenRow(key.ID, cylinder.ID, "I")
            ds.Funktionen.AddNewFunktionenRow(cylinder.ID, cylinder.ID, "Z")
        Next
        For Each closure In {key, lock1, lock2}
            Dim pos = ds.Positionen.AddNewPositionenRow(kopf.ID, kennz)
            pos.SchliessungenID = closure.ID
            pos.ArtikelNr = "S1"
            pos.Bezeichnung1 = "Door " & closure.SchliessungsNr
            pos.AnzahlZ = 1
        Next
        Dim printer As New PrintManager() With {.PdfSavePath = NewFolder()}

        Assert.True(printer.PrintOrder(ds, PrintManager.PrintTasks.mchart, PrintManager.PrintActions.Save), printer.Fehlertext)

        ' The key's row marks LOCK1 with I, and LOCK1's own row with Z.
        Dim words = PdfText(printer.PdfFileInfo.FullName).Split(" "c)
        Assert.Equal({"I", "Z"}, words.Where(Function(w) w = "I" OrElse w = "Z"))
    End Sub

    <Fact>
    Public Sub NothingToPrintWritesNoFileAndSaysSo()
        Dim folder = NewFolder()
        Dim printer As New PrintManager() With {.PdfSavePath = folder}

        ' The keine task produces no document, so PrintOrder returns False, sets Fehlertext and
        ' writes nothing into the folder.
        Assert.False(printer.PrintOrder(SmallOrder(), PrintManager.PrintTasks.keine, PrintManager.PrintActions.Save))
        Assert.Equal(PRIDARIX.CyriVik.Localisation.Properties.Resources.Drucken_Error_DocumentNotCreated, printer.Fehlertext)
        Assert.Empty(Directory.GetFiles(folder))
    End Sub

    <Fact>
    Public Sub MenuItemNamesTranslateToTheirDocuments()
        Assert.Equal(PrintManager.PrintTasks.orderhead, PrintManager.TranslateDruckAnsichten("PrintOrderHead"))
        Assert.Equal(PrintManager.PrintTasks.positionlist, PrintManager.TranslateDruckAnsichten("PreviewPositionList"))
        Assert.Equal(PrintManager.PrintTasks.mchart, PrintManager.TranslateDruckAnsichten("InstallationChart"))
        Assert.Equal(PrintManager.PrintTasks.ekeys, PrintManager.TranslateDruckAnsichten("ElectronicKeyList"))
        Assert.Equal(PrintManager.PrintTasks.all, PrintManager.TranslateDruckAnsichten("All"))
        ' An unknown name and Nothing both map to keine instead of throwing.
        Assert.Equal(PrintManager.PrintTasks.keine, PrintManager.TranslateDruckAnsichten("Unheard"))
        Assert.Equal(PrintManager.PrintTasks.keine, PrintManager.TranslateDruckAnsichten(Nothing))
    End Sub

End Class
