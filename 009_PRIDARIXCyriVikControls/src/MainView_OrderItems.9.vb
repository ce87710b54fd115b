' Supports the order-items view with keyboard copy helpers for the group-key and electronic-key
' grids, coloring of electronic-key cells by validation results, context-menu handling and the
' order filter. CountForwardForEKeys and CopyAboveFieldForEKeys use GetNextEKeyRowByType to find
' the nearest visible row of the same type above. They write the value through SetEkCellValue and
' then move the current cell to the next matching row below. ValidateAllElectronicKeyPositions
' computes duplicate alternative markings once per pass and then calls
' ValidateElectronicKeyPosition for each qualifying row. That method sends each result to
' SetCellColor, which reuses the single _ev instance. Article checks are cached per article string
' in _madeValidations, so rows that share an article are validated once.
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.Common.PrintingService
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.ArticleConfigurator
Imports PRIDARIX.CyriVik.InformationManager.ClosureAccess
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl
    Implements ITriggerChanges

#Region "constructor"

    ''' <summary>
    ''' Keys are the row objects themselves, so a lookup matches only the same row instance and not
    ''' a row with equal values.
    ''' </summary>
    Private _currentItemConfig As New Dictionary(Of DsAuftrag.PositionenRow, PRIDARIX.CyriVik.InformationManager.ArticleConfigurator) ' speichert die jeweils aktuelle instanz des artikelconfigurators pro position

    ''' <summary>
    ''' gets indicator if any grid is currently validating its items
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Private _isValidating As Boolean = False

    ''' <summary>
    ''' The column we right clicked on.
    ''' </summary>
    Private _rightClickColumnIndex As Integer = -1

    ''' <summary>
    ''' The cell we right clicked on.
    ''' </summary>
    Private _rightClickRowIndex As Integer = -1

    ''' <summary>
    ''' List of allowed Colunms for a paste operation
    ''' </summary>
    ''' <remarks></remarks>
    Private _allowedPasteColumns As New List(Of Integer)

    ''' <summary>
    ''' Used to prevent screen update while filtering.
    ''' </summary>
    ''' <remarks></remarks>
    Private _bgWorkerActive As Boolean = False

	Private _validateAllItemsRunning As Boolean = False

    Private _isSettingConfigurator As Boolean = False


    ''' <summary>
    ''' Field initializers above run before this body, so the dictionaries and flags already exist
    ''' when the designer controls are created.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


    End Sub

#End Region

#Region "Methods"

#Region "special chars (from specific customer) input after alt grossression"
    'F6»Hoch zählen
    Private Sub CopyAboveFieldForGS()

        'define key columns
        Dim aKeyIndexes() As Integer = New Integer(2) {colGK_AnzSchluessel.Index, colGK_ArtikelNr.Index, colGK_Bezeichnung.Index}

        'search for key row position and article row position in current grid, they hold the value "over which we drag"
        Dim keyPosition As DsAuftrag.PositionenRow = Nothing
        ' The two column variables start at different sentinels (-1 and -2), so they stay
        ' distinguishable if neither is overwritten.
        Dim articlePosition As DsAuftrag.PositionenRow = Nothing
        Dim keyColumn As Integer = -1
        Dim targetColumn As Integer = -2
        ' Nothing is copied or moved unless the finder returns True; aKeyIndexes limits the lookup
        ' to the three key columns defined above.
        If FindPositionRowsForFunction(dgvGroupKeys, keyPosition, articlePosition, keyColumn, targetColumn, aKeyIndexes) Then
            ' The copy column depends on the current target column here, which is what separates
            ' this field copy (F6) from the row copy (F7) below.
            Dim colToCopy As CopyColumn = GetCopyColumnGS(targetColumn)
            'copy above row including eventually subpositions
            InfoManager.OrderManager.CopyF6OrF7(articlePosition, keyPosition, colToCopy, AddressOf OnConformationRequired)
            ' The cursor moves only after the copy, so the next key press acts on the following
            ' row.
            MoveCursorToNextRow(dgvGroupKeys, keyColumn, targetColumn)
        End If
    End Sub

    'F7»hoch kopieren
    Private Sub CopyAboveRowForGS()

        'define key columns
        Dim aKeyIndexes() As Integer = Nothing

        'search for key row position and article row position in current grid, they hold the value "over which we drag"
        Dim keyPosition As DsAuftrag.PositionenRow = Nothing
        Dim articlePosition As DsAuftrag.PositionenRow = Nothing
        Dim keyColumn As Integer = -1
        Dim targetColumn As Integer = -2
        ' A Nothing key-index list means no column restriction is passed to the finder, unlike the
        ' F6 variant.
        If FindPositionRowsForFunction(dgvGroupKeys, keyPosition, articlePosition, keyColumn, targetColumn, aKeyIndexes) Then
            ' Passing -1 instead of targetColumn makes the copy column independent of the current
            ' cell.
            Dim colToCopy As CopyColumn = GetCopyColumnGS(-1)
            'copy above row including eventually subpositions
            InfoManager.OrderManager.CopyF6OrF7(articlePosition, keyPosition, colToCopy, AddressOf OnConformationRequired)
            MoveCursorToNextRow(dgvGroupKeys, keyColumn, targetColumn)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Moves the focus to the next visible row on which the current closureaccess item is present
    ''' </summary>
    Private Sub CountForwardForEKeys()
        ' Without a current cell there is nothing to count from, so the method does nothing.
        If dgvElectronicKeys.CurrentCell IsNot Nothing Then
            Dim columnIndex As Integer = dgvElectronicKeys.CurrentCell.ColumnIndex
            ' Counting forward is allowed only in these six columns; any other column returns
            ' silently.
            If Not CheckAllowedIndex(columnIndex, colEK_Marking.Index, colEK_AltMarking.Index, colEK_Description.Index, colEK_Sobez.Index, colEK_Org.Index, colEK_SobezS.Index) Then
                Return
            End If
            Dim rowIndex = dgvElectronicKeys.CurrentCell.RowIndex

            ' Grid row indexes are used directly as indexes into the bound
            ' ClosureAccessCollection, so grid order and collection order must match.
            Dim selectedItem As ITreeViewHandlerItem = CType(dgvElectronicKeys.DataSource, ClosureAccessCollection)(rowIndex)
            Dim propertyName As String = dgvElectronicKeys.Columns(columnIndex).DataPropertyName
            ' Editability is checked per bound property, so the same row can allow counting in one
            ' column and refuse it in another.
            If Not selectedItem.CanEdit(propertyName) Then
                Return
            End If

            Dim typeName As String = selectedItem.GetTypeName()
            ' A step of -1 searches upward for the nearest visible row of the same type, which
            ' supplies the value to count from; no such row means no action.
            Dim nextIndex As Integer = GetNextEKeyRowByType(rowIndex, typeName, -1)
            If nextIndex < 0 Then
                Return
            End If

            ' The null-conditional leaves valueToCopy as Nothing when the source cell is empty;
            ' the loop below turns a Nothing result into an empty string.
            Dim valueToCopy As String = dgvElectronicKeys(columnIndex, nextIndex).Value?.ToString()

            ' IIf evaluates both branches, which is harmless here; an empty cell gives an old
            ' value of "" for the validation call below.
            Dim oldValue As String = IIf(dgvElectronicKeys.CurrentCell.Value Is Nothing, String.Empty, dgvElectronicKeys.CurrentCell.Value).ToString()
            Dim counter As Integer = 0

            'Count forward
            Do
                ' The loop body always runs at least once, so the copied value is counted forward
                ' at least one step. For example, if the first two candidates are invalid and the
                ' third is valid, the loop stops with counter = 3.
                valueToCopy = valueToCopy.CountForward()
                If valueToCopy Is Nothing Then
                    valueToCopy = String.Empty
                End If
                counter += 1

            Loop While (Not selectedItem.IsValueValid(propertyName, valueToCopy)) AndAlso counter < 100

            'if all else fails, inform user
            If Not selectedItem.IsValueValid(propertyName, valueToCopy) Then
                OnMatrixNotification(Me, New NotificationEventArgs(Resources.Marking_CountForwarfFailed))
                Return
            End If

            'set cell value
            SetEkCellValue(rowIndex, columnIndex, valueToCopy)

            ' The new and old values are both passed so that the column validation can compare
            ' them after the cell has already been written.
            ValidateEKeyColumn(dgvElectronicKeys, dgvElectronicKeys.CurrentCell, valueToCopy, oldValue)

            ' Moving to the next same-type row below lets repeated presses fill a whole run of
            ' rows one after another.
            Dim nextEKeyRowByType = GetNextEKeyRowByType(rowIndex, typeName, 1)
            If nextEKeyRowByType > -1 Then
                dgvElectronicKeys.ClearSelection()
                dgvElectronicKeys.Rows(nextEKeyRowByType).Selected = True
                dgvElectronicKeys.CurrentCell = dgvElectronicKeys.Rows(nextEKeyRowByType).Cells(columnIndex)
            End If
            ' All rows are revalidated because checks such as duplicate alternative markings
            ' depend on other rows, not only on the one just edited.
            ValidateAllElectronicKeyPositions(dgvElectronicKeys)

        End If
    End Sub

    ''' <summary>
    ''' Moves the focus to the next visible row on which the current cloureaccess item is present
    ''' </summary>
    Private Sub CopyAboveFieldForEKeys()
        If dgvElectronicKeys.CurrentCell IsNot Nothing Then
            Dim columnIndex As Integer = dgvElectronicKeys.CurrentCell.ColumnIndex
            ' This set of allowed columns differs from the count-forward set; for example,
            ' Quantity and ClosureType can be copied but not counted.
            If Not CheckAllowedIndex(columnIndex, colEK_Description.Index, colEK_Features.Index, colEK_Color.Index, colEK_Sobez.Index, colEK_Quantity.Index, colEK_ClosureType.Index) Then
                Return
            End If


            Dim rowIndex = dgvElectronicKeys.CurrentCell.RowIndex
            Dim selectedItem As ITreeViewHandlerItem = CType(dgvElectronicKeys.DataSource, ClosureAccessCollection)(rowIndex)

            If Not selectedItem.CanEdit(dgvElectronicKeys.Columns(columnIndex).DataPropertyName) Then
                Return
            End If

            Dim typeName As String = selectedItem.GetTypeName()
            Dim nextIndex As Integer = GetNextEKeyRowByType(rowIndex, typeName, -1)

            If nextIndex < 0 Then
                Return
            End If
            ' The raw cell object is copied unchanged, without counting, a validity loop or the
            ' ValidateEKeyColumn call that CountForwardForEKeys makes.
            Dim valueToCopy As Object = dgvElectronicKeys(columnIndex, nextIndex).Value
            SetEkCellValue(rowIndex, columnIndex, valueToCopy)
            Dim nextEKeyRowByType = GetNextEKeyRowByType(rowIndex, typeName, 1)
            If nextEKeyRowByType > -1 Then
                dgvElectronicKeys.ClearSelection()
                dgvElectronicKeys.Rows(nextEKeyRowByType).Selected = True
                dgvElectronicKeys.CurrentCell = dgvElectronicKeys.Rows(nextEKeyRowByType).Cells(columnIndex)
            End If

        End If
    End Sub

    ''' <summary>
    ''' set cell value does not pass through the normal process of user input from cell edit but sets the cell value directly
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <param name="cellIndex"></param>
    ''' <param name="targetValue"></param>
    Private Sub SetEkCellValue(ByVal rowIndex As Integer, ByVal cellIndex As Integer, ByVal targetValue As Object)
        ' The target cell must become the current cell before BeginEdit, because editing always
        ' applies to the grid's current cell.
        dgvElectronicKeys.ClearSelection()
        dgvElectronicKeys.Rows(rowIndex).Selected = True
        dgvElectronicKeys.CurrentCell = dgvElectronicKeys.Rows(rowIndex).Cells(cellIndex)
        ' Passing False to BeginEdit starts editing without selecting the cell's contents.
        dgvElectronicKeys.BeginEdit(False)

        ' If the grid refuses edit mode, for example on a read-only cell, no value is written and
        ' no error is raised.
        If dgvElectronicKeys.CurrentCell.IsInEditMode Then
            ' Dynamic data-source cells receive their value through their own SetValue rather than
            ' through the Value property.
            If TypeOf (dgvElectronicKeys.CurrentCell) Is DataGridDynDataSourceCell Then
                CType(dgvElectronicKeys.CurrentCell, DataGridDynDataSourceCell).SetValue(targetValue)
            Else
                dgvElectronicKeys.CurrentCell.Value = targetValue
            End If
            ' EndEdit commits the change so that it goes through the grid's normal end-of-edit
            ' handling.
            dgvElectronicKeys.EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' helper function for the copy operations inside the eky tree
    ''' </summary>
    ''' <param name="startIndex"></param>
    ''' <param name="rowTypeName"></param>
    ''' <param name="stepSize"></param>
    ''' <returns></returns>
    Private Function GetNextEKeyRowByType(ByVal startIndex As Integer, ByVal rowTypeName As String, ByVal stepSize As Integer) As Integer
        ' The step is applied before the first test, so the start row itself is never returned.
        startIndex += stepSize

        ' Both directions are bounded by the grid's row count.
        While startIndex > -1 AndAlso startIndex < dgvElectronicKeys.Rows.Count
            ' For example, with startIndex 5 and step -1, a hidden row 4 is skipped and row 3 is
            ' returned if its type name matches.
            If dgvElectronicKeys.Rows(startIndex).Visible AndAlso CType(dgvElectronicKeys.DataSource, ClosureAccessCollection)(startIndex).GetTypeName() = rowTypeName Then
                Return startIndex
            End If
            startIndex += stepSize
        End While

        ' -1 means no visible row of that type exists in the search direction.
        Return -1
    End Function

    ''' <summary>
    ''' Membership test over the ParamArray; an empty list returns False.
    ''' </summary>
    Private Shared Function CheckAllowedIndex(ByVal columnIndex As Integer, ByVal ParamArray idx() As Integer) As Boolean
        Dim allowedIndexes As List(Of Integer) = New List(Of Integer)(idx)
        If (allowedIndexes.Contains(columnIndex)) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Marked all electronicKey positions.
    ''' </summary>
    Private Sub ValidateAllElectronicKeyPositions(ByVal view As DataGridTreeView)

        ' Validation runs only in the electronic-key view, with a loaded order that has at least
        ' one header row that is not read-only; otherwise no cells are touched.
        If (InEKeyView) Then
            If Not IsNothing(CyriVikContext.CurrentOrder) Then
                If CyriVikContext.CurrentOrder.AuftragsKopf.Count <> 0 Then
                    If CyriVikContext.CurrentOrder.AuftragsKopf(0).IsReadOnlySpl = False Then


                        ' The collection comes from the view passed in, while the handler
                        ' collection always comes from dgvElectronicKeys; they index the same rows
                        ' when the view is that grid.
                        Dim ca As ClosureAccessCollection = CType(view.DataSource, ClosureAccessCollection)
                        Dim itvhc As ITreeViewHandlerCollection = CType(dgvElectronicKeys.DataSource, ITreeViewHandlerCollection)

                        ' Duplicates are computed once before the loop so that each row check can
                        ' use the shared list; if both columns are hidden, the previous
                        ' _duplicateAltMarkings is kept.
                        If colEK_AltMarking.Visible Or colEK_SobezS.Visible Then
                            'Check all Warnings only once 
                            _duplicateAltMarkings = CyriVikContext.CurrentOrder.Positionen.GetDuplicateAltMarkings(ESchliessungsArt.Schluessel, SystemType)
                        End If

                        For rowIndex As Integer = 0 To view.Rows.Count - 1

                            'nur sichtbare zeilen prürfen
                            If Not IsNothing(view.Rows(rowIndex)) AndAlso view.Rows(rowIndex).IsVisibleRowState() AndAlso rowIndex <= ca.Count - 1 AndAlso ca(rowIndex).GetType() = GetType(EClosureItem) Then
                                Dim posRow As PositionenRow = DirectCast(itvhc(rowIndex), ClosureAccessItemBase).PositionRow
                                ' Position rows without an order header are skipped.
                                If posRow.AuftragsKopfRow IsNot Nothing Then
                                    ValidateElectronicKeyPosition(posRow, rowIndex)
                                End If

                            End If
                        Next
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Marks a single electronickey position
    ''' </summary>
    ''' <param name="posrow"></param>
    ''' <param name="rowIndex"></param>
    Private Sub ValidateElectronicKeyPosition(ByVal posrow As DsAuftrag.PositionenRow, ByVal rowIndex As Integer)
        ' An empty message makes SetCellColor reset a cell to Color.Empty.
        Dim tmpErrorMesssage As String = String.Empty

        If Not InEKeyView Then
            Return
        End If


        'clear cells
        SetCellColor(rowIndex, colEK_ClosureNumber.Index, tmpErrorMesssage)
        ' These five calls reset the cells before the checks below mark them again. A cell hit by
        ' several checks, such as Features, receives one change for each failing check, in the
        ' order below.
        SetCellColor(rowIndex, colEK_Marking.Index, tmpErrorMesssage)
        SetCellColor(rowIndex, _dgvEKeysIndexSobezOrAltMarking, tmpErrorMesssage)
        SetCellColor(rowIndex, colEK_Features.Index, tmpErrorMesssage)
        SetCellColor(rowIndex, colEK_Description.Index, tmpErrorMesssage)

        'exclusion criteria to mark eMarking set 
        If posrow.IsIndividualMarkingIsNeeded(SystemType) AndAlso posrow.IndividualMarking(SystemType) = String.Empty Then
            SetCellColor(rowIndex, colEK_Marking.Index, Resources.CheckOrder_eMarkingNotSet_Schl)
        End If

        'exclusion conditions
        If Not posrow.CheckMechanicMarkingExists(SystemType) Then
            SetCellColor(rowIndex, colEK_ClosureNumber.Index, Resources.CheckOrder_mMarkingNotSet_Schl)
        End If

        'nicht distinct Markings
        'schluessel
        If posrow.IndividualMarking(SystemType).ContainsSpecialChars() Then
            ' Special characters are reported as warnings, which use the warning colors instead of
            ' the error colors.
            SetCellColor(rowIndex, colEK_Marking.Index, Resources.Validation_StringContainsSpecialCharacters, CheckResult.ErrorType.Warning)
        End If

        If posrow.MarkingMechVersoKey.ContainsSpecialChars() Then
            SetCellColor(rowIndex, colEK_ClosureNumber.Index, Resources.Validation_StringContainsSpecialCharacters, CheckResult.ErrorType.Warning)
        End If

        If posrow.Bezeichnung1.ContainsSpecialChars() Then
            SetCellColor(rowIndex, colEK_Description.Index, Resources.Validation_StringContainsSpecialCharacters, CheckResult.ErrorType.Warning)
        End If

        ' Only non-empty alternative markings are checked against the list built in
        ' ValidateAllElectronicKeyPositions.
        If posrow.AltMarking(SystemType) <> String.Empty AndAlso _duplicateAltMarkings.Contains(posrow.AltMarking(SystemType)) Then
            SetCellColor(rowIndex, _dgvEKeysIndexSobezOrAltMarking, Resources.CheckOrder_AltMarkingNotDistinct_Key)
        End If

        ' A missing article number (null or empty) is reported directly, and the configurator
        ' check is skipped.
        If posrow.IsArtikelNrNull OrElse (posrow.ArtikelNr = String.Empty) Then
            SetCellColor(rowIndex, colEK_Features.Index, Resources.CheckOrder_ArticleNotSet)
        Else
            'artikel vorhanden
            Dim itm As String = posrow.ArtikelString
            ' Results are cached by ArtikelString, so rows with the same article string run
            ' ValidateConfiguration only once; this method adds entries and never removes them.
            If Not _madeValidations.ContainsKey(itm) Then
                'not prevalidated  -> prevalidate 
                Dim results As List(Of ArticleConfigurator.ErrorResult) = GetConfigForItem(posrow).ValidateConfiguration()

                ' The inner dictionary is keyed by the colDI_ArtikelNr index, even though the
                ' message is shown in the electronic-key Features column.
                Dim line As New Dictionary(Of Integer, String)

                ' Errors from the Key, Quantity and New_Order_Error origins are left out. The rest
                ' are joined with a newline before each entry, so errors "A" and "B" give a
                ' leading newline then "A" and "B"; Trim removes that leading newline. No errors
                ' give "", which clears the cell.
                line.Add(colDI_ArtikelNr.Index, results.Where(Function(e) e.Origin <> ErrorResult.ErrorOrigin.Key AndAlso e.Origin <> ErrorResult.ErrorOrigin.Quantity AndAlso e.Origin <> ErrorResult.ErrorOrigin.New_Order_Error).Aggregate(String.Empty, Function(current, result) current & Environment.NewLine & result.ErrorText).Trim())
                _madeValidations.Add(itm, line)
            End If

            'mark result
            If _madeValidations.ContainsKey(itm) Then
                SetCellColor(rowIndex, colEK_Features.Index, _madeValidations(itm)(colDI_ArtikelNr.Index))
            End If


        End If

        'egruppen prüfen
        If Not posrow.ESchliessungenRow.EGruppenRow.HasSpecialEKeys = posrow.ESchliessungenRow.IsSpecialEKey Then
            SetCellColor(rowIndex, colEK_Features.Index, String.Format(Resources.CheckOrder_EGroupSpecialKey, posrow.ESchliessungenRow.EGruppenRow.Bezeichnung))
        End If

    End Sub

    ''' <summary>
    ''' Eventargs used for Change Cell color
    ''' </summary>
    ''' <remarks></remarks>
    Private _ev As New ChangeCellColorEventArgs

    ''' <summary>
    ''' Validation results per article string and column
    ''' </summary>
    Private _madeValidations As New Dictionary(Of String, Dictionary(Of Integer, String))

    Private Sub SetCellColor(ByVal rowIndex As Integer, ByVal coloumIndex As Integer, ByRef errorMessage As String, Optional ByVal typ As CheckResult.ErrorType = CheckResult.ErrorType.ErrorMessage)
        ' Empty colors combined with an empty message make this call a reset of the cell.
        Dim backColor As Color = Color.Empty
        Dim forecolor As Color = Color.Empty

        If Not String.IsNullOrEmpty(errorMessage) Then
            ' A type not listed here leaves both colors empty but still passes the message on.
            Select Case typ
                Case CheckResult.ErrorType.ErrorMessage
                    backColor = PositionLineColors.Errorbackgroundcolor
                    forecolor = Color.Red
                Case CheckResult.ErrorType.Warning
                    backColor = PositionLineColors.Warningbackgroundcolor
                    forecolor = Color.Black
                Case CheckResult.ErrorType.Information
                    backColor = PositionLineColors.Hinweisbackgroundcolor
                    forecolor = Color.Black
            End Select
        End If

        ' The single shared _ev instance is overwritten on every call, so a handler must not keep
        ' a reference to it after it returns.
        _ev.RowIndex = rowIndex
        _ev.ColumnIndex = coloumIndex
        _ev.BackColor = backColor
        _ev.ForeColor = forecolor
        _ev.Message = errorMessage

        HandleChangeCellColor(Me, _ev)

    End Sub

    ''' <summary>
    ''' The flag is read by dgvItems_RowEnter.
    ''' </summary>
    Public Sub SetInitialize( ByVal initializing As Boolean ) Implements ITriggerChanges.SetInitialize
        _initializing = initializing
    End Sub

    Public Sub TriggerSelectionChanged() Implements ITriggerChanges.TriggerSelectionChanged
        ' Runs the same handler that a real grid selection change would trigger.
        OnDataGridSelectionChanged(Me, EventArgs.Empty)
    End Sub

