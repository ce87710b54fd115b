Imports System.Reflection

''' <summary>
''' An order with positions in memory, shown in a grid of the order-line columns (by the names the
''' order-items view gives them), on a form so that the grid binds its rows.
''' </summary>
Friend NotInheritable Class PositionsGrid
    Implements IDisposable

    Public ReadOnly Order As New DsAuftrag() With {.EnforceConstraints = False}
    Public ReadOnly Grid As New DataGridView() With {.AutoGenerateColumns = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AllowUserToAddRows = False}
    Private ReadOnly _form As New Form()

    Public Sub New(ParamArray designations() As String)
        Order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim nr As Integer = 0
        For Each designation In designations
            nr += 1
            Dim pos = Order.Positionen.AddNewPositionenRow(Order.Kopf.ID, "N")
            pos.AuftragsPositionNr = nr
            pos.Bezeichnung1 = designation
            pos.LieferKlammer = If(nr Mod 2 = 0, 2, 1)
        Next
        AddColumn("colDI_ID", Order.Positionen.IDColumn.ColumnName)
        AddColumn("colDI_AuftragsPositionenNr", Order.Positionen.AuftragsPositionNrColumn.ColumnName)
        AddColumn("colDI_Bezeichnung1", Order.Positionen.Bezeichnung1Column.ColumnName)
        AddColumn("colDI_LieferKlammer", Nothing)
        Grid.DataSource = New DataView(Order.Positionen, "", Order.Positionen.AuftragsPositionNrColumn.ColumnName, DataViewRowState.CurrentRows)
        _form.Controls.Add(Grid)
        _form.Show()
        Grid.ClearSelection()
    End Sub

    Private Sub AddColumn(name As String, dataPropertyName As String)
        Grid.Columns.Add(New DataGridViewTextBoxColumn() With {.Name = name, .HeaderText = name, .DataPropertyName = dataPropertyName})
    End Sub

    Public Function Designations() As String()
        Return Order.Positionen.OrderBy(Function(p) p.AuftragsPositionNr).Select(Function(p) p.Bezeichnung1).ToArray()
    End Function

    Public Sub [Select](ParamArray rowIndexes() As Integer)
        Grid.ClearSelection()
        For Each i In rowIndexes
            Grid.Rows(i).Selected = True
        Next
    End Sub

    ''' <summary>A designer control of a dialog, by its name.</summary>
    Public Shared Function Part(Of T As Control)(dialog As Control, name As String) As T
        Return DirectCast(dialog.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Runs a dialog's button handler as a click does.</summary>
    Public Shared Sub Click(dialog As Object, handler As String)
        dialog.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dialog, New Object() {dialog, EventArgs.Empty})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Dispose()
    End Sub
End Class
