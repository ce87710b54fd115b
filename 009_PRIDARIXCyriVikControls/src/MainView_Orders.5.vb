' Drives the order overview grid of the main view. The context menu's items are shown and enabled
' from user rights, the number of selected rows and the first selected order row. Every filter
' control in the toolbar goes through OrderFilterChanged into ApplyOrderFilter, which changes the
' shared _currentOrderFilter and refreshes the view only if the filter differs from a clone taken
' beforehand. If a lock number search finds no orders, ApplyOrderFilter hands the number to the
' system number box's Leave handler. The two search boxes show a gray localized placeholder while
' empty. Cell formatting turns status and type ids into their descriptions and highlights the row
' of CyriVikContext.CurrentAuftragsId, while MarkRowAsCurrentOrder and DemarkRow set per-cell
' styles and restore them from _savedCellStyle.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.TableValues
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Controls.FilterStripControls
Imports PRIDARIX.CyriVik.Gnet

Partial Public Class MainView_Orders
    Inherits MainViewBase


    ' dieses Dataset enthält alle Aufträge, für die der User sichtbarkeit hat

    ' Speicherobjekt zum späteren Restore des Original-Rowstyles beim markieren eines Auftrags

#Region "Eventhandlers"

    ' Event User öffnet Kontextmenü im Datagrid
    Private Sub CmsOrdersDataGridOpening(sender As Object, e As CancelEventArgs) Handles cmsOrdersDataGrid.Opening


        ' The selection count decides both the early exit below and every item that needs exactly
        ' one selected row.
        Dim numberOfSelectedRows As Integer = dgvOrders.SelectedRows.Count
        Dim onlyOneRowSelected As Boolean = (numberOfSelectedRows = 1)

        ' aktive Anlage, existiert nur wenn Verlängerungen aufgelistet werden
        Dim activeExtension As Boolean = (CyriVikContext.CurrentOrder IsNot Nothing)

        ' With nothing selected the whole menu is disabled and the handler stops, so
        ' GetCurrentSelectedRow(0) below only runs when at least one row is selected.
        If numberOfSelectedRows = 0 Then
            cmsOrdersDataGrid.Enabled = False
            Exit Sub
        Else
            cmsOrdersDataGrid.Enabled = True
        End If


        ' Row-specific conditions below come from this single row only, even when several rows are
        ' selected; only the send check looks at every selected row.
        Dim currentRow As DsAuftrag.AuftragsKopfRow = GetCurrentSelectedRow(0)
        Dim isProgrammed As Boolean = currentRow.IsReadOnlySpl


        ' Submenüeinträge einblenden
        Dim mayDocument As Boolean
        ' The documentation items and their separator are shown or hidden together by this right;
        ' their Enabled state is decided further down by other conditions.
        mayDocument = ContextSecurityHelper.MayDocumentSVA()

        tmiCreateDocuOnlyOrder.Visible = mayDocument
        tmiPreviewProductionPapers.Visible = mayDocument
        tmiPrintProductionPapers.Visible = mayDocument
        tmiFinishDocuOnlyOrder.Visible = mayDocument
        ToolStripSeparator10.Visible = mayDocument

        Dim mayCreateElectronicOrders As Boolean
        mayCreateElectronicOrders = ContextSecurityHelper.MayCreateElectronicOrders()

        ' tsmiCliqCloneWizard and tsmiCliqReturnAnnouncement are set visible again further down
        ' from mayBeEnabled, and that later assignment is the one that stays.
        tmiNewPlusCliqExtension.Visible = mayCreateElectronicOrders
        tsmiCliqCloneWizard.Visible = mayCreateElectronicOrders
        tsmiCliqReturnAnnouncement.Visible = mayCreateElectronicOrders

        Me.tmiPrintOrPreview.Enabled = True

        tmiPreviewTechValues.Visible = (ContextSecurityHelper.MayCreateSVAInstallations _
                 OrElse ContextSecurityHelper.MaySeePridarixIntern)

        tmiPreviewFunctionchart.Visible = (ContextSecurityHelper.MayDocumentSVA _
                 OrElse ContextSecurityHelper.MaySeePridarixIntern)

        tmiPrintTechValues.Visible = (ContextSecurityHelper.MayCreateSVAInstallations _
                 OrElse ContextSecurityHelper.MaySeePridarixIntern)

        tmiPrintFunctionchart.Visible = (ContextSecurityHelper.MayDocumentSVA _
                 OrElse ContextSecurityHelper.MaySeePridarixIntern)

        ' Opening needs both the right and exactly one selected row; with two rows selected the
        ' item stays disabled even with the right.
        tmiOpenOrder.Enabled = If(ContextSecurityHelper.MayOpenOrder(), onlyOneRowSelected, False)

        Dim mayBeEnabled As Boolean = (numberOfSelectedRows > 0)
        ' Sending needs MaySendOrder for every selected row, with customer and order type read by
        ' position from grid columns 7 and 8. The first failing row disables the item and ends the
        ' loop; for example, with three rows selected and the second failing, the third is never
        ' checked.
        For selectionIndex As Integer = 0 To numberOfSelectedRows - 1
            Dim customer As String = CType(dgvOrders.SelectedRows(selectionIndex).Cells(7).Value, String)
            Dim orderType As String = CType(dgvOrders.SelectedRows(selectionIndex).Cells(8).Value, String)
            If Not ContextSecurityHelper.MaySendOrder(customer, orderType) Then
                mayBeEnabled = False
                Exit For
            End If
        Next

        tmiSendOrder.Enabled = mayBeEnabled

        ' mayBeEnabled is reused here: it now means one selected row, a programmed row
        ' (IsReadOnlySpl) and the right to create orders. The extension, copy and planned position
        ' items below build on it.
        mayBeEnabled = ((onlyOneRowSelected) AndAlso isProgrammed AndAlso ContextSecurityHelper.MayCreateOrder)


        ' Ergänzungsauftrag gibt es immer mit Verriegelungsauftrag, daher abhängig machen
        Me.tmiNewLockingExtension.Enabled = mayBeEnabled AndAlso (currentRow.AnlagenTyp = Anlagentyp.HL)


        Me.tmiNewPlusCliqExtension.Enabled = mayBeEnabled
        Me.tmiNewMKSasCopy.Enabled = mayBeEnabled

        Me.tmiPlanpositionenAbrufen.Enabled = (mayBeEnabled AndAlso
                                               (currentRow.ContainsPlannedPositions.IsNullOrFalse))



        ' Because mayBeEnabled already requires the create right, a single selection and a
        ' programmed row, these two items end up visible only when all of that holds, whatever
        ' MayCreateElectronicOrders gave above.
        Me.tsmiCliqCloneWizard.Visible = mayBeEnabled
        Me.tsmiCliqReturnAnnouncement.Visible = mayBeEnabled

        ' A documentation-only order additionally requires the row's system type to be HL, the
        ' same as the locking extension item.
        Me.tmiCreateDocuOnlyOrder.Enabled =
            (mayBeEnabled AndAlso (currentRow.AnlagenTyp = Anlagentyp.HL))

        Me.tmiArchiveOrder.Enabled = ContextSecurityHelper.MayArchiveOrder()

        ' IsErledigtNull is checked first because reading Erledigt from a typed row holding DBNull
        ' throws. A row with no value therefore leaves "mark done" disabled, as does a row that is
        ' already done.
        Me.tmiMarkDoneOrder.Enabled = ((currentRow.IsErledigtNull = False) AndAlso (currentRow.Erledigt = False))
        Me.tmiDeleteOrder.Enabled = ContextSecurityHelper.MayDeleteOrder()
        Me.tmiSAMLockchartdata.Enabled = currentRow.MayExportSam

        ' Moving orders needs at least two configured connection strings, so there is another
        ' database to move them to.
        Me.tmiMoveOrders.Enabled = (ContextSecurityHelper.MayMoveOrder AndAlso
                                    (numberOfSelectedRows > 0) AndAlso
                                    (CyriVikConfig.ApplicationConfiguration.ConnectionStringSection.Count > 1))

        ' Export /Anzeige nur für Aufträge, die noch einmal verändert werden können
        tmiPreviewTechValues.Enabled = ContextSecurityHelper.MayExportTechVals AndAlso isProgrammed _
                                                       AndAlso currentRow.ContainsTechVals

        ' All four tech value items share one condition: the export right, a programmed row and a
        ' row that contains tech values.
        tmiPreviewFunctionchart.Enabled = ContextSecurityHelper.MayExportTechVals AndAlso isProgrammed _
                                                           AndAlso currentRow.ContainsTechVals

        tmiPrintTechValues.Enabled = ContextSecurityHelper.MayExportTechVals AndAlso isProgrammed _
                                                       AndAlso currentRow.ContainsTechVals

        tmiPrintFunctionchart.Enabled = ContextSecurityHelper.MayExportTechVals AndAlso isProgrammed _
                                                         AndAlso currentRow.ContainsTechVals

        ' Production papers need both rights and a customer status of ReadyForProduction or
        ' Produced. For example, a row with status Erledigt leaves preview, print and finish
        ' disabled.
        mayBeEnabled = (ContextSecurityHelper.MayExportTechVals AndAlso ContextSecurityHelper.MayDocumentSVA() _
                        AndAlso (currentRow IsNot Nothing) _
        AndAlso ({KundenAuftragsStatus.ReadyForProduction, KundenAuftragsStatus.Produced}.Contains(currentRow.CustomerStatus)))
        tmiPreviewProductionPapers.Enabled = mayBeEnabled
        tmiPrintProductionPapers.Enabled = mayBeEnabled
        tmiFinishDocuOnlyOrder.Enabled = mayBeEnabled

        ' The installation chart items are disabled only when a current order exists and its
        ' system's AnlagenSystem is "E". A null Anlage makes the ?. expression Nothing, which VB
        ' compares as unequal to "E", so the items stay enabled.
        Me.tmiPreviewInstallationChart.Enabled = (Not activeExtension OrElse
                                                   (activeExtension AndAlso CyriVikContext.CurrentOrder.Anlage?.AnlagenSystem <> "E"))
        Me.tmiPrintInstallationChart.Enabled = (Not activeExtension OrElse
                                                   (activeExtension AndAlso CyriVikContext.CurrentOrder.Anlage?.AnlagenSystem <> "E"))


    End Sub

    ' Event User doppelklickt in Datagrid
    Private Sub DgvOrdersCellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvOrders.CellDoubleClick
        ' sonst Zeilenkopf
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Header cells report negative indices, so only a double click on a real data cell
            ' loads an order.
            LoadOrder(dgvOrders.Rows(e.RowIndex))
        End If
    End Sub

    ''' <summary>
    ''' A right click on an unselected row replaces the selection with the clicked cell. A right
    ''' click on a row that is already selected keeps a multi-selection intact, so the context menu
    ''' acts on all of those rows.
    ''' </summary>
    Private Sub DgvOrdersCellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvOrders.CellMouseDown
        ' Zeile auch markieren, wenn mit der rechten Maustaste drauf geklickt wird
        ' wenn Zeile bereits selektiert, nicht zurücksetzen
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso e.Button = MouseButtons.Right Then
            If Not dgvOrders.Rows(e.RowIndex).Selected Then
                dgvOrders.ClearSelection()
                dgvOrders(e.ColumnIndex, e.RowIndex).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each handled control passes its Name on, and ApplyOrderFilter uses that name to decide which
    ''' filter field to update.
    ''' </summary>
    Private Sub OrderFilterChanged(sender As Object, e As EventArgs) Handles tsbStartSearch.Click,
        tscbFilterOrderType.SelectedIndexChanged, tscbFilterOrderState.SelectedIndexChanged, tsbFilterOwn.CheckedChanged, tsbFilterDone.CheckedChanged, tsbShowAll.Click, tscbSearchContext.SelectedIndexChanged, tscbFilterTechnology.SelectedIndexChanged, TsmShowPendingDocuOnly.CheckedChanged, TsmShowReadyForProdDocuOnly.CheckedChanged, TsmShowFinishedDocuOnly.CheckedChanged
        ' find out which of the filter elements was changed and update the filter string
        ' the initializing flag ensures that the filter is applied only once after all filter items
        ' have been set to their filter values
        If Not _initializing Then
            ' Every handled sender is a ToolStripItem, so the cast holds for each event listed
            ' above.
            ApplyOrderFilter(CType(sender, ToolStripItem).Name)
        End If
    End Sub

    ' User drückt Enter in seachtext
    Private Sub TstbSearchTextKeyPress(sender As Object, e As KeyPressEventArgs) Handles tstbSearchText.KeyPress
        ' Handled suppresses the Return character in the box. The text is trimmed and written back
        ' so that the filter and the search context are derived from the same string.
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True

            tstbSearchText.TextBox.Text = tstbSearchText.TextBox.Text.Trim()
            ' The search context is guessed from the term, for example "V1234" gives Anlagennr.
            ' Selecting it in the combo box can fire its own change event before the search itself
            ' is applied with the start-search name.
            Dim searchKontextItemByTerm As OrderFilter.SearchContextItem = GetSearchKontextItemByTerm(tstbSearchText.Text)
            If Not IsNothing(searchKontextItemByTerm) Then
                SelectComboBoxItem(tscbSearchContext, searchKontextItemByTerm.ToString)
            End If
            ApplyOrderFilter(tsbStartSearch.Name)

        End If
    End Sub

    ' Event User will Anlagennummer in toolstrip searchen
    Private Sub TstbAnlNrSucheLeave(sender As Object, e As EventArgs) Handles tstbAnlNrSuche.Leave

        ' The text is read before the box is reset to its placeholder. Comparing upper-case
        ' against the upper-cased placeholder ignores case, and all spaces are stripped before
        ' searching, so " v12 34 " becomes "V1234".
        Dim anlNr As String = tstbAnlNrSuche.Text.ToUpper.Trim

        tstbAnlNrSuche.ForeColor = SystemColors.GrayText
        tstbAnlNrSuche.Text = Localisation.Properties.Resources.SchlNrSuche_EmptyText
        If (anlNr <> Localisation.Properties.Resources.SchlNrSuche_EmptyText.ToUpper) And (anlNr <> String.Empty) Then

            GetAnlageZurSchlNr(anlNr.Replace(" ", ""))

        End If

    End Sub

    ' Event User will adresse in toolstrip searchen
    Private Sub TstbAdressSucheLeave(sender As Object, e As EventArgs) Handles tstbAdressSuche.Leave

        ' Unlike the system number box, the placeholder comparison here is case-sensitive; the
        ' address is only upper-cased and trimmed when it is passed to the search.
        Dim adressSuchtext As String = tstbAdressSuche.Text
        tstbAdressSuche.ForeColor = SystemColors.GrayText
        tstbAdressSuche.Text = Localisation.Properties.Resources.AdressSuche_EmptyText
        If (adressSuchtext <> Localisation.Properties.Resources.AdressSuche_EmptyText) And (adressSuchtext <> String.Empty) Then

            GetAnlageZuAdresse(adressSuchtext.ToUpper.Trim)

        End If

    End Sub

    ''' <summary>
    ''' Entering the box clears the gray placeholder and switches to normal text color; real text is
    ''' selected instead so the user can type over it.
    ''' </summary>
    Private Sub TstbAdressSucheEnter(sender As Object, e As EventArgs) Handles tstbAdressSuche.Enter
        If tstbAdressSuche.Text = Localisation.Properties.Resources.AdressSuche_EmptyText Then
            tstbAdressSuche.Text = String.Empty
            tstbAdressSuche.ForeColor = SystemColors.ControlText
        Else
            tstbAdressSuche.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Although named KeyUp, this handles KeyDown. Calling the Leave handler runs the search and
    ''' resets the box to its placeholder while focus stays, so the real Leave event later sees the
    ''' placeholder and does not search a second time.
    ''' </summary>
    Private Sub TstbAdressSucheKeyUp(sender As Object, e As EventArgs) Handles tstbAdressSuche.KeyDown
        If CType(e, KeyEventArgs).KeyCode = Keys.Enter Then
            ' löst leave aus
            TstbAdressSucheLeave(sender, e)
        End If
    End Sub

    ' Event User will Anlagennummer in toolstrip searchen
    Private Sub TstbAnlNrSucheEnter(sender As Object, e As EventArgs) Handles tstbAnlNrSuche.Enter
        If tstbAnlNrSuche.Text = Localisation.Properties.Resources.SchlNrSuche_EmptyText Then
            tstbAnlNrSuche.Text = String.Empty
            tstbAnlNrSuche.ForeColor = SystemColors.ControlText
        Else
            tstbAnlNrSuche.SelectAll()
        End If
    End Sub

    Private Sub TstbAnlNrSucheKeyUp(sender As Object, e As EventArgs) Handles tstbAnlNrSuche.KeyDown
        If CType(e, KeyEventArgs).KeyCode = Keys.Enter Then
            ' löst leave aus
            TstbAnlNrSucheLeave(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Checking stores the current filter string and turns on start-with-last-filter. Unchecking
    ''' only turns the flag off and leaves the stored filter string as it was.
    ''' </summary>
    Private Sub TsbSaveFilterClick(sender As Object, e As EventArgs) Handles tsbSaveFilter.Click
        If tsbSaveFilter.CheckState = CheckState.Unchecked Then
            tsbSaveFilter.CheckState = CheckState.Checked
            CyriVikConfig.UserConfiguration.LastOrderFilter = _currentOrderFilter.Filterstring
            CyriVikConfig.UserConfiguration.StartWithLastOrderFilter = True
        Else
            tsbSaveFilter.CheckState = CheckState.Unchecked
            CyriVikConfig.UserConfiguration.StartWithLastOrderFilter = False
        End If
    End Sub

#End Region

#Region "ApplyOrderFilter"

    Private Sub ApplyOrderFilter(sender As String)

        ' The clone is taken before the switch changes anything, so the comparison below can skip
        ' RefreshView when a control event left the filter as it was.
        Dim copyOfCurrentFilter As OrderFilter = CType(_currentOrderFilter.Clone, OrderFilter)
        Dim applyFilter As Boolean = True

        Select Case sender

            Case tsbFilterOwn.Name
                ' Owner is cleared first and set to the current user only while the button is
                ' checked.
                _currentOrderFilter.Owner = Nothing 'Conditions are: .All, NameOfUser
                If tsbFilterOwn.Checked Then
                    _currentOrderFilter.Owner = My.User.Name 'we know that this will be valid since the button is not activated otherwise
                End If

            Case tsbFilterDone.Name
                ' HideDone is nullable and an unchecked button stores Nothing rather than False,
                ' so "no done filter" always has the same representation.
                _currentOrderFilter.HideDone = tsbFilterDone.Checked
                If Not _currentOrderFilter.HideDone.Value Then
                    _currentOrderFilter.HideDone = Nothing
                End If

            Case tscbFilterOrderType.Name
                ' The ?. operator turns a combo item with a Nothing value into a Nothing OrderType
                ' instead of throwing.
                _currentOrderFilter.OrderType = CType(tscbFilterOrderType.SelectedItem, Common.ComboBoxItem).Value?.ToString()

            Case tscbFilterOrderState.Name
                _currentOrderFilter.OrderState = CType(tscbFilterOrderState.SelectedItem, Common.ComboBoxItem).Value?.ToString()

            Case tscbFilterTechnology.Name
                _currentOrderFilter.Technology = OrderFilter.GetTechnologyItemByName(CType(tscbFilterTechnology.SelectedItem, Common.ComboBoxItem).Value?.ToString())

            Case tsbStartSearch.Name
                _currentOrderFilter.SearchString = tstbSearchText.Text


            Case tscbSearchContext.Name
                _currentOrderFilter.SearchContext =
                    OrderFilter.GetSearchContextItemByName(CType(tscbSearchContext.SelectedItem, Common.ComboBoxItem).Value?.ToString())
                ' Changing only the context while the search text is empty updates the filter
                ' without refreshing; the new context takes effect with the next refresh.
                If String.IsNullOrEmpty(tstbSearchText.Text) Then
                    applyFilter = False
                End If

            Case tsbShowAll.Name
                ' Reset changes the filter object only; RefreshFilterAppearance then brings the
                ' toolbar controls back in line with it.
                _currentOrderFilter.Reset()

                RefreshFilterAppearance()
            Case TsmShowPendingDocuOnly.Name
                ' Each menu item adds or removes one customer status: pending maps to
                ' ReadyForProduction, ready-for-production to Produced, and finished to Erledigt.
                UpdateCustomerStatusFilter(KundenAuftragsStatus.ReadyForProduction, TsmShowPendingDocuOnly.Checked)
            Case TsmShowReadyForProdDocuOnly.Name
                UpdateCustomerStatusFilter(KundenAuftragsStatus.Produced, TsmShowReadyForProdDocuOnly.Checked)
            Case TsmShowFinishedDocuOnly.Name
                UpdateCustomerStatusFilter(KundenAuftragsStatus.Erledigt, TsmShowFinishedDocuOnly.Checked)
        End Select

        ' a search string from a QR code is replaced by its system number
        If _currentOrderFilter.SearchString IsNot Nothing Then
            ' This check runs after every filter change, not only after a search. A valid Cliq QR
            ' code is replaced by its system number, and the parsed info is kept on the filter.
            Dim qrinfo = New QrCodeInfo(_currentOrderFilter.SearchString)
            If qrinfo.CorrectCliqQrcode Then
                _currentOrderFilter.SearchString = qrinfo.AnlNummer
                _currentOrderFilter.QrCodeInfo = qrinfo
            End If

        End If

        If applyFilter = True Then
            ' The filter is compared with the clone through OrderFilter's <> operator, and the
            ' data is only reloaded when they differ.
            If _currentOrderFilter <> copyOfCurrentFilter Then

                ' Applies current Orderfilter to select Data for Dataset "OrdersForView"
                RefreshView()

                ' no order found for the searched number, search the system instead
                If _currentOrderFilter.SearchContext = OrderFilter.SearchContextItem.SchliessungsNr _
                AndAlso
                        (Not String.IsNullOrEmpty(_currentOrderFilter.SearchString) _
                         AndAlso dgvOrders.RowCount = 0) Then

                    ' A lock number that finds no orders becomes a system number search. The
                    ' number is placed in that box, DoEvents lets the box repaint, and its Leave
                    ' handler runs the lookup, which neither sender nor e affects.
                    tstbAnlNrSuche.ForeColor = SystemColors.ControlText
                    tstbAnlNrSuche.Text = _currentOrderFilter.SearchString
                    Application.DoEvents()
                    TstbAnlNrSucheLeave(sender, Nothing)
                    Exit Sub

                End If

                ' this is to put focus on Anlage if only one Anlage is in Liste 
                If (_currentOrderFilter.OrderType = CStr(0)) AndAlso (dgvOrders.RowCount = 1) Then

                    ' With OrderType "0" and exactly one grid row, the next steps are shown for
                    ' the first programmed order with a non-empty lock chart, searched in
                    ' _dsOrders rather than taken from the grid row.
                    Dim currentOrder = _dsOrders.AuftragsKopf.FirstOrDefault(Function(a) a.IsReadOnlySpl AndAlso (Not (a.IsEmptyLockchart)))
                    If currentOrder IsNot Nothing Then 'unless we have checked the filtering of the Grid rows by IsOrderRelevant again, we may get empty rows again!
                        ShowNextSteps(currentOrder.Anlage.AnlagenNr, Nothing, currentOrder, True)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A checked item adds the dictionary entry for the status; an unchecked item removes it only
    ''' if it is present.
    ''' </summary>
    Private Sub UpdateCustomerStatusFilter(ByVal status As DataAccessLayer.TableValues.KundenAuftragsStatus, ByVal check As Boolean)
        If check = True Then
            _currentOrderFilter.CustomerStatus.Add(DataAccessLayer.TableValues.KundenAuftragsStatusDic(status))
        Else
            If _currentOrderFilter.CustomerStatus.Contains(DataAccessLayer.TableValues.KundenAuftragsStatusDic(status)) Then
                _currentOrderFilter.CustomerStatus.Remove(DataAccessLayer.TableValues.KundenAuftragsStatusDic(status))
            End If
        End If
    End Sub

#End Region

#Region "Public Properties and Methods"

    ''' <summary>
    ''' The term is classified in a fixed order. For example, "" gives Alles and "v12" becomes
    ''' "V12", which starts with an allowed letter, has a length of 3 and a digit second, so it
    ''' gives Anlagennr. "V" alone or a term of 10 or more characters goes on to the IsObjektSchlNr
    ''' test, and anything else gives Alles.
    ''' </summary>
    Friend Function GetSearchKontextItemByTerm(ByVal searchTerm As String) As OrderFilter.SearchContextItem
        searchTerm = searchTerm.ToUpper.Trim
        If String.IsNullOrEmpty(searchTerm) Then
            Return OrderFilter.SearchContextItem.Alles
        End If

        If ({"V", "P", "R", "E", "H", "D"}.Contains(searchTerm(0)) AndAlso
            searchTerm.Length > 1 AndAlso
            searchTerm.Length < 10 AndAlso
            IsNumeric(searchTerm(1))) Then
            Return OrderFilter.SearchContextItem.Anlagennr

        End If
        If searchTerm.IsObjektSchlNr Then
            Return OrderFilter.SearchContextItem.SchliessungsNr
        End If

        Return OrderFilter.SearchContextItem.Alles
    End Function

#End Region

#Region "DataGrid"

    Private Sub DgvOrdersCellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) _
    Handles dgvOrders.CellFormatting
        Try

            ' The status column shows the status description. When that status needs a date and
            ' the row has one, a space and the date in short format are appended.
            If (e.ColumnIndex = _indexPRIDARIXAuftrStatusId) Then
                e.FormattingApplied = True
                Dim dataRow As DsAuftrag.AuftragsKopfRow = GetCurrentRow(e.RowIndex)
                Dim statusText As New Text.StringBuilder(dataRow.AuftragsStatusRow.Bezeichnung)
                If dataRow.AuftragsStatusRow.DatumBenoetigt AndAlso Not dataRow.IsPridarixStatusDatumNull Then
                    statusText.Append(" ")
                    statusText.Append(dataRow.PridarixStatusDatum.ToShortDateString())
                End If

                e.Value = statusText.ToString()

            ElseIf (e.ColumnIndex = _indexAuftragsArtId) Then
                Dim dataRow As DsAuftrag.AuftragsKopfRow = GetCurrentRow(e.RowIndex)
                e.FormattingApplied = True
                e.Value = dataRow.AuftragsArtRow.Bezeichnung
            End If

            ' On every cell, including the two columns formatted above, the Guid in column 0 is
            ' compared with the current order id, and a match gets the active row style.
            Dim currentAuftragsId As Guid? = CyriVikContext.CurrentAuftragsId
            If currentAuftragsId.HasValue Then
                If currentAuftragsId.Value = CType(dgvOrders.Rows(e.RowIndex).Cells(0).Value, Guid) Then
                    e.CellStyle = CalculateActiveRowCellStyle(e.CellStyle)
                End If

            End If

        Catch ex As Exception
            ' A formatting failure is logged only when error logging is enabled, and the cell
            ' keeps whatever value and style it had at that point.
            If IsErrorEnabled Then Log.Error("Exception while dgvOrders_CellFormatting.", ex)
        End Try
    End Sub


