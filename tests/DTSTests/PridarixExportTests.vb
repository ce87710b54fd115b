Imports System.IO
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.DTS
Imports Xunit

' The PRIDARIX menu's factory export (.ikn, job 40) through the DTS call the main window's menu
' item makes.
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

End Class
