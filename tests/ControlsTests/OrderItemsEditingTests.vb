Imports System.Reflection
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The order items view as the main window joins it (job 22), on a writable order: its grid takes
' typed values.
Partial Public Class OrderItemsViewTests

    <Fact>
    Public Sub AQuantityTypedIntoTheItemsGridIsTheQuantityOfThePosition()
        Dim order = NewInstallationOrder()
        CyriVikContext.Current.CurrentOrder = order
        CyriVikContext.Current.IsCurrentOrderWriteable = True
        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view As New MainView_OrderItems() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}
            view.LoadControl()
            form.Controls.Add(view)
            form.Show()
            view.ActivateControl()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            grid.CurrentCell = grid.Rows(0).Cells(Part(Of DataGridViewColumn)(view, "colDI_AnzZylinder").Index)
            grid.BeginEdit(True)
            Assert.True(grid.IsCurrentCellInEditMode)
            grid.EditingControl.Text = "3"
            Assert.True(grid.EndEdit())
            Assert.Equal(3, order.Positionen.Single().AnzahlZ)
        End Using
    End Sub

End Class
