Imports System.IO
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports Xunit

' The PRIDARIX menu's factory export (.ikn) and CIP export, each through the DTS
' call the main window's menu item makes.
Public Class PridarixExportTests
    Implements IClassFixture(Of OrderDatabase)

    Private ReadOnly _database As OrderDatabase

    Public Sub New(database As OrderDatabase)
        _database = database
    End Sub

    <Fact>
    Public Sub EachOffsetInTheTableOfContentsOfAnIknFileIsTheBytePositionOfItsSection()
        Dim file = Path.Combine(Path.GetTempPath(), "dts-" & Guid.NewGuid().ToString("N") & ".ikn")
        Try
            For Each version In {1, 2}
                Assert.True(New FactoryExport().WriteMLKfile(_database.SmallLockingPlan(), file, version))
                ' One byte a character (windows-1250): a character's index is its byte position.
                Dim content = Text.Encoding.GetEncoding(1250).GetString(IO.File.ReadAllBytes(file))

                ' A TOC entry: the section's name, its offset and its length (ten digits each), ten zeros.
                Dim entries = Regex.Matches(content, "^([A-Z]+) +(\d{10})\d{10}0{10}\r$", RegexOptions.Multiline).Cast(Of Match)().ToList()
                Assert.Equal(If(version = 1, 12, 14), entries.Count)
                For Each entry In entries
                    Assert.Equal(entry.Groups(1).Value.PadRight(15), content.Substring(CInt(entry.Groups(2).Value), 15))
                Next
            Next
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ACipExportListsTheArticlesOfTheMassDeterminationWithoutItsTotals()
        InfoManager.Configure(_database.ConnectionString, 1)
        ' The master key (a group key) and the cylinders: the mass determination adds total rows
        ' ("Total group keys", "Extra keys", "Grand total").
        Dim order = _database.SmallLockingPlan()
        order.Kopf.MatrixAuftragsNr = 4711
        Dim summary = OrderManager.FillDSforXmlExport(order, New DsArtikel(), order.Positionen.DefaultView)
        Assert.Contains(summary.Massenermittlung, Function(m) m.Artikel = Resources.MassDetermination_SumGroupKey)
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dts-" & Guid.NewGuid().ToString("N")))
        Try
            Dim file = CipExport.MakeCiPFile(order, "", folder, Nothing, summary, CipExport.CIPType.Neu, True)

            ' The articles of the mass determination, without its totals.
            Assert.Equal({"S100", "Z200", "L=30/35"}, Regex.Matches(IO.File.ReadAllText(file.FullName), "articlenr=""([^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
        Finally
            folder.Delete(True)
        End Try
    End Sub

End Class
