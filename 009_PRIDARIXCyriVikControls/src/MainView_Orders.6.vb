' Keeps the order list's filter toolbar in step with the current order filter. It runs the
' key-number and address searches that lead the user to an installation and a follow-up step, and
' it checks the displayed order rows against the server in the background. Filter changes set the
' shared current filter, redraw the toolbar with RefreshFilterAppearance and then reload the list
' with RefreshView. A timer starts ValidateAllRowsAsync, whose worker thread reads grid rows
' through Invoke, re-fetches each order header and marks changed cells through SetCellColor and
' HandleChangeCellColor, which passes the work back to the grid's thread. A running flag stops a
' second pass from starting while one is still active.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Linq
Imports System.Threading
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Gnet
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class MainView_Orders
    Inherits MainViewBase

#Region "Filteranzeige"

    Private Sub RefreshFilterAppearance()
        ' The initializing flag is raised before any control is touched and lowered in Finally, so
        ' it stays raised only while the controls are being rewritten, even if a step throws.
        _initializing = True
        SuspendLayout()
        Try

        tsbFilterOwn.Checked = Not String.IsNullOrEmpty(_currentOrderFilter.Owner)
        ' A HideDone of Nothing counts as unchecked.
        tsbFilterDone.Checked = If(_currentOrderFilter.HideDone.HasValue, _currentOrderFilter.HideDone.Value, False)

        tstbSearchText.Text = _currentOrderFilter.SearchString
        ' The search-context list is filled only on the first call and later calls only move the
        ' selection. Each item's value is the enum member's name, so SearchContext.ToString() can
        ' match it.
        If tscbSearchContext.Items.Count = 0 Then
            Dim items As Dictionary(Of OrderFilter.SearchContextItem, String) = OrderFilter.GetSearchContextList()
            For Each item As OrderFilter.SearchContextItem In items.Keys
                tscbSearchContext.Items.Add(New ComboBoxItem(item.ToString(), items(item)))
            Next
        End If
        SelectComboBoxItem(tscbSearchContext, _currentOrderFilter.SearchContext.ToString())

        ' Order types are filled once, behind a leading show-all entry whose value is Nothing.
        ' Rows whose Verwendung equals 3 are left out.
        If tscbFilterOrderType.Items.Count = 0 Then
            tscbFilterOrderType.Items.Add(New ComboBoxItem(Nothing, Resources.FilterShowAll))
            For Each AuftragsArtRow As DsAuftrag.AuftragsArtRow In _dsOrders.AuftragsArt.Rows
                If AuftragsArtRow.Verwendung <> 3 Then
                    tscbFilterOrderType.Items.Add(New ComboBoxItem(AuftragsArtRow.ID, AuftragsArtRow.Bezeichnung))
                End If
            Next
        End If
        ' An empty or null OrderType selects index 0, which is the show-all entry.
        SelectComboBoxItem(tscbFilterOrderType, _currentOrderFilter.OrderType)

        'combobox Status
        Dim rowList As List(Of DsAuftrag.AuftragsStatusRow)
        'get aktive OrderState
        Dim dsData As DsAuftrag = InfoManager.OrderManager.GetOrderList(_currentOrderFilter)
        If dsData IsNot Nothing Then
            rowList = dsData.AuftragsKopf.Select(Function(a) a.AuftragsStatusRow).Distinct.ToList
        Else
            rowList = _dsOrders.AuftragsStatus.Cast(Of DsAuftrag.AuftragsStatusRow)().ToList
        End If


        ' The box is cleared first because its contents depend on the filter and would otherwise
        ' pile up.
        tscbFilterOrderState.Items.Clear()
        tscbFilterOrderState.Items.Add(New ComboBoxItem(Nothing, Resources.FilterShowAll))
        For Each AuftragsStatusRow As DsAuftrag.AuftragsStatusRow In rowList
            tscbFilterOrderState.Items.Add(New ComboBoxItem(AuftragsStatusRow.ID, AuftragsStatusRow.Bezeichnung))
        Next
        SelectComboBoxItem(tscbFilterOrderState, _currentOrderFilter.OrderState)


        ' The technology box is only filled and selected while it is visible, and its list is
        ' filled once.
        If tscbFilterTechnology.Visible Then
            If tscbFilterTechnology.Items.Count = 0 Then
                For Each item As KeyValuePair(Of OrderFilter.TechnologySearchItem, String) In OrderFilter.GetTechnologyItemList()
                    tscbFilterTechnology.Items.Add(New ComboBoxItem(item.Key.ToString(), item.Value))
                Next
            End If
            SelectComboBoxItem(tscbFilterTechnology, _currentOrderFilter.Technology.ToString())
        End If
        If TddDocOnly.Visible Then
            ' Each document-only menu entry is checked when the filter's CustomerStatus list
            ' contains the status value that the code pairs with that entry.
            TsmShowPendingDocuOnly.Checked = _currentOrderFilter.CustomerStatus.Any(Function(i) i = TableValues.KundenAuftragsStatusDic(TableValues.KundenAuftragsStatus.ReadyForProduction))
            TsmShowReadyForProdDocuOnly.Checked = _currentOrderFilter.CustomerStatus.Any(Function(i) i = TableValues.KundenAuftragsStatusDic(TableValues.KundenAuftragsStatus.Produced))
            TsmShowFinishedDocuOnly.Checked = _currentOrderFilter.CustomerStatus.Any(Function(i) i = TableValues.KundenAuftragsStatusDic(TableValues.KundenAuftragsStatus.Erledigt))
            TddDocOnly.RefreshView()
        End If

        Finally
            ResumeLayout()
            _initializing = False
        End Try
    End Sub

    ''' <summary>
    ''' Selects the entry whose Value, as a string, equals valueToSelect, and a null or empty value
    ''' selects index 0. With no match the earlier selection stays. The loop does not stop at a hit,
    ''' so with duplicate values the last one wins.
    ''' </summary>
    Private Shared Sub SelectComboBoxItem(ByVal combobox As ToolStripComboBox, ByVal valueToSelect As String)
        If [String].IsNullOrEmpty(valueToSelect) Then
            combobox.SelectedIndex = 0
        Else
            For Each item As ComboBoxItem In combobox.Items
                If item.Value IsNot Nothing AndAlso item.Value.ToString() = valueToSelect Then
                    combobox.SelectedItem = item
                End If
            Next
        End If

    End Sub

    Public Sub SetOrderFilter(orderFilter As OrderFilter)
        ' The old filter is reset before the field takes the new one, and then the toolbar and the
        ' list are redrawn from it.
        _currentOrderFilter.Reset()
        _currentOrderFilter = orderFilter

        RefreshFilterAppearance()
        RefreshView()
    End Sub

#End Region


    ''' <summary>
    ''' Finds an installation number for a key number in up to three stages and stops at the first
    ''' that yields one. Text fitting the serial pattern is taken as the number itself. Otherwise
    ''' the list is searched by key number, and failing that the server is asked. Text matching the
    ''' pattern skips both lookups and reaches ShowNextSteps with no row.
    ''' </summary>
    Private Sub GetAnlageZurSchlNr(schlNr As String)

        Dim testanlnummer As String = String.Empty
        Dim somethinginDB As Boolean = False
        Dim AktuelleRow As DsAuftrag.AuftragsKopfRow = Nothing


        ' Input that fits RegExSnrSerie is used as the installation number as it stands.
        If BasicHelper.RegExSnrSerie.IsMatch(schlNr) = True Then
            testanlnummer = schlNr
        End If

        If testanlnummer = String.Empty Then
            ' The list stage resets the filter to a key-number search and reloads the list, so
            ' _dsOrders holds only the hits before the row lookup below.
            _currentOrderFilter.Reset()
            _currentOrderFilter.SearchString = schlNr
            _currentOrderFilter.SearchContext = OrderFilter.SearchContextItem.SchliessungsNr
            RefreshFilterAppearance()
            RefreshView()
            ' Only a hit flagged IsReadOnlySpl counts. somethinginDB tells ShowNextSteps to load
            ' that order by its ID instead of the latest plan.
            AktuelleRow = _dsOrders.AuftragsKopf.FirstOrDefault(Function(a) a.IsReadOnlySpl)
            If AktuelleRow IsNot Nothing Then
                testanlnummer = AktuelleRow.Anlage.AnlagenNr
                somethinginDB = True

            End If
        End If
        If testanlnummer = String.Empty Then
            ' Before asking the server, the filter is cleared and the list reloaded. Any exception
            ' from the call shows the no-connection message and ends the search.
            _currentOrderFilter.Reset()
            RefreshFilterAppearance()
            RefreshView()
            Try
                Dim strNummer As String() = InfoManager.OrderManager.GetAnlagennummerBySchlNr(schlNr, CyriVikContext.CurrentUserDs, CyriVikConfig.UserConfiguration.ClientWebServiceUrl, Nothing)


                ' The server answers a key number it does not know with no numbers (strNummer(0) threw,
                ' which was shown as no connection).
                If IsNothing(strNummer) = False AndAlso strNummer.Length > 0 Then
                    ' Only the first returned number is used, trimmed. A null first element leaves
                    ' the number empty.
                    If IsNothing(strNummer(0)) = False Then testanlnummer = strNummer(0).Trim
                End If

            Catch ex As Exception
                Common.ExceptionHandler.ShowInformation(Resources.SchlNrSuche_NoConnection, Resources.SchlNrSuche_NoResultFinalCaption, Nothing, MessageBoxButtons.OK, "")
                Exit Sub
            End Try
        End If

        ' When no number was found, text that is not an object key number gets the
        ' not-a-key-number message and is copied into the installation search box. A real key
        ' number gets the no-result message.
        If (testanlnummer = String.Empty And Not schlNr.IsObjektSchlNr()) Then
            Common.ExceptionHandler.ShowInformation(Resources.SchlNrSuche_NotASchlNr, Resources.SchlNrSuche_NoResultFinalCaption, Nothing, MessageBoxButtons.OK, "")
            tstbAnlNrSuche.Text = schlNr
            Exit Sub
        ElseIf testanlnummer = String.Empty Then
            Common.ExceptionHandler.ShowInformation(Resources.SchlNrSuche_NoResultFinal, Resources.SchlNrSuche_NoResultFinalCaption, Nothing, MessageBoxButtons.OK, "")
            Exit Sub
        End If

        ShowNextSteps(testanlnummer, schlNr, AktuelleRow, somethinginDB)

    End Sub

    ''' <summary>
    ''' The next-steps dialog for an installation number that a search found. The locking plan is
    ''' the order found in the list when there is one, else the latest the database holds for the
    ''' number; the step chosen is handed on to the main form like the view's menu items.
    ''' </summary>
    Private Sub ShowNextSteps(anlagenNr As String, schlNr As String, splRow As DsAuftrag.AuftragsKopfRow, splInDb As Boolean)
        ' When the list stage found a row, that order is loaded by ID without locking. Otherwise
        ' the latest locking plan stored for the installation number is used.
        Dim spl As DsAuftrag = If(splInDb AndAlso splRow IsNot Nothing,
                                  InfoManager.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(splRow.ID),
                                  InfoManager.OrderManager.GetLatestLockchart(anlagenNr))
        Dim action As frmNextAction.NextAction
        ' The dialog can swap the plan, so spl is read back after it closes. RunNextStep gets its
        ' first header row, or Nothing when there is no plan or it has no rows.
        Using dlg As New frmNextAction(anlagenNr, spl, False)
            If schlNr IsNot Nothing Then dlg.SchlNr = schlNr
            dlg.ShowDialog(Me)
            action = dlg.Result
            spl = dlg.Spl
        End Using
        ' The installation number is upper-cased before the step runs.
        RunNextStep(action, anlagenNr.ToUpper(), schlNr, If(spl IsNot Nothing AndAlso spl.AuftragsKopf.Any, spl.AuftragsKopf(0), Nothing))
    End Sub

    ''' <summary>
    ''' The address search: the installations whose object address fits the text, and the step the
    ''' user picks for the one chosen.
    ''' </summary>
    Private Sub GetAnlageZuAdresse(suchtext As String)
        Dim action As frmNextAction.NextAction
        Dim anlagenNr As String
        Dim lockingPlan As DsAuftrag.AuftragsKopfRow
        Using dlg As New frmAdresssuche()
            ' The search runs before the dialog is shown, and its results are read once it closes.
            ' An empty installation number means nothing was picked, so no step runs.
            dlg.SucheAnlageByAdresse(suchtext)
            dlg.ShowDialog(Me)
            action = dlg.NextAktion
            anlagenNr = dlg.Anlage
            lockingPlan = dlg.SchliessplanAuftragskopf
        End Using
        If String.IsNullOrEmpty(anlagenNr) Then Exit Sub
        RunNextStep(action, anlagenNr, Nothing, lockingPlan)
    End Sub

    ''' <summary>
    ''' Runs the step chosen in the next-steps or the address search dialog for an installation.
    ''' </summary>
    Private Sub RunNextStep(action As frmNextAction.NextAction, anlagenNr As String, schlNr As String, lockingPlan As DsAuftrag.AuftragsKopfRow)
        ' Steps are either handled here, by loading an order or refiltering the list, or raised to
        ' the parent form through the two invoker events. Any other action value does nothing.
        Select Case action
            Case frmNextAction.NextAction.Spl
                ' With a locking plan the order opens directly. Without one, the parent is asked
                ' to send a request for a plan for the installation.
                If lockingPlan IsNot Nothing Then
                    LoadOrder(lockingPlan.ID)
                Else
                    OnMethodInvoked(Me, New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.SendRequestForLockingPlan) With {.Anlagennummer = anlagenNr})
                End If
            Case frmNextAction.NextAction.ReorderKeys
                OnMethodInvoked(Me, New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.ShowSchlExpress) With {.Anlagennummer = anlagenNr, .SchlNr = schlNr})
            Case frmNextAction.NextAction.ReorderCyl
                OnMethodInvoked(Me, New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.ShowZylExpress) With {.Anlagennummer = anlagenNr, .SchlNr = schlNr})
            Case frmNextAction.NextAction.CreateExtension
                OnMethodInvokedNewLockingExtension(Me, New PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs(PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs.Method.NewLockingExtension, lockingPlan))
            Case frmNextAction.NextAction.CreateDocuOnlyOrder
                OnMethodInvokedNewLockingExtension(Me, New PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs(PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs.Method.CreateNewDocuOnlyOrder, lockingPlan))
            Case frmNextAction.NextAction.OrderParts
                ' Ordering parts needs a locking plan and does nothing without one.
                If lockingPlan IsNot Nothing Then OnMethodInvokedNewLockingExtension(Me, New PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs(PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs.Method.OrderParts, lockingPlan))
            Case frmNextAction.NextAction.ShowLastOrders
                ' Shows the installation's orders by replacing the whole filter with an
                ' installation-number search.
                SetOrderFilter(New OrderFilter(anlagenNr, OrderFilter.SearchContextItem.AnlagenNr, Nothing, True))
            Case frmNextAction.NextAction.CliqCloneWizard
                OnMethodInvoked(Me, New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.CliqCloneWizard) With {.Anlagennummer = anlagenNr})
            Case frmNextAction.NextAction.CliqReturnAnnouncementWizard
                OnMethodInvoked(Me, New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.CliqReturnAnnouncementWizard) With {.Anlagennummer = anlagenNr})
        End Select
    End Sub

    Private Sub SetMatrixShareLable()

        ' A total of -1 hides the label. For example, a total of 40 and a second share of 25 give
        ' "     <caption>: 40/25%". When the second share is -1 the text is "     <caption>: 40%".
        If CyriVikConfig.UserConfiguration.MatrixShareTotal = -1 Then
            tslblMatrixShare.Visible = False
            tslblMatrixShare.ToolTipText = String.Empty
        Else
            tslblMatrixShare.Text = String.Format("     {0}: {1}", Resources.Orders_YourMatrixShare, CyriVikConfig.UserConfiguration.MatrixShareTotal)

            If CyriVikConfig.UserConfiguration.MatrixShareCliq > -1 Then
                tslblMatrixShare.Text &= String.Format("/{0}", CyriVikConfig.UserConfiguration.MatrixShareCliq)
            End If
            tslblMatrixShare.Text &= "%"
            tslblMatrixShare.ToolTipText = Resources.Orders_YourMatrixShare_ToolTippText
            tslblMatrixShare.Visible = True
        End If

    End Sub

    Public Function GetOrderFilter() As OrderFilter
        Return _currentOrderFilter
    End Function

    Private Sub ValidatePositionsTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrValidateRows.Tick
        ValidateAllRowsAsync()
    End Sub
    Private Sub ValidateAllRowsAsync()
        ' Only one pass runs at a time. The flag is set here on the UI thread and cleared by the
        ' worker when its pass ends.
        If _validationAllRowsRunning Then
            Exit Sub
        End If
        _validationAllRowsRunning = True
        ' Each pass gets a new CancellationTokenSource, and the worker reads its token from the
        ' field when the thread starts running.
        _validationCancel = New CancellationTokenSource()
        Dim validateTarget As ThreadStart = Sub() ValidateAllRows(_validationCancel.Token)
        Dim backgroundThread As New System.Threading.Thread(validateTarget)
        backgroundThread.Start()
    End Sub

    Private Sub ValidateAllRows(cancelToken As CancellationToken)
        ' The upper bound is fixed when the loop starts, while rows can change during the pass,
        ' hence the count check inside.
        ' The count is read on the UI thread; if the grid can no longer be reached, no row is checked.
        Dim rowCount As Int32 = 0
        dgvOrders.TryInvoke(Sub() rowCount = dgvOrders.Rows.Count)
        For i As Int32 = 0 To rowCount - 1
            Try
                ' Cancellation is checked before each row, so a pass stops between rows and never
                ' inside a server call.
                If cancelToken.IsCancellationRequested Then
                    Exit For
                End If
                Dim rowIndex As Int32 = i
                ' The live row count is fetched on the grid's thread for every row, so rows
                ' removed during the pass end the loop early.
                If CInt(dgvOrders.Invoke(New Func(Of Int32)(Function() dgvOrders.Rows.Count))) <= rowIndex Then
                    Exit For
                End If
                ' nur sichtbare kontrollieren
                Dim curRow As DsAuftrag.AuftragsKopfRow = DirectCast(dgvOrders.Invoke(New Func(Of DsAuftrag.AuftragsKopfRow)(Function() GetDisplayedRow(rowIndex))), DsAuftrag.AuftragsKopfRow)
                ' Nothing also comes back when the index is past the row count.
                If curRow Is Nothing Then
                    Continue For
                End If

                ' Rows whose status ID equals "shp" are not checked.
                If curRow.PRIDARIXAuftrStatusID = "shp" Then
                    Continue For
                End If

                ' The server call in ValidateRow runs on this worker thread. Only the cell marking
                ' goes back to the UI.
                ValidateRow(curRow, i)

            Catch ex As SqlException
                ' A SQL error ends the whole pass and is reported to the server when automatic
                ' error reports are on. Any other exception only skips that row.
                If ApplicationContext.CyriVikConfig.Current.UserConfiguration.AutoErrorReports Then
                    If Not IsNothing(ex) Then
                        InformationManager.InfoManager.Current.OrderManager.LogClientException(ApplicationContext.CyriVikContext.Current.CurrentUserDs, ApplicationContext.CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl, DirectCast(ex, Exception))
                    End If
                End If
                Exit For
            Catch exception As Exception
            End Try
        Next
        ' Reached after a full pass, a cancellation or a SQL error, which lets the next timer tick
        ' start a new pass.
        _validationAllRowsRunning = False
    End Sub

    Private Sub ValidateRow(curRow As DsAuftrag.AuftragsKopfRow, rowIndex As Int32)
        ' Compares the grid's row with a freshly read header. A different status ID, status hint
        ' or order number marks that column's cell with warning colours and a tooltip. Cells are
        ' only marked here and never cleared, and a header the server no longer returns changes
        ' nothing.
        Dim rowRefresh As DsAuftrag.AuftragsKopfRow = InformationManager.InfoManager.Current.OrderManager.GetOrderheaderById(curRow.ID).AuftragsKopf.FirstOrDefault()
        If Not rowRefresh Is Nothing Then
            If rowRefresh.PRIDARIXAuftrStatusID <> curRow.PRIDARIXAuftrStatusID Then
                SetCellColor(rowIndex, _indexPRIDARIXAuftrStatusId, Resources.Info_ToolTip_OrderstateUpdated,
                             InformationManager.CheckResult.ErrorType.Warning)
            End If
            If rowRefresh.PridarixStatusHinweis <> curRow.PridarixStatusHinweis Then
                SetCellColor(rowIndex, _indexPridarixStatusHinweis, Resources.Info_ToolTip_OrderstateUpdated,
                             InformationManager.CheckResult.ErrorType.Warning)
            End If
            ' Null order numbers count as empty strings, so two nulls are equal and a null against
            ' a value counts as a change.
            Dim tmpAuftrnrOld As String = If(rowRefresh.IsPRIDARIXAuftragsNrNull, String.Empty, rowRefresh.PRIDARIXAuftragsNr.ToString())
            Dim tmpAuftrNrNew As String = If(curRow.IsPRIDARIXAuftragsNrNull, String.Empty, curRow.PRIDARIXAuftragsNr.ToString())
            If tmpAuftrnrOld <> tmpAuftrNrNew Then
                SetCellColor(rowIndex, _indexPridarixAuftragsNr, Resources.Info_ToolTip_OrderNoUpdated,
                             InformationManager.CheckResult.ErrorType.Warning)
            End If
        End If
    End Sub

    Private Sub SetCellColor(rowIndex As Int32, coloumIndex As Int32, ByRef errorMessage As String,
                             Optional typ As InformationManager.CheckResult.ErrorType = InformationManager.CheckResult.ErrorType.Lock,
                             Optional farbe As Color = Nothing)
        ' With an empty message both colours stay Color.Empty, so the cell falls back to the
        ' grid's inherited style and its tooltip is cleared.
        Dim CellBackColor As Color = Color.Empty
        Dim CellForeColor As Color = Color.Empty
        If Not String.IsNullOrEmpty(errorMessage) Then
            Select Case typ
                Case InformationManager.CheckResult.ErrorType.Lock
                    CellBackColor = PositionLineColors.Errorbackgroundcolor
                    CellForeColor = Color.Red
                Case InformationManager.CheckResult.ErrorType.Warning
                    CellBackColor = PositionLineColors.Hinweisbackgroundcolor
                    CellForeColor = Color.Black
                Case InformationManager.CheckResult.ErrorType.Message
                    CellBackColor = PositionLineColors.Warningbackgroundcolor
                    CellForeColor = Color.Black
                Case InformationManager.CheckResult.ErrorType.OrdersLockror
                    ' A custom colour applies only to this error type. An omitted farbe is
                    ' Color.Empty, which falls back to BearbeitungssperreColor.
                    CellBackColor = farbe
                    If CellBackColor.IsEmpty Then CellBackColor = PositionLineColors.BearbeitungssperreColor
                    CellForeColor = Color.Black
            End Select

        End If

        ' Farbe wenn Hinweise vorhanden sind
        Dim c As New ChangeCellColorEventArgs
        With c
            .RowIndex = rowIndex
            .ColumnIndex = coloumIndex
            .BackColor = CellBackColor
            .ForeColor = CellForeColor
            .Message = errorMessage
        End With
        HandleChangeCellColor(c)
    End Sub
    ''' <summary>
    ''' Can be called from any thread, since it re-invokes itself on the grid's thread when needed.
    ''' Out-of-range indexes are ignored and any exception is swallowed.
    ''' </summary>
    Private Sub HandleChangeCellColor(e As ChangeCellColorEventArgs)
        Try
            If dgvOrders Is Nothing Then Exit Sub
            If dgvOrders.InvokeRequired Then
                dgvOrders.Invoke(New Action(Of ChangeCellColorEventArgs)(AddressOf HandleChangeCellColor), e)
                Exit Sub
            End If
            ' Rows can change between the worker reading an index and this call, so the row and
            ' column are checked again here.
            If dgvOrders.Rows.Count - 1 < e.RowIndex Then Exit Sub
            If dgvOrders.Rows(e.RowIndex).Cells.Count - 1 < e.ColumnIndex Then Exit Sub
            If e.ColumnIndex < 0 Then Exit Sub
            Dim tmp As DataGridViewCell
            tmp = dgvOrders.Rows(e.RowIndex).Cells(e.ColumnIndex)
            ' Each style value is written only when it differs from the current one.
            If tmp.Style.BackColor <> e.BackColor Then tmp.Style.BackColor = e.BackColor
            If tmp.Style.SelectionBackColor <> e.BackColor Then tmp.Style.SelectionBackColor = e.BackColor
            If tmp.Style.ForeColor <> e.ForeColor Then tmp.Style.ForeColor = e.ForeColor
            If tmp.Style.SelectionForeColor <> e.ForeColor Then tmp.Style.SelectionForeColor = e.ForeColor
            If tmp.ToolTipText <> e.Message Then tmp.ToolTipText = e.Message
        Catch exception As Exception
        End Try
    End Sub

    Private Function GetCurrentRow(rowIndex As Integer) As DsAuftrag.AuftragsKopfRow
        Return dgvOrders.Rows(rowIndex).GetCurrentRow(Of DsAuftrag.AuftragsKopfRow)()
    End Function

    Private Function GetDisplayedRow(rowIndex As Integer) As DsAuftrag.AuftragsKopfRow
        ' Returns Nothing for an index past the row count or for a row not currently on screen.
        ' ValidateAllRows uses this to skip rows the user cannot see.
        If rowIndex >= dgvOrders.Rows.Count OrElse Not dgvOrders.Rows(rowIndex).State.HasFlag(DataGridViewElementStates.Displayed) Then
            Return Nothing
        End If
        Return GetCurrentRow(rowIndex)
    End Function

    Private Function GetCurrentSelectedRow(rowIndex As Integer) As DsAuftrag.AuftragsKopfRow
        ' The index counts within the selected rows, not within all grid rows.
        Return dgvOrders.SelectedRows(rowIndex).GetCurrentRow(Of DsAuftrag.AuftragsKopfRow)()
    End Function

    Private Shared Function GetCurrentRow(row As DataGridViewRow) As DsAuftrag.AuftragsKopfRow
        Return row.GetCurrentRow(Of DsAuftrag.AuftragsKopfRow)()
    End Function

    Private Shared Sub dgvOrders_DataError(sender As Object, args As DataGridViewDataErrorEventArgs) Handles dgvOrders.DataError
        ' Each error-context flag that is set shows its own message, so one error can open several
        ' dialogs. Parsing errors reuse the "Commit error" caption.
        If args.Context.HasFlag(DataGridViewDataErrorContexts.Commit) Then
            Common.ExceptionHandler.ShowError("Commit error",
                                              args.Exception)
        End If
        If args.Context.HasFlag(DataGridViewDataErrorContexts.CurrentCellChange) Then
            Common.ExceptionHandler.ShowError("Cell change",
                                              args.Exception)
        End If
        If args.Context.HasFlag(DataGridViewDataErrorContexts.Parsing) Then
            Common.ExceptionHandler.ShowError("Commit error",
                                              args.Exception)
        End If
        If args.Context.HasFlag(DataGridViewDataErrorContexts.LeaveControl) Then
            Common.ExceptionHandler.ShowError("Leave control error",
                                              args.Exception)
        End If

        ' Only a ConstraintException on a real cell is handled quietly. The message and stack
        ' trace go to the row's error text, the cell is marked, and ThrowException is turned off.
        ' Other errors keep the ThrowException value the grid set.
        If args.Exception.[GetType]() Is GetType(ConstraintException) Then
            If args.RowIndex > -1 AndAlso args.ColumnIndex > -1 Then
                Dim view As DataGridView = DirectCast(sender, DataGridView)
                view.Rows(args.RowIndex).ErrorText = args.Exception.Message & vbCr & vbLf & args.Exception.StackTrace
                view.Rows(args.RowIndex).Cells(args.ColumnIndex).ErrorText = "Error"

                args.ThrowException = False
            End If
        End If
    End Sub
End Class
