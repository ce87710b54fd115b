' Shows a mass-determination summary grid for the current order, built by
' OrderManager.GetMassDetermination from the order, the current position view, the article list
' and the active sub-view index (0 or 1). RefreshView and the filter-change handler both rebuild
' the table, mark rows that fail order validation with row-header error text, and set an
' explanatory tooltip on recognised article labels. Selecting non-sum rows and pressing the filter
' button, or double-clicking, joins their position numbers into a filter and switches to the
' position summary view. LoadControl subscribes to the position view's filter changes and
' UnloadControl removes that subscription, while _currentSubView is shared by the data build, the
' print task choice and the toolbar state.
Imports PRIDARIX.CyriVik.Printing
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.InformationManager
Public Class MainView_MassDetermination
    Inherits PositionFilterControl

    ''' <summary>
    ''' Holds the table from the latest CreateDataTable call; it is replaced on every rebuild and
    ''' stays Nothing if the manager returns Nothing.
    ''' </summary>
    Private _dt As dsInternalData.MassDeterminationDataTable = Nothing
    ''' <summary>
    ''' Sub-view index: RefreshView titles 0 as the product view and 1 as the feature view; any
    ''' other value matches no case there or in DruckAnsicht.
    ''' </summary>
    Private _currentSubView As Integer = 0
    Private ReadOnly _ev As ChangeCellColorEventArgs = New ChangeCellColorEventArgs()

#Region " Properties "

    Public Overrides ReadOnly Property ViewType() As MainViewBase.View
        Get
            Return MainViewBase.View.MassDetermination
        End Get
    End Property

    ''' <summary>
    ''' Chooses the print task by sub-view; for an index other than 0 or 1 no Return runs, so the
    ''' property yields the enum's default value.
    ''' </summary>
    Public Overrides ReadOnly Property DruckAnsicht() As PrintManager.PrintTasks
        Get
            Select Case GetCurrentSubView()
                Case 0
                    Return PrintManager.PrintTasks.PrintSummePositions
                Case 1
                    Return PrintManager.PrintTasks.PrintSummePositions2
            End Select
        End Get
    End Property

    Public Overrides ReadOnly Property ViewToolStrip() As System.Windows.Forms.ToolStrip
        Get
            Return tsActions
        End Get
    End Property

    Protected Overrides ReadOnly Property FilterToolStrip() As FilterStripControls.FilterStrip
        Get
            Return tsSearch
        End Get
    End Property

#End Region

#Region " Public methods "

    Public Overrides Sub LoadControl()
        MyBase.LoadControl()

        ' Turned off so the grid shows only the designer columns below, not one column per field
        ' of the bound table.
        dgMass.AutoGenerateColumns = False

        Article.HeaderText = Localisation.Properties.Resources.MassDetermination_Article
        NumberOfLocks.HeaderText = Localisation.Properties.Resources.MassDetermination_LockCount
        NumberOfKeys.HeaderText = Localisation.Properties.Resources.MassDetermination_KeyCount

        '------------------------------------------------------------------------
        ' Referenzen auf Grafiken neu setzen
        '------------------------------------------------------------------------
        tsActions.Visible = False
        tsbFilter.Image = My.Resources.Resources.Filter_Transparent.ToBitmap
        tsbCheckOrder.Image = My.Resources.Resources.CheckListTransparent.ToBitmap

        tsbSwitchToView1.Image = My.Resources.Resources.SummeTyp1.ToBitmap
        tsbSwitchToView2.Image = My.Resources.Resources.SummeTyp2.ToBitmap

        ' Routes clicks from the action strip's items to handleEvents, which tells the filter
        ' button apart from every other item.
        AssociateEventHandler(tsActions, AddressOf handleEvents)

        tsbShowAll.Image = My.Resources.Resources.SucheBeenden_16x16.ToBitmap
        tsbStartSearch.Image = My.Resources.Resources.Suchen_16x16.ToBitmap

        ' Änderungen am Filter mitbekommen
        AddHandler CyriVikContext.CurrentPositionView.OnFilterChanged, AddressOf filterChanged

        ' Context help
        HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        ' Pressing help on this control opens the help file's keyword index at the summary
        ' keyword.
        HelpProvider1.SetHelpKeyword(Me, Localisation.Properties.Resources.Help_Keyword_Summary)

    End Sub

    Public Overrides Sub UnloadControl()
        ' Mirrors the AddHandler in LoadControl; without it the shared position view would keep
        ' calling filterChanged on an unloaded control.
        RemoveHandler CyriVikContext.CurrentPositionView.OnFilterChanged, AddressOf filterChanged
        MyBase.UnloadControl()
    End Sub