#End Region

#Region "Events"

    Private Sub cmsGrid_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cmsGrid.Opening
        ' Button availability is refreshed before the menu is shown, so the items reflect the
        ' current selection.
        RefreshButtons_Availability()
    End Sub

    Private Sub cmsGrid_Opened(ByVal sender As Object, ByVal e As EventArgs) Handles cmsGrid.Opened
        ' Runs after Opening, so it sees the item visibility set there.
        RemoveRedundandSeparators(cmsGrid.Items)
    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Retrieves all selected rows from the datagridview and returns their respective positionrows
    ''' </summary>
    ''' <returns></returns>
    Private Function GetSelectedPositionsWithSPos() As IEnumerable(Of DsAuftrag.PositionenRow)
        Dim tmpListOfRows As IEnumerable(Of PositionenRow)
        Try

            ' Unbound rows are skipped, only valid rows with an SPos value are kept, and the
            ' result is sorted by AuftragsPositionNr. The query is deferred, so the filters and
            ' casts run when the caller enumerates it.
            tmpListOfRows = CurrentDataGrid.SelectedRows.Cast(Of DataGridViewRow).Where(Function(rv) rv.DataBoundItem IsNot Nothing).Select(Function(rv) CType(CType(rv.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)).Where(Function(p) p.IsValid AndAlso Not p.IsSPosNull).OrderBy(Function(p) p.AuftragsPositionNr)
        Catch ex As IndexOutOfRangeException
            'no cell selected
            'at least one cell must be copied ^^
            tmpListOfRows = Nothing
        End Try

        Return tmpListOfRows
    End Function
#End Region

    Private Function GetCurrentClosureAccessItem() As ClosureAccessItemBase

        ' Returns Nothing when no menu row is stored or the stored row has a negative index.
        If _ekMenuRow Is Nothing OrElse _ekMenuRow.Index < 0 Then

            Return Nothing
        Else

            Return CType(dgvElectronicKeys.GetDataHandler(_ekMenuRow.Index), ClosureAccessItemBase)
        End If

    End Function

    Private Sub MainView_OrderItems_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown, dgvElectronicKeys.KeyDown
        ' Keys.Menu is the Alt key itself, so only Alt combined with another key is matched
        ' against the context-menu shortcuts.
        If e.KeyCode <> Keys.Menu AndAlso e.Alt Then
            If CurrentDataGrid Is dgvElectronicKeys Then

                Dim item As ToolStripMenuItem = GetMenuItemByShortCut(cmsGrid, e)
                If item IsNot Nothing Then
                    HandleEvents(item, EventArgs.Empty)
                    ' Handled and SuppressKeyPress stop the key from reaching the grid once a menu
                    ' item has run.
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            End If
        End If
    End Sub

#Region "Order Filter"

    Public Overrides Sub SetOrderFilter(filter As TransferObjects.OrderFilter)
        Dim key As FindValueKey = PositionFilterBroker.GetFindValueKey(filter)
        'positions
        Dim searchResult As List(Of String) = CyriVikContext.CurrentPositionView.FindValues(filter.SearchString, key)
        ' The view defaults to the current subview and changes only if a search finds something.
        Dim view As Integer = GetCurrentSubView()
        Dim ok As Boolean = False
        If searchResult.Count > 0 Then
            ' Position hits take precedence: they select subview 0.
            view = 0
            ok = True
            CyriVikContext.CurrentPositionView.SetFilterValues(key, searchResult)
            RefreshFilterAppearance()
        End If

        'keys
        If KeyCollectionHandler IsNot Nothing Then
            key = KeyFilterBroker.GetFindValueKey(filter)
            searchResult = KeyFilterBroker.FindValues(filter.SearchString, key, KeyCollectionHandler)
            If searchResult.Count > 0 Then
                If Not ok Then
                    ' Key hits select subview 2 only when the position search found nothing. For
                    ' example, 0 position hits and 3 key hits give view 2, while hits in both give
                    ' view 0.
                    view = 2
                    ok = True
                End If
                KeyFilterBroker.SetFilterValues(key, searchResult)
            End If
        End If
        ' With no hits at all, neither the view nor the filters change.
        If ok Then
            SwitchToSubView(view)
        End If
        ' Item validation runs after every filter request, whether or not anything matched.
        _dataGridHelper.ValidateAllItemPositions(_activeGrid)
    End Sub
#End Region

    Public Sub StartEditKey(keyId As Guid)
        ' Unlike SetOrderFilter, there is no Nothing check on KeyCollectionHandler here, so this
        ' should be called only while a key collection is loaded.
        KeyCollectionHandler.StartEdit(keyId)
    End Sub

    Private Sub dgvItems_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvItems.RowEnter
        If Not _initializing Then

        End If
    End Sub

End Class
