' Shows the user's order tracking list in a grid and lets them filter it or open a tracking page
' for a row. Data is fetched through the order manager and stored in
' CyriVikContext.OrderTrackingInfo. It is then wrapped in a DataView that the grid binds to, and
' Initialize rebuilds that view whenever data is reloaded. The search toolbar and the Enter key
' feed ApplyFilter, which keeps the last filter in _filter so it survives each rebuild. Activating
' the control reloads the data, and the status label reports the row count or that nothing is
' loaded.
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.DataAccessLayer

Public Class MainView_OrderTracking
    Inherits Controls.MainViewBase

    ''' <summary>
    ''' Owned by this control: Initialize disposes the previous view before creating a new one, and
    ''' the field is Nothing when no data is loaded or the user may not view tracking.
    ''' </summary>
    Private _trackingView As DataView = Nothing
    ''' <summary>
    ''' Last applied filter text; Initialize reapplies it to every new view, and an empty value
    ''' counts as no filter in the status text.
    ''' </summary>
    Private _filter As String = Nothing
    ''' <summary>
    ''' Mirrors the checked state of tsbShowMore and is passed to the order manager with every
    ''' filter.
    ''' </summary>
    Private _showMore As Boolean = False

#Region "Control"

    Public Overrides Sub LoadControl()
        MyBase.LoadControl()

        tsbShowAll.Image = My.Resources.SucheBeenden_16x16.ToBitmap       '//*** The .ToBitmap is necessary, to get transparent icons!
        tsbStartSearch.Image = (My.Resources.Suchen_16x16.ToBitmap)        '//*** The .ToBitmap is necessary, to get transparent icons!

        Dim dsOrderTracking As dsOrderTracking
        dsOrderTracking = LoadData()

        ' Columns are declared in the designer and mapped by name below; auto-generation would add
        ' every dataset column as well.
        dgOrderTracking.AutoGenerateColumns = False

        ' Customer number, name and AD number columns are shown only to users who may create
        ' orders for others.
        If ContextSecurityHelper.MayCreateOrdersForOthers() = True Then
            colCustomerNo.Visible = True
            colCustomerNo.DataPropertyName = dsOrderTracking.OrderTracking.KdNrColumn.ColumnName
            colCustomerName.Visible = True
            colCustomerName.DataPropertyName = dsOrderTracking.OrderTracking.KundenNameColumn.ColumnName
            colAdNo.Visible = True
            colAdNo.DataPropertyName = dsOrderTracking.OrderTracking.ADNrColumn.ColumnName
        Else
            colCustomerNo.Visible = False
            colCustomerName.Visible = False
            colAdNo.Visible = False
        End If

        colOrderNo.DataPropertyName = dsOrderTracking.OrderTracking.PRIDARIXAuftrNrColumn.ColumnName
        colCommission.DataPropertyName = dsOrderTracking.OrderTracking.KommissionColumn.ColumnName
        colHBN.DataPropertyName = dsOrderTracking.OrderTracking.HBNColumn.ColumnName
        colOrderDate.DataPropertyName = dsOrderTracking.OrderTracking.AuftrDatumColumn.ColumnName
        colReceiptDate.DataPropertyName = dsOrderTracking.OrderTracking.EingangPRIDARIXColumn.ColumnName
        colProductionDate.DataPropertyName = dsOrderTracking.OrderTracking.FreigabeColumn.ColumnName
        colProjShipp.DataPropertyName = dsOrderTracking.OrderTracking.VorraussLTColumn.ColumnName
        colShippingDate.DataPropertyName = dsOrderTracking.OrderTracking.VersandDatumColumn.ColumnName
        colRemarks.DataPropertyName = dsOrderTracking.OrderTracking.BemerkungColumn.ColumnName

        ' Routes the search toolbar items' events to HandleEvents, which tells them apart by name.
        associateEventHandler(Me.tsSearch, AddressOf HandleEvents)

        ' MSDN Help für das Programm
        HelpProvider1.HelpNamespace = PRIDARIX.CyriVik.Common.Configuration.CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, Localisation.Properties.Resources.Help_Keyword_Ordertracking)

    End Sub

    Public Overrides Sub ActivateControl()
        MyBase.ActivateControl()
        ' Initialize binds whatever is already in the context, then RefreshView reloads the data
        ' and runs Initialize again on the new dataset.
        Initialize()
        RefreshView()
    End Sub

    Public Overrides Function DeactivateControl() As Boolean
        ToolStripLabel.Text = String.Empty
        Return MyBase.DeactivateControl
    End Function

#End Region