#Region "Sub views"

    ''' <summary>
    ''' Rebuilds on each activation, so the grid picks up filter changes made while the view was
    ''' inactive (filterChanged skips inactive views).
    ''' </summary>
    Public Overrides Sub ActivateControl()
        MyBase.ActivateControl()
        RefreshView()
    End Sub

    ''' <summary>
    ''' Rebuilds only when the index really changes, so clicking the already active view's button
    ''' does no work.
    ''' </summary>
    Public Sub SwitchToSubView(ByVal subview As Integer)
        If _currentSubView <> subview Then
            _currentSubView = subview
            RefreshView()
        End If
    End Sub

    Public Function GetCurrentSubView() As Integer
        Return _currentSubView
    End Function

#End Region

    ''' <summary>
    ''' Order matters: the table is built first because SetToolTipTexts, called last, walks the grid
    ''' rows that exist only after CreateDataTable sets the DataSource.
    ''' </summary>
    Public Overrides Sub RefreshView()
        MyBase.RefreshView()

        CreateDataTable()
        ShowStatusBarText()

        Call PositionFilterBroker.RefreshFilterAppearance(CyriVikContext.CurrentAuftragsKopfRow, True)

        If Not IsNothing(CyriVikContext.CurrentOrder) Then
            ' The MZ-closures filter button is hidden when the order's AnlagenTyp equals
            ' PrintSummeSystemPlusMZKeys; with no current order its visibility is left unchanged.
            tsbFilterMZClosures.Visible = CyriVikContext.CurrentOrder.AnlagenTyp <> PrintManager.PrintTasks.PrintSummeSystemPlusMZKeys
        End If

        If Not IsNothing(CyriVikContext.CurrentOrder) Then
            tslSpecial.Visible = CyriVikContext.CurrentOrder.AnlagenTyp <> PrintManager.PrintTasks.PrintSummeSystemPlusMZKeys
        End If

        ' Disables the button of the active sub-view and enables the other, so only a real switch
        ' can be requested.
        Select Case _currentSubView
            Case 0
                LblViewTitle.Text = Localisation.Properties.Resources.ProductSummary_ProductView
                tsbSwitchToView1.Enabled = False
                tsbSwitchToView2.Enabled = True
            Case 1
                LblViewTitle.Text = Localisation.Properties.Resources.ProductSummary_FeatureView
                tsbSwitchToView1.Enabled = True
                tsbSwitchToView2.Enabled = False
        End Select
        SetToolTipTexts()
    End Sub

#End Region

