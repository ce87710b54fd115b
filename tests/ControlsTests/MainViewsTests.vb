Imports System.Reflection
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.FunctionsMatrix
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The order-items view as the main window joins it: made, loaded, put on the window and activated
' on the current order of the context (an order of the information manager on the SQL Server
' stand-in); its commands run through the view's own handler, as a click on the item does.
Public Class OrderItemsViewTests
    Implements IClassFixture(Of ConfiguredInformationManager), IDisposable

    Private ReadOnly _principal As Security.Principal.IPrincipal = Threading.Thread.CurrentPrincipal

    ' The tester may make electronic orders: to any other user the installation details of an eCLIQ order
    ' refuse its system E with a message.
    Public Sub New(manager As ConfiguredInformationManager)
        Dim users As New PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer()
        users.AddNewBenutzer("Tester")
        CyriVikContext.Current.CurrentUserDs = users
        Threading.Thread.CurrentPrincipal = New Security.Principal.GenericPrincipal(New Security.Principal.GenericIdentity("Tester"), {PRIDARIX.CyriVik.Common.UserRights.A4_AUFTRAEGE_ERSTELLEN})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentPrincipal = _principal
    End Sub

    ' A new installation with its first position, as the controller makes it after the new-order
    ' dialog; the position has two cylinders but no article yet.
    Private Shared Function NewInstallationOrder() As DsAuftrag
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, "n")
        Dim installation = order.AnlagenKopf.AddNewAnlagenKopfRow()
        Dim first = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
        first.AnlagenKopfId = installation.ID
        first.AnzahlZ = 2
        Return order
    End Function

    Private Shared Function Part(Of T)(view As Object, name As String) As T
        Return CType(view.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(view), T)
    End Function

    Private Shared Sub Command(view As MainView_OrderItems, item As String)
        GetType(MainView_OrderItems).GetMethod("HandleEvents", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(view, New Object() {Part(Of ToolStripItem)(view, item), EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub AddBlankAddsAPositionTheGridShowsWithItsNumberAndTheCheckMarksAMissingArticle()
        Dim order = NewInstallationOrder()
        CyriVikContext.Current.CurrentOrder = order
        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view As New MainView_OrderItems() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}
            view.LoadControl()
            form.Controls.Add(view)
            form.Show()
            view.ActivateControl()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            Assert.Equal(1, grid.Rows.Count)
            grid.Rows(0).Selected = True

            Command(view, "tmiAddBlank")

            Assert.Equal(2, order.Positionen.Count)
            Assert.Equal(2, grid.Rows.Count)
            Dim number = Part(Of DataGridViewColumn)(view, "colDI_AuftragsPositionenNr").Index
            Assert.Equal({1, 2}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CInt(r.Cells(number).Value)).OrderBy(Function(n) n).ToArray())

            ' The check looks at the rows on screen only: once the grid is drawn, the next command
            ' (back to the delivery items) checks them.
            grid.Refresh()
            Application.DoEvents()
            Command(view, "tsbShowDeliveryItems")
            ' The position check marks the article cell of the first position, and not of the blank one.
            Dim article = Part(Of DataGridViewColumn)(view, "colDI_ArtikelNr").Index
            Dim marked = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(article).Style.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor)
            Assert.Equal(2, CType(CType(marked.Single().DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow).AnzahlZ)

            ' A blank position on the next free closure number is a delivery item too.
            Command(view, "tmiAddBlankNextSPos")
            Assert.Equal(3, grid.Rows.Count)
            Assert.Equal(1, order.Positionen.Where(Function(p) p.SchliessungenRow IsNot Nothing).Count())

            ' Its column menu, which the main window shows under View, has a caption.
            Assert.NotEqual("", view.ViewMenu.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AGroupKeyAddedToTheKeysOfTheOrderIsAPositionOfTheGroupKeyGridAndALineOfTheKeyTree()
        CyriVikContext.Current.CurrentOrder = NewInstallationOrder()
        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view As New MainView_OrderItems() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}
            view.LoadControl()
            form.Controls.Add(view)
            form.Show()
            view.ActivateControl()
            Command(view, "tsbShowGroupKeys")
            Dim keys = Part(Of DataGridTreeView)(view, "dgvElectronicKeys")
            Dim lines = keys.Rows.Count

            ' What the view's "add group key" does with the name and number its dialog asks for.
            Dim added = CType(keys.DataSource, PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessCollection).AddNewMasterkey("Master A", 2, True)

            Dim groupKeys = Part(Of DataGridView)(view, "dgvGroupKeys")
            Assert.Same(added, CType(groupKeys.Rows.Cast(Of DataGridViewRow)().Single().DataBoundItem, DataRowView).Row)
            Assert.Equal(2, added.AnzahlS)
            Assert.Equal("Master A", added.SchliessungenRow.Bezeichnung)
            Assert.True(keys.Rows.Count > lines)
        End Using
    End Sub

    <Fact>
    Public Sub TheKeyTreeOfAnOpenedOrderListsTheGroupKeyItHolds()
        Dim order = NewInstallationOrder()
        Call New PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessCollection(order, False, Nothing).AddNewMasterkey("Master A", 2, True)
        CyriVikContext.Current.CurrentOrder = order
        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view As New MainView_OrderItems() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}
            view.LoadControl()
            form.Controls.Add(view)
            form.Show()
            view.ActivateControl()
            Command(view, "tsbShowElectronicKeys")
            Dim keys = Part(Of DataGridTreeView)(view, "dgvElectronicKeys")
            Assert.Contains(keys.Rows.Cast(Of DataGridViewRow)(), Function(r) CType(keys.GetDataHandler(r.Index), PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessItemBase).SchliessungenRow.Bezeichnung = "Master A")
        End Using
    End Sub

    ' The key search of the filter strip (Marking + Start search key) leaves the line of the key it
    ' finds in the key tree of an eCLIQ order, and Show all keys shows every line again.
    <Fact>
    Public Sub TheKeySearchShowsTheKeyItFindsAndShowAllKeysShowsAllAgain()
        Dim order = NewInstallationOrder()
        order.AnlagenKopf(0).AnlagenSystem = "E"
        Dim master = New PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessCollection(order, False, Nothing).AddNewMasterkey("Master A", 2, True).SchliessungenRow
        For Each group In {"Staff", "Guests"}
            Dim eGroup = master.AddElectronicGroup(group)
            For i = 1 To 2
                Dim key = eGroup.AddKey()
                key.Bezeichnung = group & " key " & i
                key.Sobez = group & "EK" & i
            Next
        Next
        ' A key filter of its own, as the program has one view: the key trees of the views other tests left listen to the context's.
        CyriVikContext.Current.CurrentKeyFilter = New PRIDARIX.CyriVik.InformationManager.KeyFilter()
        Using form As New Form(), view = ShownView(order, form)
            Command(view, "tsbShowElectronicKeys")
            Dim keys = Part(Of DataGridTreeView)(view, "dgvElectronicKeys")
            Dim shown = Function() keys.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Visible).Select(Function(r) CType(keys.GetDataHandler(r.Index), PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessItemBase).Description).ToArray()
            Dim all = shown()
            Dim context = Part(Of ToolStripComboBox)(view, "tscbSearchKeyContext")
            context.SelectedItem = context.Items.Cast(Of PRIDARIX.CyriVik.Controls.Common.ComboBoxItem)().Single(Function(i) CStr(i.Value) = "marking")
            Part(Of ToolStripItem)(view, "tstbSearchKeyText").Text = "GuestsEK2"
            Part(Of ToolStripItem)(view, "tsbStartSearchKey").PerformClick()
            Assert.Equal({"Guests key 2"}, shown())

            Part(Of ToolStripItem)(view, "tsbShowAllKeys").PerformClick()
            Assert.Equal(all, shown())
        End Using
    End Sub

    ' The order search by closure number into the keys of an eCLIQ plan, whose keys all hold the master
    ' key's number, puts the number into the key search once.
    <Fact>
    Public Sub TheOrderSearchByClosureNumberPutsTheNumberIntoTheKeySearchOnce()
        Dim order = NewInstallationOrder()
        order.AnlagenKopf(0).AnlagenSystem = "E"
        Dim master = New PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessCollection(order, False, Nothing).AddNewMasterkey("Master A", 1, True).SchliessungenRow
        master.SchliessungsNr = "00ZA02"
        order.Kopf.AuftragsArt = AuftragsArt.Schliessplan
        master.AddElectronicGroup("Staff").AddKey()
        CyriVikContext.Current.CurrentKeyFilter = New PRIDARIX.CyriVik.InformationManager.KeyFilter()
        Using form As New Form(), view = ShownView(order, form)
            Command(view, "tsbShowElectronicKeys")
            view.SetOrderFilter(New PRIDARIX.CyriVik.Common.TransferObjects.OrderFilter("00ZA02", PRIDARIX.CyriVik.Common.TransferObjects.OrderFilter.SearchContextItem.SchliessungsNr, Nothing, True))
            Assert.Equal("'00ZA02'", Part(Of ToolStripItem)(view, "tstbSearchKeyText").Text)
        End Using
    End Sub

