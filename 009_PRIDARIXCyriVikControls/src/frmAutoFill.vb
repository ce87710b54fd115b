' Shows a dialog that fills one column of a DataGridView with a typed value across all rows, the
' selected rows or the rows from a start row onward, optionally with a running number. Init must
' be called before the form is shown. It takes the grid from the first column definition, sorts
' the definitions by column index and builds one radio button per editable column. The Shown
' handler then enables the options and sets _initDone, which gates every change handler. Each
' option change reruns ExecPreview, which copies the visible rows into dgvPreview and runs the
' same ExecAutoFill there; OK runs ExecAutoFill against the real column.
Imports System.Windows.Forms

Public Class frmAutoFill

#Region " Variables "
    Private _grid As DataGridView
    Private _gridColumns As AutoFillColumnCollection
    ''' <summary>
    ''' Grid column index whose formatted values are copied into the preview; -1 while no column is
    ''' selected.
    ''' </summary>
    Private _previewColumnIndex As Integer = -1
    ''' <summary>
    ''' Row where "from current line" filling starts; a negative value disables that option.
    ''' </summary>
    Private _fillFromRowIndex As Integer = -1
    ''' <summary>
    ''' Stays False until the form has been shown, so handlers fired while controls are set up do
    ''' not run the preview early.
    ''' </summary>
    Private _initDone As Boolean = False
#End Region

#Region " Public Methods "

    ''' <summary>
    ''' gridColumns must hold at least one definition, because the target grid is read from the
    ''' first one.
    ''' </summary>
    Public Sub Init(ByVal gridColumns As AutoFillColumnCollection, ByVal selectedColumnIndex As Integer, ByVal fillFromRowIndex As Integer)
        dgvPreview.AutoSize = True
        _fillFromRowIndex = fillFromRowIndex
        _grid = gridColumns.Item(0).Column.DataGridView
        _gridColumns = gridColumns
        ' Sorting by column index makes the radio buttons appear in grid column order rather than
        ' in definition order.
        _gridColumns.Sort(New ColumnOrderComparer)
        BindColumnSelection(selectedColumnIndex)
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Runs once from the Shown event; _initDone is set only at the end, so the checks and preview
    ''' here do not re-enter through the change handlers.
    ''' </summary>
    Private Sub InitialCheckCapability()
        rbFromCurrentLine.Enabled = CheckRbFromCurrentLine()
        rbFillSelectedLines.Enabled = CheckRbFillSelectedLines()
        CheckCapability()
        Dim column As AutoFillColumnDefinition = GetSelectedColumn()

        If column IsNot Nothing Then InitPreview(column)

        _initDone = True
        cbxFillValue.Focus()
    End Sub
    ''' <summary>
    ''' When there is no start row, the option is disabled, and if it was checked the choice moves
    ''' to "all lines" so one mode stays checked.
    ''' </summary>
    Private Function CheckRbFromCurrentLine() As Boolean
        If _fillFromRowIndex < 0 Then
            If rbFromCurrentLine.Checked Then
                rbFromCurrentLine.Checked = False
                rbFillAllLines.Checked = True
            End If
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' With no selected rows, the option is disabled and the choice falls back to "all lines". With
    ''' exactly one selected row, "from current line" is checked when allowed and the function
    ''' reaches its end with no Return, so VB yields False. The True result comes only with two or
    ''' more selected rows.
    ''' </summary>
    Private Function CheckRbFillSelectedLines() As Boolean
        If _grid.SelectedRows.Count = 0 Then
            If rbFillSelectedLines.Checked Then
                rbFillSelectedLines.Checked = False
                rbFillAllLines.Checked = True
            End If
            Return False
        Else
            rbFillSelectedLines.Enabled = True
            If _grid.SelectedRows.Count = 1 Then
                If rbFromCurrentLine.Enabled Then rbFromCurrentLine.Checked = True
            Else
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Only visible, titled, writable columns get a button, each stacked below the previous one.
    ''' The button whose column index matches selectedColumnIndex starts checked; if none matches,
    ''' no column is selected.
    ''' </summary>
    Private Sub BindColumnSelection(ByVal selectedColumnIndex As Integer)
        pnlColumns.Controls.Clear()
        Dim top As Integer = 0
        Dim maxWidth As Integer = 0

        Dim rbColumn As RadioButton
        Dim column As DataGridViewColumn
        Dim colDefinition As AutoFillColumnDefinition

        For Each colDefinition In _gridColumns
            column = colDefinition.Column
            If column.Visible AndAlso Not String.IsNullOrEmpty(column.HeaderText) AndAlso Not column.ReadOnly Then
                rbColumn = New RadioButton
                pnlColumns.Controls.Add(rbColumn)

                rbColumn.AutoSize = True
                rbColumn.Tag = colDefinition
                rbColumn.Text = column.HeaderText
                rbColumn.Location = New Point(0, top)
                rbColumn.Checked = (column.Index = selectedColumnIndex)
                AddHandler rbColumn.Click, AddressOf ColumnRadioButton_Click

                top += rbColumn.Height
                maxWidth = Math.Max(maxWidth, rbColumn.Width)
            End If
        Next

        ' The 16 pixels are added to the widest button, and the group box border is kept as the
        ' difference between its width and the inner panel width.
        Dim groupBoxWidth As Integer = maxWidth + 16 + gbColumns.Width - pnlColumns.Width
        If gbColumns.Width < groupBoxWidth Then
            ' The form grows by the extra width so the groups to the right keep their size.
            Me.Width += groupBoxWidth - gbColumns.Width
        End If
        gbColumns.MinimumSize = New Size(groupBoxWidth, gbColumns.MinimumSize.Height)
        gbColumns.Width = groupBoxWidth

        ' The fill value, fill mode and increment groups are moved into the space between the
        ' column list and the preview, with 6-pixel gaps.
        gbFillValues.Left = gbColumns.Left + gbColumns.Width + 6
        gbFillValues.Width = gbPreview.Left - gbFillValues.Left - 6
        gbFillMode.Left = gbFillValues.Left
        gbIncrementPosition.Left = gbFillMode.Left + gbFillMode.Width + 6
        gbIncrementPosition.Width = gbPreview.Left - gbIncrementPosition.Left - 6

        Me.MinimumSize = New Size(gbFillValues.Left + 12 + gbFillValues.MinimumSize.Width + gbPreview.Width, Me.MinimumSize.Height)

        ' Pre-fills the value box from the first selected row of the newly checked column.
        SelectedColumnChanged()
    End Sub

    Private Sub CheckCapability_EventHandler(sender As Object, e As System.EventArgs) Handles cbxFillValue.TextChanged
        If _initDone Then CheckCapability()
    End Sub
    Private Sub ExecPreview_EventHandler(sender As Object, e As System.EventArgs) Handles rbIncCustomPosition.CheckedChanged, rbIncAfterText.CheckedChanged, rbIncBeforeText.CheckedChanged, rbFromCurrentLine.CheckedChanged, rbFillSelectedLines.CheckedChanged, nudIncrementStart.ValueChanged, rbFillAllLines.CheckedChanged, btnRefreshPreview.Click
        If _initDone Then ExecPreview()
    End Sub
    Private Sub frmAutoFill_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        InitialCheckCapability()
    End Sub
    Private Sub CheckCapabilityAndExecPreview_EventHandler(sender As Object, e As System.EventArgs) Handles cbInsertIncrement.CheckedChanged, nudIncrementStep.ValueChanged
        If _initDone Then
            CheckCapability()
            ' A zero step would give every row the same number, so the user is warned; the preview
            ' still runs.
            If cbInsertIncrement.Checked AndAlso nudIncrementStep.Value = 0 AndAlso GetSelectedColumn() IsNot Nothing Then
                Common.ExceptionHandler.ShowInformation("Zero incremet step value is not allowed!", Me.Text, Nothing, MessageBoxButtons.OK, String.Empty)
            End If
            ExecPreview()
        End If
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim column As AutoFillColumnDefinition = GetSelectedColumn()
        ' OK is only enabled while a column is checked, so the selected column is not Nothing
        ' here.
        ExecAutoFill(column, column.Column)
    End Sub
    Private Sub ColumnRadioButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedColumnChanged()
        CheckCapability()
        ' Each column button carries its AutoFillColumnDefinition in Tag, which
        ' BindColumnSelection set.
        InitPreview(DirectCast(DirectCast(sender, RadioButton).Tag, AutoFillColumnDefinition))
    End Sub
    Private Sub InitPreview(ByVal column As AutoFillColumnDefinition)
        If column Is Nothing Then
            _previewColumnIndex = -1
            dgvPreview.Visible = False
            Return
        End If

        _previewColumnIndex = column.Column.Index
        dgvPreview.Columns(0).HeaderText = column.Column.HeaderText
        ExecPreview()
        dgvPreview.Visible = True
    End Sub
    ''' <summary>
    ''' The preview holds one row per visible grid row, so its row numbers follow visible rows only;
    ''' ExecAutoFill relies on this when it maps source rows to destination rows. The fill is
    ''' applied only while the refresh button is enabled, that is, while CheckCapability finds the
    ''' input usable.
    ''' </summary>
    Private Sub ExecPreview()
        dgvPreview.Rows.Clear()
        For Each row As DataGridViewRow In _grid.Rows
            If row.Visible Then dgvPreview.Rows.Add(New Object() {row.Cells(_previewColumnIndex).FormattedValue})
        Next
        If btnRefreshPreview.Enabled Then ExecAutoFill(GetSelectedColumn(), dgvPreview.Columns(0))
        dgvPreview.ClearSelection()
    End Sub
    ''' <summary>
    ''' Reads the options from the controls and writes the fill text into destinationColumn, row by
    ''' row, following the rows of the source column's grid.
    ''' </summary>
    Private Sub ExecAutoFill(ByVal sourceColumn As AutoFillColumnDefinition, ByVal destinationColumn As DataGridViewColumn)
        Dim actionInfo As New AutoFillCellActionInfo
        actionInfo.Column = destinationColumn
        actionInfo.CustomData = CustomData
        actionInfo.Increment = cbInsertIncrement.Checked
        ' The action info carries zero step and start when increments are off, though the loop
        ' below reads the up-down controls directly.
        actionInfo.IncrementStep = IIf(cbInsertIncrement.Checked, Convert.ToInt32(nudIncrementStep.Value), 0)
        actionInfo.IncrementStart = IIf(cbInsertIncrement.Checked, Convert.ToInt32(nudIncrementStart.Value), 0)
        actionInfo.IncrementPosition = IIf(rbIncAfterText.Checked, AutoFillIncrementPosition.AfterText, IIf(rbIncBeforeText.Checked, AutoFillIncrementPosition.BrforeText, AutoFillIncrementPosition.Custom))
        actionInfo.Mode = IIf(rbFillAllLines.Checked, AutoFillMode.AllLines, IIf(rbFromCurrentLine.Checked, AutoFillMode.FromSelected, AutoFillMode.AllSelected))
        actionInfo.Text = cbxFillValue.Text

        Dim baseIncText As String = cbxFillValue.Text
        Dim incText As String = Nothing
        Dim incTextComplete As String = Nothing
        If cbInsertIncrement.Checked Then
            incText = baseIncText
            ' Generate paddingstring
            If incText.Contains("{0}") Then
                incTextComplete = "##"
                While incText.Contains(incTextComplete)
                    incTextComplete &= "#"
                End While
                incText = incText.Replace("{0}", incTextComplete)
            End If
            ' Braces are doubled so String.Format treats the user text as literal.
            incText = incText.Replace("{", "{{").Replace("}", "}}")

            If rbIncAfterText.Checked Then
                incText &= "{0}"
            ElseIf rbIncBeforeText.Checked Then
                incText = "{0}" & incText
            Else
                ' Custom position uses the original text: "{0}" or "$" marks where the number
                ' goes, e.g. "Item $" with start 5 gives "Item 5".
                incText = baseIncText.Replace("{", "{{").Replace("}", "}}").Replace("{{0}}", "{0}").Replace("$", "{0}")
            End If
        End If

        Dim g1 As DataGridView = sourceColumn.Column.DataGridView
        Dim g2 As DataGridView = destinationColumn.DataGridView
        Dim useDataSource As Boolean = (g2.DataSource IsNot Nothing)

        Dim incStep As Integer = Convert.ToInt32(nudIncrementStep.Value)
        Dim incStart As Integer = Convert.ToInt32(nudIncrementStart.Value)

        Dim destRowIndex As Integer = -1
        ' Rows before this index are skipped; 0 means every row is a candidate.
        Dim sourceRowStartIndex As Integer = IIf(rbFromCurrentLine.Checked, _fillFromRowIndex, 0)

        ' The selected rows of both grids are recorded first, because the edit path below clears
        ' the selection on each row it writes.
        Dim g2SelectedIndexes As New List(Of Integer)
        For Each row As DataGridViewRow In g2.SelectedRows
            g2SelectedIndexes.Add(row.Index)
        Next
        Dim g1SelectedIndexes As New List(Of Integer)
        For Each row As DataGridViewRow In g1.SelectedRows
            g1SelectedIndexes.Add(row.Index)
        Next

        Dim g2CurrentCell As DataGridViewCell = g2.CurrentCell

        ' destRowIndex counts visible source rows, or every row when source and destination are
        ' the same grid. The same-grid case maps row to row; the preview case maps a visible row
        ' to its preview row. The count is raised before the skips so mapping stays aligned.
        For Each sourceRow As DataGridViewRow In g1.Rows
            If sourceRow.Visible OrElse g1.Equals(g2) Then
                destRowIndex += 1
            End If

            If sourceRow.Index < sourceRowStartIndex OrElse Not sourceRow.Visible Then Continue For
            If Not g1SelectedIndexes.Contains(sourceRow.Index) AndAlso rbFillSelectedLines.Checked Then Continue For

            Dim destinationRow As DataGridViewRow = g2.Rows(destRowIndex)
            Dim destinationCell As DataGridViewCell = destinationRow.Cells(destinationColumn.Index)

            Dim actionMode As AutoFillCellAction = AutoFillCellAction.SetValue
            ' The column's check delegate may stop the whole fill with ExitAutoFill or skip this
            ' cell with any result other than SetValue.
            If sourceColumn.AutoFillCellActionCheck IsNot Nothing Then
                actionMode = sourceColumn.AutoFillCellActionCheck.Invoke(destinationCell, actionInfo)
            End If
            If actionMode = AutoFillCellAction.ExitAutoFill Then Exit For
            If actionMode <> AutoFillCellAction.SetValue Then Continue For

            Dim step_back As Boolean = False
            If cbInsertIncrement.Checked Then
                ' Each written cell takes the current number, and the counter then advances by the
                ' step.
                baseIncText = String.Format(incText, incStart)
                If Not String.IsNullOrEmpty(incTextComplete) Then baseIncText = baseIncText.Replace(incTextComplete, "{0}")
                incStart += incStep
            End If

            ' For a bound destination grid, the value goes through the column's
            ' SetCellValueDelegate; a False result means nothing was set.
            If useDataSource Then
                Try
                    If Not sourceColumn.SetCellValueDelegate.Invoke(destinationCell, baseIncText) Then
                        If cbInsertIncrement.Checked Then step_back = True
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End Try
            Else
                Try
                    ' For an unbound grid, the cell is made current and put into edit mode so the
                    ' value goes in as a user edit would.
                    g2.ClearSelection()
                    destinationRow.Selected = True
                    g2.CurrentCell = destinationCell
                    g2.BeginEdit(False)

                    If destinationCell.IsInEditMode Then
                        Dim currentValue As String = String.Empty
                        If Not destinationCell.Value Is Nothing Then currentValue = destinationCell.Value.ToString
                        ' A validation delegate returning True keeps the cell's current value; the
                        ' counter still advances in that case.
                        If sourceColumn.AutoFillCellValueValidation Is Nothing OrElse Not sourceColumn.AutoFillCellValueValidation.Invoke(destinationCell, baseIncText, currentValue) Then
                            destinationCell.Value = baseIncText
                        End If
                        g2.EndEdit()
                    ElseIf cbInsertIncrement.Checked Then
                        step_back = True
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End Try
            End If

            ' Undoing the advance lets the next written cell reuse the number this cell did not
            ' take.
            If step_back Then
                incStart -= incStep
            End If
        Next

        ' Restores the destination grid's current cell; any failure to restore it is ignored.
        Try
            g2.ClearSelection()
            g2.CurrentCell = g2CurrentCell
        Catch ex As Exception
        End Try

        For Each selectedRowIndex As Integer In g2SelectedIndexes
            g2.Rows(selectedRowIndex).Selected = True
        Next

        g2.Refresh()
    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Passed unchanged to the column delegates through AutoFillCellActionInfo.
    ''' </summary>
    Public Property CustomData() As Object

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Increment controls follow the increment checkbox. With no column checked, every input is
    ''' disabled and a hint is shown. Otherwise fill and preview need either a fill value or the
    ''' increment option.
    ''' </summary>
    Private Sub CheckCapability()
        nudIncrementStart.Enabled = cbInsertIncrement.Checked
        nudIncrementStep.Enabled = cbInsertIncrement.Checked

        rbIncAfterText.Enabled = cbInsertIncrement.Checked
        rbIncBeforeText.Enabled = cbInsertIncrement.Checked
        rbIncCustomPosition.Enabled = cbInsertIncrement.Checked

        If GetSelectedColumn() Is Nothing Then
            btnOK.Enabled = False
            btnRefreshPreview.Enabled = False
            dgvPreview.Visible = False

            nudIncrementStart.Enabled = False
            nudIncrementStep.Enabled = False

            cbInsertIncrement.Enabled = False
            cbxFillValue.Enabled = False

            rbIncAfterText.Enabled = False
            rbIncBeforeText.Enabled = False
            rbIncCustomPosition.Enabled = False

            rbFillAllLines.Enabled = False
            rbFillSelectedLines.Enabled = False
            rbFromCurrentLine.Enabled = False

            lblHint.Text = My.Resources.Hint_SelectColoumn
        Else
            cbInsertIncrement.Enabled = True
            cbxFillValue.Enabled = True

            rbFillAllLines.Enabled = True
            rbFromCurrentLine.Enabled = CheckRbFromCurrentLine()
            rbFillSelectedLines.Enabled = CheckRbFillSelectedLines()

            lblHint.Text = String.Empty

            If String.IsNullOrEmpty(cbxFillValue.Text) AndAlso Not cbInsertIncrement.Checked Then
                btnRefreshPreview.Enabled = False
                btnOK.Enabled = False
            Else
                btnRefreshPreview.Enabled = True
                btnOK.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Assumes every control in pnlColumns is a RadioButton, as BindColumnSelection adds only
    ''' those; returns Nothing when none is checked.
    ''' </summary>
    Private Function GetSelectedColumn() As AutoFillColumnDefinition
        For Each control As Control In pnlColumns.Controls
            If (DirectCast(control, RadioButton).Checked) Then
                Return DirectCast(control.Tag, AutoFillColumnDefinition)
            End If
        Next
        Return Nothing
    End Function

    Private Sub SelectedColumnChanged()
        Dim firstSelectedRow As DataGridViewRow = GetFirstSelectedRow()

        If firstSelectedRow IsNot Nothing Then
            Dim column As AutoFillColumnDefinition = GetSelectedColumn()
            If column IsNot Nothing Then
                ' The formatted value is used, so the box shows the text as the grid displays it.
                Dim data As Object = firstSelectedRow.Cells(column.Column.Index).FormattedValue
                If Not data Is Nothing Then cbxFillValue.Text = data.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' SelectedRows is not ordered by index, so the lowest index is found by scanning; returns
    ''' Nothing when no row is selected.
    ''' </summary>
    Private Function GetFirstSelectedRow() As DataGridViewRow
        If _grid.SelectedRows Is Nothing OrElse _grid.SelectedRows.Count = 0 Then
            Return Nothing
        End If

        Dim tmpRowItem As DataGridViewRow = _grid.SelectedRows(0)
        For Each item As DataGridViewRow In _grid.SelectedRows
            If tmpRowItem.Index > item.Index Then tmpRowItem = item
        Next
        Return tmpRowItem
    End Function

#End Region

#Region " Inner classes "

    Private Class ColumnOrderComparer
        Implements IComparer(Of AutoFillColumnDefinition)

        Public Function Compare(ByVal x As AutoFillColumnDefinition, ByVal y As AutoFillColumnDefinition) As Integer Implements System.Collections.Generic.IComparer(Of AutoFillColumnDefinition).Compare
            ' Column indexes are non-negative, so the subtraction cannot overflow and sorts in
            ' ascending index order.
            Return x.Column.Index - y.Column.Index
        End Function

    End Class

#End Region

End Class
