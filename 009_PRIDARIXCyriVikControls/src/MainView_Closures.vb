' Shows the closures of the current order in a data-bound grid and lets the user filter, edit,
' copy, delete and act on them. LoadControl binds the grid columns and subscribes to order events,
' and UnloadControl removes those handlers. On activation, RefreshView rebuilds the views when the
' order has changed; otherwise SetFilter only re-applies the filter. The three filter buttons act
' as a radio group. SetFilter narrows both the closure view and the closure-type list, then sets
' the menu items and, through configureControlsEnableState, which grid edits are allowed. The
' context menu, the F4/F6 keys and the delete button all work on the grid's selected rows,
' reaching the typed SchliessungenRow through each row's DataRowView.
Imports System.ComponentModel

Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Printing.PrintManager
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Localisation
Imports ResourcesLocal = PRIDARIX.CyriVik.Localisation.Properties.Resources

Public Class MainView_Closures
    Inherits MainViewBase

    ' Sichten
    Private _view As DataView = Nothing
    ''' <summary>
    ''' Closure types for the combo column of the grid; SetFilter narrows it to the same usage as
    ''' the closures shown, so only matching types can be picked.
    ''' </summary>
    Private _schlArtView As DataView = Nothing

    ' Zellen zugriff per column Index
    Private _colSPosIndex As Integer = -1
    ''' <summary>
    ''' Column indexes are cached in LoadControl and stay -1 until then; CellFormatting, CellParsing
    ''' and CopyAboveField compare against them in Select Case.
    ''' </summary>
    Private _colBezeichnungIndex As Integer = -1
    Private _colMerkmaleIndex As Integer = -1
    Private _colSchlArtIndex As Integer = -1
    Private _colReideIndex As Integer = -1
    Private _colSobezIndex As Integer = -1
    Private _colSobezKennzSIndex As Integer = -1
    Private _colSobezKennzZIndex As Integer = -1

    ''' <summary>
    ''' Stays True while no order is loaded or the order is not writeable;
    ''' configureControlsEnableState uses it to lock the grid.
    ''' </summary>
    Private _readOnlyOrderIndex As Boolean = True

#Region " Konstruktor "

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

#End Region

#Region "Eigenschaften"
    Public Overrides ReadOnly Property ViewType() As View
        Get
            Return View.Closures
        End Get
    End Property

    Public Overrides ReadOnly Property DruckAnsicht() As Printing.PrintManager.PrintTasks
        Get
            Return Printing.PrintManager.PrintTasks.Closures
        End Get
    End Property
#End Region

