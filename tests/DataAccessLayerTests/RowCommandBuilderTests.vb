Imports System.Data.SqlClient
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' The generic INSERT/UPDATE/DELETE builders that DbOrderManagerHelper saves single rows with.
Public Class RowCommandBuilderTests

    ''' <summary>
    ''' The row is added to its table, so its RowState is Added; CreateUser and ChangeUser are left
    ''' unset.
    ''' </summary>
    Private Shared Function OrderHeadRow() As DsAuftrag.AuftragsDatenRow
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        Dim row = ds.AuftragsDaten.NewAuftragsDatenRow()
        row.ID = Guid.NewGuid()
        row.AuftragsID = Guid.NewGuid()
        row.Schluessel = "ExportSAM"
        row.Wert = "True"
        ds.AuftragsDaten.AddAuftragsDatenRow(row)
        Return row
    End Function

    <Fact>
    Public Sub InsertNamesEveryColumnOnceWithItsValue()
        Dim row = OrderHeadRow()
        Dim cmd As SqlCommand = DbOrderManager.GetInsertCommand(row)

        ' Every column appears once, in table order, with a parameter named after it, including
        ' the two user columns that were never set.
        Assert.Equal("INSERT INTO AuftragsDaten (ID,AuftragsID,Schluessel,Wert,CreateUser,ChangeUser) VALUES (@ID, @AuftragsID, @Schluessel, @Wert, @CreateUser, @ChangeUser)", cmd.CommandText)
        Assert.Equal(row.ID, cmd.Parameters("ID").Value)
        ' Guid columns get the UniqueIdentifier type rather than a string type.
        Assert.Equal(SqlDbType.UniqueIdentifier, cmd.Parameters("ID").SqlDbType)
        Assert.Equal("True", cmd.Parameters("Wert").Value)
    End Sub

    <Fact>
    Public Sub UpdateSetsOnlyChangedColumnsAndFindsTheRowByItsOriginalKey()
        Dim row = OrderHeadRow()
        row.AcceptChanges()
        ' After AcceptChanges nothing has changed, and the builder returns Nothing instead of an
        ' empty UPDATE.
        Assert.Null(DbOrderManager.GetUpdateCommand(row))

        row.Wert = "False"
        Dim cmd As SqlCommand = DbOrderManager.GetUpdateCommand(row)

        ' Only Wert changed, so SET names only Wert, and the row is found by its key column ID.
        Assert.Equal("UPDATE AuftragsDaten SET Wert = @Wert WHERE ID = @ID", cmd.CommandText)
        Assert.Equal("False", cmd.Parameters("Wert").Value)
        Assert.Equal(row.ID, cmd.Parameters("ID").Value)
    End Sub

    <Fact>
    Public Sub DeleteIsBuiltOnlyForDeletedRowsOfTablesWithAKey()
        Dim row = OrderHeadRow()
        row.AcceptChanges()
        ' Read before Delete, because the current values of a deleted row can no longer be read.
        Dim id As Guid = row.ID
        ' A row that is not deleted gets no DELETE command.
        Assert.Null(DbOrderManager.GetDeleteCommand(row))

        row.Delete()
        Dim cmd As SqlCommand = DbOrderManager.GetDeleteCommand(row)
        Assert.Equal("Delete From AuftragsDaten WHERE ID = @ID", cmd.CommandText)
        Assert.Equal(id, cmd.Parameters("ID").Value)

        Dim keyless As New DataTable("NoKey")
        keyless.Columns.Add("A", GetType(Integer))
        keyless.Rows.Add(1)
        keyless.AcceptChanges()
        keyless.Rows(0).Delete()
        ' A table without a primary key gives the builder no key for a WHERE clause, and it throws
        ' ArgumentException instead.
        Assert.Throws(Of ArgumentException)(Function() DbOrderManager.GetDeleteCommand(keyless.Rows(0)))
    End Sub

End Class
