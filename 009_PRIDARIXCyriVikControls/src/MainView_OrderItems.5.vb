' Turns clicks on the view's toolbar buttons and context-menu items into actions on its three
' grids: delivery items (dgvItems), group keys (dgvGroupKeys) and the electronic-key tree
' (dgvElectronicKeys). The clicked item is found by comparing its Name with each control's name.
' Grid-wide row work mostly goes to _dataGridHelper, while key, group and closure edits go to the
' ClosureAccessItemBase under the cursor or to the ClosureAccessCollection bound to
' dgvElectronicKeys. The _initializing and _bgWorkerActive flags are raised around steps that
' change many rows. Every click that is not ended early ends with a status-bar refresh and, when
' the item grid is current, a validation of all its positions.
Option Explicit On
Option Strict On

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.AccessClasses
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.ClosureAccess
Imports PRIDARIX.CyriVik.Controls.Events
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.ApplicationContext
Imports System.Windows.Forms

Partial Public Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl
    Implements ITriggerChanges



#Region "Event Handling GroupKeyPositions"

#Region "Button KlickHandler für schliessungslose Bestellpositionen, Schlüssel und Masterschlüssel"

    ''' <summary>
    ''' Handles every click from one method, so sender must be a ToolStripItem or the DirectCast
    ''' throws. Select Case runs the first case whose control name matches, and an unmatched name
    ''' falls to Case Else. Exit Sub in a branch also skips the status-bar refresh and the
    ''' validation at the end.
    ''' </summary>
    Private Sub HandleEvents(ByVal sender As Object, ByVal e As EventArgs)
        Dim strName As String
        ' Drops the first three characters of the item's name and lowercases the rest, so "tmiRed"
        ' gives "red". Only the colour case reads it, but it is worked out for every click, so
        ' each sender's name needs at least three characters or Substring throws.
        Dim contextAction As String = DirectCast(sender, ToolStripItem).Name.Substring(3).ToLower

        strName = DirectCast(sender, ToolStripItem).Name

        Select Case strName
            Case tmiCopyToMemory.Name
                If _dataGridHelper IsNot Nothing Then
                    ' The helper gets the sender itself and picks its own action from it.
                    _dataGridHelper.HandleEvents(sender)
                End If

            Case tsbShowGroupKeys.Name
                ' The three view buttons only choose which grid ActivateGrid shows, and that
                ' choice decides where later menu actions go.
                ActivateGrid(Me.dgvGroupKeys)

            Case tsbShowDeliveryItems.Name
                ActivateGrid(Me.dgvItems)

            Case tsbShowElectronicKeys.Name
                ActivateGrid(Me.dgvElectronicKeys)

            Case tsbSearchReplace.Name
                ' The dialog always searches dgvItems, whichever grid is active, and gets the
                ' read-only flag so it can refuse changes. InvalidateActiveGrid repaints after
                ' each completed replacement. The form is disposed once the modal ShowDialog
                ' returns.
                Dim sR As New frmSearchReplace(dgvItems, Me._isReadOnly)
                AddHandler sR.ReplacementFinished, AddressOf InvalidateActiveGrid
                sR.ShowDialog(Me)
                sR.Dispose()

            Case tmiAddGroupKey.Name, tsbAddGroupKey.Name, tmiAddNewMasterkey.Name, tmiAddGroupKeyNonPridarix.Name
                'Show 2 Inputboxes (Desinationand Quantity)
                Try
                    ' Read before the dialog opens, so the grid that was current at the click
                    ' decides group-key handling even if focus moves later.
                    Dim isGroupKey As Boolean = (CurrentDataGrid Is dgvGroupKeys)
                    Dim designation As String
                    Dim quantity As Integer
                    Dim frmInputboxes As frm2InputBoxes

                    frmInputboxes = New frm2InputBoxes
                    frmInputboxes.Initialize(Properties.Resources.Matrix_EnterNumberOfNewPositionsAndDesignation, Nothing)

                    'Wait Unti User selects a Value
                    frmInputboxes.ShowDialog()
                    ' Only Cancel ends the action here, so any other dialog result goes on to add
                    ' positions.
                    If frmInputboxes.DialogResult = DialogResult.Cancel Then Exit Sub

                    designation = frmInputboxes.ValueText1
                    quantity = frmInputboxes.ValueText2

                    ' A zero quantity becomes 1 only when the group-key grid is current and bit
                    ' 256 of SystemType is set. For example, SystemType 257 gives 257 And 256 =
                    ' 256, so 0 turns into 1. In every other case zero is passed on unchanged.
                    If quantity = 0 AndAlso isGroupKey AndAlso (SystemType And 256) = 256 Then
                        quantity = 1
                    End If

                    'Add to GroupKeyGrid
                    Dim addedPosition As DsAuftrag.PositionenRow = DirectCast(dgvElectronicKeys.DataSource, ClosureAccess.ClosureAccessCollection).AddNewMasterkey(designation, quantity, isGroupKey OrElse SystemType <> 425)

                    ' Set Focus to SpecialKeyGridView 
                    If isGroupKey Then
                        ' Raised while the selection is rebuilt by hand, and lowered just before
                        ' the one explicit OnDataGridSelectionChanged call, so the new row alone
                        ' drives the selection update.
                        _initializing = True
                        dgvGroupKeys.ClearSelection()
                        For Each Row As DataGridViewRow In dgvGroupKeys.Rows
                            ' Compares object identity of the bound DataRow with the row
                            ' AddNewMasterkey returned, so only the new key matches and not one
                            ' with equal values.
                            If ReferenceEquals(DirectCast(Row.DataBoundItem, DataRowView).Row, addedPosition) Then
                                Row.Selected = True
                                dgvGroupKeys.CurrentCell = Row.Cells(1)
                                ' Mono's grid, following the added key to its place, began the edit
                                ' of its name before the key had one: the editor takes the name now.
                                dgvGroupKeys.RefreshEdit()
                                ' Scrolls so the new key is the first row shown.
                                dgvGroupKeys.FirstDisplayedScrollingRowIndex = Row.Index
                                _initializing = False
                                OnDataGridSelectionChanged(Me, EventArgs.Empty)
                                Exit For
                            End If
                        Next
                        ' Also lowers the flag when no grid row matched the added position and the
                        ' loop ended without Exit For.
                        _initializing = False
                    End If

                    ' Reached only when adding did not throw. A UserInformationException is shown
                    ' through the same ShowWarnings path instead.
                    ShowWarnings(Properties.Resources.GSPositionAdded)
                Catch ex As UserInformationException
                    ShowWarnings(ex.Message)
                End Try

            Case tmiAddMultipleMasterkeys.Name, tmiAddMultipleGroupKeysNonPridarix.Name
                'Show 1 Inputbox (Anzahl)
                Dim frmNumericInputBox As frmNumericInputBox
                ' The dialog starts at 1. A cancelled dialog or a value of 0 ends the action
                ' without touching the collection.
                frmNumericInputBox = New frmNumericInputBox
                frmNumericInputBox.Initialize(Properties.Resources.Matrix_EnterNumberOfNewKeys, Nothing)
                frmNumericInputBox.NumericValue = 1
                If frmNumericInputBox.ShowDialog() <> DialogResult.OK Then Exit Sub
                If frmNumericInputBox.NumericValue = 0 Then Exit Sub

                Try
                    ' The flag is True when the group-key grid is current or SystemType differs
                    ' from SystemTypes.SZ_Integration.
                    DirectCast(dgvElectronicKeys.DataSource, ClosureAccess.ClosureAccessCollection).AddMultipleMasterkeys(frmNumericInputBox.NumericValue, (CurrentDataGrid Is dgvGroupKeys OrElse SystemType <> Enums.SystemTypes.SZ_Integration))
                Catch ex As UserInformationException
                    ShowWarnings(ex.Message)
                End Try

            Case tmiCountForward.Name
                ' Count-forward has its own routine for each of the two key grids. On the item
                ' grid it goes to the helper with the sender.
                Dim grid As DataGridView = CurrentDataGrid
                If grid Is dgvGroupKeys Then
                    CountForwardForGS()
                ElseIf grid Is dgvElectronicKeys Then
                    CountForwardForEKeys()
                ElseIf grid Is dgvItems Then
                    If Not _dataGridHelper Is Nothing Then _dataGridHelper.HandleEvents(sender)
                End If

            Case tmiCopyAboveField.Name
                ' Copy-above-field is dispatched the same way as count-forward: one routine per
                ' key grid, and the helper for the item grid.
                Dim grid As DataGridView = CurrentDataGrid
                If grid Is dgvGroupKeys Then
                    CopyAboveFieldForGS()
                ElseIf grid Is dgvElectronicKeys Then
                    CopyAboveFieldForEKeys()
                ElseIf grid Is dgvItems Then
                    If Not _dataGridHelper Is Nothing Then _dataGridHelper.HandleEvents(sender)
                End If


            Case tmiCopyAboveRow.Name
                ' There is no electronic-key branch here, so this menu item does nothing on that
                ' grid.
                Dim grid As DataGridView = CurrentDataGrid
                If grid Is dgvGroupKeys Then
                    CopyAboveRowForGS()
                ElseIf grid Is dgvItems Then
                    If Not _dataGridHelper Is Nothing Then _dataGridHelper.HandleEvents(sender)
                End If

            Case tmiDuplicateSet.Name
                If CurrentDataGrid Is dgvItems Then
                    ' DuplicateOrder
                    Dim frmNumericInputBox As New frmNumericInputBox With {.OnCloseValidator = Function(s) Integer.TryParse(s, Nothing) AndAlso Integer.Parse(s) > 0}
                    frmNumericInputBox.Initialize(Properties.Resources.Dialog_Text_EnterNumberOfKopies, Nothing)
                    frmNumericInputBox.NumericValue = 1

                    If frmNumericInputBox.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
                    ' Rows without a bound item are skipped, and the rest are sorted by
                    ' AuftragsPositionNr so the copies follow position order, whatever order the
                    ' rows were selected in. The entered number is the copy count.
                    DsOrder.DuplicateSet(CurrentDataGrid.SelectedRows.Cast(Of DataGridViewRow)() _
                                                .Where(Function(rv) rv.DataBoundItem IsNot Nothing) _
                                                .Select(Function(rv) DirectCast(DirectCast(rv.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)) _
                                                .OrderBy(Function(p) p.AuftragsPositionNr),
                                                frmNumericInputBox.NumericIntValue, True)
                    ' Clears the selection so the originals are no longer selected once their
                    ' copies have been added.
                    dgvItems.ClearSelection()
                End If

            Case tmiSplitPosition.Name
                If CurrentDataGrid Is dgvItems Then
                    ' Only the first selected position is split, even when several are selected.
                    Dim p = GetSelectedPositionsWithSPos.FirstOrDefault
                    If p IsNot Nothing Then
                        Dim splt = p.NumberOfSplitKeys
                        ' The dialog is asked only when the position has no split count of its
                        ' own. For example, NumberOfSplitKeys 0 shows the dialog with 0 and
                        ' AnzahlS in its text, and an entry of 3 leads to Split(3). A count of 2
                        ' already set splits into 2 without asking.
                        If splt < 1 Then
                            Dim dlgNumber As New frmNumericInputBox With {.OnCloseValidator = Function(s) Integer.TryParse(s, Nothing) AndAlso Integer.Parse(s) > 0}
                            dlgNumber.Initialize(String.Format(PRIDARIX.CyriVik.Localisation.Properties.Resources.Dialog_Text_EnterNumberOfSplitPositions, splt, p.AnzahlS), Nothing)
                            If dlgNumber.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
                            splt = dlgNumber.NumericIntValue
                        End If
                        p.Split(splt)
                        dgvItems.ClearSelection()
                    End If
                End If

            Case tsbDeleteItem.Name, tmiDeleteItem.Name
                If CurrentDataGrid Is dgvElectronicKeys Then
                    ' The electronic-key grid deletes its own selected rows. The other grids
                    ' delete through the helper.
                    dgvElectronicKeys.DeleteSeletedRows()
                Else
                    ' The flag stays raised while the helper deletes, and then exactly one
                    ' selection update and one button refresh run on the result.
                    _initializing = True
                    If _dataGridHelper IsNot Nothing Then
                        _dataGridHelper.DeleteItem(CurrentDataGrid)
                    End If
                    _initializing = False
                    OnDataGridSelectionChanged(Nothing, New EventArgs)
                    RefreshButtons_Availability()
                End If

            Case tmiNewReorderWithClosure.Name
                If Not _dataGridHelper Is Nothing Then _dataGridHelper.NewReorderWithClosure(DirectCast(CurrentDataGrid, DataGridView))

            Case tmiNewReorderWithClosureKeyReorder.Name
                If Not _dataGridHelper Is Nothing Then _dataGridHelper.NewReorderWithClosureKeyReorder(CurrentDataGrid)

            Case tsbCheckOrder.Name
                ' The order check is not run here. It is passed up as a CheckOrder request to the
                ' parent form.
                Dim args As ParentFormMethodInvokerEventArgs = New ParentFormMethodInvokerEventArgs(ParentFormMethodInvokerEventArgs.Method.CheckOrder)
                OnMethodInvoked(Me, args)

            Case Me.cmsColumn_SobezZ.Name
                ' Each column switch stores the opposite of the menu item's current Checked state,
                ' and SetColumnVisibilities then applies all the flags to the grid columns. The
                ' six cases below follow the same pattern.
                ShowSobezZ = Not cmsColumn_SobezZ.Checked
                SetColumnVisibilities()

            Case Me.cmsColumn_SobezS.Name
                ShowSobezS = Not cmsColumn_SobezS.Checked
                SetColumnVisibilities()

            Case Me.cmsColumn_Marking.Name
                ShowMarking = Not cmsColumn_Marking.Checked
                SetColumnVisibilities()

            Case Me.cmsColumn_Designations.Name
                ShowBezeichnung = Not cmsColumn_Designations.Checked
                SetColumnVisibilities()

            Case Me.cmsColumn_AltMarking.Name
                ShowAltMarking = Not cmsColumn_AltMarking.Checked
                SetColumnVisibilities()

            Case Me.cmsColumn_Lieferklammern.Name
                ShowLieferKlammer = Not cmsColumn_Lieferklammern.Checked
                SetColumnVisibilities()

            Case Me.cmsColumnDeliveryDateOrder.Name
                ShowDeliveryDateOrderColumn = Not cmsColumnDeliveryDateOrder.Checked
                SetColumnVisibilities()

            Case tmiPasteFromClipboard.Name
                ' The flag marks a bulk change for the whole paste. Order change tracking is
                ' suspended before the paste and resumed after it, so the pasted cells are tracked
                ' as one change and not cell by cell.
                _bgWorkerActive = True

                CyriVikContext.OnSuspendOrderChangeTracking()
                ' The paste is anchored at the cell that was right-clicked, not at the current
                ' cell.
                WindowsClipboard.Paste(CurrentDataGrid, _rightClickColumnIndex, _rightClickRowIndex, GetPasteSpecification)
                CyriVikContext.OnResumeOrderChangeTracking()
                ' dgvItems is repainted even when the paste went into another grid.
                dgvItems.Refresh()
                _bgWorkerActive = False
                OnDataGridSelectionChanged(Me, EventArgs.Empty)

            Case tmiCylinderGroupDeleteGroup.Name
                ' The cylinder-group actions act only on the item grid and are ignored on the
                ' other grids.
                If CurrentDataGrid Is dgvItems Then _dataGridHelper.CylinderGroupDeleteGroup(CurrentDataGrid)

            Case tmiCylinderGroupFromSelection.Name
                If CurrentDataGrid Is dgvItems Then _dataGridHelper.CylinderGroupFromSelection(CurrentDataGrid)

            Case tmiCylinderGroupIntegrateIntoGroup.Name
                If CurrentDataGrid Is dgvItems Then _dataGridHelper.CylinderGroupIntegrateIntoGroup(CurrentDataGrid)

            Case tmiCylinderGroupNew.Name
                If CurrentDataGrid Is dgvItems Then _dataGridHelper.CylinderGroupNew(CurrentDataGrid)

            Case tmiCylinderGroupNewPositions.Name
                If CurrentDataGrid Is dgvItems Then _dataGridHelper.CylinderGroupNewPositions(CurrentDataGrid)

            Case tmiShowMarkingsInGroup.Name
                If CurrentDataGrid Is dgvItems Then _dataGridHelper.ShowExistingMarkingsForGroup(CurrentDataGrid)

                ' für Schliessungstabelle 
            Case tmiAddNewGroup.Name
                Try
                    ' Runs only when the electronic-key tree is current.
                    If Not CurrentDataGrid Is dgvItems AndAlso CurrentDataGrid Is dgvElectronicKeys Then
                        Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                        ' An electronic closure or an empty cursor ends the action. An
                        ' MClosureItem is used as it is, and a group's parent is used in its
                        ' place.
                        If item Is Nothing OrElse TypeOf item Is EClosureItem Then Exit Sub

                        Dim mclosureItem As MClosureItem = Nothing

                        If TypeOf item Is MClosureItem Then
                            mclosureItem = DirectCast(item, MClosureItem)
                        ElseIf TypeOf item Is EGroupItem Then
                            mclosureItem = DirectCast(item.ParentItem, MClosureItem)
                        End If

                        ' Casting Nothing to String makes the compiler pick the String overload of
                        ' AddEGroup.
                        mclosureItem.AddEGroup(DirectCast(Nothing, String))
                    End If
                Catch ex As UserInformationException
                    ShowWarnings(ex.Message)
                End Try

                ' für mehrere E-Gruppen 
            Case tmiAddMultipleGroups.Name
                Try
                    Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                    If item Is Nothing OrElse TypeOf item Is EClosureItem Then Exit Sub

                    Dim mclosureItem As MClosureItem = Nothing

                    If TypeOf item Is MClosureItem Then
                        mclosureItem = DirectCast(item, MClosureItem)
                    ElseIf TypeOf item Is EGroupItem Then
                        mclosureItem = DirectCast(item.ParentItem, MClosureItem)
                    End If

                    ' The dialog creates the groups for the closure row of the resolved
                    ' MClosureItem.
                    Dim fmNewEgroups As New Common.frmMultipleNewEGroups(mclosureItem.SchliessungenRow)
                    fmNewEgroups.ShowDialog()

                    If fmNewEgroups.DialogResult = DialogResult.OK Then
                        ' Bindings are rebuilt before the collection is read, so the groups the
                        ' dialog added appear, and the data source is taken again after the
                        ' rebind.
                        InitializeBindings()
                        Dim closures As ClosureAccessCollection = DirectCast(dgvElectronicKeys.DataSource, ClosureAccessCollection)

                        ' Expands closures and collapses groups only when the collection allows
                        ' it.
                        If closures Is Nothing OrElse Not closures.CanExpandMClosureOrCollapseGroups Then Exit Sub

                        closures.ExpandAllMClosureAndCollapseAllGroups()

                    End If
                Catch ex As UserInformationException
                    ShowWarnings(ex.Message)
                End Try

            Case tmiAddNewKey.Name
                Try
                    Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                    ' A key is added only under a group: either the item itself is an EGroupItem
                    ' or its parent is one. Otherwise nothing happens.
                    If item Is Nothing OrElse TypeOf item Is MClosureItem Then Exit Sub
                    Dim egroup As EGroupItem = TryCast(item, EGroupItem)

                    If egroup Is Nothing Then egroup = TryCast(item.ParentItem, EGroupItem)
                    If egroup Is Nothing Then Exit Sub

                    egroup.AddEClosure()
                Catch ex As UserInformationException
                    ShowWarnings(ex.Message)
                End Try

            Case tmiAddMultipleNewKeys.Name
                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                ' Return and Exit Sub do the same here. Both skip the status-bar refresh and the
                ' validation at the end.
                If item Is Nothing OrElse TypeOf item Is MClosureItem Then Return

                Dim frmNumericInputBox As frmNumericInputBox
                frmNumericInputBox = New frmNumericInputBox
                frmNumericInputBox.Initialize(Properties.Resources.Matrix_EnterNumberOfNewKeys, Nothing)
                frmNumericInputBox.NumericValue = 1

                If frmNumericInputBox.ShowDialog <> DialogResult.OK Then Exit Sub

                Dim egroup As EGroupItem = TryCast(item, EGroupItem)

                If egroup Is Nothing Then egroup = TryCast(item.ParentItem, EGroupItem)
                If egroup Is Nothing Then Exit Sub

                Try
                    ' Collects the group's existing positions, which serve as the template for
                    ' filling in the new keys.
                    Dim completions As List(Of DsAuftrag.PositionenRow) = DsOrder.Positionen.GetEGroupPositions(egroup.Id).ToList()

                    ' In a change order, positions of the matching key group in the current
                    ' lockchart are added, matched by PositionNr. Without a lockchart the list
                    ' becomes Nothing, so no template is used and no key is filled in.
                    If CurrentAuftrag.AuftragsArt = AuftragsArt.ChangeOrder Then
                        If CyriVikContext.CurrentLockchart IsNot Nothing Then
                            Dim kzg As DsAuftrag.EGruppenRow = CyriVikContext.CurrentLockchart.EGruppen.FindKeyGroupByPositionNr(egroup.EGroupRow.PositionNr)
                            If kzg IsNot Nothing Then
                                completions.AddRange(CyriVikContext.CurrentLockchart.Positionen.GetEGroupPositions(kzg.ID))
                            End If
                        Else
                            completions = Nothing
                        End If
                    End If

                    ' Creates the number of keys entered. An empty result ends the action before
                    ' refresh or scrolling.
                    Dim added As List(Of EClosureItem) = egroup.AddEClosures(frmNumericInputBox.NumericIntValue)

                    If added Is Nothing OrElse Not added.Any Then Exit Sub

                    Dim filled As Boolean = False

                    If added IsNot Nothing AndAlso completions IsNot Nothing Then
                        ' Filling needs every template position to share one ArtikelString. For
                        ' example, two positions with the same string give a distinct count of 1,
                        ' mixed strings give 2, and an empty list gives 0. In the last two cases
                        ' the new keys stay blank.
                        If completions.Select(Function(p) p.ArtikelString).Distinct().Count = 1 Then
                            For Each eclosure In added
                                ' Each new key takes the first template's ArtikelNr, provided it
                                ' is not empty. Then every feature for which CheckIllegalFeatures
                                ' returns False is set through SetMerkmalUnique.
                                If completions.First.ArtikelNr <> String.Empty Then
                                    eclosure.PositionRow.ArtikelNr = completions.First.ArtikelNr
                                    filled = True
                                    For Each fs In completions.First.ArtikelMerkmale()
                                        If BasicHelper.CheckIllegalFeatures(fs.Merkmal, fs.Auspraegung) = False Then
                                            eclosure.PositionRow.SetMerkmalUnique(fs.Merkmal, fs.Auspraegung)
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If

                    egroup.RefreshAll()
                    ' Scrolls the tree so the first new key is the top row shown.
                    dgvElectronicKeys.FirstDisplayedScrollingRowIndex = added.First.Index

                    If filled Then
                        ' The message appears only when at least one key was given template
                        ' values.
                        ShowWarnings(Properties.Resources.MainView_OrderItems_AddKeys_AutomaticCompletion)
                    End If
                Catch ex As UserInformationException
                    ShowWarnings(ex.Message)
                End Try

            Case tmiAddNewElectronicKeyForExistingClosure.Name
                Dim frm As New frmAddNewElectrinicKey
                ' The dialog lists the closures of the current order, and the chosen number then
                ' selects the closure to extend.
                frm.SetClosureListDataSource(DsOrder)

                If frm.ShowDialog = DialogResult.OK Then
                    Try
                        ' Single requires exactly one closure with the chosen number. Any
                        ' exception from the lookup or from adding the key is caught by the empty
                        ' Catch, and nothing is shown.
                        Dim newEKey = DsOrder.Schliessungen.Single(Function(m) m.GetSchliessungsNr() = frm.SelectedClosure).AddElectronicKey
                        DirectCast(KeyCollectionHandler, ClosureAccessCollection).AddOrRefresh(newEKey)
                    Catch

                    End Try
                End If


            Case tmiDeleteGroup.Name
                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                If item Is Nothing OrElse Not TypeOf item Is EGroupItem Then Exit Sub

                Try
                    ' As in DeleteSeletedRows, the grid lets go of its current cell while the
                    ' group's rows still stand.
                    dgvElectronicKeys.CurrentCell = Nothing
                    ' Removal asks for confirmation through the OnConformationRequired callback.
                    DirectCast(item, EGroupItem).Remove(AddressOf OnConformationRequired)
                Catch ex As UserInformationException
                    ShowWarnings(ex.Message)
                End Try

            Case tmiDeleteKey.Name

                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                ' Only an electronic closure under the cursor enables key deletion.
                If item Is Nothing OrElse Not TypeOf item Is EClosureItem Then Exit Sub

                Try

                    If CurrentDataGrid Is dgvElectronicKeys Then
                        ' On the tree grid every selected row is deleted. In any other case only
                        ' the item under the cursor is removed, after confirmation.
                        dgvElectronicKeys.DeleteSeletedRows()
                    Else
                        DirectCast(item, EClosureItem).Remove(AddressOf OnConformationRequired)
                    End If
                Catch ex As UserInformationException
                    ShowWarnings(ex.Message)
                End Try

            Case tmiRenumberGroups.Name
                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                If item Is Nothing OrElse Not TypeOf item Is EGroupItem Then Exit Sub

                Try
                    ' Renumbering is done from the group under the cursor. Unlike most cases, any
                    ' exception is caught here, not only a UserInformationException.
                    DirectCast(item, EGroupItem).RenumberGroups()
                Catch exc As Exception
                    ShowWarnings(exc.Message)
                End Try

            Case tmiNewPosition.Name, tmiChangeQuantity.Name
                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                ' Both menu items set the quantity of a master-key closure. The dialog gets no
                ' start value.
                If item Is Nothing OrElse Not TypeOf item Is MClosureItem Then Exit Sub

                Try
                    Dim frmNumericInputBox As frmNumericInputBox
                    frmNumericInputBox = New frmNumericInputBox
                    frmNumericInputBox.Initialize(Properties.Resources.Matrix_EnterNumberOfNewKeys, Nothing)

                    If frmNumericInputBox.ShowDialog <> DialogResult.OK Then Exit Sub

                    DirectCast(item, MClosureItem).SetPositionQuantity(frmNumericInputBox.NumericValue)
                    ShowWarnings(Properties.Resources.GSPositionAdded)
                Catch ex As UserInformationException
                    ShowWarnings(ex.Message)
                End Try

            Case tmiDeletePosition.Name
                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                ' Only a master-key position row can be removed this way.
                If item Is Nothing OrElse Not TypeOf item Is MClosurePositionItem Then Exit Sub

                Try
                    DirectCast(item, MClosurePositionItem).Remove()
                Catch exc As Exception
                    ShowWarnings(exc.Message)
                End Try

            Case tmiInsertNewMasterkey.Name, tmiInsertNewMasterkeyNonPridarix.Name
                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem
                ' Any kind of item may be the anchor for the insert, and it decides where
                ' InsertNewMasterkey puts the new key.
                If item Is Nothing Then Exit Sub

                Dim designation As String
                Dim quantity As Integer
                Dim frmInputboxes As frm2InputBoxes

                frmInputboxes = New frm2InputBoxes
                frmInputboxes.Initialize(Properties.Resources.Matrix_EnterNumberOfNewPositionsAndDesignation, Nothing)

                'Wait Unti User selects a Value
                frmInputboxes.ShowDialog()
                ' As with adding, only Cancel ends the action.
                If frmInputboxes.DialogResult = DialogResult.Cancel Then Exit Sub

                designation = frmInputboxes.ValueText1
                quantity = frmInputboxes.ValueText2

                Try

                    item.InsertNewMasterkey(designation, quantity)
                Catch exc As Exception
                    ShowWarnings(exc.Message)
                End Try

            Case tmiDeleteMasterkey.Name, tmiDeleteMasterkeyNonPridarix.Name
                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                If item Is Nothing OrElse Not TypeOf item Is MClosureItem Then Exit Sub

                Try
                    ' Deleting a master key asks for confirmation the same way as deleting groups
                    ' and keys.
                    DirectCast(item, MClosureItem).Remove(AddressOf OnConformationRequired)
                Catch exc As Exception
                    ShowWarnings(exc.Message)
                End Try

            Case tmiNewOrderForGS.Name

                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                If item Is Nothing Then Exit Sub

                Dim schliessung As DsAuftrag.SchliessungenRow
                ' The closure row is taken from a master-key closure or from one of its positions.
                ' Any other item ends the action.
                If TypeOf item Is MClosureItem Then
                    schliessung = DirectCast(item, MClosureItem).SchliessungenRow
                ElseIf TypeOf item Is MClosurePositionItem Then
                    schliessung = DirectCast(item, MClosurePositionItem).SchliessungenRow
                Else
                    Exit Sub
                End If
                ' A one-entry list keyed by closure ID lets the helper's list overload build a
                ' reorder for this single closure.
                Dim reorderWithClosureList As New SortedList(Of Guid, DsAuftrag.SchliessungenRow)(1)
                reorderWithClosureList.Add(schliessung.ID, schliessung)
                _dataGridHelper.NewReorderWithClosure(reorderWithClosureList)

            Case tmiExpandAll.Name
                Dim closures As ClosureAccessCollection = DirectCast(dgvElectronicKeys.DataSource, ClosureAccessCollection)

                ' Each expand or collapse command runs only when its Can... check allows it on the
                ' bound collection.
                If closures Is Nothing OrElse Not closures.CanExpand Then Exit Sub

                closures.ExpandAll()

            Case tmiExpandGroups.Name
                Dim closures As ClosureAccessCollection = DirectCast(dgvElectronicKeys.DataSource, ClosureAccessCollection)

                If closures Is Nothing OrElse Not closures.CanExpandMClosureOrCollapseGroups Then Exit Sub

                closures.ExpandAllMClosureAndCollapseAllGroups()

            Case tmiCollapseAll.Name
                Dim closures As ClosureAccessCollection = DirectCast(dgvElectronicKeys.DataSource, ClosureAccessCollection)

                If closures Is Nothing OrElse Not closures.CanCollapse Then Exit Sub

                closures.CollapseAll()

            Case tmiAutoFill.Name
                Dim frm As New frmAutoFill
                ' InitAutoFill prepares the dialog before it is shown modally.
                InitAutoFill(frm)
                frm.ShowDialog()

            Case tmiNewExtensionForElectronicGroup.Name
                Dim item As ClosureAccessItemBase = Me.GetCurrentClosureAccessItem

                ' Master-key closures and their positions are excluded, so the request carries the
                ' EGroupRow of a group or electronic key.
                If item Is Nothing OrElse TypeOf item Is MClosureItem OrElse TypeOf item Is MClosurePositionItem Then Exit Sub
                Dim expansionMethodArguments As New NewLockingExtensionEventArgs(NewLockingExtensionEventArgs.Method.NewExtensionForElectronicGroup, item.EGroupRow)
                OnMethodInvokedNewLockingExtension(Me, expansionMethodArguments)

            Case tmiRed.Name, tmiGreen.Name, tmiBlue.Name, tmiYellow.Name, tmiOrange.Name, tmiPink.Name, tmiNoColor.Name
                ' contextAction tells the helper which colour to use, or "nocolor" to remove it.
                If Not _dataGridHelper Is Nothing Then _dataGridHelper.SetLineColor(CurrentDataGrid, contextAction)

            Case tmiFilterFromSelection.Name
                If CurrentDataGrid.SelectedRows.Count = 0 Then Exit Sub

                ' Joins the position numbers of the selected rows. For example, positions 3 and 7
                ' give "3, 7, ", Trim removes the trailing blank to give "3, 7,", and Trim(","c)
                ' leaves "3, 7". Every selected row must be bound to a DataRowView.
                Dim items As String = CurrentDataGrid.SelectedRows.Cast(Of DataGridViewRow)().Aggregate(String.Empty, Function(current, dgvr) current & DirectCast(DirectCast(dgvr.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow).AuftragsPositionNr & ", ")
                items = items.Trim().Trim(","c)

                ' The cell's pending edit goes into its row first: the filter's rebind committed the
                ' open editor against the rows being rebound, and the typed value was lost.
                EndEdit()
                CyriVikContext.CurrentPositionView.SetPositionNoFilter(items)

            Case tsbInsertBlank.Name, tmiAddBlank.Name, tmiAddBlankNonPridarix.Name, tsbAddSomeBlank.Name, tsbAddBlankEndOfList.Name

                ' In a reorder, blank rows are not added while the group-key grid is active: the
                ' view switches to the delivery items first, and only then does the helper handle
                ' the click.
                If OrderType = AuftragsArt.Reorder Then
                    If ReferenceEquals(_activeGrid, dgvGroupKeys) AndAlso _dataGridHelper IsNot Nothing Then
                        SwitchToDeliveryItemsView()
                    End If
                End If
                _dataGridHelper.HandleEvents(sender)
                ' Runs after the helper has handled the blank-row click.
                SetConfigurator()

            Case tmiCreateReturnAnnouncment.Name
                ' Return announcements and clone orders are built from _activeGrid, not from
                ' CurrentDataGrid.
                _dataGridHelper.CreateReturnAnnouncment(_activeGrid)

            Case tmiCreateCloneOrder.Name
                _dataGridHelper.CreateCloneOrder(_activeGrid)

            Case Else
                ' Any other item is passed to the helper only while the item grid or the group-key
                ' grid is active, and it is dropped for the tree.
                If ReferenceEquals(_activeGrid, dgvItems) OrElse ReferenceEquals(_activeGrid, dgvGroupKeys) Then
                    If Not _dataGridHelper Is Nothing _
                        Then _dataGridHelper.HandleEvents(sender)
                End If

        End Select

        ' Reached after every case that did not end early.
        ShowStatusBarText()

        If _dataGridHelper IsNot Nothing AndAlso CurrentDataGrid Is dgvItems Then
            ' Validates every position in the item grid after each click handled on it, not only
            ' the rows that were changed.
            _dataGridHelper.ValidateAllItemPositions(dgvItems)
        End If
    End Sub

#End Region

#End Region


End Class
