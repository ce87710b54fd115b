' Order items > Delete item on a group-key row (issue 39): while the deleted row is removed, Mono's grid
' moves the current cell onto the next row and asks for its values when that row's position has already
' left the list (its bound item is Nothing); the view's CellValueNeeded ended the program there.
Partial Public Class OrderItemsViewTests

    <Xunit.Fact>
    Public Sub AGroupKeyRowIsDeletedRightAfterTheNameOfTheRowBelowWasTyped()
        Dim order = NewInstallationOrder()
        Dim keys As New PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessCollection(order, False, Nothing)
        keys.AddNewMasterkey("Master A", 1, True)
        Dim below = keys.AddNewMasterkey("Master B", 1, True)
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            Command(view, "tsbShowGroupKeys")
            Dim grid = Part(Of DataGridView)(view, "dgvGroupKeys")
            Dim name = Part(Of DataGridViewColumn)(view, "colGK_Bezeichnung").Index
            grid.CurrentCell = grid.Rows(1).Cells(name)
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Master C"
            grid.CurrentCell = grid.Rows(0).Cells(name)
            AddHandler answer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "frmInformationDialog").ToList().ForEach(Sub(f) f.DialogResult = DialogResult.OK)
            answer.Start()

            Command(view, "tmiDeleteItem")

            Xunit.Assert.Same(below, CType(grid.Rows.Cast(Of DataGridViewRow)().Single().DataBoundItem, DataRowView).Row)
        End Using
    End Sub

End Class