#Region " Private methods "

    Private Sub CreateDataTable()
        ' Reset first so error markers from the previous build disappear; they come back only
        ' through HasErrors or the per-row check below.
        dgMass.RowHeadersVisible = False
        _dt = OrderManager.GetMassDetermination(CyriVikContext.CurrentOrder, CyriVikContext.CurrentPositionView.CurrentView, CyriVikContext.Articles, _currentSubView)
        If Not _dt Is Nothing Then

            ' Datasource setzen
            dgMass.DataSource = _dt
            ' Rowheader einblenden
            If _dt.HasErrors Then
                dgMass.RowHeadersVisible = True
            End If

            If Not IsNothing(CyriVikContext.CurrentOrder) Then
                ' Per-row validation runs only when the order header is not SPL read-only and the
                ' grid has rows; the first row is selected and scrolled into view.
                If Not CyriVikContext.CurrentOrder.Kopf.IsReadOnlySpl AndAlso dgMass.Rows.Count > 0 Then
                    dgMass.FirstDisplayedScrollingRowIndex = 0 ' Ensure we start at the top
                    dgMass.ClearSelection()
                    dgMass.Rows(0).Selected = True
                    For Each r As DataGridViewRow In dgMass.Rows
                        Dim row = CType(CType(r.DataBoundItem, DataRowView).Row, dsInternalData.MassDeterminationRow)
                        ' Sum rows (IsSumRow not 0) and rows without positions are skipped; e.g. a
                        ' row with IsSumRow 0 and PositionsCount 3 is checked, a sum row never is.
                        If row.IsSumRow = 0 AndAlso row.PositionsCount > 0 Then
                            Dim checkresults As CheckResult.ResultCollection = OrderValidator.CheckRow(row, CyriVikContext.Articles, False)
                            If checkresults.Any Then
                                Dim text As String = checkresults.ToString()
                                ' Only a non-empty result text marks the row; it shows as the row
                                ' header's error icon and tooltip.
                                If Not String.IsNullOrEmpty(text) Then
                                    ' Column Error anzeigen
                                    dgMass.RowHeadersVisible = True
                                    ' Tooltip
                                    r.ErrorText = text
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' For the filter button, joins the PositionNRs of the selected rows with commas, e.g. rows
    ''' holding "1,2" and "5" give "1,2,5", sets that as position-number filter and switches to the
    ''' position summary; any other action button asks the parent form to check the order.
    ''' </summary>
    Private Sub handleEvents(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is tsbFilter Then

            Dim pList As String = String.Empty

            For i As Integer = 0 To dgMass.SelectedRows.Count - 1
                If i > 0 Then pList &= ","
                'Merge Strings for Filter String
                pList &= CType(CType(dgMass.SelectedRows(i).DataBoundItem, DataRowView).Row, dsInternalData.MassDeterminationRow).PositionNRs
            Next i
            CyriVikContext.CurrentPositionView.SetPositionNoFilter(pList)
            CyriVikContext.OnSwitchToView(MainViewBase.View.PositionSummary)
        Else
            Dim args As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.CheckOrder)
            OnMethodInvoked(Me, args)
        End If

    End Sub

    ''' <summary>
    ''' Compares each Article cell's text with the localised labels; a row that matches none gets an
    ''' empty tooltip, which also clears text left from an earlier build.
    ''' </summary>
    Private Sub SetToolTipTexts()
        For Each row As DataGridViewRow In dgMass.Rows
            Dim articleCell As DataGridViewCell = row.Cells("Article")
            Dim explanation As String = String.Empty
            Select Case articleCell.Value.ToString
                Case Localisation.Properties.Resources.MassDetermination_SumEPositions
                    explanation = Localisation.Properties.Resources.MassDetermination_SumEPositions_Explanation
                Case Localisation.Properties.Resources.MassDetermination_Extensions
                    explanation = Localisation.Properties.Resources.MassDetermination_Extensions_Explanation
                Case Localisation.Properties.Resources.MassDetermination_NumberOfWebHostingPositions
                    explanation = Localisation.Properties.Resources.MassDetermination_NumberOfWebHostingPositions_Explanation
                Case Localisation.Properties.Resources.MassDetermination_OverPlusKeys
                    explanation = Localisation.Properties.Resources.MassDetermination_OverPlusKeys_Explanation
                Case Localisation.Properties.Resources.MassDetermination_SumEKey
                    explanation = Localisation.Properties.Resources.MassDetermination_SumEKey_Explanation
                Case Localisation.Properties.Resources.MassDetermination_SumGHS
                    explanation = Localisation.Properties.Resources.MassDetermination_SumGHS_Explanation
                Case Localisation.Properties.Resources.MassDetermination_SumGFS
                    explanation = Localisation.Properties.Resources.MassDetermination_SumGFS_Explanation
                Case Localisation.Properties.Resources.MassDetermination_SumGroupKey
                    explanation = Localisation.Properties.Resources.MassDetermination_SumGroupKey_Explanation
                Case Localisation.Properties.Resources.MassDetermination_SumSobez
                    explanation = Localisation.Properties.Resources.MassDetermination_SumSobez_Explanation
                Case Localisation.Properties.Resources.MassDetermination_SumOverAll
                    explanation = Localisation.Properties.Resources.MassDetermination_SumOverAll_Explanation
                Case Localisation.Properties.Resources.MassDetermination_NumberOfMecanicalWebHostingPositions
                    explanation = Localisation.Properties.Resources.MassDetermination_NumberOfMecanicalWebHostingPositions_Explanation
                Case Localisation.Properties.Resources.MassDetermination_CountCustDeliveryDocu
                    explanation = Localisation.Properties.Resources.MassDetermination_CountCustDeliveryDocu_Explanation
            End Select
            articleCell.ToolTipText = explanation
        Next
    End Sub

#Region " UI Event-Handler "

    Private Sub dgMass_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgMass.DoubleClick
        ' Reuses the filter button's click path, so a double-click runs the same handleEvents
        ' logic.
        tsbFilter.PerformClick()
    End Sub

    ''' <summary>
    ''' The filter button is enabled only when at least one row is selected and none of them is a
    ''' sum row; one sum row in the selection is enough to disable it.
    ''' </summary>
    Private Sub dgMass_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgMass.SelectionChanged
        If dgMass.SelectedRows.Count = 0 Then
            tsbFilter.Enabled = False
            Return
        End If

        For i As Integer = 0 To dgMass.SelectedRows.Count - 1
            If CType(CType(dgMass.SelectedRows(i).DataBoundItem, DataRowView).Row, dsInternalData.MassDeterminationRow).IsSumRow > 0 Then
                tsbFilter.Enabled = False
                Return
            End If
        Next i
        tsbFilter.Enabled = True
    End Sub

    Private Sub filterChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Only the active view rebuilds here; an inactive one catches up through ActivateControl.
        ' The steps repeat RefreshView except for the title and toolbar updates.
        If IsActive Then
            ' Einzelne Kippverschlüsse werden doppelt angezeigt // REBUILD in Massermittlung
            CreateDataTable()
            ShowStatusBarText()
            Call PositionFilterBroker.RefreshFilterAppearance(CyriVikContext.CurrentAuftragsKopfRow, True)
            SetToolTipTexts()
        End If
    End Sub

#End Region

#End Region

#Region " Event Handler "

    ''' <summary>
    ''' The two switch buttons map to sub-view indices 0 and 1.
    ''' </summary>
    Private Sub tsbSwitchToView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSwitchToView1.Click
        SwitchToSubView(0)
    End Sub

    Private Sub tsbSwitchToView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSwitchToView2.Click
        SwitchToSubView(1)
    End Sub

#End Region
End Class