#Region "Eigene Funktionen"

    ''' <summary>
    ''' Wires the grid columns to the order dataset's column names, chooses the GS filter as the
    ''' default, subscribes to order events and sets up help.
    ''' </summary>
    Public Overrides Sub LoadControl()
        MyBase.LoadControl()

        SuspendLayout()

        ' Zellen zugriff per column Index
        _colSPosIndex = colSPos.Index
        _colBezeichnungIndex = colBezeichnung.Index
        _colMerkmaleIndex = colMerkmale.Index
        _colSchlArtIndex = colSchlArt.Index
        _colReideIndex = colRD.Index
        _colSobezIndex = colSobez.Index
        _colSobezKennzSIndex = colSobezKennzeichenTDBSchl.Index
        _colSobezKennzZIndex = colSobezKennzeichenTDBZyl.Index


        ' Do not auto generate any columns!!!
        dgClosures.AutoGenerateColumns = False

        ' Datenbindung der Spalten definieren
        Dim dsAuftrag As DataAccessLayer.DsAuftrag = InfoManager.OrderManager.DataSetWithPridarixTables

        ' Columns are bound by name from the typed dataset, so renaming a dataset column follows
        ' here automatically.
        colSPos.DataPropertyName = dsAuftrag.Schliessungen.SPosColumn.ColumnName
        colSchlNr.DataPropertyName = dsAuftrag.Schliessungen.SchliessungsNrColumn.ColumnName
        colBezeichnung.DataPropertyName = dsAuftrag.Schliessungen.BezeichnungColumn.ColumnName
        colSobez.DataPropertyName = dsAuftrag.Schliessungen.SobezColumn.ColumnName
        colSchlArt.DataPropertyName = dsAuftrag.Schliessungen.SchliessungsArtIDColumn.ColumnName
        ' The closure-type column stores SchliessungsArtID in the closure row and shows the type's
        ' Bezeichnung; its DataSource is set later in RefreshView.
        colSchlArt.DisplayMember = dsAuftrag.SchliessungsArt.BezeichnungColumn.ColumnName
        colSchlArt.ValueMember = dsAuftrag.SchliessungsArt.IDColumn.ColumnName

        tsbDelete.Image = My.Resources.DeleteSmall_16x16.ToBitmap()

        ' GS is the starting filter; SetFilter tests GS first, then NonGS, and falls back to MZ.
        tsbFilterGSClosures.Checked = True
        tsbFilterMZClosures.Checked = False
        tsbFilterNonGSClosures.Checked = False

        ' These handlers are removed in UnloadControl with the same delegates, so the two methods
        ' must stay paired.
        AddHandler CyriVikContext.CurrentOrderChanged, AddressOf currentOrderChanged
        AddHandler CyriVikContext.BeginSavingCurrentOrder, AddressOf onBeginSavingCurrentOrder

        ResumeLayout()

        ' Help-Kontext festlegen
        Me.HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile

        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, Localisation.Properties.Resources.Help_Keyword_Lockings)
    End Sub

    Public Overrides Sub UnloadControl()
        RemoveHandler CyriVikContext.CurrentOrderChanged, AddressOf currentOrderChanged
        RemoveHandler CyriVikContext.BeginSavingCurrentOrder, AddressOf onBeginSavingCurrentOrder

        MyBase.UnloadControl()
    End Sub

    Public Overrides Sub ActivateControl()
        MyBase.ActivateControl()

        ' _view is Nothing on the first activation and after currentOrderChanged; only then are
        ' the views rebuilt, otherwise the existing view keeps its rows and only the filter is
        ' re-applied.
        If _view Is Nothing Then
            RefreshView()
        Else
            SetFilter()
        End If


    End Sub

    Public Overrides Function DeactivateControl() As Boolean
        ' Pending cell edits are committed into the DataRow before the base class deactivates the
        ' page.
        acceptChanges()
        Return MyBase.DeactivateControl()
    End Function

    Public Overrides Sub RefreshView()
        MyBase.RefreshView()
        Dim dsAuftrag As DsAuftrag = CyriVikContext.CurrentOrder

        ' With no current order, the view and type list are dropped, the grid is treated as
        ' read-only and the counter shows 0.
        If dsAuftrag Is Nothing Then
            _view = Nothing
            colSchlArt.DataSource = Nothing
            _readOnlyOrderIndex = True
            configureControlsEnableState()
            ToolStripLabel.Text = String.Format(ResourcesLocal.NumberClosings, 0)
        Else

            _view = New DataView(dsAuftrag.Schliessungen)
            ' Sorting by SPos gives grid row order equal to position order, which CopyAboveField
            ' relies on when it takes "the row above".
            _view.Sort = dsAuftrag.Schliessungen.SPosColumn.ColumnName

            ' Computed before binding, so the SelectionChanged and SetFilter calls that follow see
            ' the right read-only state.
            _readOnlyOrderIndex = Not CyriVikContext.IsCurrentOrderWriteable
            dgClosures.DataSource = _view

            _schlArtView = New DataView(dsAuftrag.SchliessungsArt)
            _schlArtView.Sort = dsAuftrag.SchliessungsArt.BezeichnungColumn.ColumnName
            colSchlArt.DataSource = _schlArtView

            ' The two Sobez marker columns show only when the header is IsReadOnlySpl or the order
            ' is a system-based extension, and the Anlage has Sobez as well.
            colSobezKennzeichenTDBSchl.Visible = ((dsAuftrag.Kopf.IsReadOnlySpl OrElse dsAuftrag.IsSystemBasedExtension) AndAlso dsAuftrag.Anlage.HasSobez)
            colSobezKennzeichenTDBZyl.Visible = ((dsAuftrag.Kopf.IsReadOnlySpl OrElse dsAuftrag.IsSystemBasedExtension) AndAlso dsAuftrag.Anlage.HasSobez)

            SetFilter()


        End If
        ' The click goes through tsbFilter_Click, which changes nothing if GS is already checked;
        ' otherwise it switches to the GS filter and filters again. With no order, _view is
        ' Nothing and SetFilter does nothing.
        tsbFilterGSClosures.PerformClick()
    End Sub

    ''' <summary>
    ''' Builds the RowFilter from the closure type's usage column. Each closure is reached through
    ''' its parent type via the relation, for example
    ''' "Parent(FK_SchliessungsArt_Schliessungen).&lt;usage column&gt; = &lt;GS value&gt;". The type
    ''' list gets the same condition on its own column.
    ''' </summary>
    Private Sub SetFilter()
        If Not _view Is Nothing Then
            ' The dataset is taken from the view's table, so the filter always applies to the
            ' order the view was built from.
            Dim dsAuftrag As DsAuftrag = DirectCast(_view.Table.DataSet, DsAuftrag)

            Dim schlArtUsageColName As String = dsAuftrag.SchliessungsArt.VerwendungColumn.ColumnName
            Dim auftragkopfType As Enums.AuftragsArt = dsAuftrag.Kopf.AuftragsArt
            Dim tmpClosureFilter = String.Format("Parent({0}).{1} ", "FK_SchliessungsArt_Schliessungen", schlArtUsageColName)

            If tsbFilterGSClosures.Checked Then

                ' GS filter: closures whose type usage equals GS. Only in this mode can keys be
                ' reordered, and only for IsReadOnlySpl headers. A new order line needs order kind
                ' ArtA or ArtHybrid.
                _view.RowFilter = tmpClosureFilter + "= " + CStr(DataAccessLayer.SchliessungsArtVerwendung.GS)

                _schlArtView.RowFilter = schlArtUsageColName + " = " + CStr(DataAccessLayer.SchliessungsArtVerwendung.GS)
                tmiReorderKeys.Enabled = dsAuftrag.Kopf.IsReadOnlySpl
                tmiNewOrderLine.Enabled = (auftragkopfType = Enums.AuftragsArt.ArtA OrElse auftragkopfType = Enums.AuftragsArt.ArtHybrid)
                tmiAddElectronicKey.Enabled = (False)

            ElseIf tsbFilterNonGSClosures.Checked Then

                ' NonGS filter: every usage value greater than GS. Here only electronic keys can
                ' be added, and only for hybrid orders.
                _view.RowFilter = tmpClosureFilter + "> " + CStr(DataAccessLayer.SchliessungsArtVerwendung.GS)

                _schlArtView.RowFilter = schlArtUsageColName + " > " + CStr(DataAccessLayer.SchliessungsArtVerwendung.GS)
                tmiReorderKeys.Enabled = (False)
                tmiNewOrderLine.Enabled = (False)
                tmiAddElectronicKey.Enabled = (auftragkopfType = Enums.AuftragsArt.ArtHybrid)
            Else
                ' MZ filter: usage equal to MZ, with the same menu rules as the NonGS case.
                _view.RowFilter = tmpClosureFilter + "= " + CStr(DataAccessLayer.SchliessungsArtVerwendung.MZ)

                _schlArtView.RowFilter = schlArtUsageColName + " = " + CStr(DataAccessLayer.SchliessungsArtVerwendung.MZ)
                tmiReorderKeys.Enabled = (False)
                tmiNewOrderLine.Enabled = (False)
                tmiAddElectronicKey.Enabled = (auftragkopfType = Enums.AuftragsArt.ArtHybrid)
            End If

            configureControlsEnableState()
            ' The counter shows the rows left after filtering; for example, a filter that keeps 12
            ' of 40 closures shows 12.
            ToolStripLabel.Text = String.Format(ResourcesLocal.NumberClosings, _view.Count)
        End If
    End Sub

    ''' <summary>
    ''' Makes the three filter buttons behave like radio buttons. Clicking the button that is
    ''' already checked does nothing, so exactly one stays checked and SetFilter runs only on a real
    ''' change.
    ''' </summary>
    Private Sub tsbFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbFilterMZClosures.Click, tsbFilterNonGSClosures.Click, tsbFilterGSClosures.Click
        Dim tsb As ToolStripButton = TryCast(sender, ToolStripButton)
        If Not tsb Is Nothing AndAlso Not tsb.Checked Then
            tsbFilterGSClosures.Checked = False
            tsbFilterMZClosures.Checked = False
            tsbFilterNonGSClosures.Checked = False
            tsb.Checked = True
            SetFilter()
        End If
    End Sub

    ''' <summary>
    ''' Copies one field from the grid row above into the selected row, then moves down. It runs
    ''' only when the current cell is in the Bezeichnung, Reide or Sobez column and exactly one row
    ''' is selected. colIdx starts at -2 so it matches no cached index, not even an unset -1.
    ''' </summary>
    Private Sub CopyAboveField(ByVal countForward As Boolean)
        ' Aktuelle Zelle ermitteln
        Dim colIdx As Integer = -2
        Dim testColIdxs = New Integer() {_colBezeichnungIndex, _colReideIndex, _colSobezIndex}
        If Not dgClosures Is Nothing AndAlso Not dgClosures.CurrentCell Is Nothing Then
            colIdx = dgClosures.CurrentCell.ColumnIndex
        End If
        If Array.IndexOf(testColIdxs, colIdx) > -1 AndAlso dgClosures.SelectedRows.Count = 1 Then
            ' The target row comes from the selection, not from the current cell. The column comes
            ' from the current cell.
            Dim rowIdx = dgClosures.SelectedRows(0).Index
            ' Feld von DataRow
            Dim dvRowOne As DataRowView = CType(dgClosures.Rows(rowIdx).DataBoundItem, DataRowView)
            Dim rowOne = CType(dvRowOne.Row, DsAuftrag.SchliessungenRow)

            Dim col = GetCopyColumn(colIdx)

            ' On the first row nothing is copied, but the cursor still moves. Example: current
            ' cell in Bezeichnung on row 3, F4 calls CopyF4 with row 2 as source and row 3 as
            ' target, then the cursor goes to row 4, Bezeichnung.
            If rowIdx > 0 Then
                Dim dvRowTwo As DataRowView = CType(dgClosures.Rows(rowIdx - 1).DataBoundItem, DataRowView)
                Dim rowTwo = CType(dvRowTwo.Row, DsAuftrag.SchliessungenRow)

                ' Feld binden
                If countForward Then
                    InfoManager.OrderManager.CopyF4(rowTwo, rowOne, col)
                Else
                    InfoManager.OrderManager.CopyF6OrF7(rowTwo, rowOne, col)
                End If

            End If

            ' Cursor eine Zeile weiterschieben
            MoveCursorToNextRow(rowIdx, colIdx)
        End If
    End Sub

    Private Sub cmsGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsGrid.Opening
        ' Setting a position filter from a closure needs exactly one selected row and is not
        ' offered under the NonGS filter.
        tmiSetFilter.Enabled = (dgClosures.SelectedRows.Count = 1) And Not tsbFilterNonGSClosures.Checked
    End Sub

    Private Sub cmsGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiReorderKeys.Click, tmiNewOrderLine.Click, tmiAddElectronicKey.Click, tmiSetFilter.Click
        ' The menu item name minus its three-letter prefix, lower-cased, picks the action; for
        ' example "tmiReorderKeys" becomes "reorderkeys". Renaming a menu item means changing the
        ' matching Case.
        Dim name = CType(sender, ToolStripItem).Name.Substring(3).ToLower
        Select Case name
            Case "reorderkeys"

                ' The selected closures are keyed by row ID, so they are handed over in Guid order
                ' rather than selection order.
                Dim selSchlDic = New SortedList(Of Guid, DsAuftrag.SchliessungenRow)(1)
                For Each grdRow As DataGridViewRow In dgClosures.SelectedRows
                    Dim dvRow = CType(grdRow.DataBoundItem, DataRowView)

                    Dim row = CType(dvRow.Row, DsAuftrag.SchliessungenRow)
                    selSchlDic.Add(row.ID, row)
                Next

                If NewOrderDelegate IsNot Nothing Then
                    NewOrderDelegate(CyriVikContext.CurrentOrder,
                                 GetNewPositionRowsForGS(selSchlDic),
                                 PasteTarget.SpecGroup, PasteType.Value)
                End If
            Case "neworderline"
                ' Each selected closure gets its group key position, which is added if missing.
                ' The entered number becomes that position's AnzahlS, and the closure's SLA is set
                ' to the same value.
                Dim dlg As New frmNumericInputBox
                dlg.Initialize(ResourcesLocal.Matrix_EnterNumberOfNewKeys, Nothing)
                If dlg.ShowDialog() = DialogResult.OK Then
                    For Each grdRow As DataGridViewRow In dgClosures.SelectedRows

                        Dim dvRow = CType(grdRow.DataBoundItem, DataRowView)

                        Dim rowClosures = CType(dvRow.Row, DsAuftrag.SchliessungenRow)

                        Dim rowPos = InfoManager.OrderManager.AddOrGetGroupKeyPositionBySchliessung(rowClosures)
                        rowPos.AnzahlS = dlg.NumericIntValue
                        rowClosures.SLA = rowPos.AnzahlS


                    Next
                End If
            Case "addelectronickey"
                ' Change tracking is suspended around the loop and resumed once after it, instead
                ' of reacting to each added electronic key.
                CyriVikContext.OnSuspendOrderChangeTracking()
                For Each grdRow As DataGridViewRow In dgClosures.SelectedRows
                    Dim dvRow = CType(grdRow.DataBoundItem, DataRowView)

                    CType(dvRow.Row, DsAuftrag.SchliessungenRow).AddElectronicKey()
                Next

                CyriVikContext.OnResumeOrderChangeTracking()
            Case "setfilter"
                If dgClosures.SelectedRows.Count = 1 Then
                    Dim dvRow = CType(dgClosures.SelectedRows(0).DataBoundItem, DataRowView)

                    Dim rowClosures = CType(dvRow.Row, DsAuftrag.SchliessungenRow)
                    Dim newFilter As String
                    ' Under the GS filter the filter value is built by GS; under the MZ filter it
                    ' is built by Zz. In both cases the header's AnlagenTyp is passed in.
                    If tsbFilterGSClosures.Checked Then
                        newFilter = rowClosures.GetFunctionFilterValueByGS(CyriVikContext.CurrentAuftragsKopfRow.AnlagenTyp)
                    Else
                        newFilter = rowClosures.GetFunctionFilterValueByZz(CyriVikContext.CurrentAuftragsKopfRow.AnlagenTyp)
                    End If

                    ' AnlagenTyp is tested as a flag for SchliessSystem, which gives an SPos
                    ' filter. Only an exact ABS gives a closure-number filter. Any other type sets
                    ' no filter, but the positions view is still shown.
                    If (CyriVikContext.CurrentAuftragsKopfRow.AnlagenTyp And AnlagenTyp.SchliessSystem) = AnlagenTyp.SchliessSystem Then
                        CyriVikContext.CurrentPositionView.SetSposFilter(newFilter)
                    ElseIf CyriVikContext.CurrentAuftragsKopfRow.AnlagenTyp = AnlagenTyp.ABS Then
                        CyriVikContext.CurrentPositionView.SetClosureNrFilter(newFilter)
                    End If

                    CyriVikContext.OnSwitchToView(View.Positions)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Maps a grid column index to the CopyColumn that OrderManager copies. A negative index, or
    ''' any column other than the three copyable ones, gives 0.
    ''' </summary>
    Private Function GetCopyColumn(ByVal columnIndex As Integer) As CopyColumn
        Dim col As CopyColumn = 0
        If columnIndex < 0 Then
            Return col
        End If

        Select Case columnIndex
            Case _colBezeichnungIndex
                col = CopyColumn.Bezeichnung
            Case _colReideIndex
                col = CopyColumn.Reidenfarbe
            Case _colSobezIndex
                col = CopyColumn.Sobez
        End Select

        Return col
    End Function

    ''' <summary>
    ''' Keeps the same column on the next grid row. On the last row the cursor stays and the row is
    ''' only redrawn, so a freshly copied value shows at once.
    ''' </summary>
    Private Sub MoveCursorToNextRow(ByVal currentRowIndex As Integer, ByVal columnIndex As Integer)
        If currentRowIndex + 1 < dgClosures.RowCount Then
            dgClosures.CurrentCell = dgClosures.Rows(currentRowIndex + 1).Cells(columnIndex)
        Else
            dgClosures.InvalidateRow(currentRowIndex)
        End If
    End Sub
