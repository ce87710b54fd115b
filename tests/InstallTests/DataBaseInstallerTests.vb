Imports PRIDARIX.CyriVik.Install
Imports Xunit

Public Class DataBaseInstallerTests

    <Fact>
    Public Sub GetSqlBatchPartsSplitsOnGoLinesOnly()
        ' Only the bare "GO" lines and the padded lower-case "  go  " separate batches. A GO
        ' inside a comment or after a statement stays in the text.
        Dim script As String = String.Join(vbCrLf, {
            "INSERT INTO dbo.Sprachen (ID) VALUES (1)",
            "GO",
            "-- GOTO is no separator, nor is GO inside a line",
            "INSERT INTO dbo.Sprachen (ID) VALUES (2) -- GO",
            "  go  ",
            "",
            "GO",
            "INSERT INTO dbo.Sprachen (ID) VALUES (3)"})

        Dim parts = DataBaseInstaller.GetSqlBatchParts(script)

        ' Three parts, not four: the empty batch between "  go  " and the last "GO" is dropped.
        Assert.Equal(3, parts.Count)
        Assert.Equal("INSERT INTO dbo.Sprachen (ID) VALUES (1)", parts(0).Trim())
        Assert.StartsWith("-- GOTO", parts(1))
        Assert.EndsWith("VALUES (2) -- GO", parts(1).TrimEnd())
        Assert.Equal("INSERT INTO dbo.Sprachen (ID) VALUES (3)", parts(2).Trim())
    End Sub

End Class
