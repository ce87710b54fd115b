''' <summary>
''' Mono (6.8) never raises DataGridView.CellParsing: its CommitEdit converts the edited text with the cell's own
''' conversion, raises CellValidating with the converted value and CellValidated, and then sets the cell to it; a
''' text the conversion refuses goes to DataError. The grids that write typed cells in their CellParsing handlers
''' (the views', MainViewBase, and the Excel plan editor's) are handed to Attach: for a committed edit of a changed
''' cell the grid's CellParsing handlers get the edited text and the cell's row and column after CellValidating, and
''' what they set (e.Value, ParsingApplied) is what the cell gets, as on .NET, where only a changed (dirty) cell is
''' parsed. Mono's grid keeps no dirty state: a text box's edit counts as changed when its editor says so
''' (EditingControlValueChanged), a combo box's always (Mono's combo box editor never says so). A text the
''' conversion refuses is validated and parsed the same way before it counts as an error
''' (PridarixDataGridView.OnDataError). A handler's exception in CommitEdit is a data error, as on .NET: Mono's grid
''' hands it to OnDataError, where the handlers' refusal by their exception counts as a refused text for the grid's
''' DataError handling. .NET is left as it is.
''' </summary>
Friend NotInheritable Class MonoCellParsing

    Private Shared ReadOnly IsMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
    Private Shared ReadOnly RaiseCellParsing As System.Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellParsing", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
    Private Shared ReadOnly RaiseCellValidating As System.Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellValidating", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

    ' The cell whose edit the handlers parsed and the value they gave it; Mono's grid sets its own conversion
    ' after CellValidated, so the cell is given this value once the edit has ended.
    Private Shared _parsedCell As DataGridViewCell
    Private Shared _parsedValue As Object

    Friend Shared Sub Attach(ByVal parent As Control)
        If Not IsMono Then Return
        For Each child As Control In parent.Controls
            If TypeOf child Is DataGridView Then
                AddHandler CType(child, DataGridView).CellValidated, AddressOf OnCellValidated
                AddHandler CType(child, DataGridView).CellEndEdit, AddressOf OnCellEndEdit
            End If
            Attach(child)
        Next
    End Sub

    ''' <summary>
    ''' A committed text the cell's own conversion refused: CellValidating gets the text, then the CellParsing
    ''' handlers; when they parse it the cell takes their value and the edit ends (True, no error). A refused
    ''' CellValidating keeps the edit open, as it does for a text that converts (True). Otherwise the error stands
    ''' (False), also when a handler refuses the text by its exception (the items grid's E closure left blank).
    ''' </summary>
    Friend Shared Function ParseRefusedText(ByVal grid As DataGridView, ByVal e As DataGridViewDataErrorEventArgs) As Boolean
        If Not IsMono OrElse Not grid.IsCurrentCellInEditMode OrElse (e.Context And DataGridViewDataErrorContexts.Commit) = 0 Then Return False
        Dim cell As DataGridViewCell = grid.CurrentCell
        Dim validating As DataGridViewCellValidatingEventArgs = CType(Activator.CreateInstance(GetType(DataGridViewCellValidatingEventArgs), System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic, Nothing, New Object() {cell.ColumnIndex, cell.RowIndex, cell.EditedFormattedValue}, Nothing), DataGridViewCellValidatingEventArgs)
        RaiseCellValidating.Invoke(grid, New Object() {validating})
        If validating.Cancel Then Return True
        Try
            If Not Parse(grid) Then Return False
        Catch ex As Exception
            Return False
        End Try
        _parsedCell = Nothing
        cell.Value = _parsedValue
        grid.CancelEdit()
        Return True
    End Function

    Private Shared Sub OnCellValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim textBox As DataGridViewTextBoxEditingControl = TryCast(grid.EditingControl, DataGridViewTextBoxEditingControl)
        If grid.IsCurrentCellInEditMode AndAlso (textBox Is Nothing OrElse textBox.EditingControlValueChanged) Then Parse(grid)
    End Sub

    Private Shared Sub OnCellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim cell As DataGridViewCell = _parsedCell
        _parsedCell = Nothing
        If cell IsNot Nothing AndAlso cell.DataGridView Is sender AndAlso cell.RowIndex = e.RowIndex AndAlso cell.ColumnIndex = e.ColumnIndex Then
            cell.Value = _parsedValue
        End If
    End Sub

    ''' <summary>
    ''' The grid's CellParsing handlers get the current cell's edited text; when one of them parsed it (True), its
    ''' value is kept for the cell. Else the grid's own conversion of the text stands, as on .NET.
    ''' </summary>
    Private Shared Function Parse(ByVal grid As DataGridView) As Boolean
        Dim cell As DataGridViewCell = grid.CurrentCell
        Dim args As New DataGridViewCellParsingEventArgs(cell.RowIndex, cell.ColumnIndex, cell.EditedFormattedValue, cell.ValueType, cell.InheritedStyle)
        _parsedCell = Nothing
        Try
            RaiseCellParsing.Invoke(grid, New Object() {args})
        Catch ex As System.Reflection.TargetInvocationException
            ' The handler's own exception, not the wrapper of the call by reflection, as .NET's grid hands it on.
            System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        If Not args.ParsingApplied Then Return False
        _parsedCell = cell
        _parsedValue = args.Value
        Return True
    End Function

End Class
