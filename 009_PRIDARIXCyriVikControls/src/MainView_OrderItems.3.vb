' Manages the life cycle of the order-items view. LoadControl runs once to dock the grids, set
' toolbar and menu images and subscribe to events, and UnloadControl removes those same
' subscriptions. ActivateControl runs each time the view is shown: it reads the current order and
' system type, sets read-only state, column indices, bindings and buttons, and restores the scroll
' position. DeactivateControl saves the scroll position, clears the per-order state, detaches and
' disposes the grid helper and cancels a running validation. CurrentOrderChanged follows order
' switches, and InitializePasteColumns builds the list of columns that paste may fill in the
' current grid.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls.ArticleConfiguration
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl

#Region "Control"

    ''' <summary>
    ''' Base setup runs first. Layout stays suspended until ResumeLayout further down, so all the
    ''' docking and image changes are laid out in one pass.
    ''' </summary>
    Public Overrides Sub LoadControl()
        MyBase.LoadControl()
        SuspendLayout()
        ctlConfiguratorObject.Dock = DockStyle.Fill
        ctlConfiguratorHierarchy.Dock = DockStyle.Fill
        ' Both configurator controls report saved data to InvalidateActiveGrid, and the total
        ' configuration control reports changes to SetConfigurator. UnloadControl removes these
        ' three handlers.
        AddHandler ctlConfiguratorObject.DataPersistet, AddressOf InvalidateActiveGrid
        AddHandler ctlConfiguratorHierarchy.DataPersistet, AddressOf InvalidateActiveGrid
        AddHandler ctlConfigTotal.ConfigChanged, AddressOf SetConfigurator

        'kann aufgrund der funktionalität mit kopieren über die zwischenablage etc hier passieren
        dgvItems.Dock = DockStyle.Fill
        dgvGroupKeys.Dock = DockStyle.Fill
        dgvElectronicKeys.Dock = DockStyle.Fill
        dgvItems.SetDoubleBuffered(True)
        dgvGroupKeys.SetDoubleBuffered(True)
        dgvElectronicKeys.SetDoubleBuffered(True)

        'SetImages
        tsbAddSomeBlank.Image = My.Resources.ZeileAnfuegenPlus.ToBitmap()
        ' ToBitmap turns each resource into a Bitmap for the Image property of the toolbar button
        ' or menu item.
        tsbInsertSomeBlank.Image = My.Resources.ZeileEinfuegenPlus.ToBitmap()
        tsbInsertBlank.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap()
        tsbAddBlankEndOfList.Image = My.Resources.ZeileEinfuegenAmEnde_16x16.ToBitmap()

        tsbAddGroupKey.Image = My.Resources.KeyAdd_16x16.ToBitmap()
        tsbMoveUp.Image = My.Resources.ArrowUp_16x16.ToBitmap()
        tsbMoveDown.Image = My.Resources.ArrowDown_16x16.ToBitmap()
        tsbAssociateWithSiKa.Image = My.Resources.Sika_16x16.ToBitmap()
        tsbCopySika.Image = My.Resources.CopySikasBlau.ToBitmap()
        tsbDeleteItem.Image = My.Resources.ZeileLoeschen_16x16.ToBitmap()
        tsbCheckOrder.Image = My.Resources.CheckListTransparent.ToBitmap()
        tsbHideElecronic.Image = My.Resources.NurMechanik_16x16.ToBitmap()
        tsbShowCylinderGroups.Image = My.Resources.CollapseGroup.ToBitmap()
        ' Only the toolbar items that tsActions holds at this point are wired here. The
        ' view-switch and search-replace buttons get their Click handler separately, next to the
        ' context subscriptions below.
        AssociateEventHandler(tsActions, AddressOf HandleEvents)

        'Bitte keine zusätzliche TSButtons einfügen den rest gibt es danach
        tsbShowAll.Image = My.Resources.SucheBeenden_16x16.ToBitmap()
        tsbShowAllKeys.Image = My.Resources.SucheBeenden_16x16.ToBitmap()
        tsbStartSearch.Image = My.Resources.Suchen_16x16.ToBitmap()
        tsbStartSearchKey.Image = My.Resources.Suchen_16x16.ToBitmap()
        tsbShowDeliveryItems.Image = My.Resources.PositionView_16x16.ToBitmap()
        tsbShowGroupKeys.Image = My.Resources.GroupKeyView_16x16.ToBitmap()
        tsbShowElectronicKeys.Image = My.Resources.Key_Group_16x16.ToBitmap()
        tsbSearchReplace.Image = My.Resources.SuchenErsetzen.ToBitmap()

        tmiAddNewKey.Image = My.Resources.KeyAdd_16x16.ToBitmap()
        tmiAddMultipleNewKeys.Image = My.Resources.KeyAdd_16x16.ToBitmap()
        tmiDeleteKey.Image = My.Resources.Key_Cancel_16x16.ToBitmap()

        tmiAddNewGroup.Image = My.Resources.Key_Group_16x16.ToBitmap()
        tmiDeleteGroup.Image = My.Resources.Key_Group_Del16x16.ToBitmap()

        tmiNewPosition.Image = My.Resources.neuerAuftrag_16x16.ToBitmap()

        tmiChangeQuantity.Image = My.Resources.neuerAuftrag_16x16.ToBitmap()
        tmiAddNewMasterkey.Image = My.Resources.KeyAdd_16x16.ToBitmap()
        tmiAddGroupKeyNonPridarix.Image = My.Resources.KeyAdd_16x16.ToBitmap()
        tmiInsertNewMasterkey.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap()
        tmiInsertNewMasterkeyNonPridarix.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap()
        tmiDeleteMasterkey.Image = My.Resources.Key_Cancel_16x16.ToBitmap()
        tmiNewItem.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap()
        tmiAddBlankNonPridarix.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap()
        tmiNewOrderFromItems.Image = My.Resources.neuerAuftrag_16x16.ToBitmap()
        tmiAddGroupKey.Image = My.Resources.KeyAdd_16x16.ToBitmap()
        tmiMoveUp.Image = My.Resources.ArrowUp_16x16.ToBitmap()
        tmiMoveDown.Image = My.Resources.ArrowDown_16x16.ToBitmap()
        tmiDeleteItem.Image = My.Resources.ZeileLoeschen_16x16.ToBitmap()
        tmiAssociateWithSiKa.Image = My.Resources.Sika_16x16.ToBitmap()
        tmiCopySika.Image = My.Resources.CopySikasBlau.ToBitmap()
        tmiPasteFromClipboard.Image = My.Resources.SpalteEinfuegenr.ToBitmap()

        tmiCylinderGroupFromSelection.Image = My.Resources.CylinderGroupBrackets.ToBitmap()
        tmiCylinderGroupNew.Image = My.Resources.CylinderGroup_Neu.ToBitmap()
        tmiCylinderGroupNewPositions.Image = My.Resources.CylinderGroupNewItem.ToBitmap()
        tmiCylinderGroupDeleteGroup.Image = My.Resources.CylinderGroupDelete.ToBitmap()
        tmiCylinderGroupIntegrateIntoGroup.Image = My.Resources.CylinderGroupMove.ToBitmap()

        ' Both context menus, the grid menu and the column-view menu, have their items wired the
        ' same way.
        AssociateMenuItems(cmsGrid.Items)
        AssociateMenuItems(cmsColumnsView.Items)

        SetHelpKeyword(Me, "2")
        SetHelpKeyword(ctlConfiguratorObject, "3")

        ' CyriVikContext outlives this view, so its subscriptions keep the view referenced until
        ' UnloadControl removes them. Each AddHandler here needs a matching RemoveHandler there,
        ' or a reloaded view receives the event twice.
        AddHandler CyriVikContext.CurrentPositionView.OnFilterChanged, AddressOf FilterChanged
        ' These buttons use the same HandleEvents handler as the other toolbar items.
        AddHandler tsbShowDeliveryItems.Click, AddressOf HandleEvents
        AddHandler tsbShowGroupKeys.Click, AddressOf HandleEvents
        AddHandler tsbShowElectronicKeys.Click, AddressOf HandleEvents
        AddHandler tsbSearchReplace.Click, AddressOf HandleEvents
        ' CurrentOrderChanged updates the delivery-date column and unbinds the grids when the
        ' order is closed.
        AddHandler CyriVikContext.CurrentOrderChanged, AddressOf CurrentOrderChanged
        ' With a handler on DataError, the DataGridView does not show its default error dialog for
        ' bad cell values.
        AddHandler dgvItems.DataError, AddressOf OnDataError

        ResumeLayout()

        ' Set Help NameSpace
        HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile

        ' Display help in a help topic window
        HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)

        ' Display a specific topic based on the setting of the Help Keyword property. 
        HelpProvider1.SetHelpKeyword(Me, Resources.Help_Keyword_Orderlines)

        ' Each colour menu item gets its own colour as its background, parsed from an HTML hex
        ' string.
        tmiRed.BackColor = Drawing.ColorTranslator.FromHtml("#FFB5B5")
        tmiGreen.BackColor = Drawing.ColorTranslator.FromHtml("#C1FFC1")
        tmiBlue.BackColor = Drawing.ColorTranslator.FromHtml("#B8EDFF")
        tmiYellow.BackColor = Drawing.ColorTranslator.FromHtml("#FFFFB7")
        tmiOrange.BackColor = Drawing.ColorTranslator.FromHtml("#FFC7A9")
        tmiPink.BackColor = Drawing.ColorTranslator.FromHtml("#FFA9FF")


        ' Both complaint-reason columns, in the item grid and the electronic-key grid, get the
        ' same localised header and flat style.
        colDI_ComplaintReason.HeaderText = Resources.ComplaintReason
        colDI_ComplaintReason.FlatStyle = System.Windows.Forms.FlatStyle.Flat

        colEK_ComplaintReason.HeaderText = Resources.ComplaintReason
        colEK_ComplaintReason.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    End Sub
    ''' <summary>
    ''' Removes the same ten handlers that LoadControl adds, and then lets the base class unload.
    ''' </summary>
    Public Overrides Sub UnloadControl()
        RemoveHandler CyriVikContext.CurrentPositionView.OnFilterChanged, AddressOf FilterChanged
        RemoveHandler tsbShowDeliveryItems.Click, AddressOf HandleEvents
        RemoveHandler tsbShowGroupKeys.Click, AddressOf HandleEvents
        RemoveHandler tsbShowElectronicKeys.Click, AddressOf HandleEvents
        RemoveHandler tsbSearchReplace.Click, AddressOf HandleEvents
        RemoveHandler ctlConfiguratorObject.DataPersistet, AddressOf InvalidateActiveGrid
        RemoveHandler ctlConfiguratorHierarchy.DataPersistet, AddressOf InvalidateActiveGrid
        RemoveHandler ctlConfigTotal.ConfigChanged, AddressOf SetConfigurator
        RemoveHandler CyriVikContext.CurrentOrderChanged, AddressOf CurrentOrderChanged
        RemoveHandler dgvItems.DataError, AddressOf OnDataError
        MyBase.UnloadControl()
    End Sub

    ''' <summary>
    ''' AndAlso skips the header checks when there is no current order, which leaves the column
    ''' hidden. Otherwise the column shows if the header has a delivery date or an order number.
    ''' The grids let go of a closed order's positions (ActivateControl binds them again): Send order
    ''' saves the closed order on its worker thread, where grids still bound to it moved their current
    ''' cell and froze the program under Mono.
    ''' </summary>
    Private Sub CurrentOrderChanged(sender As Object, e As EventArgs)
        Me.ShowDeliveryDateOrderColumn = CyriVikContext.CurrentAuftragsKopfRow IsNot Nothing AndAlso (CyriVikContext.CurrentAuftragsKopfRow.ContainsDeliveryDate OrElse CyriVikContext.CurrentAuftragsKopfRow.ContainsOrderNo)
        If CyriVikContext.CurrentOrder Is Nothing Then
            dgvItems.DataSource = Nothing
            dgvGroupKeys.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs on every activation. _curOrder is assigned before the installation-type checks that
    ''' read it, and the column indices below depend on the system type as it is at this moment.
    ''' </summary>
    Public Overrides Sub ActivateControl()
        MyBase.ActivateControl()

        ' The electronic layer starts hidden for non-electronic orders. The e-cylinder filter is
        ' offered only for electronic orders and is reset to unchecked each time.
        tsbHideElecronic.Checked = Not CyriVikContext.IsCurrentOrderElectronic
        tsbFilterECylinder.Visible = CyriVikContext.IsCurrentOrderElectronic
        tsbFilterECylinder.Checked = False
        ' The MZ-closure filter is hidden only when the system type is exactly FMZ.
        tsbFilterMZClosures.Visible = Me.SystemType <> CyriVik.Common.AnlagenTyp.FMZ
        tsbShowCylinderGroups.Visible = CyriVikContext.HasCurrentOrderCylindergroups

        ' MKS_ADVANCED has no bit of its own (Unbekannt), so HasFlag holds for every system type and
        ' the tooltip is the maker's own text. The FME test further down uses equality and matches
        ' only that exact value.
        tsbAddGroupKey.ToolTipText = If(
            Me.SystemType.HasFlag(CyriVik.Common.AnlagenTyp.MKS_ADVANCED),
            Resources.GroupKey_AddNew,
            Resources.GroupKey_AddNewNonPridarix)

        ' Both configurator panels start hidden on each activation.
        ctlConfiguratorObject.Visible = False
        ctlConfiguratorHierarchy.Visible = False

        SetDisplayMode()

        ActivateGrid(dgvItems)

        _curOrder = CyriVikContext.CurrentAuftragsKopfRow

        ' The MKS and stock choices are enabled only for stand-alone orders. MasterKey is
        ' preselected either way, and the allowed types are combined as flags with Or.
        ctlConfigTotal.rbMks.Enabled = _curOrder.AuftragsArt = Enums.AuftragsArt.StandAlone
        ctlConfigTotal.rbStock.Enabled = _curOrder.AuftragsArt = Enums.AuftragsArt.StandAlone
        ctlConfigTotal.rbMks.Checked = True
        ctlConfigTotal.SelectedItemTypes = ItemType.MasterKey
        ctlConfigTotal.AllowedItemTypes = ItemType.MasterKey Or ItemType.GroupingKey Or ItemType.ElectronicKey Or ItemType.ComplaintExtension Or ItemType.EndProduct

        ' These indices are chosen on every activation. HasFlag(MKS_ADVANCED) holds for every system
        ' type (Unbekannt, no bit), so the closure-number and SobezZ columns are taken, never the
        ' CLIQ marking columns. Read them only after activation.
        _dgvItemsIndexSnrOrCliqMarking = If(Me.SystemType.HasFlag(CyriVik.Common.AnlagenTyp.MKS_ADVANCED), colDI_SchliessungsNr.Index, colDI_CliqMarking.Index)
        _dgvItemsIndexSobezZ = If(Me.SystemType.HasFlag(CyriVik.Common.AnlagenTyp.MKS_ADVANCED), colDI_SobezZ.Index, colDI_CliqAltMarking.Index)
        ' Only the exact FME system type selects the SobezS column. Every other type selects the
        ' alternative-marking column.
        _dgvEKeysIndexSobezOrAltMarking = If(Me.SystemType = CyriVik.Common.AnlagenTyp.FME, colEK_SobezS.Index, colEK_AltMarking.Index)

        ' The view is read-only when the order cannot be written or is an incomplete migration
        ' order.
        _isReadOnly = Not CyriVikContext.IsCurrentOrderWriteable OrElse CyriVikContext.CurrentOrder.Kopf.AuftragsArt = Enums.AuftragsArt.MigrationIncompleteOrder
        dgvItems.ReadOnly = _isReadOnly
        ' The designer's column flags follow the grid's (Mono keeps them apart from it).
        For Each column As DataGridViewColumn In dgvItems.Columns
            column.ReadOnly = _isReadOnly
        Next
        dgvGroupKeys.ReadOnly = _isReadOnly
        dgvElectronicKeys.ReadOnly = _isReadOnly

        ' These assignments come after the loop, so ID, position and closure-number columns stay
        ' read-only even when the order is writable. The electronic-key closure number is
        ' column-editable only on FJA systems.
        colDI_AuftragsPositionenNr.ReadOnly = True
        colDI_ID.ReadOnly = True
        colGK_ID.ReadOnly = True
        colGK_SPos.ReadOnly = True
        colGK_SchliessungsNr.ReadOnly = True
        colEK_SPos.ReadOnly = True
        colEK_ClosureNumber.ReadOnly = (Me.SystemType <> CyriVik.Common.AnlagenTyp.FJA)

        _dgvElectronicKeys.DefaultCellStyle.BackColor = Color.Brown
        _dgvElectronicKeys.DefaultCellStyle.BackColor = Color.BlueViolet

        ' The three tree columns colour their child cells differently: blue (0,100,200), green
        ' (70,150,70) and orange (200,100,0).
        colEK_PositionTree.ChildCellBackColor = Color.FromArgb(&H0, &H64, &HC8)
        colEK_EGroupTree.ChildCellBackColor = Color.FromArgb(&H46, &H96, &H46)
        colEK_EClosureTree.ChildCellBackColor = Color.FromArgb(&HC8, &H64, &H0)

        ' The article configurator is enabled only when the order is editable.
        Me.ChangeEnableStateForAricleConfigurator(Not _isReadOnly)

        ' A new BindingSource over the AnlagenKopf table, with an empty data member, is created on
        ' each activation and cleared again in DeactivateControl.
        BsCurInstallation = New BindingSource(DsOrder.AnlagenKopf, String.Empty)
        ctlInstallation.OrderType = _curOrder.AuftragsArt
        ctlInstallation.Visible = False

        ' The column and button refreshes run after InitializeBindings, so they work against the
        ' bindings set up for this activation.
        InitializeBindings()
        SetColumnVisibilities()
        RefreshButtons_Visibility()
        RefreshButtons_Availability()

        RefreshFilterAppearance(_curOrder, Me.ShowElectronicLayer)
        ShowStatusBarText()

        ' Validates every item position in dgvItems. DeactivateControl cancels this through
        ' _cancelToken if it is still running. The scroll position is then taken from the value
        ' DeactivateControl stored in the context.
        _dataGridHelper.ValidateAllItemPositions(dgvItems)
        Me.FirstDisplayedScrollingRowIndex = CyriVikContext.FirstDisplayedScrollingRowIndex
    End Sub

    ''' <summary>
    ''' EndEdit runs before the order and current-item references are cleared.
    ''' </summary>
    Public Overrides Function DeactivateControl() As Boolean
        EndEdit()
        _curOrder = Nothing
        Me.CurrentItem = Nothing
        ' Copied positions are dropped, so a paste never carries over into the next activation.
        CyriVikContext.CopiedPositions = Nothing
        Me.BsCurInstallation = Nothing
        ' Each configurator loses both of its handlers before the dictionary is cleared. Otherwise
        ' the cleared configurators would still call into this view.
        For Each ac In _currentItemConfig.Values
            RemoveHandler ac.ConformationRequired, AddressOf OnConformationRequired
            RemoveHandler ac.ChangedStateChanged, AddressOf _configurator_ChangedStateChanged
        Next
        _currentItemConfig.Clear()
        ' Stored here so the next ActivateControl can scroll back to the same first row.
        CyriVikContext.FirstDisplayedScrollingRowIndex = FirstDisplayedScrollingRowIndex
        ' The helper's three handlers are removed before Dispose. The Nothing check lets
        ' deactivation run when no helper exists, and setting it to Nothing makes a second
        ' deactivation skip this block.
        If _dataGridHelper IsNot Nothing Then
            RemoveHandler _dataGridHelper.ConformationRequired, AddressOf OnConformationRequired
            RemoveHandler _dataGridHelper.MatrixNotification, AddressOf OnMatrixNotification
            RemoveHandler _dataGridHelper.InstallationListUpdateRequired, AddressOf OnInstallationListUpdateRequired
            _dataGridHelper.Dispose()
            _dataGridHelper = Nothing
        End If
        ' Cancels only when validation is running and a token exists, so an idle or never-started
        ' validation is left alone.
        If _validateAllItemsRunning AndAlso _cancelToken IsNot Nothing Then
            _cancelToken.Cancel()
        End If
        ' Keys.None removes the keyboard shortcuts of the four add items, so they cannot trigger
        ' while the view is inactive.
        tmiAddBlank.ShortcutKeys = Keys.None
        tmiAddBlankNonPridarix.ShortcutKeys = Keys.None
        tmiAddGroupKey.ShortcutKeys = Keys.None
        tmiAddGroupKeyNonPridarix.ShortcutKeys = Keys.None
        Return MyBase.DeactivateControl()
    End Function

    ''' <summary>
    ''' The list is cleared first, so repeated calls never hold duplicate indices. For any grid
    ''' other than dgvItems it stays empty. For dgvItems it holds both the closure-number/SobezZ
    ''' columns and the CLIQ marking columns, whatever the system type.
    ''' </summary>
    Private Sub InitializePasteColumns()
        _allowedPasteColumns.Clear()
        If Me.CurrentDataGrid Is Me.dgvItems Then
            _allowedPasteColumns.Add(colDI_Bezeichnung1.Index)
            _allowedPasteColumns.Add(colDI_Bezeichnung2.Index)
            _allowedPasteColumns.Add(colDI_SPos.Index)
            _allowedPasteColumns.Add(colDI_SchliessungsNr.Index)
            _allowedPasteColumns.Add(colDI_PlusCliqMarking.Index)
            _allowedPasteColumns.Add(colDI_CliqMarking.Index)
            _allowedPasteColumns.Add(colDI_CliqAltMarking.Index)
            _allowedPasteColumns.Add(colDI_ArtikelNr.Index)
            _allowedPasteColumns.Add(colDI_AnzZylinder.Index)
            _allowedPasteColumns.Add(colDI_AnzSchluessel.Index)
            _allowedPasteColumns.Add(colDI_Oberflaeche.Index)
            _allowedPasteColumns.Add(colDI_LaengeA.Index)
            _allowedPasteColumns.Add(colDI_LaengeB.Index)
            _allowedPasteColumns.Add(colDI_SobezS.Index)
            _allowedPasteColumns.Add(colDI_SobezZ.Index)
        End If
    End Sub

#End Region

End Class
