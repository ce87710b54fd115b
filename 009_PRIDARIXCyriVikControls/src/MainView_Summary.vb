' Shows a per-order summary grid built from OrderManager.GetSummary, with column headers set
' according to the order's system type. The user can select cells and filter the position view by
' the selected rows, or hide selected columns. LoadControl subscribes to the shared position
' view's filter event and UnloadControl unsubscribes, so the two must be called in pairs. Both
' RefreshView and filterChanged rebuild the grid through dataBind. dataBind also records the
' system type that setFilter later reads.
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Localisation.Properties

Public Class MainView_Summary
    Inherits PositionFilterControl

#Region "members"
    ''' <summary>
    ''' Nothing means no column filter. hideColumns fills it, ActivateControl resets it, and
    ''' dataBind passes it to GetSummary and publishes it as CyriVikContext.CurrentMGS.
    ''' </summary>
    Private _columnFlter As StringCollection = Nothing
    ''' <summary>
    ''' Set only in dataBind when a summary exists; setFilter reads it to choose between the marking
    ''' filter and the SPOS filter.
    ''' </summary>
    Private _systemType As AnlagenTyp
#End Region

#Region "constructor"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "properties"
    Public Overrides ReadOnly Property ViewType() As MainViewBase.View
        Get
            Return MainViewBase.View.Summary
        End Get
    End Property

    Public Overrides ReadOnly Property DruckAnsicht As Printing.PrintManager.PrintTasks
        Get
            Return Printing.PrintManager.PrintTasks.PrintOrderShort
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

