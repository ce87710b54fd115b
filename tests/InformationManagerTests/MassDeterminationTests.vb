''' <summary>
''' The mass determination (the view of products and their quantities) adds positions of the same
''' article string into one line and keeps the position numbers.
''' </summary>
Public Class MassDeterminationTests

    ''' <summary>
    ''' Adds one position under the order head's ID and sets its article string and its two counts:
    ''' AnzahlZ is what the mass determination adds up as locks and AnzahlS as keys. The tests read
    ''' the row's AuftragsPositionNr afterwards, so the row is returned.
    ''' </summary>
    Private Shared Function NewPosition(ds As DsAuftrag, article As String, cylinders As Integer, keys As Integer) As DsAuftrag.PositionenRow
        Dim pos = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        pos.ArtikelNr = article
        pos.AnzahlZ = cylinders
        pos.AnzahlS = keys
        Return pos
    End Function

    <Fact>
    Public Sub PositionsOfOneArticleAreAddedUpAndOthersStandApart()
        ' EnforceConstraints off lets the test add heads, positions and closures without the
        ' related rows the DataSet's constraints would otherwise demand.
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim p1 = NewPosition(ds, "ABC", 2, 3)
        Dim p2 = NewPosition(ds, "XYZ", 4, 0)
        Dim p3 = NewPosition(ds, "ABC", 1, 0)
        ' The article string is compared without case.
        Dim p4 = NewPosition(ds, "abc", 0, 1)

        ' Worked numbers: ABC gets p1 (2, 3), p3 (1, 0) and p4 "abc" (0, 1), giving 3 locks, 4
        ' keys and 3 positions. XYZ gets only p2 (4, 0). The sum line adds both, 7 locks and 4
        ' keys, which makes three lines in all.
        Dim mass = OrderManager.GetMassDetermination(ds, New DataView(ds.Positionen), New DsArtikel())
        ' The merged line carries the spelling "ABC" of the first position, so the lower-case p4
        ' is folded in and has no line of its own.
        Dim abc = mass.Single(Function(m) m.ArticleString = "ABC")
        Assert.Equal(3, abc.NumberOfLocks)
        Assert.Equal(4, abc.NumberOfKeys)
        Assert.Equal(3, abc.PositionsCount)
        ' Position numbers are joined with ", " in the order the positions were added.
        Assert.Equal(String.Join(", ", p1.AuftragsPositionNr, p3.AuftragsPositionNr, p4.AuftragsPositionNr), abc.PositionNRs)

        Dim xyz = mass.Single(Function(m) m.ArticleString = "XYZ")
        Assert.Equal(4, xyz.NumberOfLocks)
        Assert.Equal(0, xyz.NumberOfKeys)
        Assert.Equal(p2.AuftragsPositionNr.ToString, xyz.PositionNRs)

        ' The sum line is found by its resource text standing in the article string column.
        Dim total = mass.Single(Function(m) m.ArticleString = Res.MassDetermination_SumOverAll)
        Assert.Equal(7, total.NumberOfLocks)
        Assert.Equal(4, total.NumberOfKeys)
        Assert.Equal(3, mass.Count)
    End Sub

    <Fact>
    Public Sub ALockingPlanWithLetteredArticlesCountsNoWebHostingPositions()
        ' A read-only locking plan also counts its web-hosting positions (File > Export > XML export).
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Spl, "pro")
        ds.AnlagenKopf.AddNewAnlagenKopfRow("4712")
        NewPosition(ds, "DZ", 2, 1)

        Dim mass = OrderManager.GetMassDetermination(ds, New DataView(ds.Positionen), New DsArtikel())

        Assert.Equal(2, mass.Single(Function(m) m.ArticleString = "DZ").NumberOfLocks)
        ' With a plan number on the installation and one plain position, the result holds no line
        ' for web-hosting positions.
        Assert.DoesNotContain(mass, Function(m) m.ArticleString = Res.MassDetermination_NumberOfWebHostingPositions)
    End Sub

    <Fact>
    Public Sub TheExportOfAnOrderWithElectronicKeysCountsEachKeyOnce()
        ' PRIDARIX > CIP export and the send's XML/CIP export pass all positions, electronic keys too.
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, "n").MatrixAuftragsNr = 4711
        Dim closure = ds.Schliessungen.AddNewSchliessungenRow(ds.AnlagenKopf.AddNewAnlagenKopfRow("4711").ID, 1, Nothing, Nothing, "HS", "N")
        NewPosition(ds, "DZ", 1, 0).SchliessungenID = closure.ID
        ' The group holds the electronic keys of the closure above; each AddKey fills the position
        ' variable through its argument with the key's new position row, which then gets article
        ' N109.
        Dim group = closure.AddElectronicGroup("Staff1")
        For i As Integer = 1 To 2
            Dim position As DsAuftrag.PositionenRow = Nothing
            group.AddKey(position)
            position.ArtikelNr = "N109"
        Next

        Dim export = OrderManager.FillDSforXmlExport(ds, New DsArtikel(), ds.Positionen.DefaultView)

        ' Two keys were added in the loop, so "2" shows that each key's position is counted once
        ' in the export's mass table, which stores the count as text.
        Assert.Equal("2", export.Massenermittlung.Single(Function(m) m.Artikel = "N109").AnzahlSchluessel)
    End Sub

End Class
