Imports System.Reflection
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' The order items view as the main window joins it (jobs 22, 23), used on a writable order as a user
' does: typing into the grid, adding and pasting rows, configuring the row that is selected.
Partial Public Class OrderItemsViewTests

    ' The view on its order, in a window as wide as the main window leaves it on a 1280-pixel screen.
    Private Shared Function ShownView(order As DsAuftrag, form As Form) As MainView_OrderItems
        CyriVikContext.Current.CurrentOrder = order
        CyriVikContext.Current.IsCurrentOrderWriteable = True
        Dim view As New MainView_OrderItems() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}
        view.LoadControl()
        form.Size = New Drawing.Size(1060, 900)
        form.Controls.Add(view)
        form.Show()
        view.ActivateControl()
        Return view
    End Function

    <Fact>
    Public Sub AQuantityTypedIntoTheItemsGridIsTheQuantityOfThePosition()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            grid.CurrentCell = grid.Rows(0).Cells(Part(Of DataGridViewColumn)(view, "colDI_AnzZylinder").Index)
            grid.BeginEdit(True)
            Assert.True(grid.IsCurrentCellInEditMode)
            grid.EditingControl.Text = "3"
            Assert.True(grid.EndEdit())
            Assert.Equal(3, order.Positionen.Single().AnzahlZ)
        End Using
    End Sub

    <Fact>
    Public Sub TheItemsGridTakesTheWidthTheConfiguratorLeaves()
        Using form As New Form(), view = ShownView(NewInstallationOrder(), form)
            Dim split = Part(Of SplitContainer)(view, "scGrid")
            Assert.True(Part(Of DataGridView)(view, "dgvItems").Width > 300)
            Assert.True(Part(Of GroupBox)(view, "gbCatalogue").Right <= split.Panel2.ClientSize.Width)
        End Using
    End Sub

End Class
