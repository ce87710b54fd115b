' Switches one view between three grids (delivery items, group keys and electronic keys), binds
' them to the current order and feeds the article configurator from the selected rows. It also
' builds the auto-fill column sets and copies a group-key value down from the row above. Most
' paths run through shared fields. _activeGrid names the grid in view, and SetConfigurator,
' EndEdit and InitAutoFill read it. _dataGridHelper is rebuilt by InitializeBindings, and its
' IsViewSwitching flag mutes OnCellValidated during a switch. _currentItemConfig caches one
' configurator per position row. InitializeBindings has to bind the electronic-key collection
' before ConfigureDataGridHelper reads it.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Localisation.Properties.Resources
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Extensions
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.Taldetra
Imports PRIDARIX.CyriVik.InformationManager.ClosureAccess
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common.Interfaces

Partial Public Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl
    Implements ITriggerChanges

#Region "Private Methods"

#Region "DataGridView Control"

    ''' <summary>
    ''' Brings one grid into view and moves the single SelectionChanged subscription to it. It then
    ''' sets the toolbar, the search bars and the configurator's item types for that grid. Passing
    ''' the grid that is already active only reassigns the Ctrl+N shortcut. Passing Nothing detaches
    ''' the old handler, leaves _activeGrid empty and skips the focus and toolbar block at the end.
    ''' </summary>
    Private Sub ActivateGrid(ByVal grid As DataGridView)

        ' Raised before any grid changes visibility or focus, because OnCellValidated leaves early
        ' while this flag is set. Validations fired by the switch itself therefore do not
        ' reconfigure the item.
        If Me._dataGridHelper IsNot Nothing Then Me._dataGridHelper.IsViewSwitching = True

        ' All four add commands lose their shortcut on every call. At most one of them then holds
        ' Ctrl+N, and the delivery-item and electronic-key grids end up with none of the four.
        Me.tmiAddBlank.ShortcutKeys = Windows.Forms.Keys.None
        Me.tmiAddBlankNonPridarix.ShortcutKeys = Windows.Forms.Keys.None
        Me.tmiAddGroupKey.ShortcutKeys = Windows.Forms.Keys.None
        Me.tmiAddGroupKeyNonPridarix.ShortcutKeys = Windows.Forms.Keys.None

        ' Only the group-key grid gets Ctrl+N. A ClxNonPridarix system gives it to the
        ' non-PRIDARIX variant of the command and any other system gives it to the plain one.
        If grid IsNot Nothing AndAlso grid Is Me.dgvGroupKeys Then
            If Me.SystemType = AnlagenTyp.ClxNonPridarix Then
                Me.tmiAddGroupKeyNonPridarix.ShortcutKeys = Windows.Forms.Keys.N Or Windows.Forms.Keys.Control
            Else
                Me.tmiAddGroupKey.ShortcutKeys = Windows.Forms.Keys.N Or Windows.Forms.Keys.Control
            End If
        End If

        ' For the grid already in view, the flag has to be cleared before leaving. Otherwise
        ' OnCellValidated would stay muted.
        If (Object.ReferenceEquals(Me._activeGrid, grid)) Then

            If Me._dataGridHelper IsNot Nothing Then Me._dataGridHelper.IsViewSwitching = False

            Exit Sub
        End If

        ' The delivery items end their pending edit before another grid becomes the active one: Save
        ' and Close order end only the active grid's, and a value typed there stayed unsaved.
        If Me._activeGrid Is Me.dgvItems Then EndEdit()

        ' Copied positions are dropped each time the active grid really changes.
        CyriVikContext.CopiedPositions = Nothing

        ' Only the outgoing grid loses the handler. Any active grid other than the group keys and
        ' electronic keys is treated as dgvItems.
        If Me._activeGrid IsNot Nothing Then
            If Object.ReferenceEquals(Me._activeGrid, Me.dgvGroupKeys) Then
                RemoveHandler Me.dgvGroupKeys.SelectionChanged, AddressOf Me.OnDataGridSelectionChanged
            ElseIf Me._activeGrid Is Me.dgvElectronicKeys Then
                RemoveHandler Me.dgvElectronicKeys.SelectionChanged, AddressOf Me.OnDataGridSelectionChanged
            Else
                RemoveHandler Me.dgvItems.SelectionChanged, AddressOf Me.OnDataGridSelectionChanged
            End If
        End If

        ' Set before the branches below call OnDataGridSelectionChanged, so that call already runs
        ' with the new grid active.
        Me._activeGrid = grid

        If grid IsNot Nothing Then
            If Object.ReferenceEquals(grid, Me.dgvGroupKeys) Then
                AddHandler Me.dgvGroupKeys.SelectionChanged, AddressOf Me.OnDataGridSelectionChanged
                ' The closure types a group key may take (the group-key kinds of the Closures view), by
                ' the IDs the cell shows, and an empty entry for no type.
                Me._closureTypeDictionary = New Dictionary(Of String, String) From {{String.Empty, String.Empty}}
                ' Filters the closure types on the usage column equal to the numeric value of GS.
                ' Rows are keyed by ID, so a repeated ID yields a single entry.
                For Each closureType As DsAuftrag.SchliessungsArtRow In DsOrder.SchliessungsArt.Select(DsOrder.SchliessungsArt.VerwendungColumn.ColumnName & " = " & CStr(SchliessungsArtVerwendung.GS))
                    Me._closureTypeDictionary(closureType.ID) = closureType.ID
                Next
                ' The combo column's items are rebuilt on every switch to the group keys, with the
                ' empty entry first, so they follow the current closure-type table.
                Me.colGK_SchliessungsartID.Items.Clear()
                Me.colGK_SchliessungsartID.Items.AddRange(Me._closureTypeDictionary.Keys.ToArray())
                Me.dgvItems.Visible = False
                Me.dgvGroupKeys.Visible = True
                Me.dgvElectronicKeys.Visible = False
                Me.tsbShowDeliveryItems.Checked = False
                Me.tsbShowGroupKeys.Checked = True
                Me.tsbShowElectronicKeys.Checked = False
                Me.tsbSearchReplace.Enabled = False

                ' The broker calls are skipped until the filter brokers are ready. For group keys
                ' the position search bar stays visible but disabled, and the key search bar is
                ' hidden.
                If Me.IsFilterBrokerReady Then
                    Me.PositionFilterBroker.EnableSearchBar(False)
                    Me.PositionFilterBroker.ShowSearchBar(True)

                    Me.KeyFilterBroker.EnableSearchBar(False)
                    Me.KeyFilterBroker.ShowSearchBar(False)
                End If

                ' SupressEvents wraps the two assignments so the control raises no events between
                ' them. Group keys allow only the GroupKey item type.
                Me.ctlConfigTotal.SupressEvents = True
                Me.ctlConfigTotal.SelectedItemTypes = Catalog.ItemType.GroupKey
                Me.ctlConfigTotal.AllowedItemTypes = Catalog.ItemType.GroupKey
                Me.ctlConfigTotal.SupressEvents = False

                ' Attaching the handler does not raise SelectionChanged for the current selection,
                ' so the handler is called directly. The configurator then follows the read-only
                ' state.
                Me.OnDataGridSelectionChanged(Me, EventArgs.Empty)
                Me.ChangeEnableStateForAricleConfigurator(Not Me._isReadOnly)
            ElseIf grid Is Me.dgvElectronicKeys Then
                AddHandler Me.dgvElectronicKeys.SelectionChanged, AddressOf Me.OnDataGridSelectionChanged
                Me.dgvItems.Visible = False
                Me.dgvGroupKeys.Visible = False
                Me.dgvElectronicKeys.Visible = True
                Me.tsbShowDeliveryItems.Checked = False
                Me.tsbShowGroupKeys.Checked = False
                Me.tsbShowElectronicKeys.Checked = True
                Me.tsbSearchReplace.Enabled = False

                ' The collection bound in InitializeBindings is redrawn when its grid is shown.
                ' The cast requires that DataSource to be a ClosureAccessCollection.
                DirectCast(Me.dgvElectronicKeys.DataSource, ClosureAccessCollection).RefreshDisplay()

                ' In the electronic-key grid only the key filter's search bar is shown and
                ' enabled.
                If Me.IsFilterBrokerReady Then
                    Me.PositionFilterBroker.EnableSearchBar(False)
                    Me.PositionFilterBroker.ShowSearchBar(False)
                    Me.KeyFilterBroker.EnableSearchBar(True)
                    Me.KeyFilterBroker.ShowSearchBar(True)
                End If

                ' The electronic keys use the same GroupKey-only item types as the group keys.
                Me.ctlConfigTotal.SupressEvents = True
                Me.ctlConfigTotal.SelectedItemTypes = Catalog.ItemType.GroupKey
                Me.ctlConfigTotal.AllowedItemTypes = Catalog.ItemType.GroupKey
                Me.ctlConfigTotal.SupressEvents = False

                Me.OnDataGridSelectionChanged(Me, EventArgs.Empty)
                Me.ChangeEnableStateForAricleConfigurator(Not Me._isReadOnly)
            Else
                AddHandler Me.dgvItems.SelectionChanged, AddressOf Me.OnDataGridSelectionChanged

                Me.dgvItems.Visible = True
                Me.dgvGroupKeys.Visible = False
                Me.dgvElectronicKeys.Visible = False
                Me.tsbShowDeliveryItems.Checked = True
                Me.tsbShowGroupKeys.Checked = False
                Me.tsbShowElectronicKeys.Checked = False
                ' Search and replace is enabled only for the delivery items.
                Me.tsbSearchReplace.Enabled = True

                If Me.IsFilterBrokerReady Then
                    Me.PositionFilterBroker.EnableSearchBar(True)
                    Me.PositionFilterBroker.ShowSearchBar(True)
                    Me.KeyFilterBroker.EnableSearchBar(False)
                    Me.KeyFilterBroker.ShowSearchBar(False)
                End If

                ' Delivery items start with Article selected but allow every item type.
                Me.ctlConfigTotal.SupressEvents = True
                Me.ctlConfigTotal.SelectedItemTypes = Catalog.ItemType.Article
                Me.ctlConfigTotal.AllowedItemTypes = Catalog.ItemType.All
                Me.ctlConfigTotal.SupressEvents = False

                Me.OnDataGridSelectionChanged(Me, EventArgs.Empty)
                Me.ChangeEnableStateForAricleConfigurator(Not Me._isReadOnly)
            End If
        End If

        ' Runs only when a grid is in view. The block focuses that grid and resets the
        ' order-dependent toolbar buttons.
        If Me._activeGrid IsNot Nothing Then
            Me._activeGrid.Focus()

            ' ShowElectronicLayer is the inverse of this button, so every switch shows the
            ' electronic layer exactly when the current order is electronic.
            Me.tsbHideElecronic.Checked = Not CyriVikContext.IsCurrentOrderElectronic

            ' The e-cylinder filter appears only for electronic orders and is unchecked again on
            ' each switch.
            Me.tsbFilterECylinder.Visible = CyriVikContext.IsCurrentOrderElectronic

            Me.tsbFilterECylinder.Checked = False
            ' The MZ closures filter is hidden only for NonPridarix systems.
            Me.tsbFilterMZClosures.Visible = Not (Me.SystemType = AnlagenTyp.NonPridarix)

            Me.tsbShowCylinderGroups.Visible = CyriVikContext.HasCurrentOrderCylindergroups

            ' Special items show for any system type other than NonPridarix, and also for
            ' electronic orders on a Pridarix basic system.
            Dim showSpecial As Boolean = (CyriVikContext.IsCurrentOrderElectronic AndAlso SystemType.IsPridarixBasic) OrElse (Not Me.SystemType = AnlagenTyp.NonPridarix)
            Me.tslSpecial.Visible = showSpecial
            Me.tssSpecial.Visible = showSpecial

        End If

        ' The flag is cleared before the command visibility is refreshed for the grid now in view.
        If Me._dataGridHelper IsNot Nothing Then Me._dataGridHelper.IsViewSwitching = False
        Me.RefreshButtons_Visibility()
    End Sub

    ''' <summary>
    ''' An event handler that redraws the active grid. The electronic keys are redrawn through their
    ''' tree collection. The other grids are repainted, and the helper revalidates every position in
    ''' them.
    ''' </summary>
    Private Sub InvalidateActiveGrid(ByVal s As Object, ByVal e As EventArgs)
        If Me._activeGrid IsNot Nothing Then
            If Me._activeGrid Is Me.dgvElectronicKeys Then
                DirectCast(Me.dgvElectronicKeys.DataSource, ITreeViewHandlerCollection).RefreshDisplay()
            Else
                Me._activeGrid.Invalidate()
                If Me._dataGridHelper IsNot Nothing Then
                    Me._dataGridHelper.ValidateAllItemPositions(Me._activeGrid)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for grid data errors. It reports the rejected change and cancels the edit so
    ''' the cell goes back to its stored value. ThrowException is set to False so the grid does not
    ''' throw the error. The sender must be a DataGridView.
    ''' </summary>
    Private Shared Sub OnDataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
        Common.ExceptionHandler.ShowInformation(Validation_DataError_RejectChanges, "", Nothing, MessageBoxButtons.OK, "")
        DirectCast(sender, DataGridView).CancelEdit()
        e.Cancel = False
        e.ThrowException = False
    End Sub
