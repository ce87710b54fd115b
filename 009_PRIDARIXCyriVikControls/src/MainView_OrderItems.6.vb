Option Explicit On
Option Strict On

Imports System.Threading
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Schema

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Interpreter
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.ReportHandling
Imports PRIDARIX.CyriVik.Common.DTS
Imports PRIDARIX.CyriVik.Common.WindowsClipboard
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Dialogs
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.ClosureAccess
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.ApplicationContext.CyriVikContext
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.ExceptionHandler
Imports PRIDARIX.CyriVik.Printing
Imports PRIDARIX.CyriVik.DataAccessLayer

Partial Public Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl
    Implements ITriggerChanges

#Region "Private methods related to pasting of clipboard values to DataGrids"
    ''' <summary>
    ''' Gets the paste specification to be used when pasting values to the datagrids
    ''' </summary>
    ''' <returns>A populated PasteSpecification object</returns>
    ''' <remarks></remarks>
    Private Function GetPasteSpecification() As PasteSpecification
        Dim pTemplate As PasteSpecification

        pTemplate = New PasteSpecification

        ' Configure Specification based on current selected column
        Select Case _rightClickColumnIndex
            ' The spec is chosen by the column that was right-clicked. For a column not listed
            ' here, only RowAdder is set.
            Case colDI_Bezeichnung1.Index
                pTemplate.Check = New PasteChecker(AddressOf WindowsClipboard.PasteCheckMethods.CheckStrLen)
                pTemplate.MaxLength = colDI_Bezeichnung1.MaxInputLength
                ' Only description 1 offers "cut with overflow". Its modifier moves the excess
                ' text into description 2.
                pTemplate.MessageButtons = PasteCheckMessageButtons.CutOverflowSkipToAll
                pTemplate.FormatMessage = Properties.Resources.PasteCheckError_TextTooLong
                pTemplate.MessageAppendix = Properties.Resources.PasteCheckError_CutOrOverflow
                pTemplate.ValueSetter = AddressOf _dataGridHelper.SetCellValue
                pTemplate.ValueModifyer = AddressOf PasteModifyDescription1

            Case colDI_Bezeichnung2.Index, colDI_CliqAltMarking.Index, colDI_PlusCliqMarking.Index
                Dim targetColumn As DataGridViewTextBoxColumn = DirectCast(dgvItems.Columns(_rightClickColumnIndex), DataGridViewTextBoxColumn)

                pTemplate.Check = New PasteChecker(AddressOf WindowsClipboard.PasteCheckMethods.CheckStrLen)
                pTemplate.MaxLength = targetColumn.MaxInputLength
                pTemplate.MessageButtons = PasteCheckMessageButtons.CutSkipCancelToAll
                pTemplate.FormatMessage = Properties.Resources.PasteCheckError_TextTooLong
                pTemplate.MessageAppendix = Properties.Resources.PasteCheckError_CutOrSkipOrCancelWithApplyToAll
                pTemplate.ValueSetter = AddressOf _dataGridHelper.SetCellValue
                pTemplate.ValueModifyer = AddressOf WindowsClipboard.PasteModifyMethods.Cut

            Case colDI_SPos.Index
                pTemplate.Check = New PasteChecker(AddressOf WindowsClipboard.PasteCheckMethods.CheckPositiveInteger)
                pTemplate.MessageButtons = PasteCheckMessageButtons.SkipSkipAllCancel
                pTemplate.FormatMessage = Properties.Resources.PasteCheckError_PositiveInterger
                pTemplate.MessageAppendix = Properties.Resources.PasteCheckError_SkipSkipAllCancel
                pTemplate.ValueSetter = AddressOf PasteSetSPosValue

            Case colDI_SchliessungsNr.Index
                pTemplate.Check = New PasteChecker(AddressOf WindowsClipboard.PasteCheckMethods.CheckStrLen)
                ' The closure number limit is a fixed 10 characters and is not taken from the
                ' column.
                pTemplate.MaxLength = 10
                pTemplate.MessageButtons = PasteCheckMessageButtons.SkipSkipAllCancel
                pTemplate.FormatMessage = Properties.Resources.PasteCheckError_TextTooLong
                pTemplate.MessageAppendix = Properties.Resources.PasteCheckError_SkipSkipAllCancel
                pTemplate.ValueSetter = AddressOf PasteClosureNumberValue

            Case colDI_ArtikelNr.Index
                pTemplate.Check = New PasteChecker(AddressOf PasteCheckArticleAndFeatures)
                pTemplate.MessageButtons = PasteCheckMessageButtons.SkipSkipAllCancel
                pTemplate.FormatMessage = Properties.Resources.PasteCheckError_ArticleAndFeatures
                pTemplate.MessageAppendix = Properties.Resources.PasteCheckError_SkipSkipAllCancel
                pTemplate.ValueSetter = AddressOf _dataGridHelper.SetCellValue

            Case colDI_CliqMarking.Index
                pTemplate.Check = New PasteChecker(AddressOf PasteCheckMarkingNonPridarix)
                pTemplate.MaxLength = colDI_CliqMarking.MaxInputLength
                pTemplate.MessageButtons = PasteCheckMessageButtons.SkipSkipAllCancel
                pTemplate.FormatMessage = Properties.Resources.PasteCheckError_NoValidMarking
                pTemplate.MessageAppendix = Properties.Resources.PasteCheckError_SkipSkipAllCancel
                pTemplate.ValueSetter = AddressOf PasteSetMarkingNonPridarixValue

            Case colDI_AnzZylinder.Index, colDI_AnzSchluessel.Index
                pTemplate.Check = New PasteChecker(AddressOf WindowsClipboard.PasteCheckMethods.CheckPositiveInteger)
                ' Empty clipboard cells become "0" before the positive-integer check, so blank
                ' counts do not raise a message.
                pTemplate.EmptyValueReplacement = "0"
                pTemplate.MessageButtons = PasteCheckMessageButtons.SkipSkipAllCancel
                pTemplate.FormatMessage = Properties.Resources.PasteCheckError_PositiveInterger
                pTemplate.MessageAppendix = Properties.Resources.PasteCheckError_SkipSkipAllCancel
                pTemplate.ValueSetter = AddressOf _dataGridHelper.SetCellValue

            Case colDI_LaengeA.Index, colDI_LaengeB.Index
                pTemplate.Check = New PasteChecker(AddressOf WindowsClipboard.PasteCheckMethods.CheckPositiveInteger)
                pTemplate.MessageButtons = PasteCheckMessageButtons.SkipSkipAllCancel
                pTemplate.FormatMessage = Properties.Resources.PasteCheckError_PositiveInterger
                pTemplate.MessageAppendix = Properties.Resources.PasteCheckError_SkipSkipAllCancel
                pTemplate.ValueSetter = AddressOf _dataGridHelper.SetCellValue

            Case colDI_Oberflaeche.Index, colDI_SobezS.Index, colDI_SobezZ.Index
                Dim targetColumn As DataGridViewTextBoxColumn = DirectCast(dgvItems.Columns(_rightClickColumnIndex), DataGridViewTextBoxColumn)

                pTemplate.Check = New PasteChecker(AddressOf WindowsClipboard.PasteCheckMethods.CheckStrLen)
                pTemplate.MaxLength = targetColumn.MaxInputLength
                pTemplate.MessageButtons = PasteCheckMessageButtons.SkipSkipAllCancel
                pTemplate.FormatMessage = Properties.Resources.PasteCheckError_TextTooLong
                pTemplate.MessageAppendix = Properties.Resources.PasteCheckError_SkipSkipAllCancel
                pTemplate.ValueSetter = AddressOf _dataGridHelper.SetCellValue

        End Select

        ' AddRow Specification (if new rows are added from the clipboard)
        pTemplate.RowAdder = AddressOf PasteAddRow

        Return pTemplate
    End Function

    ''' <summary>
    ''' Paste AddRow Handler, Blank Row is added. Other values will be updated in the subsequent call of PasteSpecification.ValueSetter
    ''' </summary>
    ''' <remarks></remarks>
    Private Function PasteAddRow() As Boolean
        ' This adds the row through the same handler as the toolbar button. The pasted values are
        ' written afterwards by the spec's ValueSetter.
        _dataGridHelper.HandleEvents(tsbAddBlankEndOfList)
        dgvItems.Refresh()

        Return True
    End Function

    ''' <summary>
    ''' checks if the pasted text is a welformed article or article with features
    ''' </summary>
    ''' <param name="columnindex"></param>
    ''' <param name="rowindex"></param>
    ''' <param name="input">text to check</param>
    ''' <returns>true if the input is one of the the allowed, false otherwise</returns>
    ''' <remarks></remarks>
    Private Function PasteCheckArticleAndFeatures( _
            ByVal columnindex As Integer, _
            ByVal rowindex As Integer, _
            ByVal input As String, _
            ByVal specification As PasteSpecification) As Boolean

        ' An empty cell is accepted without parsing. Anything else must parse with no error
        ' against the loaded article list.
        If (String.IsNullOrEmpty(input)) Then
            Return True
        Else
            Dim parseResult As ArticleParseResult = Nothing
            ArticleConfigurator.ParseArticleString(CyriVikContext.Articles, input, parseResult)
            Return (parseResult.ParseError = ArticleParseError.None)
        End If

    End Function

    ''' <summary>
    ''' checks if the marking scheme is correct and is unique to complete order
    ''' </summary>
    ''' <param name="columnIndex"></param>
    ''' <param name="rowIndex"></param>
    ''' <param name="marking">proposed marking</param>
    ''' <param name="specification">PasteSpecificationstate</param>
    ''' <returns>true, if string is valid marking, false otherwise</returns>
    ''' <remarks></remarks>
    Private Function PasteCheckMarkingNonPridarix( _
            ByVal columnIndex As Integer, _
            ByVal rowIndex As Integer, _
            ByVal marking As String, _
            ByVal specification As PasteSpecification) As Boolean

        ' Length is checked first, so the uniqueness lookup runs only for markings that fit the
        ' column.
        If (Not WindowsClipboard.PasteCheckMethods.CheckStrLen(columnIndex, rowIndex, marking, specification)) Then
            Return False
        End If

        Dim drPosition As DsAuftrag.PositionenRow = PasteGetPositionRow(rowIndex)

        If (drPosition Is Nothing) Then
            Return False
        End If
        ' Uniqueness is decided by the position row itself, across the whole order.
        Return drPosition.CheckMarkingIsUnique(marking)
    End Function

    ''' <summary>
    ''' modify the pasted value by the description 1 to max 19 characters and rest in description 2
    ''' </summary>
    ''' <param name="input">text to be modified</param>
    ''' <param name="rowIndex"></param>
    ''' <returns>modified string and skip action</returns>
    ''' <remarks></remarks>
    Private Function PasteModifyDescription1(ByVal specification As PasteSpecification, _
                                             ByVal input As String, _
                                             ByVal columnIndex As Integer, _
                                             ByVal rowIndex As Integer, _
                                             ByRef skip As Boolean) As String
        Dim s As String

        ' Empty input and input that fits are passed through unchanged. Input of exactly MaxLength
        ' characters needs no cut.
        If (String.IsNullOrEmpty(input) OrElse _
            input.Length <= specification.MaxLength) Then
            s = input
        ElseIf (specification.CheckMessageResult And PasteCheckMessageResult.CutWithOverflow) = PasteCheckMessageResult.CutWithOverflow Then
            _dataGridHelper.SetCellValue(columnIndex, rowIndex, input.Substring(0, specification.MaxLength))
            Dim overflow As String = input.Substring(specification.MaxLength)
            If (overflow.Length > colDI_Bezeichnung2.MaxInputLength) Then
                overflow = overflow.Substring(0, colDI_Bezeichnung2.MaxInputLength)
            End If
            _dataGridHelper.SetCellValue(colDI_Bezeichnung2.Index, rowIndex, overflow)
            ' Both cells are already written at this point, so skip tells the paste not to run the
            ' value setter again. The returned value is then the uncut input and is not used for a
            ' cell.
            skip = True
            s = input
        Else
            ' Plain cut without overflow. The remainder of the text is discarded and description 2
            ' is left as it was.
            s = input.Substring(0, specification.MaxLength)
        End If

        Return s
    End Function

    ''' <summary>
    ''' Set value only to the cell with old value "0"/empty
    ''' </summary>
    ''' <param name="columnIndex">column index</param>
    ''' <param name="rowIndex">row index</param>
    ''' <param name="value">value to be set</param>
    ''' <returns>true, if no error happened</returns>
    ''' <remarks>Possible results from HandleEditOfSchliessungsInfo:
    ''' 0 - Success
    ''' 1 - Succesfull after segment change - Should not appear here
    ''' -1 - Abort - Should not appear here (because of silentmode=True)
    ''' 2xy No action 
    '''   22x No action because of unchanged value
    '''   23x No action because of incomplete SiKa implementation etc.
    '''   24y Fehler beim Eintragen
    '''   25y Fehler beim compile etc. </remarks>
    Private Function PasteSetSPosValue(ByVal columnIndex As Integer, _
                                       ByVal rowIndex As Integer, _
                                       ByVal value As String) As Boolean
        ' for full check see "ValidateSPos"

        Dim reason As String
        Dim result As HandleEditOfSchliessungsInfoResult
        Dim drPos As DsAuftrag.PositionenRow

        reason = "E" ' Paste
        ' The row index is resolved through the grid's DataView, so it follows the view's current
        ' sort order rather than the table order.
        drPos = DirectCast(DirectCast(_dgvItems.DataSource, DataView)(rowIndex).Row, DsAuftrag.PositionenRow)
        ' The reason "E" marks this edit as coming from a paste.
        result = InfoManager.OrderManager.HandleEditOfSchliessungsInfo(
            value, SchliessungsInfoType.SPos, drPos, DsOrder, reason, Nothing)

        ' Only Success counts. Every other result, including success after a segment change, makes
        ' the paste treat this cell as failed.
        Return result = HandleEditOfSchliessungsInfoResult.Success
    End Function

    ''' <summary>
    ''' Set value in Schliessungsnummer
    ''' <param name="columnIndex">column index</param>
    ''' <param name="rowIndex">row index</param>
    ''' <param name="value">value to be set</param>
    ''' <returns>true, if no error happened</returns>
    ''' <remarks>Possible results from HandleEditOfSchliessungsInfo:
    ''' 0 - Success
    ''' 1 - Succesfull after segment change
    ''' -1 - Abort
    ''' 2xy No action 
    '''   22x No action because of unchanged value
    '''   23x No action because of incomplete SiKa implementation etc.
    '''   24y Fehler beim Eintragen
    '''   25y Fehler beim compile etc. </remarks>
    Private Function PasteClosureNumberValue(ByVal columnIndex As Integer, _
                                             ByVal rowIndex As Integer, _
                                             ByVal value As String) As Boolean
        Dim reason As String
        Dim result As HandleEditOfSchliessungsInfoResult
        Dim drPos As DsAuftrag.PositionenRow

        reason = "E" ' Paste
        drPos = DirectCast(DirectCast(_dgvItems.DataSource, DataView)(rowIndex).Row, DsAuftrag.PositionenRow)
        result = InfoManager.OrderManager.HandleEditOfSchliessungsInfo(
            value, SchliessungsInfoType.ClosureNumber, drPos, DsOrder, reason, Nothing)

        Return result = HandleEditOfSchliessungsInfoResult.Success
    End Function

    ''' <summary>
    ''' set group key marking
    ''' </summary>
    ''' <param name="rowIndex">index of the current row that contains the group key</param>
    ''' <param name="marking">scheme to be applied</param>
    ''' <remarks></remarks>
    Private Function PasteSetMarkingNonPridarixValue(ByVal columnIndex As Integer, _
                                                 ByVal rowIndex As Integer, _
                                                 ByVal marking As String) As Boolean

        Dim drPosition As DsAuftrag.PositionenRow = PasteGetPositionRow(rowIndex)

        If (drPosition Is Nothing) Then
            Return False
        End If

        Return _dataGridHelper.SetSchliessungsNr(drPosition, marking)
    End Function

    ''' <summary>
    ''' returns the datarow for the current index
    ''' </summary>
    ''' <param name="rowIndex">position index</param>
    ''' <returns>PositionRow</returns>
    ''' <remarks>hack for acknowledging sorting and sorting filter; filtering not yet regarded</remarks>
    Private Function PasteGetPositionRow(ByVal rowIndex As Integer) As DsAuftrag.PositionenRow
        ' An index outside the current position view gives Nothing. The callers then return False,
        ' so that cell is reported as failed rather than throwing.
        If (rowIndex >= CyriVikContext.CurrentPositionView.CurrentView.Count OrElse _
                rowIndex < 0) Then
            Return Nothing
        End If

        Return CType(CyriVikContext.CurrentPositionView.CurrentView(rowIndex).Row, DsAuftrag.PositionenRow)
    End Function
