''' <summary>
''' Send order on the main tool bar with a quantity typed into Order items and not saved: the
''' view closes the order, and the send's worker saves and sends it. The Order items grids, still bound
''' to the closed order's positions, moved their current cell on that thread when the save took the
''' changes, and Mono's X11 froze the program.
''' </summary>
Partial Public Class MainWindowTests

    <Fact>
    Public Sub SendOrderOnTheToolBarSendsTheQuantityTypedIntoOrderItemsAndNoGridMovesOnTheWorker()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim order As DsAuftrag = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Neuanlage, "0")
        order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N").AnlagenKopfId = order.AnlagenKopf(0).ID
        InfoManager.Current.OrderManager.UpdateOrder(order, CyriVikContext.Current.CurrentUser)
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim movedOnTheWorker As Boolean
        Dim messages = SendOnTheToolBar(order, folder,
            Sub(main)
                MenuItem(main.MainMenuStrip.Items, "tmiOrderItems").PerformClick()
                ' The quantity of the item typed in and taken with Return, not saved.
                Dim grid As DataGridView = DirectCast(main.Controls.Find("dgvItems", True)(0), DataGridView)
                grid.CurrentCell = grid.Rows(0).Cells("colDI_AnzZylinder")
                grid.BeginEdit(True)
                grid.EditingControl.Text = "2"
                Assert.True(grid.EndEdit())
                ' A move of the grid's current cell off the window's thread (Mono's X11 scrolls the grid) froze the program.
                AddHandler grid.CurrentCellChanged, Sub() movedOnTheWorker = movedOnTheWorker OrElse grid.InvokeRequired
            End Sub)
        Assert.Contains(SentOne, messages)
        Assert.False(movedOnTheWorker)
        Dim received As New DataSet()
        received.ReadXml(Path.Combine(folder, "orders", order.Kopf.ID.ToString() & ".xml"))
        Assert.Equal("2", received.Tables("Positionen").Rows(0)("AnzahlZ").ToString())
    End Sub

    ''' <summary>
    ''' Send order with Compress on send: an order whose first row is a cylinder with an E closure, then a row
    ''' without an E closure. The compress step took every position for one whose closure was deleted: it deleted
    ''' the cylinder, and the row without an E closure ended the step, so the rest was saved and sent.
    ''' </summary>
    <Fact>
    Public Sub SendOrderWithCompressOnSendKeepsTheOrdersElectronicCylinder()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim order As DsAuftrag = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Neuanlage, "0")
        Dim installation As Guid = order.AnlagenKopf(0).ID
        Dim cylinder = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
        cylinder.AnlagenKopfId = installation
        cylinder.ArtikelNr = "DZ"
        cylinder.SchliessungenID = order.Schliessungen.AddNewSchliessungenRow(installation, 1, Nothing, Nothing, "E", "N").ID
        InfoManager.Current.OrderManager.SetElektronicType(cylinder, ECylinderType.E, Nothing)
        order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N").AnlagenKopfId = installation
        InfoManager.Current.OrderManager.UpdateOrder(order, CyriVikContext.Current.CurrentUser)
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim messages As List(Of String)
        Dim compress As Boolean = CyriVikConfig.Current.UserConfiguration.CompressOnSend
        CyriVikConfig.Current.UserConfiguration.CompressOnSend = True
        Try
            messages = SendOnTheToolBar(order, folder, Nothing)
        Finally
            CyriVikConfig.Current.UserConfiguration.CompressOnSend = compress
        End Try
        Assert.Contains(SentOne, messages)
        Dim received As New DataSet()
        received.ReadXml(Path.Combine(folder, "orders", order.Kopf.ID.ToString() & ".xml"))
        Assert.Contains(received.Tables("Positionen").Rows.Cast(Of DataRow), Function(r) r("ID").ToString() = cylinder.ID.ToString() AndAlso r("ArtikelNr").ToString() = "DZ")
        Assert.Contains(InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(order.Kopf.ID).Positionen, Function(p) p.ID = cylinder.ID)
    End Sub

    Private Shared ReadOnly Property SentOne As String = String.Format(PRIDARIX.CyriVik.Localisation.Properties.Resources.SendOrder_Success, 1)

    ''' <summary>
    ''' Opens the order in the main window, hands the window to <paramref name="prepare"/> (if any), clicks the tool bar's Send order
    ''' with the order portal stand-in writing to <paramref name="folder"/> and waits for the success message; returns the
    ''' messages of the information dialogs, answered OK.
    ''' </summary>
    Private Shared Function SendOnTheToolBar(order As DsAuftrag, folder As String, prepare As Action(Of frmMain)) As List(Of String)
        Dim messages As New List(Of String)
        WithOrderPortal(folder,
            Sub()
                Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
                    main.Show()
                    Application.DoEvents()
                    Find(Of MainView_Orders)(main).LoadOrder(order.Kopf.ID)
                    prepare?.Invoke(main)
                    NoteAndAnswerInformationDialogs(answer, messages)
                    answer.Start()
                    DirectCast(main.Controls.Find("tsMainMenu", True)(0), ToolStrip).Items("tsbSendOrder").PerformClick()
                    WaitUntil(Function() messages.Contains(SentOne))
                    answer.Stop()
                End Using
            End Sub)
        Return messages
    End Function

End Class