#End Region

#Region " Event handlers "

    Private Sub currentOrderChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Forcing to refresh the view next time it gets activated
        _view = Nothing
    End Sub

    Protected Sub onBeginSavingCurrentOrder(ByVal sender As Object, ByVal e As EventArgs)
        ' Save changes done with the current cell
        acceptChanges()
    End Sub

    Private Sub dgClosures_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgClosures.SelectionChanged
        ' Only a writeable order needs the delete button to follow the number of selected rows.
        If CyriVikContext.IsCurrentOrderWriteable Then
            configureControlsEnableState()
        End If
    End Sub

    Private Sub dgClosures_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgClosures.CellFormatting
        ' Indexes past the view, such as the grid's new-row line, are left to default formatting;
        ' grid row n is item n of _view because the grid is bound to it.
        If _view Is Nothing OrElse e.RowIndex > _view.Count - 1 Then Return

        Select Case e.ColumnIndex
            Case _colSPosIndex
                Dim schlRow = CType(_view.Item(e.RowIndex).Row, DsAuftrag.SchliessungenRow)
                Dim sKennz As String = String.Empty
                If Not schlRow.IsSposKennzeichenNull Then sKennz = schlRow.SposKennzeichen
                ' The SPos cell shows the marker followed by the number, for example "A" and 12
                ' give "A12". A null SPos shows the marker alone, and a null marker counts as
                ' empty.
                If schlRow.IsSPosNull Then
                    e.Value = sKennz
                Else
                    e.Value = sKennz & schlRow.SPos.ToString
                End If
                e.FormattingApplied = True
            Case _colMerkmaleIndex
                Dim schlRow = CType(_view.Item(e.RowIndex).Row, DsAuftrag.SchliessungenRow)
                ' Merkmale is shown without Reidenfarbe, which has its own column; CellParsing
                ' stores it back through SetSchliessungenMerkmaleWithoutRd, the matching
                ' counterpart.
                e.Value = schlRow.GetMerkmaleWithoutReidenfarbe
                e.FormattingApplied = True
            Case _colReideIndex
                Dim schlRow = CType(_view.Item(e.RowIndex).Row, DsAuftrag.SchliessungenRow)
                e.Value = schlRow.Reidenfarbe
                e.FormattingApplied = True
            Case _colSobezKennzZIndex
                Dim schlRow = CType(_view.Item(e.RowIndex).Row, DsAuftrag.SchliessungenRow)
                e.Value = schlRow?.SobezKennzeichenTDBZyl
                e.FormattingApplied = True
            Case _colSobezKennzSIndex
                Dim schlRow = CType(_view.Item(e.RowIndex).Row, DsAuftrag.SchliessungenRow)
                e.Value = schlRow?.SobezKennzeichenTDBSchl
                e.FormattingApplied = True

        End Select

    End Sub

    Private Sub dgClosures_CellParsing(ByVal sender As Object, ByVal e As DataGridViewCellParsingEventArgs) Handles dgClosures.CellParsing
        Select Case e.ColumnIndex
            Case _colReideIndex
                ' The value is written straight into the row, and ParsingApplied stops the grid
                ' from parsing it again for the bound column.
                If Not e Is Nothing AndAlso Not e.Value Is Nothing Then
                    CType(_view.Item(e.RowIndex).Row, DataAccessLayer.DsAuftrag.SchliessungenRow).Reidenfarbe = e.Value.ToString()
                    e.ParsingApplied = True
                End If
            Case _colMerkmaleIndex
                If Not e Is Nothing AndAlso Not e.Value Is Nothing Then
                    Dim invAttrString As Boolean = False
                    ' invAttrString is set by the row when the text is not a valid attribute
                    ' string; the user then sees a notification, while the row keeps whatever the
                    ' call stored.
                    CType(_view.Item(e.RowIndex).Row, DataAccessLayer.DsAuftrag.SchliessungenRow).SetSchliessungenMerkmaleWithoutRd(e.Value.ToString(), invAttrString)
                    If invAttrString Then
                        LblViewTitle.SetNotificationText(ResourcesLocal.InvalidAttributeString, 4000, True)
                    End If
                    e.ParsingApplied = True
                End If
        End Select
    End Sub

    Private Sub tsbDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbDelete.Click
        ' Walk the selection backwards, since a deleted row leaves the view and can shift the grid
        ' rows behind it. The row itself decides whether it is removed. The group keys' gaps are
        ' closed once, after all deletions, and only for the kinds that may get new closures (new
        ' installation, extension): CloseGSGaps throws for every other kind.
        For i As Integer = dgClosures.SelectedRows.Count - 1 To 0 Step -1
            Dim dvRow As DataRowView = DirectCast(dgClosures.SelectedRows(i).DataBoundItem, DataRowView)
            Dim schlRow As DsAuftrag.SchliessungenRow = DirectCast(dvRow.Row, DsAuftrag.SchliessungenRow)
            schlRow.DeleteIfNotInUse()
        Next

        If CyriVikContext.CurrentOrder.Kopf.AuftragsArt.IsNewObjectLockingsAllowed Then CyriVikContext.CurrentOrder.Schliessungen.CloseGSGaps()
    End Sub

