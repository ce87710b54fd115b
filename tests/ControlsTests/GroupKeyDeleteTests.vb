' Order items > Delete item on a group-key row: while the deleted row is removed, Mono's grid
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

    ' The Closure type ID cell of a group key: its list and the check's closure types were never
    ' filled, so its editor stood blank, its check failed and Mono's grid did not leave the cell.
    <Xunit.Fact>
    Public Sub AGroupKeysClosureTypeChosenInItsCellIsTakenAndTheCellLeft()
        Dim order = NewInstallationOrder()
        Dim key = New PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessCollection(order, False, Nothing).AddNewMasterkey("Master A", 1, True)
        Using form As New Form(), view = ShownView(order, form)
            Command(view, "tsbShowGroupKeys")
            Dim grid = Part(Of DataGridView)(view, "dgvGroupKeys")
            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colGK_SchliessungsartID").Index, 0)
            DirectCast(grid.EditingControl, ComboBox).SelectedItem = "GS"

            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colGK_Bezeichnung").Index, 0)

            Xunit.Assert.Equal("GS", key.SchliessungenRow.SchliessungsArtID)
            Xunit.Assert.Equal(Part(Of DataGridViewColumn)(view, "colGK_Bezeichnung").Index, grid.CurrentCell.ColumnIndex)
        End Using
    End Sub

    ' A click on a cell of the grid, as the mouse gives it.
    Private Shared Sub ClickCell(grid As DataGridView, column As Integer, row As Integer)
        Dim cell = grid.GetCellDisplayRectangle(column, row, False)
        For Each handler In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(handler, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0)})
        Next
    End Sub

    ' Takes each dialog of the view at its first choice (OK, Yes), a new group key named "Main MK".
    Private Shared Sub AcceptDialogs(sender As Object, e As EventArgs)
        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            If TypeOf dialog Is PRIDARIX.CyriVik.Controls.frm2InputBoxes Then DirectCast(dialog, PRIDARIX.CyriVik.Controls.frm2InputBoxes).ValueText1 = "Main MK"
            dialog.DialogResult = DirectCast(dialog.AcceptButton, Button).DialogResult
        Next
    End Sub

    ' Delete item on the last group key, Delete key on the last electronic key and Delete group on the
    ' last group: Mono's grid kept the cell of the removed last row as its current cell, and
    ' the next click into the grid ended the program (ArgumentOutOfRangeException in OnCellLeave).
    <Xunit.Fact>
    Public Sub AClickIntoAKeyGridAfterItsLastRowWasDeletedGoesOn()
        Dim order = NewInstallationOrder()
        order.AnlagenKopf.Single().Elektronik = True
        Dim keys As New PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessCollection(order, False, Nothing)
        keys.AddNewMasterkey("Master A", 1, True)
        keys.AddNewMasterkey("Master B", 1, True)
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AcceptDialogs
            answer.Start()
            ' A group with a key under the last master key (its position row follows it, hidden).
            Command(view, "tsbShowElectronicKeys")
            Dim eKeys = Part(Of DataGridView)(view, "dgvElectronicKeys")
            Dim description = Part(Of DataGridViewColumn)(view, "colEK_Description").Index
            ClickCell(eKeys, description, eKeys.Rows.Count - 2)
            Command(view, "tmiAddNewGroup")
            Dim group = eKeys.Rows.Count - 1
            ClickCell(eKeys, description, group)
            Command(view, "tmiAddMultipleNewKeys")
            For Each delete In {"tmiDeleteKey", "tmiDeleteGroup"}
                ClickCell(eKeys, description, eKeys.Rows.Count - 1)
                Command(view, delete)
                ClickCell(eKeys, description, 0)
            Next
            Xunit.Assert.Equal(group, eKeys.Rows.Count)

            Command(view, "tsbShowGroupKeys")
            Dim groupKeys = Part(Of DataGridView)(view, "dgvGroupKeys")
            Dim name = Part(Of DataGridViewColumn)(view, "colGK_Bezeichnung").Index
            ClickCell(groupKeys, name, 1)
            Command(view, "tmiDeleteItem")
            ClickCell(groupKeys, name, 0)
            Xunit.Assert.Equal(1, groupKeys.Rows.Count)
        End Using
    End Sub

    ' Delete key on a saved key, then Add multiple new keys on its group: the group's positions were read
    ' with the deleted key's position, which a saved order keeps in its table as Deleted, and reading its values ended
    ' the program (DeletedRowInaccessibleException). The new key takes the article of the group's other key.
    <Xunit.Fact>
    Public Sub AddMultipleNewKeysAfterASavedKeyOfTheGroupWasDeletedGivesTheNewKeyTheGroupsArticle()
        Dim order = NewInstallationOrder()
        order.AnlagenKopf.Single().Elektronik = True
        Call New PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessCollection(order, False, Nothing).AddNewMasterkey("Master A", 1, True)
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AcceptDialogs
            answer.Start()
            Command(view, "tsbShowElectronicKeys")
            Dim eKeys = Part(Of DataGridView)(view, "dgvElectronicKeys")
            Dim description = Part(Of DataGridViewColumn)(view, "colEK_Description").Index
            ClickCell(eKeys, description, eKeys.Rows.Count - 2)
            Command(view, "tmiAddNewGroup")
            Dim group = eKeys.Rows.Count - 1
            For Each key In {1, 2}
                ClickCell(eKeys, description, group)
                Command(view, "tmiAddMultipleNewKeys")
            Next
            Dim keyPositions = Function() order.Positionen.Where(Function(p) p.RowState <> DataRowState.Deleted AndAlso Not p.IsESchliessungenIDNull).ToList()
            keyPositions().ForEach(Sub(p) p.ArtikelNr = "N109")
            ' Saved: the rows stand unchanged, as Save order leaves them; the last key is deleted.
            order.AcceptChanges()
            ClickCell(eKeys, description, eKeys.Rows.Count - 1)
            Command(view, "tmiDeleteKey")

            ClickCell(eKeys, description, group)
            Command(view, "tmiAddMultipleNewKeys")

            Xunit.Assert.Equal({"N109", "N109"}, keyPositions().Select(Function(p) p.ArtikelNr))
        End Using
    End Sub

    ' The names of the keys the group-key grid lists, top down.
    Private Shared Function KeyNames(grid As DataGridView) As IEnumerable(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(CType(r.DataBoundItem, DataRowView).Row, PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.PositionenRow).SchliessungenRow.Bezeichnung)
    End Function

    ' The names of the group-key grid: Mono's grid ended the edit of a Name cell under the row
    ' index it was opened on after Add multiple masterkeys or Delete item had put another key there, so a
    ' key's name was blanked or took the name of another key.
    <Xunit.Fact>
    Public Sub GroupKeyNamesStayWithTheirKeysThroughAddMultipleMasterkeysAndDeleteItem()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AcceptDialogs
            answer.Start()
            Command(view, "tsbShowGroupKeys")
            Dim grid = Part(Of DataGridView)(view, "dgvGroupKeys")
            Dim name = Part(Of DataGridViewColumn)(view, "colGK_Bezeichnung").Index
            Command(view, "tmiAddGroupKey")
            Command(view, "tmiAddMultipleMasterkeys")
            Command(view, "tmiAddMultipleMasterkeys")
            ClickCell(grid, name, 2)
            grid.EditingControl.Text = "Desk MK"
            ClickCell(grid, name, 1)

            Command(view, "tmiDeleteItem")

            Xunit.Assert.Equal({"Main MK", "Desk MK"}, KeyNames(grid))
        End Using
    End Sub

    ' Add group key a second time: Mono's grid, following the new key to its place, began the
    ' edit of its name before the key had one, and the empty editor was written over the name.
    <Xunit.Fact>
    Public Sub ASecondGroupKeyAddedKeepsItsNameWhenItsCellIsLeft()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AcceptDialogs
            answer.Start()
            Command(view, "tsbShowGroupKeys")
            Dim grid = Part(Of DataGridView)(view, "dgvGroupKeys")
            Command(view, "tmiAddGroupKey")
            Command(view, "tmiAddGroupKey")

            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colGK_Bezeichnung").Index, 0)

            Xunit.Assert.Equal({"Main MK", "Main MK"}, KeyNames(grid))
        End Using
    End Sub

    ' Add group key in the Functions view after Order items was shown: the save began the edit of
    ' the new key's name in the Order items view behind, empty while that view had no order, and Order items
    ' shown again wrote the empty editor over the name.
    <Xunit.Fact>
    Public Sub AGroupKeyAddedInTheFunctionsViewKeepsItsNameWhenOrderItemsIsShownAgain()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form), functions As New PRIDARIX.CyriVik.Controls.MainViewFunctions() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}, answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AcceptDialogs
            answer.Start()
            view.DeactivateControl()
            functions.LoadControl()
            form.Controls.Add(functions)
            functions.ActivateControl()
            functions.BringToFront()
            GetType(PRIDARIX.CyriVik.Controls.MainViewFunctions).GetMethod("HandleEvents", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(functions, {Part(Of ToolStripItem)(functions, "tsbAddGroupKey"), EventArgs.Empty})
            PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.UpdateOrder(order, Nothing, False)
            functions.DeactivateControl()

            view.ActivateControl()

            Xunit.Assert.Equal("Main MK", order.Schliessungen.Single().Bezeichnung)
        End Using
    End Sub

End Class
