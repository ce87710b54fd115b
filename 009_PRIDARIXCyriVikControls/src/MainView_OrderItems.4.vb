' Adapts the order-items control to the current order and selection across its three grids:
' dgvItems, dgvGroupKeys and dgvElectronicKeys. SetColumnVisibilities first reduces the order to
' flags built from AnlagenTyp, AuftragsArt and SystemType bits. It then sets the column-chooser
' menu entries before the grid columns, because some column visibilities read those check states
' back. RefreshButtons_Availability first settles which electronic-key row serves as menu context,
' then computes shared enable flags once and assigns them to the toolbar buttons and the matching
' context-menu items. Two recursive helpers walk ToolStrip item trees, one to hide redundant
' separators and one to wire leaf menu items to HandleEvents.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Controls.Common.PositionenDataGridViewHelper
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.ClosureAccess.ClosureAccessItemBase
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.ExceptionHandler
Imports PRIDARIX.CyriVik.Printing

Partial Public Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl
    Implements ITriggerChanges


    ''' <summary>
    ''' Each flag is computed once at the top so that every menu and column rule below reads the
    ''' same snapshot of the current order. Menu entries are set before columns because
    ''' colDI_Lieferdatum, colDI_OrderNo and the colGK docu-only columns read
    ''' cmsColumnDeliveryDateOrder.Checked back.
    ''' </summary>
    Private Sub SetColumnVisibilities()
        Dim aOrderIsRep As Boolean = DsOrder.AnlagenTyp = AnlagenTyp.REP_EF
        Dim aOrderIsCliq = DsOrder.AnlagenTyp = AnlagenTyp.REP_CliQ
        Dim aOrderIsEClosureY = DsOrder.AnlagenTyp = AnlagenTyp.EC_Y
        Dim aOrderIsEClosureAnlage = DsOrder.AnlagenTyp = AnlagenTyp.EC_E
        Dim aOrderIsOrder = OrderType = Enums.AuftragsArt.Order
        Dim aOrderIsReorder = OrderType = Enums.AuftragsArt.Reorder
        Dim aOrderIsExtension = OrderType = Enums.AuftragsArt.Extension
        Dim aOrderIsGroupKey = OrderType = Enums.AuftragsArt.GroupKey
        Dim aOrderIsComplaint = OrderType = Enums.AuftragsArt.Complaint
        ' Read from the context's current header row rather than from DsOrder, unlike the
        ' AnlagenTyp flags above.
        Dim aOrderIsReadOnlySPL = CyriVikContext.CurrentAuftragsKopfRow.IsReadOnlySpl
        Dim aOrderIsReadOnly = OrderType = Enums.AuftragsArt.[ReadOnly]

        ' SystemType is a bit set, so the masked value must equal the GUARD bit exactly; other
        ' bits may be set at the same time.
        Dim aSystemTypeIsGuard As Boolean = (SystemType And SystemTypes.GUARD) = SystemTypes.GUARD
        Dim aOrderIsElectronic = CyriVikContext.IsCurrentOrderElectronic

        ' _____ dgvItems columns _________________

        cmsColumn_SobezZ.Enabled = Not aOrderIsRep And Not aOrderIsEClosureY AndAlso Not aOrderIsReadOnly
        ' And and AndAlso share one precedence level in VB, so all four terms form a single
        ' conjunction: the entry is disabled for REP_EF, EC_Y and ReadOnly orders.
        cmsColumn_SobezS.Enabled = Not aOrderIsRep And Not aOrderIsEClosureY AndAlso Not aOrderIsReadOnly
        ' A user preference (ShowSobezZ) only survives as a check mark when the order type allows
        ' the column; otherwise the entry is unchecked regardless of the stored choice.
        cmsColumn_SobezZ.Checked = Me.ShowSobezZ And Not aOrderIsRep And Not aOrderIsEClosureY AndAlso Not aOrderIsReadOnly
        cmsColumn_SobezS.Checked = Me.ShowSobezS And Not aOrderIsRep And Not aOrderIsEClosureY AndAlso Not aOrderIsReadOnly

        ' Show marking always within electronic orders, also when column has not been selected by user yet
        cmsColumn_Marking.Visible = aOrderIsElectronic
        ' Among electronic orders, only EC_E orders let the user toggle the marking column; in
        ' every other electronic order the entry is shown but greyed out.
        cmsColumn_Marking.Enabled = If(aOrderIsElectronic, aOrderIsEClosureAnlage, False)
        ' Checked is forced on for every non-EC_E order, which keeps the marking visible where the
        ' user cannot toggle it.
        cmsColumn_Marking.Checked = Me.ShowMarking Or Not aOrderIsEClosureAnlage

        ' Otherwise only display alternate marking when selected by user
        cmsColumn_AltMarking.Visible = Not aSystemTypeIsGuard And Not aOrderIsRep
        ' Guard system types force the check mark on even without the user preference, but
        ' extensions and REP_EF orders always clear it.
        cmsColumn_AltMarking.Checked = (Me.ShowAltMarking Or aSystemTypeIsGuard) AndAlso Not aOrderIsExtension AndAlso Not aOrderIsRep

        cmsColumn_Designations.Visible = aOrderIsGroupKey And Not aOrderIsRep
        ' IsDesignationUsed turns the designation column on in group-key orders even when the user
        ' never selected it.
        cmsColumn_Designations.Checked = aOrderIsGroupKey And (Me.ShowBezeichnung Or CyriVikContext.IsDesignationUsed) And Not aOrderIsRep

        cmsColumn_Lieferklammern.Checked = Me.ShowLieferKlammer

        ' The delivery-date chooser only appears for documentation-only orders that are not of
        ' type Order. These are the same conditions under which the docu-only columns further down
        ' follow its check state.
        cmsColumnDeliveryDateOrder.Visible = Not aOrderIsOrder AndAlso DsOrder.Kopf.DocumentationOnlyBool
        cmsColumnDeliveryDateOrder.Checked = Me.ShowDeliveryDateOrderColumn

        colDI_ID.Visible = False  'DsitemsColID
        colDI_AuftragsPositionenNr.Visible = True   'DsItemsColAuftragsPositionenNr
        ' If(aOrderIsGroupKey, True, aOrderIsExtension) is equivalent to GroupKey-or-Extension;
        ' the REP_EF exclusion then applies to both.
        colDI_Kommission.Visible = If(aOrderIsGroupKey, True, aOrderIsExtension) And Not aOrderIsRep  'DsItemsColKommission
        ' And binds tighter than Or, so the REP_EF and designation conditions restrict only the
        ' group-key term. An Order, Reorder, Complaint, read-only SPL or ReadOnly order always
        ' shows this column.
        colDI_Bezeichnung1.Visible = aOrderIsOrder Or aOrderIsReorder Or aOrderIsComplaint Or aOrderIsReadOnlySPL Or aOrderIsReadOnly Or aOrderIsGroupKey And (Me.ShowBezeichnung Or CyriVikContext.IsDesignationUsed) And Not aOrderIsRep  'DsItemsColBezeichnung1
        ' ReadOnly orders keep the column visible but block editing.
        colDI_Bezeichnung1.ReadOnly = aOrderIsReadOnly
        colDI_Bezeichnung2.Visible = aOrderIsOrder Or aOrderIsReorder Or aOrderIsComplaint Or aOrderIsReadOnlySPL Or aOrderIsReadOnly Or aOrderIsGroupKey And (Me.ShowBezeichnung Or CyriVikContext.IsDesignationUsed) And Not aOrderIsRep 'DsItemsColBezeichnung2
        colDI_Bezeichnung2.ReadOnly = aOrderIsReadOnly
        colDI_AnlagenKopfId.Visible = If(aOrderIsGroupKey, True, aOrderIsExtension) And Not aOrderIsRep   'DsItemsColAnlagenKopfId
        colDI_SPos.Visible = aSystemTypeIsGuard And Not aOrderIsGroupKey And Not aOrderIsRep  'DsItemsColSPos
        ' Whether the closure number is shown is decided by PositionViewBroker from the order type
        ' and AnlagenTyp, not by the local flags.
        colDI_SchliessungsNr.Visible = Common.PositionViewBroker.CanShowClosureNumber(OrderType, DsOrder.AnlagenTyp)  'DsItemsColSchliessungsNr
        colDI_CliqMarking.Visible = If(aOrderIsCliq, True, aOrderIsEClosureY)  'DsItemsColCliqMarking
        colDI_CliqMarking.ReadOnly = aOrderIsReadOnly
        colDI_Serienprofil.Visible = If(aOrderIsGroupKey, True, aOrderIsExtension) And Not aOrderIsRep  'DsItemsColSerienprofil 
        ' Unlike colDI_CliqMarking, the alternate marking additionally needs the ShowAltMarking
        ' user preference.
        colDI_CliqAltMarking.Visible = (aOrderIsCliq OrElse aOrderIsEClosureY) AndAlso Me.ShowAltMarking ' DsItemsColCliqAltMarking
        colDI_ESchliessung.Visible = aOrderIsElectronic And Not aOrderIsRep ' DsItemsColESchliessung 
        colDI_OrgNr.Visible = aOrderIsEClosureAnlage  'DsItemsColOrgNr 
        colDI_ArtikelNr.Visible = True 'DsItemsColArtikelNr 

        ' Specials
        colDI_AnzZylinder.Visible = (SystemType And SystemTypes.CYLINDER) <> 0 'DsItemsColAnzZylinder
        ' Tests for any overlap with the KEY bit (<> 0), unlike the Guard test above, which
        ' requires an exact match on the mask.
        colDI_AnzSchluessel.Visible = ((SystemType And SystemTypes.KEY) <> 0 And Not aOrderIsRep) 'DsItemsColAnzSchluessel

        colDI_Oberflaeche.Visible = True  'DsItemsColOberflaeche
        colDI_LaengeA.Visible = True   'DsItemsColLaengeA
        colDI_LaengeB.Visible = True   'DsItemsColLaengeB

        ' Parsed as (ShowSobezZ And Guard And Not Rep) OrElse (ContainsSobez And Not CliQ And Not
        ' EC_Y). Existing Sobez data in the header therefore shows the column without the user
        ' choice, except in CliQ and EC_Y orders.
        colDI_SobezZ.Visible = (Me.ShowSobezZ And aSystemTypeIsGuard And Not aOrderIsRep OrElse CyriVikContext.CurrentAuftragsKopfRow.ContainsSobez And Not aOrderIsCliq And Not aOrderIsEClosureY)  'DsItemsColSobezZ
        colDI_SobezS.Visible = (Me.ShowSobezS And aSystemTypeIsGuard And Not aOrderIsRep OrElse CyriVikContext.CurrentAuftragsKopfRow.ContainsSobez And Not aOrderIsCliq And Not aOrderIsEClosureY)   'DsItemsColSobezS
        ' Only EC_E orders can show this column. With ShowMarking off, it still appears as soon as
        ' one position's CliqMarking differs from its OrgNr for the current order; for example, a
        ' position with marking A12 and OrgNr A10 forces it on.
        colDI_PlusCliqMarking.Visible = If(aOrderIsEClosureAnlage, If(Me.ShowMarking, True, DsOrder.Positionen.Any(Function(p) p.CliqMarking <> p.GetOrgNrForCurrentOrder)), False)   'DsItemsColPlusCliqMarking 
        colDI_AK.Visible = Me.ShowAuftragsKennzeichen  'DsItemsColAK
        colDI_SikaOK.Visible = aOrderIsGroupKey And Not aOrderIsRep   'DsItemsColSikaOK

        ' _____ DocuOnly columns _________________
        colDI_Lieferdatum.Visible = If(aOrderIsReadOnlySPL OrElse (aOrderIsComplaint), True, If(Not aOrderIsOrder AndAlso DsOrder.Kopf.DocumentationOnlyBool, cmsColumnDeliveryDateOrder.Checked, False))
        ' Editable only in documentation-only orders that are not of type Order.
        colDI_Lieferdatum.ReadOnly = aOrderIsOrder OrElse Not DsOrder.Kopf.DocumentationOnlyBool
        colDI_OrderNo.Visible = If(aOrderIsReadOnlySPL OrElse (aOrderIsComplaint), True, If(Not aOrderIsOrder AndAlso DsOrder.Kopf.DocumentationOnlyBool, cmsColumnDeliveryDateOrder.Checked, False))
        colDI_OrderNo.ReadOnly = aOrderIsOrder OrElse Not DsOrder.Kopf.DocumentationOnlyBool
        colDI_ComplaintReason.Visible = aOrderIsComplaint
        ' Existing Lieferklammer data in the header shows the column even when the user preference
        ' is off.
        colDI_LieferKlammer.Visible = Me.ShowLieferKlammer OrElse CyriVikContext.CurrentAuftragsKopfRow.ContainsLieferklammern

        ' Column Origin does exist in documentation only orders only and when any current order item itself was created by customer metadata service
        colDI_Origin.Visible = aOrderIsReadOnlySPL AndAlso CyriVikContext.CurrentOrder.Positionen.Any(Function(p) p.IsKundenLieferDoku)

        ' _____ dgvGroupKeys columns _________________
        colGK_ID.Visible = False  'DsGroupKeyColID
        colGK_Bezeichnung.Visible = True   'DsGroupKeyColBezeichnung
        ' Same GroupKey-or-Extension rule as the items grid, but without the REP_EF exclusion.
        colGK_AnlagenKopfId.Visible = If(aOrderIsGroupKey, True, aOrderIsExtension)  'DsGroupKeyColAnlagenKopfId
        colGK_SPos.Visible = Not aOrderIsGroupKey   'DsGroupKeyColSPos
        colGK_SchliessungsNr.Visible = aOrderIsReadOnlySPL Or aOrderIsReorder Or aOrderIsComplaint Or aOrderIsGroupKey 'DsGroupKeyColSchliessungsNr
        colGK_SchliessungsartID.Visible = True 'DsGroupKeyColSchliessungsartID
        colGK_ArtikelNr.Visible = True   'DsGroupKeyColArtikelNr
        colGK_AnzSchluessel.Visible = True  'DsGroupKeyColAnzSchluessel
        ' DocuOnly columns
        colGK_Lieferdatum.Visible = If(aOrderIsReadOnlySPL, True, If(Not aOrderIsOrder AndAlso DsOrder.Kopf.DocumentationOnlyBool, cmsColumnDeliveryDateOrder.Checked, False))
        colGK_Lieferdatum.ReadOnly = aOrderIsOrder OrElse Not DsOrder.Kopf.DocumentationOnlyBool
        colGK_PRIDARIXAuftragsNr.Visible = If(aOrderIsReadOnlySPL, True, If(Not aOrderIsOrder AndAlso DsOrder.Kopf.DocumentationOnlyBool, cmsColumnDeliveryDateOrder.Checked, False))
        colGK_PRIDARIXAuftragsNr.ReadOnly = aOrderIsOrder OrElse Not DsOrder.Kopf.DocumentationOnlyBool

        ' Column Origin does exist in documentation only orders only and when any current order item itself was created by customer metadata service
        ColGK_Origin.Visible = aOrderIsReadOnlySPL AndAlso CyriVikContext.CurrentOrder.Positionen.Any(Function(p) p.IsKundenLieferDoku)

        ' _____ dgvElecronicKeys columns _________________
        colEK_ID.Visible = False   'DsElectronicKeyColID
        ' Compares the SystemType bit set with an AnlagenTyp value, so the tree column is hidden
        ' only when SystemType equals the EC_Y value as a whole.
        colEK_PositionTree.Visible = SystemType <> AnlagenTyp.EC_Y      'DsElectronicKeyColPositionTree
        colEK_SPos.Visible = aSystemTypeIsGuard   'DsElectronicKeyColSPos
        ' The decision is delegated to KeyViewBroker with the system type, whereas the items grid
        ' passes AnlagenTyp to PositionViewBroker.
        colEK_ClosureNumber.Visible = KeyViewBroker.CanShowClosureNumber(OrderType, SystemType)  'DsElectronicKeyColClosureNumber
        colEK_Marking.Visible = Not aSystemTypeIsGuard  'DsElectronicKeyColMarking
        colEK_Marking.ReadOnly = aOrderIsReadOnly
        colEK_AltMarking.Visible = Me.ShowAltMarking And Not aSystemTypeIsGuard And Not aOrderIsRep 'DsElectronicKeyColAltMarking
        colEK_Description.Visible = True  'DsElectronicKeyColDescription
        colEK_Description.ReadOnly = aOrderIsReadOnly
        colEK_Color.Visible = True  'DsElectronicKeyColColor
        colEK_Sobez.Visible = aSystemTypeIsGuard  'DsElectronicKeyColSobez
        colEK_Quantity.Visible = True  'DsElectronicKeyColQuantity
        colEK_ClosureType.Visible = aSystemTypeIsGuard  'DsElectronicKeyColClosureType
        colEK_Org.Visible = aSystemTypeIsGuard  'DsElectronicKeyColOrg
        colEK_SobezS.Visible = aSystemTypeIsGuard 'DsElectronicKeyColSobezS
        ' DocuOnlyColumns
        colEK_DeliveryDate.Visible = aOrderIsReadOnlySPL  'DsElectronicKeyColList
        colEK_PRIDARIXAuftragsNr.Visible = aOrderIsReadOnlySPL  'DsElectronicKeyColList
        colEK_ComplaintReason.Visible = aOrderIsComplaint  'DsElectronicKeyColList

    End Sub

    ''' <summary>
    ''' Recomputes the enabled state of every toolbar button and context-menu item from the current
    ''' order, view and selection. It does nothing while there is no current order. It runs for
    ''' every view, so each rule includes its own view test where needed.
    ''' </summary>
    Private Sub RefreshButtons_Availability()
        If CyriVikContext.CurrentOrder Is Nothing Then Exit Sub
        ' Cleared on every refresh so that a context row from an earlier call is never reused; it
        ' stays Nothing outside the electronic-key view.
        Me._ekMenuRow = Nothing

        If Me.InEKeyView Then

            ' Save the current row that was selected on right click
            Me._rightClickRowIndex = -1
            Me._rightClickColumnIndex = -1
            If Me.dgvElectronicKeys.RightMouseClickRowIndex.HasValue Then
                Me._rightClickRowIndex = Me.dgvElectronicKeys.RightMouseClickRowIndex.Value
            End If
            If Me.dgvElectronicKeys.RightMouseClickColumnIndex.HasValue Then
                Me._rightClickColumnIndex = Me.dgvElectronicKeys.RightMouseClickColumnIndex.Value
            End If

            ' The right-clicked row wins over the selection, but only when its index is inside the
            ' current row count. A row index of 5 in a grid of 3 rows falls through to the
            ' selection rules.
            If Me._rightClickRowIndex > -1 AndAlso _
                Me._rightClickRowIndex < Me.dgvElectronicKeys.RowCount Then
                ' Use the right clicked row as menu context
                _ekMenuRow = Me.dgvElectronicKeys.Rows(Me._rightClickRowIndex)
            ElseIf Me.dgvElectronicKeys.SelectedRows.Count = 1 Then
                ' In view there is only one selected row
                _ekMenuRow = Me.dgvElectronicKeys.SelectedRows(0)
            ElseIf Me.dgvElectronicKeys.SelectedRows.Count > 1 Then
                ' In view there are more selected rows, they have to represent the same business object
                Dim aCai As InformationManager.ClosureAccess.ClosureAccessItemBase = Nothing
                ' With several selected rows, the first row's handler fixes the reference type,
                ' and each further row must have exactly that runtime type.
                For aRow As Integer = 0 To Me.dgvElectronicKeys.SelectedRows.Count - 1
                    Dim aCaiSelected As InformationManager.ClosureAccess.ClosureAccessItemBase = CType(Me.dgvElectronicKeys.GetDataHandler(Me.dgvElectronicKeys.SelectedRows(aRow).Index), InformationManager.ClosureAccess.ClosureAccessItemBase)
                    If aCai Is Nothing Then
                        aCai = aCaiSelected
                    Else
                        ' Compares exact runtime types, not assignability, so two different
                        ' subclasses of ClosureAccessItemBase make the selection mixed and leave
                        ' no menu row.
                        If Not aCai.GetType Is aCaiSelected.GetType Then
                            aCai = Nothing
                            Exit For
                        End If
                    End If
                Next
                If Not aCai Is Nothing Then
                    ' Any selected row represents the common type, so the first one is used as
                    ' menu context.
                    _ekMenuRow = Me.dgvElectronicKeys.SelectedRows(0)
                End If
            End If

        End If

        ' True only when at least one position sits in the copy memory; this gates the
        ' paste-related items.
        Dim aPositionsKopiert As Boolean = CyriVikContext.CopiedPositions IsNot Nothing AndAlso CyriVikContext.CopiedPositions.Count > 0
        Dim aCaiCurrent As InformationManager.ClosureAccess.ClosureAccessItemBase = Me.GetCurrentClosureAccessItem()
        Dim aAnyChylinderExists As Boolean = CyriVikContext.HasCurrentOrderCylindergroups
        Dim aCurrentSelectedRows = Common.PositionenDataGridViewHelper.GetSelectedRowsResult(Me.CurrentDataGrid)
        ' Most actions need WriteMode. A ReadOnly order type counts as not writable even when the
        ' context reports the order as writeable.
        Dim WriteMode As Boolean = CyriVikContext.IsCurrentOrderWriteable AndAlso Not (OrderType = Enums.AuftragsArt.[ReadOnly])
        Dim aCurrentElectronicSpecial As Boolean = CyriVikContext.CurrentOrder.Anlage IsNot Nothing AndAlso CyriVikContext.CurrentOrder.Anlage.IsSVA


        ' All five element tests are False when no closure access item is current, so later rules
        ' that read members of aCaiCurrent stay behind these flags.
        Dim SelectedElementIsGroup As Boolean = (Not aCaiCurrent Is Nothing AndAlso TypeOf aCaiCurrent Is InformationManager.ClosureAccess.EGroupItem)
        Dim SelectedElementIsClosure As Boolean = (Not aCaiCurrent Is Nothing AndAlso TypeOf aCaiCurrent Is InformationManager.ClosureAccess.EClosureItem)
        Dim SelectedElementIsMClosure As Boolean = (Not aCaiCurrent Is Nothing AndAlso TypeOf aCaiCurrent Is InformationManager.ClosureAccess.MClosureItem)
        ' A group closure is an MClosureItem whose IsGroupKey is set; it is therefore also an
        ' MClosure, and both flags are True together.
        Dim SelectedElementIsGroupClosure As Boolean = (Not aCaiCurrent Is Nothing AndAlso TypeOf aCaiCurrent Is InformationManager.ClosureAccess.MClosureItem AndAlso DirectCast(aCaiCurrent, InformationManager.ClosureAccess.MClosureItem).IsGroupKey)
        Dim SelectedElementIsMClosurePosition As Boolean = (Not aCaiCurrent Is Nothing AndAlso TypeOf aCaiCurrent Is InformationManager.ClosureAccess.MClosurePositionItem)

        ' Adding group keys is allowed from the group-key or electronic-key grid, but not in EC_Y
        ' systems or in orders that are already group-key orders.
        Dim AddGroupKeyOnlyIfAllowed As Boolean = WriteMode AndAlso
             SystemType <> AnlagenTyp.EC_Y AndAlso
             (InGroupKeyView OrElse InEKeyView) AndAlso
              Not OrderType = Enums.AuftragsArt.GroupKey

        ' Reordering is blocked once the order contains cylinder groups; moving up additionally
        ' needs a selection that does not include the first row.
        Dim aTmiMoveUpEnabled As Boolean = WriteMode AndAlso
             InCylinderView AndAlso aCurrentSelectedRows.AnyRowSelected AndAlso Not aCurrentSelectedRows.FirstRowSelected AndAlso Not aAnyChylinderExists

        Dim aTmiMoveDownEnabled As Boolean = WriteMode AndAlso
             InCylinderView AndAlso aCurrentSelectedRows.AnyRowSelected AndAlso Not aCurrentSelectedRows.LastRowSelected AndAlso Not aAnyChylinderExists

        Dim aTmiAssociateWithSiKaEnabled As Boolean = WriteMode AndAlso
             ContextSecurityHelper.MayReadSecurityCard() AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             InCylinderView

        Dim aTmiCopySiKaEnabled As Boolean = WriteMode AndAlso
            ContextSecurityHelper.MayReadSecurityCard() AndAlso
               aCurrentSelectedRows.SingleRowSelected AndAlso
               InCylinderView

        ' Unlike most rules, deleting is also allowed in ReadOnly orders. It is refused when a
        ' cylinder-group row is selected, or when a master closure is selected in an EC_Y system.
        Dim aTmiDeleteItemEnabled As Boolean = (WriteMode OrElse OrderType = Enums.AuftragsArt.[ReadOnly]) AndAlso
             aCurrentSelectedRows.AnyRowSelected AndAlso
             Not (aCurrentSelectedRows.AnyRowsCylinderGroups OrElse
                  (SelectedElementIsMClosure AndAlso SystemType = AnlagenTyp.EC_Y))

        tsbInsertBlank.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             InCylinderView AndAlso
             Not aAnyChylinderExists

        tsbAddBlankEndOfList.Enabled = WriteMode AndAlso (InCylinderView OrElse OrderType = Enums.AuftragsArt.GroupKey)

        tsbInsertSomeBlank.Enabled = WriteMode AndAlso (InCylinderView OrElse OrderType = Enums.AuftragsArt.GroupKey) AndAlso
             Not aAnyChylinderExists

        tsbAddSomeBlank.Enabled = WriteMode AndAlso
             InCylinderView

        tsbAddGroupKey.Enabled = WriteMode AndAlso
             AddGroupKeyOnlyIfAllowed

        ' Toolbar buttons and their context-menu counterparts take the same precomputed flags so
        ' the two stay in step.
        tsbMoveUp.Enabled = aTmiMoveUpEnabled

        tsbMoveDown.Enabled = aTmiMoveDownEnabled

        tsbAssociateWithSiKa.Enabled = aTmiAssociateWithSiKaEnabled

        tsbCopySika.Enabled = aTmiCopySiKaEnabled

        tsbDeleteItem.Enabled = aTmiDeleteItemEnabled

        tsbCheckOrder.Enabled = WriteMode Or OrderType = Enums.AuftragsArt.[ReadOnly]

        tsbShowGroupKeys.BackColor = Color.White
        ' The group-key toolbar button is highlighted light green only when a group-key order
        ' already has group-key rows; otherwise it is reset to white.
        If OrderType = Enums.AuftragsArt.GroupKey And Me.dgvGroupKeys.RowCount > 0 Then tsbShowGroupKeys.BackColor = Color.LightGreen

        tmiMoveUp.Enabled = aTmiMoveUpEnabled
        tmiMoveDown.Enabled = aTmiMoveDownEnabled
        tmiAssociateWithSiKa.Enabled = aTmiAssociateWithSiKaEnabled
        tmiCopySika.Enabled = aTmiCopySiKaEnabled

        tmiAddGroupKey.Enabled = AddGroupKeyOnlyIfAllowed

        tmiSetSPosToNextFree.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.AnyRowSelected

        tmiApplyPlusCliqClosure.Enabled = WriteMode

        tmiAddBlankNonPridarix.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             Not aCurrentSelectedRows.AllRowsAreInCylinderGroups AndAlso
             Not aCurrentSelectedRows.AnyRowsCylinderGroups


        SetEnabledPropertyForMenuItem(tmiNewItem, WriteMode AndAlso
                                      aCurrentSelectedRows.SingleRowSelected)

        ' The non-short-circuit And still evaluates both sides, which here only read Booleans, so
        ' the result equals AndAlso.
        tmiCopy.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.AnyRowSelected And
             Not aAnyChylinderExists

        tmiCopyToMemory.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.AnyRowSelected

        tmiCountForward.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             Not aCurrentSelectedRows.FirstRowSelected

        tmiCopyAboveField.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             Not aCurrentSelectedRows.FirstRowSelected

        tmiCopyAboveRow.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             Not aCurrentSelectedRows.FirstRowSelected

        tmiCopyAboveArticle.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             Not aCurrentSelectedRows.FirstRowSelected

        tmiCopyNextSPosNonPridarix.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             aPositionsKopiert

        SetEnabledPropertyForMenuItem(tmiPasteItems, WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
            aPositionsKopiert)


        tmiNewOrderFromItems.Enabled = aCurrentSelectedRows.AnyRowSelected

        tmiNewExtension.Enabled = aCurrentSelectedRows.AnyRowSelected AndAlso
             Not aAnyChylinderExists

        tmiNewExtensionNextSPosCopyFunctions.Enabled = aCurrentSelectedRows.AnyRowSelected AndAlso
             Not aAnyChylinderExists

        ' Reorders with closure require a closure number on every selected row and no electronic
        ' rows.
        tmiNewReorderWithClosure.Enabled = aCurrentSelectedRows.AllRowsHaveSchlNr AndAlso
             Not aAnyChylinderExists AndAlso
             Not aCurrentSelectedRows.AnyRowElectronic

        tmiNewReorderWithClosureKeyReorder.Enabled = aCurrentSelectedRows.AllRowsHaveSchlNr AndAlso
             Not aAnyChylinderExists AndAlso
             Not aCurrentSelectedRows.AnyRowElectronic

        tmiCreateNewDocuonlyOrder.Enabled = aCurrentSelectedRows.AnyRowSelected AndAlso
             aCurrentElectronicSpecial AndAlso
             Not aAnyChylinderExists

        tmiCreateCloneOrder.Enabled = aCurrentSelectedRows.AnyRowSelected AndAlso
             aCurrentSelectedRows.AllRowsElectronic AndAlso
              Not aCurrentSelectedRows.AnyRowsCylinderGroups

        tmiSplitPosition.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             Not aAnyChylinderExists

        ' Duplicating a set needs at least two rows that are keyed alike.
        tmiDuplicateSet.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.MultipleRowsSelected AndAlso
             aCurrentSelectedRows.AllRowsAreKeyedAlike AndAlso
             Not aAnyChylinderExists

        tmiCreateReturnAnnouncment.Enabled = aCurrentSelectedRows.AllRowsPridarixOriginated

        tmiDeleteItem.Enabled = aTmiDeleteItemEnabled

        tmiFunktionWie.Enabled = WriteMode

        tmiRenumberSPos.Enabled = WriteMode

        tmiNewStartSPos.Enabled = WriteMode

        tmiRenumberOrgNr.Enabled = WriteMode AndAlso
             (Me.SystemType And SystemTypes.OrgNr) = SystemTypes.OrgNr AndAlso
             CyriVikContext.CurrentOrder.GetCylinderESchliessungen.Any

        tmiAddNewGroup.Enabled = WriteMode AndAlso
             ShowElectronicLayer AndAlso
             (SelectedElementIsMClosure OrElse SelectedElementIsGroup)

        tmiAddMultipleGroups.Enabled = WriteMode AndAlso
             ShowElectronicLayer AndAlso
             (SelectedElementIsMClosure OrElse SelectedElementIsGroup)

        ' SelectedElementIsGroup is only True for a non-null item, so AndAlso guarantees
        ' aCaiCurrent exists before CanRemove is read.
        tmiDeleteGroup.Enabled = WriteMode AndAlso
             SelectedElementIsGroup AndAlso
             aCaiCurrent.CanRemove

        tmiRenumberGroups.Enabled = WriteMode AndAlso
             SelectedElementIsGroup

        ' Only a single cylinder-group row that is not yet an existing cylinder group may be
        ' deleted this way.
        tmiCylinderGroupDeleteGroup.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             aCurrentSelectedRows.AllRowsCylinderGroups AndAlso
             Not aCurrentSelectedRows.AnyRowExistingCylinderGroup

        tmiCylinderGroupFromSelection.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.AnyRowSelected AndAlso
             aCurrentSelectedRows.AllRowsElectronic AndAlso
             aCurrentSelectedRows.NoRowsAreInCylinderGroups

        tmiCylinderGroupIntegrateIntoGroup.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.AnyRowSelected AndAlso
             aAnyChylinderExists AndAlso
             Not aCurrentSelectedRows.AnyRowsCylinderGroups

        tmiCylinderGroupNew.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.NewCylinderGroupsAllowedHere

        tmiCylinderGroupNewPositions.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.SingleRowSelected AndAlso
             (aCurrentSelectedRows.AllRowsCylinderGroups OrElse aCurrentSelectedRows.AllRowsAreInCylinderGroups) AndAlso
             Not aCurrentSelectedRows.AnyRowLegacyCylinderGroup

        Me.tmiShowMarkingsInGroup.Enabled = aCurrentSelectedRows.SingleRowSelected AndAlso
             (aCurrentSelectedRows.AllRowsCylinderGroups OrElse aCurrentSelectedRows.AllRowsAreInCylinderGroups)

        tmiAddNewKey.Enabled = WriteMode AndAlso
             (SelectedElementIsClosure OrElse SelectedElementIsGroup)

        tmiAddMultipleNewKeys.Enabled = WriteMode AndAlso
             (SelectedElementIsClosure OrElse SelectedElementIsGroup)

        tmiAddNewElectronicKeyForExistingClosure.Enabled = WriteMode AndAlso
            ShowElectronicLayer

        tmiNewExtensionForElectronicGroup.Enabled = (SelectedElementIsClosure OrElse SelectedElementIsGroup)

        tmiDeleteKey.Enabled = WriteMode AndAlso
             SelectedElementIsClosure AndAlso
             aCaiCurrent.CanRemove

        tmiAddNewMasterkey.Enabled = WriteMode

        tmiAddMultipleMasterkeys.Enabled = WriteMode

        tmiInsertNewMasterkey.Enabled = WriteMode AndAlso
             SelectedElementIsMClosure AndAlso
             aCaiCurrent.CanInsertNewMasterkey

        tmiDeleteMasterkey.Enabled = WriteMode AndAlso
             SelectedElementIsGroupClosure AndAlso
             aCaiCurrent.CanRemove

        tmiAddGroupKeyNonPridarix.Enabled = WriteMode

        tmiAddMultipleGroupKeysNonPridarix.Enabled = WriteMode

        tmiInsertNewMasterkeyNonPridarix.Enabled = WriteMode AndAlso
             SelectedElementIsMClosure AndAlso
             aCaiCurrent.CanInsertNewMasterkey

        tmiDeleteMasterkeyNonPridarix.Enabled = WriteMode AndAlso
             SelectedElementIsGroupClosure AndAlso
             aCaiCurrent.CanRemove

        ' The DirectCast can only run after SelectedElementIsGroupClosure is True, which proves
        ' aCaiCurrent is an MClosureItem.
        tmiNewPosition.Enabled = WriteMode AndAlso
             SelectedElementIsGroupClosure AndAlso
             Not DirectCast(aCaiCurrent, InformationManager.ClosureAccess.MClosureItem).HasMechanicalKeys

        ' New position and change quantity split on HasMechanicalKeys: a closure without
        ' mechanical keys gets a new position, and one with them gets a quantity change.
        tmiChangeQuantity.Enabled = WriteMode AndAlso
             SelectedElementIsMClosure AndAlso
             DirectCast(aCaiCurrent, InformationManager.ClosureAccess.MClosureItem).HasMechanicalKeys


        ' Must run after tmiChangeQuantity.Enabled is assigned. In the electronic-key view outside
        ' read-only SPL orders, exactly one of tmiNewPosition and tmiChangeQuantity is visible.
        tmiNewPosition.Visible = Not (CurrentAuftrag.IsReadOnlySpl) AndAlso
             Me.InEKeyView AndAlso
             Not tmiChangeQuantity.Enabled

        tmiChangeQuantity.Visible = Not (CurrentAuftrag.IsReadOnlySpl) AndAlso
             Me.InEKeyView AndAlso
             tmiChangeQuantity.Enabled


        tmiDeletePosition.Enabled = WriteMode AndAlso
             SelectedElementIsMClosurePosition AndAlso
             aCaiCurrent.CanRemove

        ' The earlier terms guarantee a current item, whose closure row must already carry a
        ' closure number.
        tmiNewOrderForGS.Enabled = (SelectedElementIsGroupClosure OrElse SelectedElementIsMClosurePosition) AndAlso
             Not aCaiCurrent.SchliessungenRow.IsSchliessungsNrNull

        ' Expand and collapse need a current item; its Collection is cast with DirectCast, which
        ' throws if it is not a ClosureAccessCollection.
        tmiExpandGroups.Enabled = Not aCaiCurrent Is Nothing AndAlso
             DirectCast(aCaiCurrent.Collection, InformationManager.ClosureAccess.ClosureAccessCollection).CanExpandMClosureOrCollapseGroups

        tmiExpandAll.Enabled = Not aCaiCurrent Is Nothing AndAlso
             DirectCast(aCaiCurrent.Collection, InformationManager.ClosureAccess.ClosureAccessCollection).CanExpand

        tmiCollapseAll.Enabled = Not aCaiCurrent Is Nothing AndAlso
             DirectCast(aCaiCurrent.Collection, InformationManager.ClosureAccess.ClosureAccessCollection).CanCollapse

        tmiAutoFill.Enabled = WriteMode

        ' Paste needs a right-clicked cell that is inside the row range, in a column listed in
        ' _allowedPasteColumns, and data on the Windows clipboard.
        Me.tmiPasteFromClipboard.Enabled = WriteMode AndAlso
             aCurrentSelectedRows.CopyPasteAllowedHere AndAlso
             Me._rightClickRowIndex > -1 AndAlso _
             Me._allowedPasteColumns.Contains(Me._rightClickColumnIndex) AndAlso _
             Me._rightClickRowIndex < Me.dgvItems.Rows.Count AndAlso _
             WindowsClipboard.HasData()

        SetEnabledPropertyForMenuItem(tmiSetLineColor, WriteMode AndAlso aCurrentSelectedRows.AnyRowSelected)

        Me.tmiFilterFromSelection.Enabled = aCurrentSelectedRows.AnyRowSelected
        ' Runs after the helper call for the same item, so the value left on
        ' tmiSetLineColor.Enabled is this one, which also excludes cylinder-group rows.
        Me.tmiSetLineColor.Enabled = WriteMode AndAlso aCurrentSelectedRows.AnyRowSelected AndAlso Not aCurrentSelectedRows.AnyRowsCylinderGroups
    End Sub

    ''' <summary>
    ''' Shared and recursive: it hides leading, repeated and trailing separators in a ToolStrip item
    ''' tree, descending into submenus first. The collection must contain at least one item, because
    ''' Item(0) is read before the loop.
    ''' </summary>
    Private Overloads Shared Sub RemoveRedundandSeparators(ByVal items As ToolStripItemCollection)
        ' Starting with the first item makes a visible leading separator compare with itself, so
        ' it gets hidden.
        Dim lastItem As ToolStripItem = items.Item(0)
        For Each aCurrentItem As ToolStripItem In items
            If aCurrentItem.Visible Then
                If TypeOf aCurrentItem Is ToolStripMenuItem AndAlso CType(aCurrentItem, ToolStripMenuItem).HasDropDownItems Then RemoveRedundandSeparators(CType(aCurrentItem, ToolStripMenuItem).DropDownItems)
                ' A hidden separator still becomes lastItem, so a run of three visible separators
                ' after a menu item keeps only the first one.
                If TypeOf aCurrentItem Is ToolStripSeparator AndAlso TypeOf lastItem Is ToolStripSeparator Then aCurrentItem.Visible = False
                lastItem = aCurrentItem
            End If
        Next
        ' The trailing check uses an exact type match, while the loop uses TypeOf and also catches
        ' subclasses of ToolStripSeparator.
        If lastItem.GetType Is GetType(ToolStripSeparator) Then CType(lastItem, ToolStripSeparator).Visible = False
    End Sub

    ''' <summary>
    ''' Recursively attaches HandleEvents to every leaf ToolStripMenuItem. Items with submenus,
    ''' separators and other item types get no handler. Each call adds another handler, so calling
    ''' it twice on the same items makes HandleEvents run twice per click.
    ''' </summary>
    Private Sub AssociateMenuItems(ByVal items As ToolStripItemCollection)
        For Each currentItem As ToolStripMenuItem In items.OfType(Of ToolStripMenuItem)()
            If currentItem.HasDropDownItems Then
                AssociateMenuItems(currentItem.DropDownItems)
            Else
                AddHandler currentItem.Click, AddressOf HandleEvents
            End If
        Next
    End Sub

#Region "Properties"

    Public Overrides ReadOnly Property ViewType() As MainViewBase.View
        Get
            Return View.OrderItems
        End Get
    End Property

    Public Overrides ReadOnly Property DruckAnsicht() As Printing.PrintManager.PrintTasks
        Get
            ' Sub-views 0, 1 and 2 map to the three print tasks; any other index throws
            ' IndexOutOfRangeException.
            Select Case Me.GetCurrentSubView
                Case 0
                    Return Printing.PrintManager.PrintTasks.Ansicht_Positionen
                Case 1
                    Return Printing.PrintManager.PrintTasks.Ansicht_GruppenSchluessel
                Case 2
                    Return Printing.PrintManager.PrintTasks.Ansicht_ElektronischeSchluessel
                Case Else
                    Throw New IndexOutOfRangeException
            End Select

        End Get
    End Property

    Public Overrides ReadOnly Property ViewToolStrip() As System.Windows.Forms.ToolStrip
        Get
            Return Me.tsActions
        End Get
    End Property

    Public Overrides ReadOnly Property CacheStrategy() As CacheStrategy
        Get
            Return Global.PRIDARIX.CyriVik.Controls.CacheStrategy.CacheAll
        End Get
    End Property

    Protected Overrides ReadOnly Property StatusBarText() As String
        Get
            ' Stays 0 when the current position view has no CurrentView.
            Dim numPositions As Integer = 0
            If CyriVikContext.CurrentPositionView.CurrentView IsNot Nothing Then
                numPositions = CyriVikContext.CurrentPositionView.CurrentView.Count
            End If
            Return String.Format(Localisation.Properties.Resources.NumberPositions, numPositions)
        End Get
    End Property

    Protected Overrides Sub ShowStatusBarText()
        ' While the group-key button is checked, the label counts rows of dgvGroupKeys with the
        ' same resource format instead of using the position count from StatusBarText.
        If tsbShowGroupKeys.Checked = True Then
            Me.ToolStripLabel.Text = String.Format(Localisation.Properties.Resources.NumberPositions, Me.dgvGroupKeys.RowCount)
        Else
            MyBase.ShowStatusBarText()
        End If
    End Sub

    Private Property FirstDisplayedScrollingRowIndex() As Integer
        Get
            Return Me.dgvItems.FirstDisplayedScrollingRowIndex
        End Get
        Set(ByVal value As Integer)
            ' The setter clamps the value into the row range; for example, with 10 rows, 15
            ' becomes 9 and -3 becomes 0. An empty grid is left untouched because no valid index
            ' exists.
            If Me.dgvItems.RowCount = 0 Then Exit Property
            If value < 0 Then value = 0
            If value > Me.dgvItems.RowCount - 1 Then value = Me.dgvItems.RowCount - 1
            Me.dgvItems.FirstDisplayedScrollingRowIndex = value
        End Set
    End Property


#Region "Menus"

    Public Overrides ReadOnly Property EditMenu() As ToolStripDropDown
        Get
            ' cmsGrid is the context menu whose items RefreshButtons_Availability enables and
            ' disables.
            Return Me.cmsGrid
        End Get
    End Property

    Public Overrides ReadOnly Property ViewMenu() As ToolStripDropDown
        Get
            ' cmsColumnsView holds the cmsColumn_ entries that SetColumnVisibilities shows and
            ' checks.
            Return Me.cmsColumnsView
        End Get
    End Property

#End Region 'Menus

    ' Special properties
    Private ReadOnly Property InGroupKeyView() As Boolean
        Get
            ' The three view properties compare references with CurrentDataGrid, so at most one of
            ' them is True at a time.
            Return Me.CurrentDataGrid Is Me.dgvGroupKeys
        End Get
    End Property

    Private ReadOnly Property InCylinderView() As Boolean
        Get
            Return Me.CurrentDataGrid Is Me.dgvItems
        End Get
    End Property

    Private ReadOnly Property InEKeyView() As Boolean
        Get
            Return Me.CurrentDataGrid Is Me.dgvElectronicKeys
        End Get
    End Property

#End Region 'Properties

End Class
