Imports System.IO
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The order files the program writes: .im2 (the order's own data set, zipped) and the Felics .win
' text file, each through the DTS call the main window's export and import menu items make.
Public Class ExportImportTests
    Implements IClassFixture(Of OrderDatabase)

    Private ReadOnly _database As OrderDatabase

    Public Sub New(database As OrderDatabase)
        _database = database
    End Sub

    Private Shared Function TempFile(extension As String) As String
        Return Path.Combine(Path.GetTempPath(), "dts-" & Guid.NewGuid().ToString("N") & extension)
    End Function

    ''' <summary>The lines of the Felics .win file of the order.</summary>
    Private Shared Function WinExportLines(order As DsAuftrag) As String()
        Dim file = TempFile(".win")
        Try
            FelicsManager.ExportFelixKomplett(order, file)
            Return IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(1252))
        Finally
            IO.File.Delete(file)
        End Try
    End Function

    ''' <summary>The small locking plan as a locking plan (Spl) of a master key system on the platform.</summary>
    Private Function SamPlan(system As String, profile As String) As DsAuftrag
        InfoManager.Configure(_database.ConnectionString, 1)
        Dim order = _database.SmallLockingPlan()
        order.Kopf.AuftragsArt = Enums.AuftragsArt.Spl
        order.Anlage.AnlagenSystem = system
        order.Anlage.ProfilAusfuehrung = profile
        order.Anlage.AnlagenArt = "H"
        Return order
    End Function

    ''' <summary>PRIDARIX > Taldetra export of the order, then PRIDARIX > Taldetra import of the file it wrote.</summary>
    Private Shared Function TaldetraImportOfItsExport(order As DsAuftrag) As DsAuftrag
        Dim file = TempFile(".xml")
        Try
            Assert.True(New TaldetraManager(order).WriteOrderAsSamXml(New FileInfo(file)))
            Return TaldetraManager.ReadOrderFromTaldetraXml(file, True)
        Finally
            IO.File.Delete(file)
        End Try
    End Function

    ''' <summary>The item catalogue that ships beside the program, as start-up reads it; the export takes the platform from it.</summary>
    Private Shared Sub ReadShippedItemCatalogue()
        Taldetra.Catalog.ItemCatalog.ReadFileAsync(New FileInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ItemCatalog.xml")), New Language(0, "English", "EN"))
        Assert.Empty(Taldetra.Catalog.ItemCatalog.WaitForReadCompletition())
    End Sub

    <Fact>
    Public Sub AnOrderExportedAsIm2AndImportedAgainIsTheSameOrder()
        Dim order = _database.SmallLockingPlan()
        Dim file = TempFile(".im2")
        Try
            Assert.True(IMDConvert.ExportImd(order, file))
            Dim imported As DsAuftrag = IMDConvert.ImportImd({file}, False).Single()

            For Each table As DataTable In order.Tables
                Dim copy As DataTable = imported.Tables(table.TableName)
                Dim rows = copy.Rows.Cast(Of DataRow).ToList()
                ' The import notes itself in the order data; everything else is as exported.
                If table Is order.AuftragsDaten Then rows = rows.Where(Function(r) Not r.ItemArray.Contains("ImdImport")).ToList()
                Assert.Equal(table.Rows.Count, rows.Count)
                For i As Integer = 0 To table.Rows.Count - 1
                    Assert.Equal(table.Rows(i).ItemArray, rows(i).ItemArray)
                Next
            Next
            Assert.Contains(imported.AuftragsDaten.Cast(Of DataRow), Function(r) r.ItemArray.Contains("ImdImport"))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub AWinExportWritesTheRecordsOfTheFelicsFormat()
        Dim order = _database.SmallLockingPlan()
        Dim file = TempFile(".win")
        Try
            FelicsManager.ExportFelixKomplett(order, file)
            Dim lines = IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(1252))

            Assert.Equal("KFel" & New String(" "c, 30) & "4711    ", lines(1).Substring(0, 42))
            Assert.StartsWith("A4711    0020240301D", lines(2))
            ' B: installation, base profile, then the numeric base cuts two digits each and the letters.
            Assert.Contains("0312", lines(3))
            ' S: installation, closure number, closure type, SPos mark and SPos, name, then the numbers
            ' of keys and of cylinders.
            Assert.Equal({"S4711    GS1     GS A00001", "S4711    Z1      Z   00001", "S4711    Z2      Z   00002"},
                         lines.Where(Function(l) l.StartsWith("S")).Select(Function(l) l.Substring(0, 26)).ToArray())
            Assert.EndsWith("Master key        O               000003000000", lines.First(Function(l) l.StartsWith("S4711    GS1")))
            Assert.EndsWith("000001000001", lines.First(Function(l) l.StartsWith("S4711    Z2")))
            ' C records carry the key profile (KEY_5) and the levels (KEY_4).
            Assert.StartsWith("C4711    Z1      P2             03", lines.First(Function(l) l.StartsWith("C4711    Z1")))
            ' One V record holds both functions of the master key, then eight empty slots.
            Assert.Equal("V4711    A000100001A000100002" & String.Concat(Enumerable.Repeat("0000000000", 8)), lines.Single(Function(l) l.StartsWith("V")))
            ' L records in the order of their order dates: page and line, closure number, order number
            ' and date, counts and the article with its features.
            Dim lRecords = lines.Where(Function(l) l.StartsWith("L")).ToArray()
            Assert.Equal({"GS1", "Z1", "Z2"}, lRecords.Select(Function(l) l.Substring(19, 8).Trim()).ToArray())
            Assert.StartsWith("L4711    A000010300Z2       70003     20240303", lRecords(2))
            Assert.Contains("000001000001  Z200,L=30/35 ", lRecords(2))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub AWinExportOfAPlanWithASixDigitCylinderSPosIsRefusedAsIncomplete()
        Dim order = _database.SmallLockingPlan()
        ' The cellar numbered 100000: its function with the master key (A1) has no room in a V record's halves.
        order.Schliessungen.Single(Function(s) s.SchliessungsNr = "Z2").SPos = 100000
        Dim file = TempFile(".win")
        Assert.Throws(Of Exceptions.UnknownFormatException)(Sub() FelicsManager.ExportFelixKomplett(order, file))
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub AWinExportOfAPlantWithoutADateLeavesTheDateBlank()
        Dim order = _database.SmallLockingPlan()
        order.Anlage.SetAnlagenDatumNull()

        Assert.StartsWith("A4711    00" & New String(" "c, 8) & "D", WinExportLines(order)(2))
    End Sub

    <Fact>
    Public Sub AWinExportWritesACylinderValueWithoutAValueAsBlanks()
        Dim order = _database.SmallLockingPlan()
        Dim front = order.Schliessungen.Single(Function(s) s.SchliessungsNr = "Z1")
        order.TechnischenWerte.AddTechnischenWerteRow(Guid.NewGuid(), front, "CYL_4", "1", "AB")
        order.TechnischenWerte.AddTechnischenWerteRow(Guid.NewGuid(), front, "CYL_4", "2", Nothing)

        ' The CYL_4 values follow the 16 characters of the levels, four characters each.
        Assert.Equal("AB" & New String(" "c, 30), WinExportLines(order).First(Function(l) l.StartsWith("C4711    Z1")).Substring(48, 32))
    End Sub

    <Fact>
    Public Sub AWinExportOfADatedPositionWithoutAnOrderNumberLeavesTheNumberBlank()
        Dim order = _database.SmallLockingPlan()
        order.Positionen.Single(Function(p) p.Bezeichnung1 = "Cellar").SetPRIDARIXAuftragsNrNull()

        Assert.StartsWith("L4711    A000010300Z2       " & New String(" "c, 10) & "20240303", WinExportLines(order).Last(Function(l) l.StartsWith("L")))
    End Sub

    <Fact>
    Public Sub AWinExportOfADatedPositionWithoutPageAndLineWritesThemAsZeros()
        Dim order = _database.SmallLockingPlan()
        order.Positionen.Single(Function(p) p.Bezeichnung1 = "Front door").SeiteZeile = ""
        order.Positionen.Single(Function(p) p.Bezeichnung1 = "Cellar").SetSeiteZeileNull()

        Dim lRecords = WinExportLines(order).Where(Function(l) l.StartsWith("L")).ToArray()
        Assert.StartsWith("L4711     000000000Z1       70002     20240302", lRecords(1))
        Assert.StartsWith("L4711     000000000Z2       70003     20240303", lRecords(2))
    End Sub

    <Fact>
    Public Sub AKwdExportWritesTheRecordsOfTheKwdFormat()
        InfoManager.Configure(_database.ConnectionString, 1)
        Dim order = _database.SmallLockingPlan()
        order.Kopf.AuftragsArt = Enums.AuftragsArt.Spl
        For Each pos In order.Positionen.Where(Function(p) p.AnzahlZ = 0)
            pos.PositionenArt = PositionenArt.Gruppenschluessel
        Next
        Dim file = TempFile(".kwd")
        Try
            KwdManager.ExportKWD(order, file, False)
            Dim lines = IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(1252))

            Assert.StartsWith("O;KWD;1;2;" & Date.Now.ToString("yyyyMMdd") & ";pridarix-Matrix;", lines(0))
            ' L: system, installation, kind and profile, security card, date and special marks.
            Assert.Equal("L;PRIDARIX;MC;4711;ZA;10;ohne Zertifikat;01.03.2024;SobezKz Zylinder: (00) SobezKz Schluessel: (00);0;0;1;1;1;+CLIQ-nein", lines(1))
            ' A: the master key, C: the cylinders, in SPos order.
            Assert.Equal({"A;A1;Master key;GS1;;GS;;;4711;"}, lines.Where(Function(l) l.StartsWith("A;")).ToArray())
            Assert.Equal({"C;1;Front door;Z1;;Z;;;1;4711;", "C;2;Cellar;Z2;;Z;;;1;4711;"}, lines.Where(Function(l) l.StartsWith("C;")).ToArray())
            ' D: the cylinder positions with page/line, article, order number/date, count and SPos.
            Assert.Equal({"D;Front door;;;;A1/2;Z200;;;;;0000070002/02.03.2024;1;0;;0;4711;1;;;2;;",
                          "D;Cellar;;;;A1/3;Z200,L=30/35;;;;;0000070003/03.03.2024;1;0;;0;4711;2;;;3;;"},
                         lines.Where(Function(l) l.StartsWith("D;")).ToArray())
            ' K: every position with keys; the master key's closure name and article, as it has no cylinder.
            Assert.Equal({"K;Master key;;;A1/1;00;;;Master key;;;0000070001/01.03.2024;3;0;0;0;4711;A1;S100;;1;;",
                          "K;;;;A1/2;00;;;Front door;;;0000070002/02.03.2024;1;0;0;1;4711;1;;;2;;",
                          "K;;;;A1/3;00;;;Cellar;;;0000070003/03.03.2024;1;0;0;1;4711;2;;;3;;"},
                         lines.Where(Function(l) l.StartsWith("K;")).ToArray())
            ' F: the master key's two functions.
            Assert.Equal({"F;A1;1;", "F;A1;2;"}, lines.Where(Function(l) l.StartsWith("F;")).ToArray())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ASamFileImportsAsTheLockingPlanItWasWrittenFrom()
        InfoManager.Configure(_database.ConnectionString, 1)
        Dim order = _database.SmallLockingPlan()
        order.Kopf.AuftragsArt = Enums.AuftragsArt.Spl
        ' A platform of the Taldetra list (P5, profile 32).
        order.Anlage.AnlagenSystem = "P5"
        order.Anlage.ProfilAusfuehrung = "32"
        order.Anlage.AnlagenArt = "H"
        Dim file = TempFile(".xml")
        Try
            ' PRIDARIX > Taldetra export, then Taldetra import of the file.
            Assert.True(New TaldetraManager(order).WriteOrderAsSamXml(New FileInfo(file)))
            Dim imported = TaldetraManager.ReadOrderFromTaldetraXml(file, True)

            Assert.True(imported.Kopf.IsReadOnlySpl)
            Assert.Equal({"4711", "P5", "32"}, {imported.Anlage.AnlagenNr, imported.Anlage.AnlagenSystem, imported.Anlage.ProfilAusfuehrung})
            ' The master key comes back as a group-key position and the cylinders as plain ones, the kinds the views list.
            Assert.Equal({"Master key:1", "Front door:0", "Cellar:0"},
                         imported.Positionen.Where(Function(p) p.IsValid).OrderBy(Function(p) p.AuftragsPositionNr).Select(Function(p) p.Bezeichnung1 & ":" & CInt(p.PositionenArt)))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ATaldetraExportImportedAgainHasItsKeyAndCylinderLinesConfirmed()
        Dim imported = TaldetraImportOfItsExport(SamPlan("P5", "32"))

        ' The master key's line (mechKey) and the cylinders' lines (mechCyl) are lines the import confirms.
        Assert.Equal({"S100", "Z200", "Z200"}, imported.Positionen.Where(Function(p) p.IsValid AndAlso p.ArtikelBU = ArtikelBu.confirmed).OrderBy(Function(p) p.AuftragsPositionNr).Select(Function(p) p.ArtikelNr))
    End Sub

    <Fact>
    Public Sub AnImportedTaldetraCylinderLineIsAnArticleOfItsPlatform()
        Dim order = SamPlan("P6", "30")
        ReadShippedItemCatalogue()
        For Each cylinder In order.Positionen.Where(Function(p) p.ArtikelNr = "Z200")
            cylinder.ArtikelNr = "DZ"
        Next
        Dim imported = TaldetraImportOfItsExport(order)

        ' Order items configures a line with the business unit it carries: the double cylinder of P6 / 30.
        Dim line = imported.Positionen.First(Function(p) p.IsValid AndAlso p.ArtikelNr = "DZ")
        Assert.True(New ArticleConfigurator(line, line.ArtikelBU, New DsArtikel()).IsKnown)
    End Sub

    <Fact>
    Public Sub AMasterKeyAddedToAnECliqPlanIsWrittenAsAKeyToTaldetra()
        Dim order = SamPlan("E", "41")
        ' Order items > Add new masterkey: a plain group key on the next free SPos.
        Dim master = InfoManager.Current.OrderManager.AddDeliveryItem(order, order.AuftragsKopf(0), order.Anlage, Nothing, Nothing, Nothing, ItemAddPosition.EndOfList, ItemAddType.PlainGroupKey)
        InfoManager.Current.OrderManager.ChangeSPosToNextFree(order, master, Nothing)
        master.SeiteZeile = "A2/1"
        Dim file = TempFile(".xml")
        Try
            Assert.True(New TaldetraManager(order).WriteOrderAsSamXml(New FileInfo(file)))
            Assert.Equal("A2", master.SchliessungenRow.FullSPos)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub TheElectronicKeysOfATaldetraExportImportAgainInTheirGroup()
        Dim order = SamPlan("E", "41")
        ' An electronic group of the master key with two keys, as Order items > Add multiple groups makes it.
        Dim group = order.Schliessungen.First(Function(s) s.SchliessungsArtID = "GS").AddElectronicGroup("Staff")
        For i As Integer = 1 To 2
            Dim key As DsAuftrag.PositionenRow = Nothing
            group.AddKey(key).Bezeichnung = "Key " & i
            key.PRIDARIXAuftragsNr = 70004
            key.PRIDARIXAuftragsDatum = New Date(2024, 3, 4)
            key.SeiteZeile = "E1/" & i
        Next
        Dim imported = TaldetraImportOfItsExport(order)

        ' Both keys come back with their names as confirmed Bestueckung positions, in a group named as in the plan.
        Dim keys = imported.Positionen.Where(Function(p) p.IsValid AndAlso Not p.IsESchliessungenIDNull).ToList()
        Assert.Equal({"Staff", "Staff"}, keys.Select(Function(p) p.ESchliessungenRow.EGruppenRow.Bezeichnung))
        Assert.Equal({"Key 1", "Key 2"}, keys.Select(Function(p) p.ESchliessungenRow.Bezeichnung).OrderBy(Function(n) n))
        Assert.All(keys, Sub(p) Assert.True(p.PositionenArt = PositionenArt.Bestueckung AndAlso p.ArtikelBU = ArtikelBu.confirmed))
    End Sub

    <Fact>
    Public Sub ASamFileOfAPlatformOfTheItemCatalogueImportsAgain()
        Dim order = SamPlan("SK6", "14")
        ReadShippedItemCatalogue()
        Dim imported = TaldetraImportOfItsExport(order)

        Assert.Equal({"SK6", "14"}, {imported.Anlage.AnlagenSystem, imported.Anlage.ProfilAusfuehrung})
    End Sub

    <Fact>
    Public Sub ATaldetraRequestForDataImportsAsADataRequest()
        InfoManager.Configure(_database.ConnectionString, 1)
        Dim order = _database.SmallLockingPlan()
        ' A platform of the Taldetra list (P5, profile 32).
        order.Anlage.AnlagenSystem = "P5"
        order.Anlage.ProfilAusfuehrung = "32"
        order.Anlage.AnlagenArt = "H"
        Dim file = TempFile(".xml")
        Try
            ' The plan written as a Taldetra file whose transaction names a request for data, then PRIDARIX > Taldetra import.
            Assert.True(New TaldetraManager(order).WriteOrderAsSamXml(New FileInfo(file)))
            IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("MKS_Data", "RequestForData"))
            Dim imported = TaldetraManager.ReadOrderFromTaldetraXml(file, True)

            Assert.Equal(Enums.AuftragsArt.Datenanforderung, imported.Kopf.AuftragsArt)
            Assert.Equal("4711", imported.Anlage.AnlagenNr)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
