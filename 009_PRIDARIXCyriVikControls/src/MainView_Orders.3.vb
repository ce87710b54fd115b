' Shows the list of orders in a grid and ties it to the current order that the application context
' holds. LoadControl wires icons, handlers and the starting filter and then calls RefreshView.
' RefreshView reloads data through LoadOrderList, which rebuilds the dataset and binding source
' and calls InitializeBindings to rebind the grid columns. Opening an order from a row marks that
' row and records the order id in the shared _currentOrderFilter, while CloseCurrentOrder and
' ActivateControl clear that id and unmark the row. DeleteOrders asks for confirmation, closes the
' current order first if it is among those being deleted, and then refreshes the list.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Printing

Partial Public Class MainView_Orders
    Inherits MainViewBase

#Region "Fields"

#End Region

#Region "Control Loading / Unloading"
    ''' <summary>
    ''' Loads the control and initializes it, if the control is not marked as initialized
    ''' </summary>
    ''' <remarks> This method may be overridden in a derived class</remarks>
    Public Overrides Sub LoadControl()
        MyBase.LoadControl()

        ' Double buffering reduces flicker while the grid repaints during refreshes and row
        ' validation.
        dgvOrders.SetDoubleBuffered(True)

        tsbShowAll.Image = My.Resources.SucheBeenden_16x16.ToBitmap
        tsbStartSearch.Image = My.Resources.Suchen_16x16.ToBitmap
        tsbFilterOwn.Image = My.Resources.EigeneAuftraege_16x16.ToBitmap
        tsbFilterDone.Image = My.Resources.ErledigteAusblenden_16x16.ToBitmap
        tmiDeleteOrder.Image = My.Resources.DeleteSmall_16x16.ToBitmap
        tmiMoveOrders.Image = My.Resources.DBtoDB.ToBitmap
        tmiOpenOrder.Image = My.Resources.Oeffnen_16x16.ToBitmap
        tmiPreview.Image = My.Resources.PrintPreview_Transparent.ToBitmap
        tmiPrint.Image = My.Resources.Drucken_16x16.ToBitmap
        tmiPrintOrPreview.Image = My.Resources.Drucken_16x16.ToBitmap
        tmiNewLockingExtension.Image = My.Resources.neuerAuftrag_16x16.ToBitmap
        tmiNewPlusCliqExtension.Image = My.Resources.neuerAuftrag_16x16.ToBitmap
        tmiSendOrder.Image = Localisation.Properties.Resources.SendOrder_16x16.ToBitmap
        tsbDeleteOrder.Image = My.Resources.DeleteSmall_16x16.ToBitmap
        tsbFileImport.Image = My.Resources.KWDImport.ToBitmap
        tsbReadSika.Image = My.Resources.Sika_16x16.ToBitmap
        tsbSchlExpress.Image = My.Resources.KeyAdd_16x16.ToBitmap
        tsbZylExpress.Image = My.Resources.ZylinderWizard_16x16.ToBitmap


        tsbSaveFilter.Image = My.Resources.SaveFilter_32x16.ToBitmap
        tsbSaveFilter.Alignment = ToolStripItemAlignment.Right

        tstbAnlNrSuche.Text = Localisation.Properties.Resources.SchlNrSuche_EmptyText
        tstbAdressSuche.Text = Localisation.Properties.Resources.AdressSuche_EmptyText

        tsbSchlExpress.Text = Localisation.Properties.Resources.ResultAction_ReorderKey
        tsbZylExpress.Text = Localisation.Properties.Resources.ResultAction_ReorderCylinder

        SetMatrixShareLable()

        'taken from order view
        abwKdNr.Visible = ApplicationContext.ContextSecurityHelper.MayCreateOrdersForOthers OrElse ApplicationContext.ContextSecurityHelper.MaySeePridarixIntern
        KundenNr.Visible = ApplicationContext.ContextSecurityHelper.MayCreateOrdersForOthers OrElse ApplicationContext.ContextSecurityHelper.MaySeePridarixIntern

        ' AssociateMenuItems gives every leaf item of the grid's context menu the shared
        ' HandleEvents click handler.
        AssociateMenuItems(cmsOrdersDataGrid.Items)

        'ensure that toolstrips do not reposition after displaying sub menues
        Dim tsEventHandler As New EventHandler(AddressOf HandleEvents)
        associateEventHandler(Me.tsActions, tsEventHandler)

        'Find the right handler to move orders, depending on the Connection String that is being used
        RemoveHandler Me.tmiMoveOrders.Click, AddressOf HandleEvents
        ' RemoveHandler undoes the HandleEvents wiring that AssociateMenuItems gave this item, so
        ' only the handler from the connection string manager reacts to its click.
        CyriVikConfig.ConnectionStringManager.AddToolStripMenu(Me.tmiMoveOrders, 0, True, AddressOf MoveOrdersHandler)

        tmiMarkDoneOrder.Visible = My.User.IsInRole("ChangeStatus")
        tmiArchiveOrder.Visible = My.User.IsInRole("ArchiveOrders")
        Me.TddDocOnly.Visible = My.User.IsInRole("DocumentSVA")

        ' With StartWithLastOrderFilter set, the stored filter is rebuilt and the save-filter
        ' button is shown checked. Otherwise any existing filter is kept, or a new empty one is
        ' created, so _currentOrderFilter is never Nothing before RefreshView uses it.
        If CyriVikConfig.UserConfiguration.StartWithLastOrderFilter Then
            _currentOrderFilter = New OrderFilter(CyriVikConfig.UserConfiguration.LastOrderFilter)
            Me.tsbSaveFilter.CheckState = CheckState.Checked
        Else
            If _currentOrderFilter Is Nothing Then _currentOrderFilter = New OrderFilter()
            Me.tsbSaveFilter.CheckState = CheckState.Unchecked
        End If

        RefreshView()

        'after data are loaded index the columns, because they may have been replaced by the sync control
        'In that case the referenced column is placed into the new collection thus showing up at the old location
        _indexPRIDARIXAuftrStatusId = dgvOrders.Columns.Item(_dsOrders.AuftragsKopf.PRIDARIXAuftrStatusIDColumn.ColumnName).Index
        _indexAuftragsArtId = dgvOrders.Columns.Item(_dsOrders.AuftragsKopf.AuftragsArtIDColumn.ColumnName).Index
        _indexPridarixStatusHinweis = dgvOrders.Columns.Item(_dsOrders.AuftragsKopf.PridarixStatusHinweisColumn.ColumnName).Index
        _indexPridarixAuftragsNr = dgvOrders.Columns.Item(_dsOrders.AuftragsKopf.PRIDARIXAuftragsNrColumn.ColumnName).Index

        RefreshFilterAppearance()
        ' Marks that loading has just happened, so that the next ActivateControl skips its label
        ' update and row demarking once.
        _currentlyLoaded = True

        'set help info
        HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, Localisation.Properties.Resources.Help_Keyword_Orders)

        ' Import is enabled only when the user configuration reports a supported version.
        tsbFileImport.Enabled = ApplicationContext.CyriVikConfig.Current.UserConfiguration.IsSupportedVersion


        'register this so that the OrderListView gets reloaded when a pearson service order is marked as done
        AddHandler CyriVikContext.OrderListRefreshEvent, AddressOf RefreshView
    End Sub
    ''' <summary>
    ''' Releases the dataset and binding source, then detaches the refresh handler and cancels
    ''' pending validations before the base unload, so that a later context event or validation does
    ''' not reach the released data.
    ''' </summary>
    Public Overrides Sub UnloadControl()

        If _dsOrders IsNot Nothing Then
            _dsOrders.Dispose()
            _dsOrders = Nothing
        End If

        If _bsOrders IsNot Nothing Then
            _bsOrders.Dispose()
            _bsOrders = Nothing
        End If

        RemoveHandler CyriVikContext.OrderListRefreshEvent, AddressOf RefreshView
        _validationCancel.Cancel()
        MyBase.UnloadControl()
    End Sub

    ''' <summary>
    ''' Activates the control and shows it to the user. This method may be overridden in a derived class
    '''</summary>
    Public Overrides Sub ActivateControl()
        MyBase.ActivateControl()

        ' This block is skipped on the first activation right after LoadControl and runs on every
        ' later activation. If no order is open in the context but the filter still remembers one,
        ' that row is unmarked and the memory is cleared.
        If _currentlyLoaded = False Then
            ToolStripLabel.Text = String.Format(Localisation.Properties.Resources.NumberOrders, _bsOrders.Count.ToString, IIf(_currentOrderFilter.IsFilterActive, Localisation.Properties.Resources.FilterIsOn, String.Empty))
            If CyriVikContext.CurrentAuftragsId Is Nothing AndAlso _currentOrderFilter.CurrentOrder IsNot Nothing Then
                DemarkRow(_currentOrderFilter.CurrentOrder)
                _currentOrderFilter.CurrentOrder = Nothing
            End If
        End If

        ' Resetting the flag here is what makes the skip above happen only once.
        _currentlyLoaded = False
    End Sub

    Public Overrides Function DeactivateControl() As Boolean
        ToolStripLabel.Text = String.Empty
        Return MyBase.DeactivateControl()
    End Function

    Public Overrides Sub RefreshView()
        MyBase.RefreshView()

        ' The timer is stopped and running validations are cancelled before the data they would
        ' touch is replaced. The timer is restarted at the end.
        tmrValidateRows.Stop()
        'Cancel all running validations
        _validationCancel.Cancel()

        Dim oldPos = dgvOrders.FirstDisplayedScrollingRowIndex
        ' With no sorted column the list is sorted by AuftragsDatum. Any sort order other than
        ' Ascending, including none, becomes Descending.
        Dim sCol = If(dgvOrders.SortedColumn, AuftragsDatum)
        Dim sOrder = If(dgvOrders.SortOrder = SortOrder.Ascending, ComponentModel.ListSortDirection.Ascending, ComponentModel.ListSortDirection.Descending)

        ' Selected rows are saved by grid index, not by order id. After the reload the same index
        ' positions are selected again if they are still in range.
        Dim selectedRowIndices(dgvOrders.SelectedRows.Count - 1) As Integer
        For i = 0 To selectedRowIndices.Length - 1
            selectedRowIndices(i) = dgvOrders.SelectedRows(i).Index
        Next

        Dim errorString = LoadOrderList(_currentOrderFilter)
        ' An empty string from LoadOrderList means success. Otherwise the message is shown, and
        ' the grid then holds whatever LoadOrderList fell back to.
        If errorString <> "" Then
            Common.ExceptionHandler.ShowInformation(errorString, "", Nothing, MessageBoxButtons.OK, "")
        End If
        dgvOrders.Sort(sCol, sOrder)
        'restore selected rows and pos
        If oldPos > -1 AndAlso oldPos < dgvOrders.RowCount Then dgvOrders.FirstDisplayedScrollingRowIndex = oldPos

        If selectedRowIndices.Length > 0 Then
            dgvOrders.ClearSelection()
            For i = 0 To selectedRowIndices.Length - 1
                If selectedRowIndices(i) > -1 AndAlso selectedRowIndices(i) < dgvOrders.RowCount Then
                    dgvOrders.Rows(selectedRowIndices(i)).Selected = True
                End If
            Next
        End If

        SetMatrixShareLable()
        'RE-Start all task
        tmrValidateRows.Start()

    End Sub

    ''<value>MainViewBase.View.Orders</value>
    Public Overrides ReadOnly Property ViewType As View
        Get
            Return View.Orders
        End Get
    End Property

    ''' <value>When overridden in a derived class, queries to the derived class, what PrintTask should be invoked.</value>
    Public Overrides ReadOnly Property DruckAnsicht As PrintManager.PrintTasks
        Get
            Return PrintManager.PrintTasks.Order
        End Get
    End Property

    Public Overrides ReadOnly Property CacheStrategy As CacheStrategy
        Get
            ' The base class receives CacheAll for this view.
            Return PRIDARIX.CyriVik.Controls.CacheStrategy.CacheAll
        End Get
    End Property

    ''' <value>Gets the ToolStrip used for actions in the current view.</value>
    Public Overrides ReadOnly Property ViewToolStrip As ToolStrip
        Get
            Return tsActions
        End Get
    End Property

    ''' <value>In case the last search was a valid <see cref="OrderFilter.SearchContextItem.AnlagenNr"/> search, returns the search string, otherwise, during any invalid searchCriterium, it returns an empty string.</value>
    Public ReadOnly Property CurrentSchliessungSearchString As String
        Get
            If _currentOrderFilter Is Nothing OrElse _
                ((_currentOrderFilter.SearchContext <> OrderFilter.SearchContextItem.AnlagenNr AndAlso _currentOrderFilter.SearchContext <> OrderFilter.SearchContextItem.Alles) OrElse _
                 _currentOrderFilter.SearchString Is Nothing) Then

                Return String.Empty
            Else
                Return _currentOrderFilter.SearchString
            End If
        End Get
    End Property

#End Region

#Region "Data Flow Management"

    ''' <summary>
    ''' Binds the grid to the current _bsOrders and maps the designer columns to dataset columns by
    ''' name. It must run after each LoadOrderList, because that call replaces both the binding
    ''' source and the dataset.
    ''' </summary>
    Private Sub InitializeBindings()
        Me.SuspendLayout()
        ' Turning off auto generation keeps the grid to its designer columns. Without it, every
        ' dataset column, including the added AnlagenNr column, would appear a second time.
        dgvOrders.AutoGenerateColumns = False

        dgvOrders.DataSource = _bsOrders


        Id.DataPropertyName = _dsOrders.AuftragsKopf.IDColumn.ColumnName
        MatrixAuftragsNr.DataPropertyName = _dsOrders.AuftragsKopf.MatrixAuftragsNrColumn.ColumnName
        Kommission.DataPropertyName = _dsOrders.AuftragsKopf.KommissionColumn.ColumnName
        HBN.DataPropertyName = _dsOrders.AuftragsKopf.HBNColumn.ColumnName
        AuftragsDatum.DataPropertyName = _dsOrders.AuftragsKopf.AuftragsDatumColumn.ColumnName
        Hinweis.DataPropertyName = _dsOrders.AuftragsKopf.HinweisColumn.ColumnName
        AuftragsArtID.DataPropertyName = _dsOrders.AuftragsKopf.AuftragsArtIDColumn.ColumnName
        PRIDARIXAuftrStatusID.DataPropertyName = _dsOrders.AuftragsKopf.PRIDARIXAuftrStatusIDColumn.ColumnName
        KundenNr.DataPropertyName = _dsOrders.AuftragsKopf.KundenNrColumn.ColumnName
        abwKdNr.DataPropertyName = _dsOrders.AuftragsKopf.AbweichendeKdNrColumn.ColumnName
        BestellDatum.DataPropertyName = _dsOrders.AuftragsKopf.BestellDatumColumn.ColumnName
        PRIDARIXAuftragsNr.DataPropertyName = _dsOrders.AuftragsKopf.PRIDARIXAuftragsNrColumn.ColumnName
        PridarixStatusHinweis.DataPropertyName = _dsOrders.AuftragsKopf.PridarixStatusHinweisColumn.ColumnName

        ' The AnlagenNr grid column is bound only when LoadOrderList has added the computed
        ' column.
        If _anlagenNrColumn IsNot Nothing Then
            AnlagenNr.DataPropertyName = _anlagenNrColumn.ColumnName
        End If

        'set help info
        HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, Localisation.Properties.Resources.Help_Keyword_Orders)

        Me.ResumeLayout()
        ' The user's stored grid settings are applied after layout resumes, so they act on the
        ' fully bound columns.
        CyriVikConfig.UserConfiguration.InitializeDataGridView(dgvOrders)
    End Sub

    ''' <summary>
    ''' Walks the menu tree recursively. Only items without sub items get the click handler, and
    ''' separators and non-menu items are skipped.
    ''' </summary>
    Private Sub AssociateMenuItems(ByVal items As ToolStripItemCollection)
        For Each tsi As ToolStripItem In items
            If TypeOf tsi Is ToolStripMenuItem Then
                If DirectCast(tsi, ToolStripMenuItem).HasDropDownItems Then
                    AssociateMenuItems(DirectCast(tsi, ToolStripMenuItem).DropDownItems)
                Else
                    AddHandler tsi.Click, AddressOf HandleEvents
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns an empty string on success or a localized error text. It never leaves _dsOrders as
    ''' Nothing, because a failed load falls back to an empty DsAuftrag.
    ''' </summary>
    Private Function LoadOrderList(ByVal filter As OrderFilter) As String
        'dispose the items before reloading data
        If _bsOrders IsNot Nothing Then _bsOrders.Dispose()
        If _dsOrders IsNot Nothing Then _dsOrders.Dispose()

        Dim errorResult = ""
        Try
            ' If the filtered query returns Nothing, the list is fetched again without a filter.
            ' If that also gives Nothing, the throw sends control to the fallback below.
            _dsOrders = InfoManager.OrderManager.GetOrderList(filter)
            If IsNothing(_dsOrders) Then
                _dsOrders = InfoManager.OrderManager.GetOrderList(Nothing)
            End If
            If IsNothing(_dsOrders) Then Throw New Exception
        Catch ex As Exception
            _dsOrders = New DsAuftrag()
            errorResult = Localisation.Properties.Resources.LoadDataUnknownError
        End Try

        'adds "Anlagennr liste to the datatable"
        _anlagenNrColumn = _dsOrders.AuftragsKopf.Columns.Add("AnlagenNr")

        For i As Integer = 0 To _dsOrders.AuftragsKopf.Count - 1
            Dim auftragsKopfRow As DsAuftrag.AuftragsKopfRow = _dsOrders.AuftragsKopf(i)
            If auftragsKopfRow.IsValid() Then
                Dim anlagenNrString As New Text.StringBuilder
                For Each Auftrag_anlage As DsAuftrag.AuftragsKopf_AnlagenKopfRow In auftragsKopfRow.GetAuftragsKopf_AnlagenKopfRows.Where(Function(r) r.IsValid AndAlso Not r.AnlagenKopfRow.IsAnlagenNrNull)
                    If anlagenNrString.Length > 0 Then anlagenNrString.Append(", ")
                    anlagenNrString.Append(Auftrag_anlage.AnlagenKopfRow.AnlagenNr)
                Next
                auftragsKopfRow(_anlagenNrColumn) = anlagenNrString.ToString
            End If
        Next

        ' A new binding source is created on every load, so InitializeBindings has to point the
        ' grid at it again.
        _bsOrders = New Common.SyncBindingSource
        _bsOrders.DataSource = _dsOrders.AuftragsKopf

        InitializeBindings()

        ' The label is written only while the view is active. It shows the order count, a filter
        ' note when a filter is active, and the connection's status text in front.
        If IsActive Then
            ToolStripLabel.Text = String.Format(Localisation.Properties.Resources.NumberOrders, _bsOrders.Count.ToString, If(_currentOrderFilter.IsFilterActive, Localisation.Properties.Resources.FilterIsOn, String.Empty))
            ToolStripLabel.Text = CyriVikConfig.ConnectionStringManager.CurrentConnection.CyriVikConnectionString.StatusBarString & "     " & ToolStripLabel.Text
        End If

        Return errorResult

    End Function

    ''' <summary>
    ''' The PrincipalPermission attribute demands the "checkout" role of the current principal
    ''' before the method body runs.
    ''' </summary>
    <System.Security.Permissions.PrincipalPermission(System.Security.Permissions.SecurityAction.Demand, Role:="checkout")>
    Private Overloads Sub LoadOrder(ByVal chosenRow As DataGridViewRow)
        ' Cell 0 must hold the order id as a Guid.
        Dim orderId As Guid = CType(chosenRow.Cells(0).Value, Guid)
        ' The row is marked and its id remembered only when the load returns 1 and the context
        ' then holds a current order id. The id goes into the filter, which ActivateControl and
        ' CloseCurrentOrder later use to unmark the row.
        If LoadOrder(orderId) = 1 Then
            If Not CyriVikContext.CurrentAuftragsId Is Nothing Then
                'load new row and mark it.
                _savedCellStyle = MarkRowAsCurrentOrder(chosenRow)
                _currentOrderFilter.CurrentOrder = orderId
                ' For a read-only order of type AET1, XT or TT, a user without the right to create
                ' electronic orders gets an information message. The order stays loaded either
                ' way.
                If CyriVikContext.CurrentOrder.AuftragsKopf.First.IsReadOnlySpl = True Then
                    Select Case CyriVikContext.CurrentOrder.AnlagenTyp
                        Case PRIDARIX.CyriVik.Common.AnlagenTyp.AET1, PRIDARIX.CyriVik.Common.AnlagenTyp.XT, PRIDARIX.CyriVik.Common.AnlagenTyp.TT
                            If ApplicationContext.ContextSecurityHelper.MayCreateElectronicOrders Then
                            Else
                                Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Message_ESplWithoutERights, "", Nothing, MessageBoxButtons.OK, "")
                            End If
                    End Select
                End If


            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 straight away when no order is open. Otherwise the base close decides the result,
    ''' and only a result of 1 clears the filter's current order and unmarks its row.
    ''' </summary>
    Public Overrides Function CloseCurrentOrder(ByVal allowCancel As Boolean, Optional save As Boolean = True) As PRIDARIX.CyriVik.Common.Logging.Helper.FunctionResult

        'if CurrentOrder isNot Nothing, close it
        If CyriVikContext.CurrentOrder Is Nothing Then
            CloseCurrentOrder = 1
        Else
            Dim auftragsId As Guid?
            ' The id is read before the base close runs, so it is still at hand to unmark the row
            ' after the order is closed.
            Dim ct = CyriVikContext.CurrentAuftragsId
            auftragsId = ct
            CloseCurrentOrder = MyBase.CloseCurrentOrder(allowCancel, save)
            If CloseCurrentOrder = 1 Then
                _currentOrderFilter.CurrentOrder = Nothing
                DemarkRow(auftragsId.Value)
                CloseCurrentOrder = 1
            End If
        End If

    End Function

    ''' <summary>
    ''' Two checks guard deletion: the PrincipalPermission attribute demands the "DeleteOrders"
    ''' role, and MayDeleteOrder must also be true. If it is false, the method does nothing.
    ''' </summary>
    <System.Security.Permissions.PrincipalPermission(System.Security.Permissions.SecurityAction.Demand, Role:="DeleteOrders")>
    Private Sub DeleteOrders(ByVal orders() As Guid)
        'Check if there are orders selected
        If orders.Length = 0 Then Return
        If ApplicationContext.ContextSecurityHelper.MayDeleteOrder Then
            Try
                Dim usrAnswer As DialogResult
                Dim msg As New Text.StringBuilder
                msg.AppendFormat(String.Format(Localisation.Properties.Resources.SelectedRowsCount, orders.Length))
                msg.AppendLine()
                msg.AppendLine()
                msg.AppendLine(Localisation.Properties.Resources.DeleteSelectedOrders)
                usrAnswer = Common.ExceptionHandler.ShowQuestion(msg.ToString, Localisation.Properties.Resources.Delete_DialogTitle, MessageBoxButtons.OKCancel, Nothing, "")

                ' Any answer other than OK ends the method without deleting anything.
                If usrAnswer <> DialogResult.OK Then Return
                'Before the db access if the current order is marked for deletion
                Dim ct = CyriVikContext.CurrentAuftragsId
                ' Array.IndexOf returns a value below the lower bound when the id is missing, so
                ' this test means the open order is among those to delete. It is closed with
                ' saving and no chance to cancel before its data goes away.
                If ct IsNot Nothing AndAlso Array.IndexOf(orders, CType(ct, Guid)) >= orders.GetLowerBound(0) Then
                    CloseCurrentOrder(False, True)
                End If

                Dim errCount As Integer = 0

                For Each order As Guid In orders
                    ' A result above zero from DeleteOrder is counted as a failure. For example, 2
                    ' failures out of 5 orders report 2 and 5 in the notification.
                    If InfoManager.OrderManager.DeleteOrder(order) > 0 Then errCount += 1
                    ' DoEvents lets the UI process messages between single deletions in a long
                    ' batch.
                    Windows.Forms.Application.DoEvents()
                Next
                If errCount > 0 Then SetNotificationText(String.Format(Localisation.Properties.Resources.DeleteSelectedOrders_Error, errCount, orders.Length))

                ' The refresh runs even after partial failures, so the grid shows what is actually
                ' left.
                RefreshView()
            Catch ex As System.Exception
                ' Any failure is logged when error logging is on and then rethrown as a
                ' UserErrorException with a localized message, keeping the original exception as
                ' its inner exception.
                If IsErrorEnabled Then Log.Error("An error occured while deleting an order.", ex)
                Throw New UserErrorException(Localisation.Properties.Resources.SaveDataUnknownError, ex)
            End Try
        End If
    End Sub

#End Region

End Class