#End Region

    ''' <summary>
    ''' Without a current order header the previous display mode stays. Serie and Nachbestellung map
    ''' to their own modes, and every other order type shows as Schliessplan.
    ''' </summary>
    Private Sub SetDisplayMode()
        If CyriVikContext.CurrentAuftragsKopfRow Is Nothing Then Exit Sub
        If Me.OrderType = AuftragsArt.Serie Then
            Me._displayMode = DisplayMode.Serie
        ElseIf Me.OrderType = AuftragsArt.Nachbestellung Then
            Me._displayMode = DisplayMode.Nachbestellung
        Else
            Me._displayMode = DisplayMode.Schliessplan
        End If
    End Sub


    ' Beim Wechsel einer Order oder eines Items muss die Anlage neu gesetzt werden.
    Private Sub UpdateInstallationControl()
        ' The installation panel is hidden when the binding source is missing or has no current
        ' row, and whenever the stock option is selected.
        If BsCurInstallation?.Current Is Nothing _
            OrElse Me._ctlConfigTotal.rbStock.Checked Then
            Me.ctlInstallation.Visible = False
            Exit Sub
        End If

        ' With no current item the order's installation is used, and without an order or
        ' installation the panel is hidden. Initialize also passes the order's CliqGo flag.
        If Me.CurrentItem Is Nothing Then
            If Not Me._curOrder Is Nothing _
                AndAlso Not Me._curOrder.Anlage Is Nothing Then
                ' Initialize runs only when the panel holds a different installation object, so
                ' reselecting the same one does not rebuild it.
                If Me.ctlInstallation.AnlagenKopf IsNot Me._curOrder.Anlage Then
                    Me.ctlInstallation.Initialize(Me._curOrder.Anlage, (Not Me._curOrder Is Nothing AndAlso Me._curOrder.CliqGo))
                End If
            Else
                Me.ctlInstallation.Visible = False
            End If
        Else
            If Not Me.ctlInstallation.AnlagenKopf Is Me.CurrentItemInstallation Then
                Me.ctlInstallation.Initialize(Me.CurrentItemInstallation, (Not Me._curOrder Is Nothing AndAlso Me._curOrder.CliqGo))
            End If
        End If

        ' The last word on visibility. The panel shows if the current item has an installation, or
        ' if the installation table holds exactly one row. Example: no current item and one
        ' installation row gives a visible panel.
        Me.ctlInstallation.Visible = (Not Me.CurrentItemInstallation Is Nothing) OrElse (CType(Me.BsCurInstallation.DataSource, DsAuftrag.AnlagenKopfDataTable).Count = 1)
    End Sub

    ''' <summary>
    ''' Shows either the object configurator (rbMks) or the hierarchy configurator and loads it with
    ''' the current item's configurator and the selected rows of the active grid.
    ''' _isSettingConfigurator stops nested calls. The Finally block clears it on every exit,
    ''' including the early Exit Sub.
    ''' </summary>
    Private Sub SetConfigurator()
        If Me._isSettingConfigurator Then
            Exit Sub
        End If
        Try
            Me._isSettingConfigurator = True
            Me.ctlConfiguratorHierarchy.Visible = Not Me._ctlConfigTotal.rbMks.Checked
            Me.ctlConfiguratorObject.Visible = Me._ctlConfigTotal.rbMks.Checked

            Dim selectedRows As DataGridViewSelectedRowCollection
            Dim selectedRowList As List(Of DsAuftrag.PositionenRow)
            If Me._ctlConfigTotal.rbMks.Checked Then
                Dim tmpConfigurator As PRIDARIX.CyriVik.InformationManager.ArticleConfigurator = Me.CurrentItemConfig
                If tmpConfigurator IsNot Nothing AndAlso Not tmpConfigurator.TaldetraItem Is Nothing Then
                    ' The item's own Taldetra type is OR-ed as a flag into the selected item
                    ' types. It is written back to ctlConfigTotal with events suppressed, so the
                    ' selector shows it too.
                    Me.ctlConfiguratorObject.ArticleType = Me.ctlConfigTotal.SelectedItemTypes Or tmpConfigurator.TaldetraItem.Type
                    Me.ctlConfigTotal.SupressEvents = True
                    Me.ctlConfigTotal.SelectedItemTypes = Me.ctlConfigTotal.SelectedItemTypes Or tmpConfigurator.TaldetraItem.Type
                    Me.ctlConfigTotal.SupressEvents = False
                Else
                    Me.ctlConfiguratorObject.ArticleType = Me.ctlConfigTotal.SelectedItemTypes
                End If

                Me._configControl = Me.ctlConfiguratorObject
            Else
                Me._configControl = Me.ctlConfiguratorHierarchy
            End If

            ' Enabled only for an editable view with a current item. Electronic group rows below
            ' can disable it again.
            Me.ChangeEnableStateForAricleConfigurator(Not Me._isReadOnly AndAlso Me.CurrentItem IsNot Nothing)

            Me.UpdateInstallationControl()

            ' With no current item the configurator is cleared and nothing else is loaded.
            If Me.CurrentItem Is Nothing Then
                Me._configControl.Clear()
                Exit Sub
            End If

            Me._configControl.Configurator = Me.CurrentItemConfig
            Me._configControl.MessageLabel = Me.LblViewTitle
            Me._configControl.ArticleDs = CyriVikContext.Articles
            Me._configControl.Installation = Me.CurrentItemInstallation

            ' Reads the selection of _activeGrid, so an active grid must already be set by
            ' ActivateGrid.
            selectedRows = Me._activeGrid.SelectedRows
            selectedRowList = New List(Of DsAuftrag.PositionenRow)

            ' Electronic-key rows are mapped to position rows through the tree collection, and
            ' tree rows without a position are left out. Selecting any EGroupItem disables the
            ' configurator.
            If Me._activeGrid Is Me.dgvElectronicKeys Then
                Dim nv As ITreeViewHandlerCollection = DirectCast(Me.dgvElectronicKeys.DataSource, ITreeViewHandlerCollection)

                selectedRowList.AddRange(From r As DataGridViewRow In selectedRows.Cast(Of DataGridViewRow)
                                         Where nv.GetDataItem(r.Index) IsNot Nothing
                                         Select pos = nv.GetDataItem(r.Index)
                                         Where pos IsNot Nothing)

                For Each row As DataGridViewRow In Me.dgvElectronicKeys.SelectedRows
                    If TypeOf DirectCast(Me.dgvElectronicKeys.GetDataHandler(row.Index), ClosureAccessItemBase) Is EGroupItem Then
                        Me.ChangeEnableStateForAricleConfigurator(False)
                    End If
                Next

            Else

                ' In the other two grids each selected row is backed by a DataRowView whose row is
                ' a PositionenRow.
                selectedRowList.AddRange(From r As DataGridViewRow In selectedRows.Cast(Of DataGridViewRow)
                                         Select DirectCast(DirectCast(r.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow))


            End If

            ' Items are set before Initialize, which loads the configurator from them.
            Me._configControl.Items = selectedRowList.ToArray
            Me._configControl.Initialize()

        Finally
            Me._isSettingConfigurator = False
        End Try
    End Sub


    ''' <summary>
    ''' Starts from the BU selected in the view. A row that already has an article string or an
    ''' installation ID keeps its own ArtikelBU, parsed back into the enum from its text. Example:
    ''' an empty article string with a null installation ID returns GetSelectedBu's value.
    ''' </summary>
    Private Function GetBuForItem(ByVal posRow As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.PositionenRow) As ArtikelBu

        Dim bu As ArtikelBu = Me.GetSelectedBu()
        If posRow.ArtikelString <> String.Empty OrElse Not posRow.IsAnlagenKopfIdNull Then
            bu = DirectCast([Enum].Parse(GetType(ArtikelBu), posRow.ArtikelBU.ToString), ArtikelBu)
        End If
        Return bu
    End Function

    ''' <summary>
    ''' Returns the cached configurator for a position row, or creates and caches one. A cached one
    ''' has its article ID, installation and BU refreshed and its attribute compliance test run
    ''' again. The event handlers are attached only when a configurator is created, so a reused one
    ''' is not subscribed twice. A null row returns Nothing.
    ''' </summary>
    Private Function GetConfigForItem(ByVal posRow As DsAuftrag.PositionenRow) As ArticleConfigurator
        If posRow Is Nothing Then
            Return Nothing
        End If

        Dim configurator As ArticleConfigurator
        ' if the configurator does not exist, create it

        If posRow IsNot Nothing AndAlso Me._currentItemConfig.ContainsKey(posRow) Then
            configurator = Me._currentItemConfig(posRow)
            configurator.ArticleId = posRow.ArtikelNr
            configurator.InstallationId = Me.CurrentItemInstallation?.ID
            configurator.ArticleBU = Me.GetBuForItem(posRow)
            configurator.PerformAttributeComplianceTest()
        Else
            configurator = New ArticleConfigurator(posRow, Me.GetBuForItem(posRow), CyriVikContext.Articles)
            AddHandler configurator.ArticleConfigurationPersisted, AddressOf Me._configurator_ChangedStateChanged
            AddHandler configurator.ConformationRequired, AddressOf Me.OnConformationRequired
            If Me._currentItemConfig.ContainsKey(posRow) Then
                Me._currentItemConfig(posRow) = configurator
            Else
                Me._currentItemConfig.Add(posRow, configurator)
            End If
        End If
        Return Me._currentItemConfig(posRow)
    End Function


    ''' <summary>
    ''' Runs for all three grids. It leaves early while initialising, during a view switch, without
    ''' a current item, or when that item is not valid.
    ''' </summary>
    Private Sub OnCellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItems.CellValidated, dgvGroupKeys.CellValidated, dgvElectronicKeys.CellValidated
        If Me._initializing OrElse Me.CurrentItem Is Nothing OrElse Me._dataGridHelper.IsViewSwitching OrElse Not Me.CurrentItem.IsValid() Then
            Exit Sub
        End If

        ' An edit in the installation column always reconfigures. An edit in an article column
        ' reconfigures only when the row's article string no longer matches the configurator's
        ' ConfigString, so an unchanged value costs nothing.
        If Me.AnlNrColumn = e.ColumnIndex OrElse (Me.ArticleColumns.Contains(e.ColumnIndex) AndAlso Me.CurrentItem.ArtikelString <> Me.CurrentItemConfig.ConfigString) Then
            Me.CurrentItemConfig.Configure()
            Me.SetConfigurator()
        End If
    End Sub

    ''' <summary>
    ''' The stock option always gives Lagerartikel. Without order data the result is None. Otherwise
    ''' the BU follows the profile of the current installation and the header's manufacturer.
    ''' </summary>
    Private Function GetSelectedBu() As ArtikelBu
        If Me._ctlConfigTotal.rbStock.Checked Then
            Return ArtikelBu.Lagerartikel
        ElseIf Me.DsOrder Is Nothing Then
            Return ArtikelBu.None
        Else
            Return PRIDARIX.CyriVik.InformationManager.OrderManager.GetArticleBuByProfile(Me.CurrentItemInstallation, Me.DsOrder.Kopf.Hersteller(False))
        End If
    End Function

    ''' <summary>
    ''' Commits the grid's cell edit first, so the value reaches the bound row, and then ends the
    ''' current edit on the binding manager for the same source and member. A DataGridTreeView's
    ''' DataSource is cast to Object to look up its manager.
    ''' </summary>
    Private Sub EndEdit()
        If Me._activeGrid IsNot Nothing Then
            Dim bm As BindingManagerBase
            If TypeOf Me._activeGrid Is DataGridTreeView Then
                bm = Me.BindingContext(DirectCast(CType(Me._activeGrid, DataGridTreeView).DataSource, Object), Me._activeGrid.DataMember)
            Else
                bm = Me.BindingContext(Me._activeGrid.DataSource, Me._activeGrid.DataMember)
            End If
            Me._activeGrid.EndEdit()
            If bm IsNot Nothing Then bm.EndCurrentEdit()
        End If
    End Sub


    ''' <summary>
    ''' Binds the three grids to the current order: the delivery items to the context's filtered
    ''' position view, the group keys to the order's group-key positions and the electronic keys
    ''' to a closure tree, which the key filter works on. The grid helper is set up anew.
    ''' </summary>
    Private Sub InitializeBindings()
        ' The old helper is unsubscribed and disposed before ConfigureDataGridHelper creates a new
        ' one, so its events are not handled twice.
        If Me._dataGridHelper IsNot Nothing Then
            RemoveHandler Me._dataGridHelper.ConformationRequired, AddressOf Me.OnConformationRequired
            RemoveHandler Me._dataGridHelper.MatrixNotification, AddressOf Me.OnMatrixNotification
            RemoveHandler Me._dataGridHelper.InstallationListUpdateRequired, AddressOf Me.OnInstallationListUpdateRequired
            RemoveHandler Me._dataGridHelper.ChangeCellColor, AddressOf Me.HandleChangeCellColor
            RemoveHandler Me._dataGridHelper.ValidateAllItemPositionsCompleted, AddressOf Me.OnValidateAllItemPositionsCompleted
            Me._dataGridHelper.Dispose()
        End If
        ' The stored values of the delivery items and group keys by their columns (the view and the grid
        ' helper fill the others), as the position list binds them.
        Me.dgvItems.AutoGenerateColumns = False
        Me.dgvGroupKeys.AutoGenerateColumns = False
        Me.colDI_ID.DataPropertyName = DsOrder.Positionen.IDColumn.ColumnName
        Me.colDI_AuftragsPositionenNr.DataPropertyName = DsOrder.Positionen.AuftragsPositionNrColumn.ColumnName
        Me.colDI_Kommission.DataPropertyName = DsOrder.Positionen.KommissionColumn.ColumnName
        Me.colDI_Bezeichnung1.DataPropertyName = DsOrder.Positionen.Bezeichnung1Column.ColumnName
        Me.colDI_Bezeichnung2.DataPropertyName = DsOrder.Positionen.Bezeichnung2Column.ColumnName
        Me.colDI_AnlagenKopfId.DataPropertyName = DsOrder.Positionen.AnlagenKopfIdColumn.ColumnName
        Me.colDI_Serienprofil.DataPropertyName = DsOrder.Positionen.SerienprofilColumn.ColumnName
        Me.colDI_AnzZylinder.DataPropertyName = DsOrder.Positionen.AnzahlZColumn.ColumnName
        Me.colDI_AnzSchluessel.DataPropertyName = DsOrder.Positionen.AnzahlSColumn.ColumnName
        Me.colDI_SobezZ.DataPropertyName = DsOrder.Positionen.SobezZColumn.ColumnName
        Me.colDI_SobezS.DataPropertyName = DsOrder.Positionen.SobezSColumn.ColumnName
        Me.colDI_AK.DataPropertyName = DsOrder.Positionen.AuftragskennzeichenIDColumn.ColumnName
        Me.colGK_ID.DataPropertyName = DsOrder.Positionen.IDColumn.ColumnName
        Me.colGK_AnlagenKopfId.DataPropertyName = DsOrder.Positionen.AnlagenKopfIdColumn.ColumnName
        Me.colGK_AnzSchluessel.DataPropertyName = DsOrder.Positionen.AnzahlSColumn.ColumnName
        ' Group-key positions are taken from GetGroupKeyPositionen with Nothing as its argument.
        Me.dgvItems.DataSource = CyriVikContext.CurrentPositionView.CurrentView
        Me.dgvGroupKeys.DataSource = DsOrder.Positionen.GetGroupKeyPositionen(Nothing)
        ' The order's closures as the key tree lists them (a new empty collection lost every key and group
        ' of the order whenever the bindings were rebuilt, and an opened order showed none).
        Dim closures As ClosureAccessCollection = PRIDARIX.CyriVik.InformationManager.OrderManager.GetAllClosures(DsOrder, Me.ShowElectronicLayer, CyriVikContext.Articles)
        ' The current key filter is applied before the collection is bound.
        closures.Filter = CyriVikContext.CurrentKeyFilter
        Me.dgvElectronicKeys.DataSource = closures
        ' The key filter works on the same collection the grid shows.
        Me.KeyCollectionHandler = closures
        ' Called last, because it reads dgvElectronicKeys.DataSource to pass the electronic-layer
        ' setting on.
        ConfigureDataGridHelper()
    End Sub

    ''' <summary>
    ''' Shows the commands of the grid in view (delivery items, group keys, electronic keys), the
    ''' electronic ones only while the electronic layer is shown, and each command in its
    ''' non-PRIDARIX form for ClxNonPridarix systems, as ActivateGrid gives the shortcuts.
    ''' RefreshButtons_Availability enables them.
    ''' </summary>
    Private Sub RefreshButtons_Visibility()
        Dim nonPridarix As Boolean = Me.SystemType = AnlagenTyp.ClxNonPridarix
        Dim eKeys As Boolean = Me.InEKeyView AndAlso Me.ShowElectronicLayer
        For Each item As ToolStripItem In {tsbInsertBlank, tsbInsertSomeBlank, tsbAddSomeBlank, tsbMoveUp, tsbMoveDown, tsbAssociateWithSiKa, tsbCopySika,
                                           tmiMoveUpAndDownSeparator, tmiMoveUp, tmiMoveDown, tmiAssociateWithSiKa, tmiCopySika, tmiAddBlankNextSPos,
                                           tmiAddBlankNextSPosCopyFunctions, tmiCopySameSPos, tmiSetSPosToNextFree, tmiRenumberSposSeparator, tmiRenumberSPos,
                                           tmiNewStartSPos, tmiRenumberOrgNr, tmiSplitPosition, tmiDuplicateSet, tmiCylinderGroupSeparator,
                                           tmiCylinderGroupFromSelection, tmiCylinderGroupNew, tmiCylinderGroupNewPositions, tmiCylinderGroupDeleteGroup,
                                           tmiCylinderGroupIntegrateIntoGroup, tmiShowMarkingsInGroup}
            ' Position-editing and cylinder-group commands exist only in the cylinder view.
            item.Visible = Me.InCylinderView
        Next
        For Each item As ToolStripItem In {tmiAddNewGroup, tmiAddMultipleGroups, tmiAddNewGroupSeparator, tmiAddNewKey, tmiAddMultipleNewKeys,
                                           tmiAddNewKeySeparator, tmiDeleteGroup, tmiDeleteKey, tmiRenumberGroups, tmiExpandGroups,
                                           tmiAddNewElectronicKeyForExistingClosure, tmiNewExtensionForElectronicGroup}
            ' Group and key commands for electronic keys need both the e-key view and the
            ' electronic layer shown.
            item.Visible = eKeys
        Next
        For Each item As ToolStripItem In {tmiAddNewMasterkey, tmiNewOrderForGSSeparator, tmiNewOrderForGS, sepExpandCollapse, tmiExpandAll,
                                           tmiCollapseAll, tmiDeletePosition}
            ' Masterkey, expand/collapse and delete-position commands belong to the e-key view,
            ' with or without the electronic layer.
            item.Visible = Me.InEKeyView
        Next
        ' Each pair shows at most one member. Example: a ClxNonPridarix system in the cylinder
        ' view shows tmiAddBlankNonPridarix and hides tmiAddBlank. The group-key pairs are visible
        ' in any view other than the cylinder view.
        tmiAddBlank.Visible = Me.InCylinderView AndAlso Not nonPridarix
        tmiAddBlankNonPridarix.Visible = Me.InCylinderView AndAlso nonPridarix
        tmiCopyNextSPos.Visible = Me.InCylinderView AndAlso Not nonPridarix
        tmiCopyNextSPosNonPridarix.Visible = Me.InCylinderView AndAlso nonPridarix
        tmiAddGroupKey.Visible = Not Me.InCylinderView AndAlso Not nonPridarix
        tmiAddGroupKeyNonPridarix.Visible = Not Me.InCylinderView AndAlso nonPridarix
        tmiAddMultipleMasterkeys.Visible = Not Me.InCylinderView AndAlso Not nonPridarix
        tmiAddMultipleGroupKeysNonPridarix.Visible = Not Me.InCylinderView AndAlso nonPridarix
        tmiInsertNewMasterkey.Visible = Me.InEKeyView AndAlso Not nonPridarix
        tmiInsertNewMasterkeyNonPridarix.Visible = Me.InEKeyView AndAlso nonPridarix
        tmiDeleteMasterkey.Visible = Me.InEKeyView AndAlso Not nonPridarix
        tmiDeleteMasterkeyNonPridarix.Visible = Me.InEKeyView AndAlso nonPridarix
    End Sub

    ''' <summary>
    ''' Creates the helper on the delivery-item grid with the current electronic-layer setting and
    ''' subscribes to its events. It also shows the electronic columns and tree only while that
    ''' layer is shown.
    ''' </summary>
    Private Sub ConfigureDataGridHelper()

        Dim isEkSystem As Boolean = Me.ShowElectronicLayer


        Me._dataGridHelper = New PositionenDataGridViewHelper(Me, Me.dgvItems, CyriVikControlBase.InfoManager, isEkSystem, Me.NewOrderDelegate)
        AddHandler Me._dataGridHelper.ConformationRequired, AddressOf Me.OnConformationRequired
        AddHandler Me._dataGridHelper.MatrixNotification, AddressOf Me.OnMatrixNotification
        AddHandler Me._dataGridHelper.InstallationListUpdateRequired, AddressOf Me.OnInstallationListUpdateRequired
        AddHandler Me._dataGridHelper.ChangeCellColor, AddressOf Me.HandleChangeCellColor
        AddHandler Me._dataGridHelper.ValidateAllItemPositionsCompleted, AddressOf Me.OnValidateAllItemPositionsCompleted


        RefreshDataGridViewHelper()
        Me.colEK_EGroupTree.Visible = isEkSystem
        Me.colEK_EClosureTree.Visible = isEkSystem
        Me.colDI_PlusCliqMarking.Visible = isEkSystem

        ' Until InitializeBindings has bound the collection there is nothing to pass the setting
        ' to.
        If Me.dgvElectronicKeys.DataSource IsNot Nothing Then
            DirectCast(Me.dgvElectronicKeys.DataSource, ClosureAccessCollection).ShowElectronicLayer = isEkSystem
        End If


    End Sub


    ''' <summary>
    ''' Passes the electronic setting and the column indices to the helper. The width argument is
    ''' scaled by UIScaling and rounded to an integer. Two of the indices come from fields rather
    ''' than from designer columns.
    ''' </summary>
    Private Sub RefreshDataGridViewHelper()
        If Me._dataGridHelper IsNot Nothing Then
            Me._dataGridHelper.IsElectronic = Me.ShowElectronicLayer
        End If
        Me._dataGridHelper.InitializeColumns(Convert.ToInt32(441.0F * Me.UIScaling), Me.colDI_ArtikelNr.Index, Me.colDI_Oberflaeche.Index, Me.colDI_LaengeA.Index, Me.colDI_LaengeB.Index, Me.colDI_SPos.Index, Me._dgvItemsIndexSnrOrCliqMarking, Me.colDI_AnlagenKopfId.Index, Me.colDI_AnzZylinder.Index, Me.colDI_AnzSchluessel.Index, Me.colDI_AuftragsPositionenNr.Index, Me.colDI_Bezeichnung1.Index, Me.colDI_Bezeichnung2.Index, Me.colDI_ESchliessung.Index, Me.colDI_OrgNr.Index, Me._dgvItemsIndexSobezZ, Me.colDI_SobezS.Index, Me.colDI_PlusCliqMarking.Index, Me.colDI_Serienprofil.Index, Me.colDI_ComplaintReason.Index, Me.colDI_LieferKlammer.Index, Me.colDI_AK.Index, Me.colDI_Kommission.Index, Me.colDI_OrderNo.Index, Me.colDI_Lieferdatum.Index, Me.colDI_Origin.Index)

    End Sub


    ''' <summary>
    ''' The configuration and catalogue groups are always enabled or disabled together.
    ''' </summary>
    Private Sub ChangeEnableStateForAricleConfigurator(ByVal isEnabled As Boolean)
        Me.gbArticleConfiguration.Enabled = isEnabled
        Me.gbCatalogue.Enabled = isEnabled
    End Sub
#End Region

#Region "Private Properties"
    ''' <summary>
    ''' Derived from the hide button, so unchecking it shows the electronic layer.
    ''' </summary>
    Private ReadOnly Property ShowElectronicLayer As Boolean
        Get
            Return Not Me.tsbHideElecronic.Checked
        End Get
    End Property

    ''' <summary>
    ''' Assigning a different binding source disposes the previous one. Assigning the same one again
    ''' keeps it undisposed.
    ''' </summary>
    Private Property BsCurInstallation As BindingSource
        Get
            Return Me._bsCurInstallation
        End Get
        Set(ByVal value As BindingSource)
            If Me._bsCurInstallation Is Nothing OrElse Not Me._bsCurInstallation.Equals(value) Then
                If Me._bsCurInstallation IsNot Nothing Then
                    Me._bsCurInstallation.Dispose()
                End If
                Me._bsCurInstallation = value
            End If
        End Set
    End Property

#End Region

#Region "AutoFill"

    ''' <summary>
    ''' Builds the auto-fill column set for the grid in view. Delivery items write through the
    ''' helper's SetCellValue, except the marking and closure number, which go through
    ''' SetSchliessungsNr. Electronic keys add a per-cell check and a validator. Their custom data
    ''' is the tree item under the right-clicked row, and stays Nothing when no row was
    ''' right-clicked (index -1).
    ''' </summary>
    Private Sub InitAutoFill(ByVal autFillDlg As frmAutoFill)

        Dim autoFillCols As New AutoFillColumnCollection

        Dim currentCustomData As Object = Nothing

        If Me.CurrentDataGrid Is Me.dgvItems Then

            autoFillCols.AddRange(New AutoFillSetCellValueDelegate(AddressOf Me._dataGridHelper.SetCellValue),
                                  Me.colDI_AnzSchluessel, Me.colDI_AnzZylinder, Me.colDI_ArtikelNr, Me.colDI_Bezeichnung1, Me.colDI_Bezeichnung2)
            autoFillCols.Add(Me.colDI_CliqMarking, AddressOf Me._dataGridHelper.SetSchliessungsNr)
            autoFillCols.Add(Me.colDI_SchliessungsNr, AddressOf Me._dataGridHelper.SetSchliessungsNr)
            autoFillCols.Add(Me.colDI_SPos, AddressOf Me._dataGridHelper.SetCellValue)
            autoFillCols.AddRange(New AutoFillSetCellValueDelegate(AddressOf Me._dataGridHelper.SetCellValue),
                                   Me.colDI_CliqAltMarking, Me.colDI_OrgNr, Me.colDI_Kommission, Me.colDI_LaengeA, Me.colDI_LaengeB, Me.colDI_PlusCliqMarking, Me.colDI_Oberflaeche, Me.colDI_SobezS, Me.colDI_SobezZ)
            autoFillCols.Add(Me.colDI_LieferKlammer, AddressOf Me._dataGridHelper.SetCellValue)

        ElseIf Me.CurrentDataGrid Is Me.dgvGroupKeys Then

            autoFillCols.AddRange(New AutoFillSetCellValueDelegate(AddressOf Me._dataGridHelper.SetCellValue), Me.colGK_AnzSchluessel, Me.colGK_ArtikelNr, Me.colGK_Bezeichnung)

        Else

            autoFillCols.AddRange(New AutoFillCellActionCheckDelegate(AddressOf CheckEKeysAutoFillCellAction),
                                  New AutoFillCellValueValidationDelegate(AddressOf Me.ValidateEKeyColumn),
                                  Me.colEK_ClosureNumber, Me.colEK_ClosureType, Me.colEK_Marking, Me.colEK_AltMarking, Me.colEK_Color, _
                                  Me.colEK_Description, Me.colEK_Features, Me.colEK_Org, Me.colEK_Quantity, Me.colEK_Sobez, Me.colEK_SobezS)

            If Me._rightClickRowIndex > -1 Then
                currentCustomData = DirectCast(Me.dgvElectronicKeys.DataSource, ITreeViewHandlerCollection)(Me._rightClickRowIndex)
            End If
        End If
        autFillDlg.CustomData = currentCustomData

        autFillDlg.Init(autoFillCols, Me._rightClickColumnIndex, Me._rightClickRowIndex)
    End Sub

    ''' <summary>
    ''' Applies only when filling from the selected cell. A target row of another item type is
    ''' skipped. A source inside a group stops the whole fill at the first target outside that
    ''' group. Example: source in group A and target in group B gives ExitAutoFill. Every other mode
    ''' sets the value.
    ''' </summary>
    Private Function CheckEKeysAutoFillCellAction(ByVal cell As DataGridViewCell, ByVal info As AutoFillCellActionInfo) As AutoFillCellAction

        If info.Mode = AutoFillMode.FromSelected Then

            ' check if cell is same type as this row
            Dim sourceItem As ClosureAccessItemBase = DirectCast(info.CustomData, ClosureAccessItemBase)
            Dim targetItem As ClosureAccessItemBase = DirectCast(DirectCast(Me.dgvElectronicKeys.DataSource, ITreeViewHandlerCollection)(cell.RowIndex), ClosureAccessItemBase)
            If sourceItem.GetTypeName <> targetItem.GetTypeName Then
                Return AutoFillCellAction.SkipCell
            End If

            ' if we are inside a group, do not copy the group id, or outside
            Dim gid As String = sourceItem.GroupId
            If Not String.IsNullOrEmpty(gid) AndAlso targetItem.GroupId <> gid Then
                Return AutoFillCellAction.ExitAutoFill
            End If
        End If
        Return AutoFillCellAction.SetValue

    End Function

#End Region

#Region "Copy/Paste"

    ''' <summary>
    ''' Moves the current cell one row down in the same column. On the last row it only repaints
    ''' that row. Example: with RowCount 5 and index 4, 5 is not below 5, so row 4 is invalidated.
    ''' </summary>
    Private Shared Sub MoveCursorToNextRow(ByVal dg As DataGridView, ByVal currentRowIndex As Integer, ByVal columnIndex As Integer)
        If currentRowIndex + 1 < dg.RowCount Then
            dg.CurrentCell = dg.Rows(currentRowIndex + 1).Cells(columnIndex)
        Else
            dg.InvalidateRow(currentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Succeeds only when exactly one row is selected, that row is not the first, and the current
    ''' column is allowed (or no list is given). The out values are reset first. columnIndex stays
    ''' -2 without a current cell, and no column has that index. Example: selecting row 3 returns
    ''' row 3 as current and row 2 as reference. For row 0 the current row is filled, but the result
    ''' is False.
    ''' </summary>
    Private Shared Function FindPositionRowsForFunction(ByVal dg As DataGridView, ByRef currentRow As DsAuftrag.PositionenRow, ByRef referenceRow As DsAuftrag.PositionenRow, ByRef currentRowIndex As Integer, ByRef columnIndex As Integer, ByVal allowedColumnIndizes As Integer()) As Boolean
        currentRow = Nothing
        referenceRow = Nothing
        currentRowIndex = -1
        columnIndex = -2

        If dg IsNot Nothing AndAlso dg.CurrentCell IsNot Nothing Then
            columnIndex = dg.CurrentCell.ColumnIndex
        End If

        If allowedColumnIndizes Is Nothing OrElse Array.IndexOf(allowedColumnIndizes, columnIndex) > -1 Then

            If dg.SelectedRows.Count = 1 Then
                Dim currentGridRow As DataGridViewRow = dg.SelectedRows(0)
                currentRowIndex = currentGridRow.Index
                currentRow = DirectCast(DirectCast(currentGridRow.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

                If currentRowIndex > 0 Then
                    referenceRow = DirectCast(DirectCast(dg.Rows(currentRowIndex - 1).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    Return True
                End If
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Index -1 stands for the whole row and combines the flags of each group-key column present in
    ''' the grid. A single column index maps to its own flag, and any other index gives None.
    ''' </summary>
    Private Function GetCopyColumnGS(ByVal columnIndex As Integer) As CopyColumn

        Dim cc As CopyColumn = CopyColumn.None


        If columnIndex = -1 Then

            If Me.colGK_AnzSchluessel.Index > -1 Then cc = cc Or CopyColumn.AnzahlSchluessel
            If Me.colGK_ArtikelNr.Index > -1 Then cc = cc Or CopyColumn.ArtikelNr
            If Me.colGK_Bezeichnung.Index > -1 Then cc = cc Or CopyColumn.ArtikelBez

        Else

            Select Case columnIndex
                Case Me.colGK_AnzSchluessel.Index : cc = CopyColumn.AnzahlSchluessel
                Case Me.colGK_ArtikelNr.Index : cc = CopyColumn.ArtikelNr
                Case Me.colGK_Bezeichnung.Index : cc = CopyColumn.ArtikelBez

            End Select
        End If

        Return cc
    End Function


    ' ReSharper disable once UnusedPrivateMember
    Private Sub CountForwardForGS()

        ' Only the description column may start the copy, so FindPositionRowsForFunction fails for
        ' any other current column.
        Dim allowedColIdxs As Integer() = New Integer() {Me.colGK_Bezeichnung.Index}

        Dim currentRow As DsAuftrag.PositionenRow = Nothing
        Dim referenceRow As DsAuftrag.PositionenRow = Nothing

        Dim currentRowIndex As Integer = -1
        Dim columnIndex As Integer = -2

        If FindPositionRowsForFunction(Me.dgvGroupKeys, currentRow, referenceRow, currentRowIndex, columnIndex, allowedColIdxs) Then

            Dim cc As CopyColumn = Me.GetCopyColumnGS(columnIndex)

            CyriVikControlBase.InfoManager.OrderManager.CopyF4(referenceRow, currentRow, cc, AddressOf Me.OnConformationRequired)
            MoveCursorToNextRow(Me.dgvGroupKeys, currentRowIndex, columnIndex)
        End If

    End Sub
#End Region

End Class