#End Region

#Region "mark new row as current order and demark row when closing current order"

    ''' <summary>
    ''' Applies extra formatting to current row of Auftrag.
    ''' </summary>
    ''' <param name="row">current order row in orderoverview datagride view</param>
    ''' <returns>Cellstyle for this row</returns>
    ''' <remarks></remarks>
    Private Function MarkRowAsCurrentOrder(row As DataGridViewRow) As DataGridViewCellStyle
        'dummy cellstyle to save the old style
        Dim cellStyle As New DataGridViewCellStyle
        ' This returns the style object passed into CalculateActiveRowCellStyle, not the one
        ' applied to the cells, so a caller can keep it for later restoring.
        Dim newStyle As DataGridViewCellStyle = CalculateActiveRowCellStyle(cellStyle)

        For Each cell As DataGridViewCell In row.Cells
            ' Every cell of the row is given the same style instance.
            cell.Style = newStyle
        Next
        Return cellStyle
    End Function

    ''' <summary>
    ''' Clears any extra formatting formatting.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DemarkRow(orderId As Guid)
        ' we search in all rows for the correct orderid 
        For Each row As DataGridViewRow In dgvOrders.Rows
            ' Rows are matched by the Guid in column 0, the same column cell formatting uses. The
            ' loop checks every row instead of stopping at the first match.
            If orderId = CType(row.Cells(0).Value, Guid) Then

                For Each cell As DataGridViewCell In row.Cells
                    cell.Style = _savedCellStyle
                Next
            End If
        Next
        ' Refresh repaints the grid, so CellFormatting runs again on the restored cells.
        dgvOrders.Refresh()
    End Sub

#End Region

End Class 'MainView_Orders