End Class

' The functions view as the main window joins it: activated on the current order, it binds
' the order's closures and positions to its matrix and grid; toggling a cell of the matrix gives the
' key its function on the lock, and toggling it again takes the function away.
Public Class FunctionsViewTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
        Dim users As New PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer()
        users.AddNewBenutzer("Tester")
        CyriVikContext.Current.CurrentUserDs = users
    End Sub

    ' An order with a main key and a cylinder, of the installer's closure kinds, numbered 1 and 2.
    Private Shared Function KeyAndCylinderOrder() As DsAuftrag
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        For spos = 1 To 2
            Dim closure = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, spos, Nothing, Nothing, If(spos = 1, "HS", "Z"), "N")
            Dim pos = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
            closure.SPos = spos
            pos.AnlagenKopfId = anlage.ID
            pos.SchliessungenID = closure.ID
        Next
        Return order
    End Function

    ' As in the main window: the new view goes behind the one shown (the orders list, a panel here), is
    ' activated there on the current order, and comes to the front.
    Private Shared Function ShownView(order As DsAuftrag, form As Form) As MainViewFunctions
        CyriVikContext.Current.CurrentOrder = order
        CyriVikContext.Current.IsCurrentOrderWriteable = True
        form.Size = New Drawing.Size(1400, 900)
        Return SystemTypeTests.Shown(form, New MainViewFunctions())
    End Function

    <Fact>
    Public Sub TheActivatedViewShowsTheOrdersClosuresAndTogglesAFunctionOfTheOrder()
        Dim order = KeyAndCylinderOrder()
        Using form As New Form(), view = ShownView(order, form)
            Assert.Equal(2, CType(view.Controls.Find("dgOrderPositions", True).Single(), DataGridView).Rows.Count)
            Dim body = CType(view.Controls.Find("MatrixBodyFrame", True).Single(), MatrixBodyFrameControl)
            body.ToggleFunction("1", "2")
            Dim key = order.Schliessungen.GetSchliessungBySPos("1")
            Dim lock = order.Schliessungen.GetSchliessungBySPos("2")
            Assert.True(order.Funktionen.Any(Function(f) f.IsValid AndAlso f.XSchlID = key.ID AndAlso f.YSchlID = lock.ID))

            body.ToggleFunction("1", "2")
            Assert.False(order.Funktionen.Any(Function(f) f.IsValid AndAlso f.XSchlID = key.ID AndAlso f.YSchlID = lock.ID))

            ' Its search box has the width the view's resources give it (Mono laid it out with none).
            Dim search = CType(view.GetType().GetProperty("tstbSearchText", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(view), ToolStripTextBox)
            Assert.True(search.Width > 50)
            ' Its macro box stands in the search strip, which wraps, not in the strip's overflow (Mono drew
            ' overflowing items over the first ones).
            form.Width = 900
            Application.DoEvents()
            Dim macro = CType(view.GetType().GetProperty("txtMacro", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(view), ToolStripItem)
            Assert.Equal(ToolStripItemPlacement.Main, macro.Placement)
        End Using
    End Sub

    ' Send order closes the order and saves it on its worker thread: the view behind, still bound
    ' to the closed order, rebound its matrix, grid, status text and search strip on the worker as the save reset
    ' the order's lists, and under Mono that window work off the window's thread ended the program while the
    ' window's thread painted (GDI+ InvalidParameter in Region.Exclude, or a native crash). The view lets go of the
    ' closed order, and nothing of it is touched on the worker.
    <Fact>
    Public Sub AnOrderClosedAndSavedOnAnotherThreadAsSendDoesTouchesNothingOfTheViewThere()
        Dim order = KeyAndCylinderOrder()
        Using form As New Form(), view = ShownView(order, form)
            Dim body = CType(view.Controls.Find("MatrixBodyFrame", True).Single(), MatrixBodyFrameControl)
            Dim grid = CType(view.Controls.Find("dgOrderPositions", True).Single(), DataGridView)
            view.DeactivateControl()
            form.Controls.OfType(Of Panel)().Single().BringToFront()
            CyriVikContext.Current.CurrentOrder = Nothing
            Dim onWorker As New Concurrent.ConcurrentBag(Of String)
            AddHandler body.Invalidated, Sub() If body.InvokeRequired Then onWorker.Add("matrix")
            AddHandler grid.Invalidated, Sub() If grid.InvokeRequired Then onWorker.Add("grid")
            AddHandler view.ToolStripLabel.TextChanged, Sub() If view.InvokeRequired Then onWorker.Add("status text")

            Dim save = Threading.Tasks.Task.Run(Sub() InfoManager.Current.OrderManager.UpdateOrder(order, Nothing, False))
            While Not save.IsCompleted
                Application.DoEvents()
            End While
            save.Wait()
            Application.DoEvents()

            Assert.Empty(onWorker)
        End Using
    End Sub

    ' A Description 1 typed + Return in the first row of a saved order, then Save order: under Mono the row the
    ' grid was bound on stays in its edit, the typed text was only its proposed value, the save found no change and the
    ' database kept the old text.
    <Fact>
    Public Sub SaveOrderTakesADescriptionTypedIntoASavedOrder()
        Dim order = KeyAndCylinderOrder()
        order.AcceptChanges()
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = CType(view.Controls.Find("dgOrderPositions", True).Single(), DataGridView)
            grid.CurrentCell = grid.Rows(0).Cells("colDescription1")
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Back door"
            grid.EndEdit()

            view.SaveCurrentOrder(True, False)

            Assert.Equal("Back door", CType(grid.Rows(0).DataBoundItem, DataRowView).Row(order.Positionen.Bezeichnung1Column, DataRowVersion.Current).ToString())
            Assert.True(order.HasChanges())
        End Using
    End Sub

    ' After Hide electronic (on, off) a Description 1 typed + Return, then another view: the view was left with
    ' the row's edit open, the typed text only its proposed value, and a save from there found no change. Text still in
    ' an open editor when the view is left is dropped.
    <Fact>
    Public Sub ADescriptionTypedAfterHideElectronicIsTheOrdersWhenTheViewIsLeft()
        Dim order = KeyAndCylinderOrder()
        order.AcceptChanges()
        Using form As New Form(), view = ShownView(order, form)
            Dim hide = CType(view.GetType().GetProperty("tsbHideElecronic", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(view), ToolStripButton)
            hide.PerformClick()
            hide.PerformClick()
            Dim grid = CType(view.Controls.Find("dgOrderPositions", True).Single(), DataGridView)
            grid.CurrentCell = grid.Rows(0).Cells("colDescription1")
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Attic door"
            grid.EndEdit()
            grid.CurrentCell = grid.Rows(0).Cells("colDescription2")
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Not taken"

            view.DeactivateControl()

            Dim row = CType(grid.Rows(0).DataBoundItem, DataRowView).Row
            Assert.Equal("Attic door", row(order.Positionen.Bezeichnung1Column, DataRowVersion.Current).ToString())
            Assert.Equal("", row(order.Positionen.Bezeichnung2Column, DataRowVersion.Current).ToString())
            Assert.True(order.HasChanges())
        End Using
    End Sub

    ' Hide electronic rebinds the view with the electronic columns hidden or shown, and its search strip follows
    ' once, without running its filter while it refreshes (the endless refresh ended the program).
    <Fact>
    Public Sub HideElectronicHidesAndShowsAgain()
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        Dim closure = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, Nothing, Nothing, "Z", "N")
        Dim pos = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
        pos.AnlagenKopfId = anlage.ID
        pos.SchliessungenID = closure.ID
        CyriVikContext.Current.CurrentOrder = order
        CyriVikContext.Current.IsCurrentOrderWriteable = True

        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view As New MainViewFunctions() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}
            view.LoadControl()
            form.Controls.Add(view)
            form.Show()
            view.ActivateControl()
            Application.DoEvents()
            Dim broker = CType(GetType(PositionFilterControl).GetProperty("PositionFilterBroker", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(view), PRIDARIX.CyriVik.Controls.Common.FilteredViewBroker)
            Dim hide = CType(view.GetType().GetProperty("tsbHideElecronic", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(view), ToolStripButton)

            hide.PerformClick()
            Assert.True(hide.Checked)
            Assert.False(broker.CurrentlyShowElectronic)
            hide.PerformClick()
            Assert.True(broker.CurrentlyShowElectronic)
            Assert.Equal(1, CType(view.Controls.Find("dgOrderPositions", True).Single(), DataGridView).Rows.Count)
        End Using
    End Sub

End Class

' The order-head view as the main window joins it: activated on an order, its address
' controls work on the order's addresses.
Public Class OrderHeadViewTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
        Dim users As New PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer()
        users.AddNewBenutzer("Tester")
        CyriVikContext.Current.CurrentUserDs = users
    End Sub

    ' The head view activated on the order in a shown form, as the main window shows it.
    Private Shared Function ShownView(order As DsAuftrag, form As Form) As MainView_OrderHead
        CyriVikContext.Current.CurrentOrder = order
        CyriVikContext.Current.IsCurrentOrderWriteable = True
        Dim view As New MainView_OrderHead() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}
        view.LoadControl()
        form.Size = New Drawing.Size(1400, 900)
        form.Controls.Add(view)
        form.Show()
        view.ActivateControl()
        Return view
    End Function

    <Fact>
    Public Sub TheHeadShowsTheDeliveryAddressOfTheOrderAndAddsAnObjectAddress()
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, "n")
        order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        Dim delivery = order.AuftragsAdressen.AddNewAuftragsAdressenRow(False)
        order.Kopf.ALAAdressenID = delivery.ID

        Using form As New Form(), view = ShownView(order, form)
            Dim deliveryAddress As Object = view.Controls.Find("adrDifferingDeliveryAddress", True).Single()
            Assert.Equal(New Guid?(delivery.ID), CType(deliveryAddress.Value, Guid?))
            ' "Add address" of the object address.
            Dim objectAddress As Object = view.Controls.Find("adrObject", True).Single()
            objectAddress.AddAddress(False)
            Assert.Equal(2, order.AuftragsAdressen.Count)
        End Using
    End Sub

    ' Save order on the tool bar with the cursor still in the HBN box: the click does not take the
    ' focus, so the box is never validated; the save still takes what stands in it into the head row.
    <Fact>
    Public Sub SaveOrderTakesTheHbnStillBeingTyped()
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, "n")
        order.AnlagenKopf.AddNewAnlagenKopfRow("4711")

        Using form As New Form(), view = ShownView(order, form)
            Dim hbn = view.Controls.Find("tbHBN", True).Single()
            hbn.Focus()
            hbn.Text = "HBN-P5"

            view.SaveCurrentOrder(True, True)

            Assert.Equal("HBN-P5", order.Kopf.HBN)
        End Using
    End Sub

    ' The Return reason of a return announcement's head lists the reasons and shows the order's own; the
    ' one picked is the order's, and the head of another order then shows that order's own (none) and writes none.
    <Fact>
    Public Sub TheReturnReasonListsTheReasonsShowsTheOrdersOwnAndTakesThePickedOne()
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Reklamation, "n")
        order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        order.Kopf.ReturnReason = ReturnReason.WrongDelivery

        Using form As New Form(), view = ShownView(order, form)
            Dim reason As ComboBox = view.Controls.Find("cbReturnReason", True).Single()
            Assert.Equal(6, reason.Items.Count)
            Assert.Equal("Wrong delivery", reason.Text)
            reason.SelectedIndex = ReturnReason.Faltyproduct
            Assert.Equal(ReturnReason.Faltyproduct, order.Kopf.ReturnReason)

            view.DeactivateControl()
            Dim other As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
            other.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Neuanlage, "n")
            other.AcceptChanges()
            CyriVikContext.Current.CurrentOrder = other
            view.ActivateControl()
            Assert.Equal("Unknown", reason.Text)
            Assert.Null(other.AuftragsDaten.GetChanges())
        End Using
    End Sub

End Class
