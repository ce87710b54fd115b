''' <summary>
''' Order items > group keys of a new order, saved for the first time on the main tool bar. The
''' editor of the key's Closure type ID cell, opened on entering the cell, stands open (its
''' check once failed and it could not be ended); the save takes the new positions and the grid rebuilds its rows, and Mono's grid, which does not leave
''' a cell whose editor stands open, kept the cell of the removed row as its current cell: the next click
''' into the grid, Send order or Close order ended the program (ArgumentOutOfRangeException in OnCellLeave).
''' </summary>
Partial Public Class MainWindowTests

    <Fact>
    Public Sub CloseOrderAfterTheFirstSaveOfANewOrderFromItsGroupKeysClosesIt()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder(AuftragsArt.Neuanlage, CyriVikContext.Current.CurrentUser,
                                                                             New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config")))
        order.AnlagenKopf.AddNewAnlagenKopfRow("0")
        Call New PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessCollection(order, False, Nothing).AddNewMasterkey("Master B", 2, True)
        Using main As New frmMain()
            main.Show()
            Application.DoEvents()
            CyriVikContext.Current.CurrentOrder = order
            CyriVikContext.Current.IsCurrentOrderWriteable = True
            MenuItem(main.MainMenuStrip.Items, "tmiOrderItems").PerformClick()
            Dim view As MainView_OrderItems = Find(Of MainView_OrderItems)(main)
            DirectCast(GetType(MainView_OrderItems).GetProperty("tsbShowGroupKeys", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(view), ToolStripItem).PerformClick()
            Dim grid As DataGridView = DirectCast(main.Controls.Find("dgvGroupKeys", True)(0), DataGridView)
            grid.CurrentCell = grid.Rows(0).Cells("colGK_SchliessungsartID")
            Dim toolbar As ToolStrip = DirectCast(main.Controls.Find("tsMainMenu", True)(0), ToolStrip)

            toolbar.Items("tsbSaveOrder").PerformClick()
            toolbar.Items("tsbCloseOrder").PerformClick()

            Assert.Equal(DataRowState.Unchanged, order.Kopf.RowState)
            Assert.Null(CyriVikContext.Current.CurrentOrder)
        End Using
    End Sub

End Class
