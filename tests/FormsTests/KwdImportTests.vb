''' <summary>
''' File > Import > Order import KWD: the wizard hands the file to KwdManager.Import with a
''' new order of the information manager, for the logged-in user.
''' </summary>
Public Class KwdImportTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Private ReadOnly _fixture As LoggedInUserFixture

    Public Sub New(fixture As LoggedInUserFixture)
        _fixture = fixture
    End Sub

    ''' <summary>The KWD file File > Export > KWD writes of the plan, imported.</summary>
    Private Shared Function KwdImportOfItsExport(plan As DsAuftrag) As DsAuftrag
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".kwd")
        Try
            PRIDARIX.CyriVik.DTS.KwdManager.ExportKWD(plan, file, False)
            Return KwdImport(file)
        Finally
            IO.File.Delete(file)
        End Try
    End Function

    ''' <summary>A KWD file of these lines (in the export's code page), imported.</summary>
    Private Shared Function KwdImport(lines As String()) As DsAuftrag
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".kwd")
        IO.File.WriteAllLines(file, lines, Text.Encoding.GetEncoding(1252))
        Try
            Return KwdImport(file)
        Finally
            IO.File.Delete(file)
        End Try
    End Function

    ''' <summary>What the wizard does with the file: KwdManager.Import with a new order of the information manager.</summary>
    Private Shared Function KwdImport(file As String) As DsAuftrag
        Return New PRIDARIX.CyriVik.DTS.KwdManager().Import(InfoManager.Current.OrderManager.GetNewOrder(), file, New DsArtikel())
    End Function

    <Fact>
    Public Sub AKwdFileImportsAsTheLockingPlanItWasExportedFrom()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        ' The saved order as the locking plan a KWD file is written from (File > Export > KWD).
        Dim plan As DsAuftrag = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(_fixture.OrderId)
        plan.AuftragsKopf(0).AuftragsArt = AuftragsArt.Spl
        plan.AnlagenKopf(0).AnlagenNr = "4711"
        Dim imported = KwdImportOfItsExport(plan)

        Assert.True(imported.AuftragsKopf(0).IsReadOnlySpl)
        Assert.Equal("4711", imported.AnlagenKopf(0).AnlagenNr)
    End Sub

    <Fact>
    Public Sub AKwdFileWithAGroupKeyImportsWithItsFunctions()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        ' A master key A1 that opens the cylinders 1 and 2 (F lines), as File > Export > KWD writes it.
        Dim imported = KwdImport({"O;KWD;1;2;20240301;pridarix-Matrix;1;1;1;1;701;103;601;512;403;;;",
                                  "L;PRIDARIX;P5;4712;H;14;ohne Zertifikat;01.03.2024;SobezKz Zylinder: (00) SobezKz Schluessel: (00);0;0;1;1;1;+CLIQ-nein",
                                  "A;A1;Master key;GS1;;GS;;;4712;", "C;1;Front door;Z1;;Z;;;1;4712;", "C;2;Cellar;Z2;;Z;;;1;4712;",
                                  "F;A1;1;", "F;A1;2;"})

        Assert.Equal({"A1/1", "A1/2"}, imported.Funktionen.Select(Function(f) f.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.FullSPos & "/" &
                                                                              f.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.FullSPos).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub AKwdFileImportsTheKeysOfACylinderOntoItsPosition()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        ' The master key's position 1, cylinder positions 2 and 3 (D lines) and a key for each (K lines
        ' naming the position), as File > Export > KWD writes them.
        Dim imported = KwdImport({"O;KWD;1;2;20240301;pridarix-Matrix;1;1;1;1;701;103;601;512;403;;;",
                                  "L;PRIDARIX;P5;4712;H;14;ohne Zertifikat;01.03.2024;SobezKz Zylinder: (00) SobezKz Schluessel: (00);0;0;1;1;1;+CLIQ-nein",
                                  "A;A1;Master key;GS1;;GS;;;4712;", "C;1;Front door;Z1;;Z;;;1;4712;", "C;2;Cellar;Z2;;Z;;;1;4712;",
                                  "D;Front door;;;;A1/2;;;;;;0000070002/02.03.2024;1;0;;0;4712;1;;;2;;",
                                  "D;Cellar;;;;A1/3;;;;;;0000070003/03.03.2024;1;0;;0;4712;2;;;3;;",
                                  "K;;;;A1/1;00;;;Master key;;;0000070001/01.03.2024;3;0;0;0;4712;A1;;;1;;",
                                  "K;;;;A1/2;00;;;Front door;;;0000070002/02.03.2024;1;0;0;1;4712;1;;;2;;",
                                  "K;;;;A1/3;00;;;Cellar;;;0000070003/03.03.2024;1;0;0;1;4712;2;;;3;;"})

        Assert.Equal({"1:0:3", "2:1:1", "3:1:1"}, imported.Positionen.OrderBy(Function(p) p.AuftragsPositionNr).Select(Function(p) p.AuftragsPositionNr & ":" & p.AnzahlZ & ":" & p.AnzahlS))
        ' Order items lists the cylinder positions (the plain kind 0), the master key's is a group key position.
        Assert.Equal({2, 3}, imported.Positionen.GetMatrixRows().Cast(Of DataRowView)().Select(Function(r) CType(r.Row, DsAuftrag.PositionenRow).AuftragsPositionNr))
        Assert.Equal(PositionenArt.Gruppenschluessel, imported.Positionen.First(Function(p) p.AuftragsPositionNr = 1).PositionenArt)
    End Sub

    <Fact>
    Public Sub AnElectronicCylinderOfAKwdFileImportsWithItsElectronicPositionAndMarking()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        ' An electronic cylinder (V=E) on position 2, as File > Export > KWD writes its D line: the marking
        ' in field 19, the position number in field 20, the electronic position in field 21.
        Dim imported = KwdImport({"O;KWD;1;2;20240301;pridarix-Matrix;1;1;1;1;701;103;601;512;403;;;",
                                  "L;PRIDARIX;P5;4712;H;14;ohne Zertifikat;01.03.2024;SobezKz Zylinder: (00) SobezKz Schluessel: (00);0;0;1;1;1;+CLIQ-nein",
                                  "C;1;Front door;Z1;;Z;;;1;4712;",
                                  "D;Front door;;;;A1/2;Z200,V=E;;;;;0000070002/02.03.2024;1;0;;0;4712;1;;E-Door;2;5;"})

        Dim cylinder = imported.Positionen.Single()
        Assert.Equal({"2", "5", "E-Door"}, {CStr(cylinder.AuftragsPositionNr), CStr(cylinder.ESchliessungenRow.ESPos), cylinder.ESchliessungenRow.Sobez})
    End Sub

    <Fact>
    Public Sub AKwdFileWithTwoGroupKeysImportsWithTheFilesPositionNumbers()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        ' A grand master key A1 (position 1) and a group key A2 (position 2), as every GH plan with GS keys has,
        ' and the cylinder positions 3 and 4 whose keys' K lines, after the group keys, name them.
        Dim imported = KwdImport({"O;KWD;1;2;20261215;pridarix-Matrix;1;1;1;1;701;103;601;512;403;;;",
                                  "L;PRIDARIX;SK6;H7770002;GH;15;ohne Zertifikat;10.12.2026;SobezKz Zylinder: (00) SobezKz Schluessel: (00);0;0;1;1;1;+CLIQ-nein",
                                  "A;A1;GHS;00ZA21;;GHS;;;H7770002;", "A;A2;GS1;00ZA22;;GS;;;H7770002;",
                                  "C;1;Door one;00ZA23;;E;;;1;H7770002;", "C;2;Door two;00ZA24;;Z;;;1;H7770002;",
                                  "D;Room 1;;;;Z1/1;Z531,L=35/30,OF=MV;;;;;0000000008/11.12.2026;1;0;;0;H7770002;1;;;3;;",
                                  "D;Room 2;;;;Z1/2;Z531,L=30/30,OF=MV;;;;;0000000008/11.12.2026;2;0;;0;H7770002;2;;;4;;",
                                  "K;GHS;;;S1/1;00;;;GHS;;;0000000008/11.12.2026;1;0;0;0;H7770002;A1;;;1;;",
                                  "K;GS1;;;S1/2;00;;;GS1;;;0000000008/11.12.2026;1;0;0;0;H7770002;A2;;;2;;",
                                  "K;;;;Z1/1;00;;;Room 1;;;0000000008/11.12.2026;3;0;0;1;H7770002;1;;;3;;",
                                  "K;;;;Z1/2;00;;;Room 2;;;0000000008/11.12.2026;4;0;0;1;H7770002;2;;;4;;",
                                  "F;A1;1;", "F;A1;2;", "F;A2;1;", "F;2;2;"})

        ' Number, page/line, closure and keys of each position, as the file gives them.
        Assert.Equal({"1:S1/1:A1:1", "2:S1/2:A2:1", "3:Z1/1:1:3", "4:Z1/2:2:4"},
                     imported.Positionen.OrderBy(Function(p) p.AuftragsPositionNr).Select(Function(p) p.AuftragsPositionNr & ":" & p.SeiteZeile & ":" & p.SchliessungenRow.FullSPos & ":" & p.AnzahlS))
        Assert.Equal({"2/2", "A1/1", "A1/2", "A2/1"}, imported.Funktionen.Select(Function(f) f.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.FullSPos & "/" &
                                                                                            f.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.FullSPos).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub TheKwdExportOfAGrandMasterAndAMasterKeySystemImportsWithItsInstallationTypeAndProfile()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        ' File > Export > KWD writes the installation type's and the profile's names (Grand master key system,
        ' Vector 1; Master key system, 30), which the import reads back.
        For Each platform In {({"SK6", "GH", "15"}), ({"P6", "H", "30"})}
            Dim plan As DsAuftrag = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(_fixture.OrderId)
            plan.AuftragsKopf(0).AuftragsArt = AuftragsArt.Spl
            plan.AnlagenKopf(0).AnlagenNr = "4713"
            plan.AnlagenKopf(0).AnlagenSystem = platform(0)
            plan.AnlagenKopf(0).AnlagenArt = platform(1)
            plan.AnlagenKopf(0).ProfilAusfuehrung = platform(2)
            Dim imported = KwdImportOfItsExport(plan)

            Assert.Equal(platform, {imported.AnlagenKopf(0).AnlagenSystem, imported.AnlagenKopf(0).AnlagenArt, imported.AnlagenKopf(0).ProfilAusfuehrung})
        Next
    End Sub

    <Fact>
    Public Sub TheKwdExportOfAServiceInstallationImportsAsAServiceInstallationOfItsType()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        ' File > Export > KWD writes a service installation's type as "Service Anlage - H", which the import reads back.
        Dim plan As DsAuftrag = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(_fixture.OrderId)
        plan.AuftragsKopf(0).AuftragsArt = AuftragsArt.Spl
        plan.AnlagenKopf(0).AnlagenNr = "H3760001"
        plan.AnlagenKopf(0).AnlagenArt = "H"
        plan.AnlagenKopf(0).IsSVA = True
        Dim imported = KwdImportOfItsExport(plan)

        Assert.Equal({"H", "True"}, {imported.AnlagenKopf(0).AnlagenArt, imported.AnlagenKopf(0).IsSVA.ToString()})
    End Sub

End Class