#End Region

#Region " Helper "

    ''' <summary>
    ''' Later assignments win: AllowUserToDeleteRows keeps the result of the two blocks above,
    ''' but always ends False for a read-only order. tsbDelete.Enabled keeps their result.
    ''' </summary>
    Private Sub configureControlsEnableState()
        ' Deleting is allowed by default only under the GS filter with a writeable order. The
        ' button then also needs at least one selected row.
        If tsbFilterGSClosures.Checked AndAlso Not _readOnlyOrderIndex Then
            tsbDelete.Enabled = dgClosures.SelectedRows.Count > 0
            dgClosures.AllowUserToDeleteRows = True
        Else
            tsbDelete.Enabled = False
            dgClosures.AllowUserToDeleteRows = False
        End If

        If ContextSecurityHelper.MaySeePridarixIntern() Then
            tsbDelete.Enabled = True
            dgClosures.AllowUserToDeleteRows = True
        End If

        dgClosures.ReadOnly = _readOnlyOrderIndex
        dgClosures.AllowUserToDeleteRows = dgClosures.AllowUserToDeleteRows AndAlso Not _readOnlyOrderIndex

        ' SPos and closure number are never editable in the grid. Type and Bezeichnung can be
        ' edited only under the GS filter, and grid-level ReadOnly overrides both for read-only
        ' orders.
        colSPos.ReadOnly = True

        colSchlArt.ReadOnly = Not tsbFilterGSClosures.Checked
        colSchlNr.ReadOnly = True
        colBezeichnung.ReadOnly = Not tsbFilterGSClosures.Checked
    End Sub

    Private Sub acceptChanges()
        If Not _view Is Nothing Then
            ' EndEdit moves the cell value into the DataRowView. EndCurrentEdit on the view's
            ' binding manager then commits that row edit to the DataRow, so saving and
            ' deactivation see it.
            dgClosures.EndEdit()
            Dim bindingManagerBase As BindingManagerBase = BindingContext.Item(_view)
            If Not (bindingManagerBase Is Nothing) Then
                bindingManagerBase.EndCurrentEdit()
            End If
        End If
    End Sub

#End Region

#Region " ClosureGrid KeyEvents "

    Private Sub dgClosures_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgClosures.KeyDown
        ' F4 copies forward with CopyF4, and F6 uses CopyF6OrF7; any other key is left to the
        ' grid.
        If e.KeyCode = Keys.F4 Then
            CopyAboveField(True)
        End If

        If e.KeyCode = Keys.F6 Then
            CopyAboveField(False)
        End If
    End Sub

#End Region
End Class