#End Region

#Region "Store current datagrid"

    Private ReadOnly Property CurrentDataGrid() As PridarixDataGridView
        Get
            ' The toolbar toggles are checked in this order, so delivery items take precedence
            ' when more than one is checked. With none checked the result is Nothing.
            If (tsbShowDeliveryItems.Checked) Then
                Return dgvItems
            ElseIf (tsbShowGroupKeys.Checked) Then
                Return dgvGroupKeys
            ElseIf (tsbShowElectronicKeys.Checked) Then
                Return dgvElectronicKeys
            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Sets the CurrentItem to the current dataset of the selected datagrid
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnDataGridSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ctlConfiguratorObject.Cancel, ctlConfiguratorHierarchy.Cancel

        ' Selection changes are ignored while the order is missing, invalid, initialising or being
        ' processed in the background. CurrentItem keeps its previous value then.
        If (_curOrder Is Nothing OrElse _
             _initializing OrElse _bgWorkerActive _
             OrElse Not _curOrder.IsValid) Then
            Return
        End If

        RefreshButtons_Availability()

        If (CurrentDataGrid Is Nothing) Then
            CurrentItem = Nothing
            Return
        End If

        ' The current row is taken anew on each change: Mono raises the change for a click before
        ' the row is selected, and for an added row before the helper has filled it.
        _currentItem = Nothing
        Try
            If (InEKeyView) Then
                'use PositionRow from ClosureAccessItem, in case of Mclosureposition or Eclosureposition
                Dim s As Type = GetCurrentClosureAccessItem()?.GetType()
                ' GetType is compared exactly, so only these two types yield a position row.
                ' Subclasses of them and all other electronic key items clear CurrentItem.
                If s Is GetType(MClosurePositionItem) _
                    OrElse s Is GetType(EClosureItem) Then
                    CurrentItem = GetCurrentClosureAccessItem()?.PositionRow
                Else
                    CurrentItem = Nothing
                End If
            Else
                If (CurrentDataGrid.CurrentRow Is Nothing OrElse _
                    CurrentDataGrid.CurrentRow.DataBoundItem Is Nothing) Then
                    CurrentItem = Nothing
                    Return
                End If

                CurrentItem = DirectCast(DirectCast(CurrentDataGrid.CurrentRow.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
            End If

        Catch ex As Exception
            CurrentItem = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' When we go to edit mode and the changed column is the Plus Cliq position, only enable it
    ''' if there is any value at the electronic Schliessung
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">This hold the information whether to suppress the data change.</param>
    ''' <remarks></remarks>
    Private Sub dgvItems_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvItems.CellBeginEdit

        If (_curOrder Is Nothing) Then
            Return
        End If

        ' just to check for the right column
        If (e.ColumnIndex <> colDI_PlusCliqMarking.Index) Then
            Return
        End If

        ' the current editing row(our position row)
        Dim positionRow As DsAuftrag.PositionenRow = DirectCast(DirectCast(dgvItems.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

        ' Plus Cliq marking can only be edited on a position that already has an electronic
        ' closure. Without one, the edit is cancelled and a warning is shown.
        If (positionRow.IsESchliessungenIDNull()) Then
            ShowWarnings(Properties.Resources.Matrix_NoElectronicPosition)

            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' if column contains sika flag, determine the correct flag
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvItems_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvItems.CellValueNeeded

        ' The SiKa icon is computed only for reorders of billing orders. All other cases leave the
        ' cell value untouched.
        If (e.ColumnIndex <> colDI_SikaOK.Index OrElse _
            _curOrder Is Nothing OrElse _
            _displayMode <> DisplayMode.Nachbestellung OrElse _
            OrderType <> AuftragsArt.Abrechnung OrElse _
            e.RowIndex > dgvItems.Rows.Count - 1 _
            ) Then
            Return
        End If

        Dim drPos As DsAuftrag.PositionenRow = Nothing
        Dim iconIndex As Integer = 0

        Try
            ' manually convert object to DataRow as we might attempt to do a conversion
            ' before gui contains calculated columns and row is incomplete
            drPos = TryCast(DirectCast(dgvItems.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

        Catch
        End Try

        If Not IsNothing(drPos) AndAlso _
            Not IsNothing(drPos.AnlagenKopfRow) AndAlso _
            Not drPos.AnlagenKopfRow.IsAnlagenNrNull() Then

            Dim sika As String

            sika = InformationManager.OrderManager.GetSiKaForInstallation(drPos.AnlagenKopfRow.AnlagenNr, DsOrder)

            If Not sika.Equals(String.Empty) Then
                ' Icon 1 means a SiKa exists for the installation and icon 0 means none. Icon 3
                ' marks a row whose data or installation number is not available.
                iconIndex = 1
            End If
        Else
            iconIndex = 3
        End If

        e.Value = Me.ilSikaOK.Images(iconIndex)

    End Sub

    ''' <summary>
    '''popup next field in cell content in tab/shift+tab mode.
    ''' Jump to new line if line is completed and empty line is available
    ''' create empty line in case of overflow
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If _curOrder IsNot Nothing AndAlso Object.Equals(CurrentDataGrid, dgvItems) Then

            ' test run to see if there is even more data to enter
            If (keyData = Keys.Tab AndAlso Not dgvItems.CurrentCell Is Nothing AndAlso CurrentAuftrag.AuftragsArt <> AuftragsArt.Bezahlt) Then
                Dim maxvisiblecolumn As Integer = (From c As DataGridViewColumn _
                                               In dgvItems.Columns.Cast(Of DataGridViewColumn)() _
                                               Where c.Visible _
                                               Select c.Index).Max()

                ' Tab in the last visible column wraps to the next row, or adds a row when none
                ' follows. Tab in any other column falls through to the base handling.
                If dgvItems.CurrentCell.ColumnIndex = maxvisiblecolumn Then
                    'in case we want to flow over or add a new line
                    'editing must be stopped before the changes are commited

                    Dim firstDisplayedVisibleColumn As DataGridViewColumn = (From c As DataGridViewColumn _
                                    In dgvItems.Columns.Cast(Of DataGridViewColumn)() _
                                    Where c.Visible _
                                    AndAlso Not c.ReadOnly _
                                    ).FirstOrDefault

                    If firstDisplayedVisibleColumn IsNot Nothing Then
                        Dim drPosition As DsAuftrag.PositionenRow = DirectCast(CType(dgvItems.DataSource, DataView).Item(dgvItems.CurrentCell.RowIndex).Row, DsAuftrag.PositionenRow)

                        ' A True result from ValidateCell swallows the Tab. The caret stays in the
                        ' current cell and no row is moved to or added.
                        If _dataGridHelper.ValidateCell(dgvItems.CurrentCell.EditedFormattedValue.ToString().ToUpper().Trim(), _
                                  dgvItems.CurrentCell, _
                                  drPosition) Then
                            Return True
                        End If

                        Dim newrowindex As Integer = dgvItems.CurrentCell.RowIndex + 1

                        ' When a following row exists, it is selected and the caret goes to its
                        ' first visible, writable column. No blank row is added in that case.
                        If dgvItems.RowCount > newrowindex Then
                            dgvItems.ClearSelection()

                            Dim positionrow As DataGridViewRow = (From r As DataGridViewRow In dgvItems.Rows.Cast(Of DataGridViewRow) Where r.Index = newrowindex).FirstOrDefault

                            If positionrow IsNot Nothing Then
                                positionrow.Selected = True
                                dgvItems.CurrentCell = dgvItems(firstDisplayedVisibleColumn.Index, newrowindex)

                                Return True
                            End If
                        End If

                        ' In case of tab showing delivery positions and last position was newly added and entered,
                        ' another new empty entry line will be added again.
                        HandleEvents(_tsbAddBlankEndOfList, EventArgs.Empty)

                        If firstDisplayedVisibleColumn.Index <> dgvItems.CurrentCell.ColumnIndex Then
                            dgvItems.CurrentCell = dgvItems(firstDisplayedVisibleColumn.Index, dgvItems.CurrentCell.RowIndex)
                        End If

                        Return True
                    End If
                End If
            ElseIf ((keyData = (Keys.Control Or Keys.N) AndAlso tsbAddBlankEndOfList.Enabled) OrElse _
            (keyData = Keys.Tab AndAlso dgvItems.CurrentCell Is Nothing)) Then
                If (Not dgvItems.CurrentCell Is Nothing) Then
                    Dim drPosition As DsAuftrag.PositionenRow = DirectCast(CType(dgvItems.DataSource, DataView).Item(dgvItems.CurrentCell.RowIndex).Row, DsAuftrag.PositionenRow)

                    If (_dataGridHelper.ValidateCell(dgvItems.CurrentCell.EditedFormattedValue.ToString().ToUpper().Trim(), _
                                  dgvItems.CurrentCell, _
                                  drPosition)) Then
                        Return True
                    End If
                End If

                _dataGridHelper.HandleEvents(tsbAddBlankEndOfList)
                dgvItems.Refresh()

                Return True
            End If
        End If

        ' -------------------------------------
        'handles keyboard shortcuts for deletion of electronic positions
        If _curOrder IsNot Nothing AndAlso Object.Equals(CurrentDataGrid, dgvElectronicKeys) AndAlso keyData = Keys.Delete Then
            Dim rowselectionstate As PositionenDataGridViewHelper.SelectedRowsResult = PositionenDataGridViewHelper.GetSelectedRowsResult(CurrentDataGrid)
            Dim curItem As ClosureAccessItemBase = GetCurrentClosureAccessItem()
            Dim isMClosure As Boolean = curItem IsNot Nothing AndAlso TypeOf curItem Is MClosureItem

            ' While these conditions hold, Delete is consumed here and never reaches the base
            ' class or the grid's own key handling.
            If CyriVikContext.IsCurrentOrderWriteable AndAlso rowselectionstate.AnyRowSelected AndAlso Not rowselectionstate.AnyRowsCylinderGroups _
                        AndAlso (Not isMClosure OrElse SystemType <> AnlagenTyp.XPOS) Then

                Return True
            End If
        End If

        ' Menu shortcuts are dispatched only when the base class did not handle the key. The base
        ' class result is returned even when one of them ran.
        Dim processed As Boolean = MyBase.ProcessCmdKey(msg, keyData)

        If Not processed Then
            If (keyData = Me.tmiCountForward.ShortcutKeys) Then
                HandleEvents(tmiCountForward, Nothing)
            End If
            If (keyData = Me.tmiCopyAboveField.ShortcutKeys) Then
                HandleEvents(tmiCopyAboveField, Nothing)
            End If
            If (keyData = Me.tmiCopyAboveRow.ShortcutKeys) Then
                HandleEvents(tmiCopyAboveRow, Nothing)
            End If

            If (keyData = Me.tmiCopyAboveArticle.ShortcutKeys) Then
                HandleEvents(tmiCopyAboveArticle, Nothing)
            End If
        End If

        Return processed
    End Function

    ''' <summary>
    ''' changes the backcolor of cells holding a key, that doesn't fit the actual batchnr
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>necessary, if current showing datagrid contains batchnr information, otherwise, allow calling routine to set standard value</remarks>
    Private Sub HandleChangeCellColor(ByVal sender As Object, ByVal e As ChangeCellColorEventArgs)
        Try
            ' Requests outside the active grid's rows or cells are ignored. This happens when rows
            ' change between raising and handling the event.
            If _activeGrid Is Nothing OrElse _activeGrid.Rows.Count - 1 < e.RowIndex OrElse _activeGrid.Rows(e.RowIndex).Cells.Count - 1 < e.ColumnIndex Then Exit Sub

            'called from a different sub, not carrying batchnr information
            If e.ColumnIndex < 0 Then
                Exit Sub
            End If

            Dim targetcell As DataGridViewCell = _activeGrid.Rows(e.RowIndex).Cells(e.ColumnIndex)

            ' Each style property is assigned only when it differs, so an unchanged cell does not
            ' get its style rewritten.
            If targetcell.Style.BackColor <> e.BackColor Then
                targetcell.Style.BackColor = e.BackColor
            End If
            If targetcell.Style.SelectionBackColor <> e.BackColor Then
                targetcell.Style.SelectionBackColor = e.BackColor
            End If
            If targetcell.Style.ForeColor <> e.ForeColor Then
                targetcell.Style.ForeColor = e.ForeColor
            End If
            If targetcell.Style.SelectionForeColor <> e.ForeColor Then
                targetcell.Style.SelectionForeColor = e.ForeColor
            End If
            If targetcell.ToolTipText <> e.Message Then
                targetcell.ToolTipText = e.Message
            End If

        Catch ex As Exception
            If Log.IsErrorEnabled Then
                Log.Error(ex.Message + vbCrLf + ex.StackTrace)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Validate only visible cells
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvItems_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvItems.Scroll
        ' Every scroll asks for a validation run. The guard in ValidateAllPositions drops requests
        ' while a run is still active.
        ValidateAllPositions()
    End Sub

    ''' <summary>
    ''' Set boolean value for validate all positions as running
    ''' Run validation in another thread as param.validateAllCancelToken is done
    ''' necessary to control focus change out of cell
    ''' </summary>
    Private Sub ValidateAllPositions()
        ' Only one validation run at a time, and only while the delivery items grid is shown.
        If (_validateAllItemsRunning OrElse _dataGridHelper Is Nothing OrElse Not Object.Equals(CurrentDataGrid, dgvItems)) Then
            Return
        End If

        ' The flag is set before the thread starts and reset in
        ' OnValidateAllItemPositionsCompleted. Until then, further requests are ignored.
        _validateAllItemsRunning = True
        _cancelToken = New CancellationTokenSource()

        Dim th As Threading.Thread
        ' Validation runs on a separate thread and receives the new token, so a run can be
        ' cancelled without blocking the UI thread.
        th = New Threading.Thread(New Threading.ThreadStart(Sub() _dataGridHelper.ValidateAllItemPositions(dgvItems, _cancelToken.Token)))

        th.Start()
    End Sub

    Private Sub OnValidateAllItemPositionsCompleted()
        _validateAllItemsRunning = False
    End Sub
#End Region

#Region "Datagrid Events"
    Private Sub dgvGroupKeys_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvGroupKeys.CellValueNeeded
        If (_curOrder Is Nothing) Then
            Exit Sub
        End If

        Try
            If dgvGroupKeys.Rows(e.RowIndex).DataBoundItem Is Nothing Then Exit Sub
            Dim dr As DsAuftrag.PositionenRow

            Select Case e.ColumnIndex
                Case colGK_Bezeichnung.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

                    If Not IsNothing(dr.SchliessungenRow) AndAlso Not dr.SchliessungenRow.IsBezeichnungNull Then
                        e.Value = dr.SchliessungenRow.Bezeichnung
                    Else
                        e.Value = String.Empty
                    End If

                Case colGK_ArtikelNr.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    ' The article string is built without the "L" and "OF" parts.
                    Dim article As String = dr.GetArticleString(New String() {"L", "OF"})
                    e.Value = article
                Case colGK_SPos.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    If dr.SchliessungenRow IsNot Nothing Then
                        e.Value = dr.SchliessungenRow.GetFullSpos
                    Else
                        e.Value = String.Empty
                    End If

                Case colGK_SchliessungsNr.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    If Not IsNothing(dr.SchliessungenRow) AndAlso Not dr.SchliessungenRow.IsSchliessungsNrNull Then
                        e.Value = dr.SchliessungenRow.SchliessungsNr
                    Else
                        e.Value = String.Empty
                    End If

                Case colGK_SchliessungsartID.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    If Not IsNothing(dr.SchliessungenRow) AndAlso Not dr.SchliessungenRow.IsSchliessungsArtIDNull Then
                        e.Value = dr.SchliessungenRow.SchliessungsArtID
                    Else
                        e.Value = String.Empty
                    End If

                Case colGK_PRIDARIXAuftragsNr.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

                    If Not IsNothing(dr) Then
                        e.Value = dr.GetAuftragsNr
                    End If

                Case colGK_Lieferdatum.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    If Not IsNothing(dr) AndAlso (dr.IsPRIDARIXAuftragsDatumNull = False) Then
                        e.Value = dr.PRIDARIXAuftragsDatum.ToString()
                    End If
                Case colGK_Origin.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    ' For customer delivery documents the customer number is shown. Otherwise the
                    ' manufacturer of the first order header is shown.
                    e.Value = If(dr.IsKundenLieferDoku, dr.KundenLieferDokuKdnr.ToString, CyriVikContext.Current.CurrentOrder.AuftragsKopf(0).Hersteller().ToString("g"))

            End Select
        Catch ex As IndexOutOfRangeException
            'surpressed to avoid further annoying calls
            'thrown in "delete positions" - in all cases value would be set by "delete positions" itself
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' The row whose cell the group-key grid's editor was opened on; none for an editor opened while the view
    ' had no order (another view shown, Save order reset the grid's list): it stood empty, no key's name.
    Private _groupKeyEditRow As DataRow

    Private Sub dgvGroupKeys_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvGroupKeys.CellBeginEdit
        _groupKeyEditRow = If(_curOrder Is Nothing, Nothing, TryCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView)?.Row)
    End Sub

    Private Sub dgvGroupKeys_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvGroupKeys.CellValuePushed
        If (_curOrder Is Nothing) Then
            Exit Sub
        End If

        Dim dr As DsAuftrag.PositionenRow
        Dim val As String = String.Empty

        ' A Nothing value is pushed as an empty string.
        If Not e.Value Is Nothing Then
            val = e.Value.ToString
        End If

        Try
            Select Case e.ColumnIndex
                Case colGK_Bezeichnung.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    ' Mono's grid ends an edit under the row index it was opened on, also when
                    ' rows were added or removed meanwhile and another position stands there:
                    ' that edit's text is not that position's name.
                    If dgvGroupKeys.IsCurrentCellInEditMode AndAlso dgvGroupKeys.CurrentCellAddress.Y = e.RowIndex AndAlso dr IsNot _groupKeyEditRow Then Exit Sub
                    ' Writes happen only when the value changed, so re-committing the same text
                    ' does not modify the closure row.
                    If dr.SchliessungenRow.IsBezeichnungNull OrElse Not dr.SchliessungenRow.Bezeichnung.Equals(val) Then
                        ' The description is cut to the database column's capacity before it is
                        ' stored.
                        dr.SchliessungenRow.Bezeichnung = SqlHelper.GetStringForColumnCapacity(val, CyriVikControlBase.InfoManager.OrderManager.DataSetWithPridarixTables.Schliessungen.BezeichnungColumn)
                    End If
                Case colGK_SchliessungsartID.Index
                    dr = DirectCast(DirectCast(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    If dr.SchliessungenRow.IsSchliessungsArtIDNull OrElse Not dr.SchliessungenRow.SchliessungsArtID.Equals(val) Then
                        dr.SchliessungenRow.SchliessungsArtID = val
                    End If
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