#Region "Private Methoden"

    Private Sub Initialize()

        ' A view is built only if tracking data is loaded and the user has the view permission;
        ' otherwise the grid is left unbound.
        If Not CyriVikContext.OrderTrackingInfo Is Nothing AndAlso Not CyriVikContext.OrderTrackingInfo.OrderTracking Is Nothing _
        AndAlso ContextSecurityHelper.MayViewOrderTracking Then

            If Me._trackingView IsNot Nothing Then
                Me._trackingView.Dispose()
            End If

            Me._trackingView = New DataView(CyriVikContext.OrderTrackingInfo.OrderTracking)

            ' Restores the previous search on the new view so that a reload keeps the user's
            ' filter.
            ApplyFilter(_filter)

        Else

            Me._trackingView = Nothing

        End If

        Me.dgOrderTracking.DataSource = Me._trackingView

        CyriVikConfig.UserConfiguration.InitializeDataGridView(Me.dgOrderTracking)

        ShowStatusBarText()

    End Sub

    Private Function LoadData() As dsOrderTracking

        Dim tempDS As dsOrderTracking

        ' Without permission an empty dataset is stored instead; Initialize checks the same
        ' permission and leaves the grid unbound.
        If ContextSecurityHelper.MayViewOrderTracking Then
            tempDS = Me.InfoManager.OrderManager.RefreshOrderTracking(CyriVikContext.CurrentUserDs, CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl, False)
        Else
            tempDS = New dsOrderTracking
        End If

        CyriVikContext.OrderTrackingInfo = tempDS

        Return tempDS

    End Function

    ''' <summary>
    ''' The declarative demand checks that the current principal is in the ViewOrderTracking role
    ''' before the body runs, and throws a SecurityException otherwise.
    ''' </summary>
    <System.Security.Permissions.PrincipalPermissionAttribute(System.Security.Permissions.SecurityAction.Demand, Role:="ViewOrderTracking")>
    Private Sub UpdateData()

        Dim dataset As dsOrderTracking = Me.LoadData()

        If dataset IsNot Nothing Then
            CyriVikContext.OrderTrackingInfo = dataset

            Me.Initialize()

        End If

    End Sub

    Public Overrides Sub RefreshView()

        MyBase.RefreshView()

        ' Daten immer neu laden
        Me.UpdateData()

    End Sub

    Public Overrides ReadOnly Property ViewType() As View
        Get
            Return View.OrderTracking
        End Get
    End Property

    Public Overrides ReadOnly Property DruckAnsicht() As Printing.PrintManager.PrintTasks
        Get
            Return Nothing
        End Get
    End Property

    Private Sub ApplyFilter(filter As String)

        ' Nothing becomes an empty string, so Show all stores an empty filter and clears the
        ' search box.
        If filter Is Nothing Then
            filter = String.Empty
        End If

        '/* Speichere Filter und zeige Ergebnis an
        Me._filter = filter

        ' The order manager applies the text to the view, together with the show-more flag.
        InformationManager.OrderManager.SetOrderTrackingFilter(_filter, _trackingView, Me._showMore)

        ' Writes back only when the text differs, as when Show all or a reload sets the filter
        ' rather than the user typing it.
        If Not tstbSearchText.Text.Equals(_filter) Then
            Me.tstbSearchText.Text = _filter
        End If

        Me.ShowStatusBarText()

    End Sub

    Protected Overrides Sub ShowStatusBarText()

        Dim message As String = Localisation.Properties.Resources.NoTrackingInformationLoaded

        If Not _trackingView Is Nothing Then

            ' The count comes from the view, so it reflects the rows the view currently exposes.
            ' For example, 12 rows with filter "abc" gives the NumberPositions text with 12,
            ' followed by the filter-on note.
            message = String.Format(Localisation.Properties.Resources.NumberPositions, _trackingView.Count.ToString())

            If Not String.IsNullOrEmpty(_filter) Then
                message += " " + Localisation.Properties.Resources.FilterIsOn
            End If

        End If

        Me.ToolStripLabel.Text = message

    End Sub

    Private Sub ShowOrderTrackingWebsite()
        Try
            ' The null-conditional operators turn a missing current row or a non-DataRowView item
            ' into Nothing instead of throwing.
            Dim dvRow As DataRowView = TryCast(Me.dgOrderTracking.CurrentRow?.DataBoundItem, DataRowView)
            Dim oRow As dsOrderTracking.OrderTrackingRow = TryCast(dvRow?.Row, dsOrderTracking.OrderTrackingRow)

            'In seltenen Fällen (Testdatenbank?) bleibt eine Zeile leer. Die extra abfangen!
            If IsNothing(CObj(oRow)) OrElse oRow.IsBemerkungNull Then Exit Sub

            ' The remark is handed to TrackingUrl; an empty result means there is no page to open.
            Dim sUrl As String = CyriVikContext.TrackingUrl(oRow.Bemerkung)

            If String.IsNullOrEmpty(sUrl) Then
                Exit Sub
            End If

            ' Standardbrowser (Windows) starten
            System.Diagnostics.Process.Start(sUrl)

        Catch ex As Exception
            ' Any failure, including the browser not starting, is shown to the user rather than
            ' propagated.
            Common.ExceptionHandler.ShowError(ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "Toolstrip Such - Events"

    Private Sub HandleEvents(ByVal sender As Object, ByVal e As EventArgs)
        ' Items are told apart by their name without its three-character prefix, in lower case:
        ' tsbStartSearch becomes startsearch. Names that match no case do nothing.
        Dim controlName As String = CType(sender, ToolStripItem).Name.Substring(3).ToLower
        Select Case controlName
            Case "startsearch"
                ApplyFilter(tstbSearchText.Text)
            Case "showall"
                ApplyFilter(Nothing)
            Case "showmore"
                ' The flag is set first so that the re-run filter uses the new state.
                Me._showMore = tsbShowMore.Checked
                ApplyFilter(tstbSearchText.Text)
        End Select
    End Sub

    Private Sub tstbSearchText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles tstbSearchText.KeyPress
        ' Enter arrives as character 13, which equals Keys.Enter; marking it handled stops the
        ' textbox from processing the key further.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Me.ApplyFilter(tstbSearchText.Text)
        End If
    End Sub
#End Region

    Private Sub dgOrderTracking_DoubleClick(sender As Object, e As EventArgs) Handles dgOrderTracking.DoubleClick
        ' Double-clicking a row opens its tracking page if its remark yields a URL.
        ShowOrderTrackingWebsite()
    End Sub

End Class