#Region "methods"
    Public Overrides Sub LoadControl()
        MyBase.LoadControl()

        dgSummary.AutoGenerateColumns = False
        dgSummary.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgSummary.SetDoubleBuffered(True)

        tsActions.Visible = False
        tsbFilter.Image = My.Resources.Filter_Transparent.ToBitmap
        tsbHideColums.Image = My.Resources.OK_16x16.ToBitmap
        associateEventHandler(tsActions, AddressOf handleEvents)
        tsbShowAll.Image = My.Resources.SucheBeenden_16x16.ToBitmap
        tsbStartSearch.Image = My.Resources.Suchen_16x16.ToBitmap

        ' The handler is bound to the shared position view, so UnloadControl must remove this
        ' exact delegate.
        AddHandler CyriVikContext.CurrentPositionView.OnFilterChanged, AddressOf filterChanged

        Me.HelpProvider1.HelpNamespace = Configuration.CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, Resources.Help_Keyword_FunctionSummary)
    End Sub

    Public Overrides Sub UnloadControl()
        ' Removed before the base unload, so the shared position view no longer references this
        ' control or calls filterChanged on it.
        RemoveHandler CyriVikContext.CurrentPositionView.OnFilterChanged, AddressOf filterChanged
        MyBase.UnloadControl()
    End Sub

    Public Overrides Sub ActivateControl()
        MyBase.ActivateControl()
        ' Each activation starts with the hide-columns toggle off and no column filter, so every
        ' column is requested again.
        tsbHideColums.Checked = False
        _columnFlter = Nothing
        RefreshView()
    End Sub

    Public Overrides Sub RefreshView()
        MyBase.RefreshView()
        dataBind()
        PositionFilterBroker.RefreshFilterAppearance(CyriVikContext.CurrentAuftragsKopfRow, True)
        ShowStatusBarText()
    End Sub

    Private Sub dataBind()
        dgSummary.Columns.Clear()
        ' The summary is also stored on the context so that other views and printing code can
        ' reach the same DataView.
        Dim vDV As DataView = OrderManager.GetSummary(CyriVikContext.CurrentPositionView.CurrentView, _columnFlter)
        dgSummary.DataSource = vDV
        CyriVikContext.CurrentFunctionShortView = vDV
        CyriVikContext.CurrentMGS = _columnFlter
        ' With no summary the grid stays empty, and _systemType keeps its previous value.
        If vDV Is Nothing Then Exit Sub
        Dim columnWidth As Integer = 20
        Dim markingColumnName As String = Resources.DataGridColumn_SPOS
        _systemType = CyriVikContext.CurrentAuftragsKopfRow.AnlagenTyp
        ' Orders without the StammSystem_Rollwäsche flag get wider columns and a first column
        ' titled Marking instead of SPOS.
        If (_systemType And AnlagenTyp.StammSystem_Rollwäsche) = 0 Then
            columnWidth = 45
            markingColumnName = Resources.DataGridColumn_Marking
        End If

        Dim lDataTable As DataTable = vDV.Table

        ' The upper bound of Count - 3 gives Count - 2 slots, because table columns 0 and Count -
        ' 1 are not shown. For example, a table with 6 columns gives slots 0..3, filled from table
        ' columns 1..4.
        Dim dgtmpCols(lDataTable.Columns.Count - 3) As DataGridViewColumn
        'erste spalte 
        Dim dgFirstTmpCol As New DataGridViewTextBoxColumn
        dgFirstTmpCol.DataPropertyName = lDataTable.Columns(1).ColumnName
        dgFirstTmpCol.Width = 150
        dgFirstTmpCol.Name = markingColumnName
        dgFirstTmpCol.ReadOnly = True
        dgFirstTmpCol.SortMode = DataGridViewColumnSortMode.NotSortable
        dgtmpCols(0) = (dgFirstTmpCol)
        'wochengs -1 da am ende eine fremdspalte
        Dim index As Integer
        ' Table column i goes to slot i - 1. The last table column is left out and holds the key
        ' that setFilter reads.
        For i As Integer = 2 To lDataTable.Columns.Count - 2
            Dim dgTmpCol As New DataGridViewTextBoxColumn
            dgTmpCol.DataPropertyName = lDataTable.Columns(i).ColumnName
            dgTmpCol.Width = columnWidth
            dgTmpCol.Name = dgTmpCol.DataPropertyName
            dgTmpCol.ReadOnly = True
            dgTmpCol.SortMode = DataGridViewColumnSortMode.NotSortable
            dgTmpCol.FillWeight = 1
            dgTmpCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            index = i - 1
            dgtmpCols(index) = dgTmpCol
        Next
        dgSummary.Columns.AddRange(dgtmpCols)
    End Sub

    Private Sub handleEvents(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is tsbFilter Then
            setFilter()
        Else
            hideColumns()
        End If
    End Sub

    Private Sub filterChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Filter changes made while another view is showing are ignored; ActivateControl rebinds
        ' anyway.
        If Not IsActive Then Exit Sub
        dataBind()
        ShowStatusBarText()
        PositionFilterBroker.RefreshFilterAppearance(CyriVikContext.CurrentAuftragsKopfRow, True)
    End Sub

    Private Sub dgSummary_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dgSummary.DoubleClick
        setFilter()
    End Sub

    Private Sub dgSummary_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgSummary.SelectionChanged
        ' Disables the filter button when nothing is selected. The hide-columns button stays
        ' enabled while checked, so the user can still turn the column filter off.
        If dgSummary.SelectedCells.Count > 0 Then
            tsbFilter.Enabled = True
            tsbHideColums.Enabled = True
            If Not tsbHideColums.Checked Then
                For i As Integer = 0 To dgSummary.SelectedCells.Count - 1
                    If dgSummary.SelectedCells(i).ColumnIndex = 0 And tstbxHideColumnsText.Text.Length = 0 Then
                        Exit Sub
                    End If
                Next
            Else
                Exit Sub
            End If
        Else
            tsbFilter.Enabled = False
            tsbHideColums.Enabled = tsbHideColums.Checked
        End If
    End Sub

    Private Sub setFilter()
        If dgSummary.SelectedCells.Count = 0 Then Exit Sub
        ' Reads the hidden last table column of each selected row. A row with several selected
        ' cells adds its value once per cell.
        Dim cIdx As Integer = CType(dgSummary.DataSource, DataView).Table.Columns.Count - 1
        Dim spos As String = String.Empty
        For i As Integer = 0 To dgSummary.SelectedCells.Count - 1
            ' Builds a space-separated list, for example "12 15", which is passed as either a
            ' marking filter or an SPOS filter.
            If i > 0 Then spos &= " "
            Dim rIdx As Integer = dgSummary.SelectedCells(i).RowIndex
            spos &= CType(dgSummary.Rows(rIdx).DataBoundItem, DataRowView).Row(cIdx).ToString
        Next

        If (_systemType And AnlagenTyp.StammSystem_Rollwäsche) = 0 Then
            CyriVikContext.CurrentPositionView.SetMarkingFilter(spos)
        Else
            CyriVikContext.CurrentPositionView.SetSposFilter(spos)
        End If

        ' After the filter is set, the user is taken to the position view to see the filtered
        ' rows.
        CyriVikContext.OnSwitchToView(MainViewBase.View.Position)
    End Sub

    Private Sub hideColumns()
        If tsbHideColums.Checked Then
            _columnFlter = New StringCollection
            For i As Integer = 0 To dgSummary.SelectedCells.Count - 1
                Dim cIDX As Integer = dgSummary.SelectedCells(i).ColumnIndex
                ' The first column is the row label and is never hidden.
                If cIDX <> 0 Then
                    _columnFlter.Add(dgSummary.Columns(cIDX).Name)
                End If
            Next
            Dim columnNames(_columnFlter.Count - 1) As String
            _columnFlter.CopyTo(columnNames, 0)
            ' The selected column names are joined with commas, expanded by SPosBereichAufloesen
            ' and appended to the text already in the box. RemoveDoubleEntrysFromString then
            ' removes repeated entries, and the final text is split again into the new column
            ' filter.
            Me.tstbxHideColumnsText.Text &= BasicHelper.SPosBereichAufloesen(String.Join(",", columnNames))
            Me.tstbxHideColumnsText.Text = BasicHelper.RemoveDoubleEntrysFromString(Me.tstbxHideColumnsText.Text)
            _columnFlter = New StringCollection
            _columnFlter.AddRange(Me.tstbxHideColumnsText.Text.Split(","c))
        Else
            ' Unchecking the toggle clears the filter, and Nothing goes to GetSummary on the next
            ' bind.
            _columnFlter = Nothing
        End If
        RefreshView()
    End Sub

    Private Sub tstbxHideColumnsText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbxHideColumnsText.TextChanged
        ' Any change to the text clears the toggle, including the text written by hideColumns.
        ' _columnFlter is left unchanged until hideColumns or ActivateControl runs again.
        If tsbHideColums.Checked Then
            tsbHideColums.Checked = False
        End If
    End Sub

#End Region

End Class
