Imports System.IO
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports Xunit

Public Class TableMapperTests

    ' The procedures that the installer's script creates, by lower-case name.
    Private Shared Function InstalledProcedures() As HashSet(Of String)
        ' Walks up from the test output folder until it reaches the folder that holds the solution
        ' file, where the installer's script is found.
        Dim dir As New DirectoryInfo(AppContext.BaseDirectory)
        Do Until File.Exists(Path.Combine(dir.FullName, "CyriVik.slnx"))
            dir = dir.Parent
        Loop
        Dim script As String = File.ReadAllText(Path.Combine(dir.FullName, "005_PRIDARIXCyriVikInstall", "src", "Sql", "Sql_04_CreateSPs.sql"))
        ' The regex takes the name right after CREATE PROCEDURE, schema included, e.g.
        ' dbo.StoredSikas_Select; names are lower-cased here and at the lookup, so casing
        ' differences between script and mapper do not matter.
        Return New HashSet(Of String)(Regex.Matches(script, "CREATE PROCEDURE\s+([\w.]+)", RegexOptions.IgnoreCase).Cast(Of Match)().Select(Function(m) m.Groups(1).Value.ToLowerInvariant()))
    End Function

    <Fact>
    Public Sub EveryTableTheManagersSaveMapsToProceduresTheInstallerCreates()
        Dim procedures = InstalledProcedures()
        Dim tables As New List(Of DataTable)
        ' Every table of the four typed datasets must have a mapping.
        tables.AddRange(New DsAuftrag().Tables.Cast(Of DataTable)())
        tables.AddRange(New DsBenutzer().Tables.Cast(Of DataTable)())
        tables.AddRange(New DsArtikel().Tables.Cast(Of DataTable)())
        tables.AddRange(New dsStoredSikas().Tables.Cast(Of DataTable)())

        For Each table As DataTable In tables
            Dim result As TableMapperResult = TableMapper.GetStoredProcNames(table.TableName)
            ' The table name is the assertion message, so a failure names the table.
            Assert.False(result.IsEmpty, table.TableName)
            ' Names that are Nothing are skipped, since a mapping need not have all four
            ' procedures.
            For Each name As String In {result.SelectName, result.UpdateName, result.InsertName, result.DeleteName}.Where(Function(n) n IsNot Nothing)
                Assert.True(procedures.Contains(name.ToLowerInvariant()), table.TableName & ": " & name)
            Next
        Next
    End Sub

    <Fact>
    Public Sub NamesAreMatchedWithoutCaseAndUnknownTablesAreRejected()
        Dim lower As TableMapperResult = TableMapper.GetStoredProcNames("storedsikas")
        ' A lower-case name still finds the mapping, whose procedure names keep their own casing.
        Assert.Equal("dbo.StoredSikas_Select", lower.SelectName)
        Assert.Equal("dbo.StoredSikas_Delete", lower.DeleteName)
        ' An empty name gives an empty result, while an unknown name throws
        ' NotImplementedException.
        Assert.True(TableMapper.GetStoredProcNames(String.Empty).IsEmpty)
        Assert.Throws(Of NotImplementedException)(Function() TableMapper.GetStoredProcNames("NoSuchTable"))
    End Sub

End Class
