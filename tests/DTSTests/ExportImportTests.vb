Imports System.IO
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DTS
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
            Dim v = lines.Single(Function(l) l.StartsWith("V"))
            Assert.Equal("V4711    A000100001A000100002" & String.Concat(Enumerable.Repeat("0000000000", 8)), v)
            ' L records in the order of their order dates: page and line, closure number, order number
            ' and date, counts and the article with its features.
            Dim l3 = lines.Where(Function(l) l.StartsWith("L")).ToArray()
            Assert.Equal({"GS1", "Z1", "Z2"}, l3.Select(Function(l) l.Substring(19, 8).Trim()).ToArray())
            Assert.StartsWith("L4711    A000010300Z2       70003     20240303", l3(2))
            Assert.Contains("000001000001  Z200,L=30/35 ", l3(2))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
