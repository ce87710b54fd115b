' Shows a tree inside a grid, fed either by an ordinary data source or by an
' ITreeViewHandlerCollection. With an ordinary source, OnDataBindingComplete groups rows whose
' tree-column values repeat in consecutive rows. With a handler collection, the control registers
' itself with the handler. From then on the handler drives the rows through InsertAt, RemoveAt,
' RefreshDisplayRange and the other ITreeViewDisplayControl members. EndInit has to run once the
' columns exist, because it gathers the tree columns, links each one to its parent tree column,
' and collects the dynamic-source columns that rows read during Init. Mouse, key and edit
' overrides send toggling, editing and deletion to the handler items when a handler is set, and
' otherwise to the tree cells.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.ClosureAccess
Imports PRIDARIX.CyriVik.DataAccessLayer

''' <summary>
''' Realisiert eine Baumstruktur in einer DataGridView-Instnaz.
''' </summary>
Public Class DataGridTreeView
    Inherits PridarixDataGridView
    Implements ITreeViewDisplayControl
    Implements IDataGridDynDataSourceHandlerControl
    Implements ISupportInitialize

#Region "Member"

    ''' <summary>
    ''' Tree columns in grid column order, filled by EndInit. GetTreeColumnPropertyNames returns
    ''' their property names in reverse.
    ''' </summary>
    Private ReadOnly _treeColumns As New List(Of DataGridTreeViewColumn)

    ''' <summary>
    ''' Column of the last right-button mouse down. It is reset to Nothing by any other button and
    ''' by any key press.
    ''' </summary>
    Private _rightMouseClickColumnIndex As Integer?

    Private _rightMouseClickRowIndex As Integer?

    ''' <summary>Hält einen Verweis auf das Handle Objekt welches die Handler Objekte enthält.</summary>
    Private _treeHandler As ITreeViewHandlerCollection


    ''' <summary>Wird gesetzt wenn mindestens eine Spalte
    ''' des Controls dynamische Werte zeigt.</summary>
    Private ReadOnly _dynDataSourceColumns As New List(Of IDataGridDynDataSourceColumn)

#End Region

#Region "Eigenschaften"


    ''' <summary>
    ''' Get returns the handler collection while one is set, so callers and OnDataBindingComplete
    ''' can tell handler mode from plain binding.
    ''' </summary>
    Public Overloads Property DataSource() As Object
        Get
            If _treeHandler IsNot Nothing Then
                Return _treeHandler
            Else
                Return MyBase.DataSource
            End If
        End Get
        Set(ByVal value As Object)

            ' A handler collection goes through DataBind, which builds the rows from the handler.
            ' Any other value first detaches and disposes the current handler, so Get falls back
            ' to the base binding.
            If value IsNot Nothing AndAlso TypeOf value Is ITreeViewHandlerCollection Then
                DataBind(DirectCast(value, ITreeViewHandlerCollection))
            Else
                    SetTreeHandler(Nothing)
                    MyBase.DataSource = value
                End If

        End Set
    End Property

#End Region

#Region "Konstruktoren"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor first. The container then holds the control, so it is
        ' disposed together with the container.
        MyClass.New()

        If container IsNot Nothing Then
            container.Add(Me)
        End If

    End Sub

#End Region


    ''' <summary>
    ''' Nothing unless the last mouse down used the right button and no key was pressed since.
    ''' Header clicks report -1 and are stored as 0.
    ''' </summary>
    Public ReadOnly Property RightMouseClickRowIndex() As Integer?
        Get
            Return _rightMouseClickRowIndex
        End Get
    End Property

    Public ReadOnly Property RightMouseClickColumnIndex() As Integer?
        Get
            Return _rightMouseClickColumnIndex
        End Get
    End Property

    ''' <remarks>Die Baumstrukturen müssen erst nach der Initialisierung
    ''' generiert werden.</remarks>
    Public Sub EndInit() Implements ISupportInitialize.EndInit

        ' Both lists are cleared, so a repeated EndInit rebuilds them instead of adding
        ' duplicates.
        Me._treeColumns.Clear()
        Me._dynDataSourceColumns.Clear()

        ' Most recent tree column that allows cascading. It becomes the default parent of the next
        ' tree column that names no parent.
        Dim parentTreeColumn As DataGridTreeViewColumn = Nothing

        ' ermitteln der Spalten die TreeColumns sind
        For ix As Integer = 0 To columns.Count - 1
            If TypeOf columns(ix) Is DataGridTreeViewColumn Then

                Dim treeColumn As DataGridTreeViewColumn = CType(columns(ix), DataGridTreeViewColumn)
                _treeColumns.Add(treeColumn)

                ' ist ein  ParentTree
                If Not String.IsNullOrEmpty(treeColumn.ParentTreeColumnName) Then
                    ' A named parent is linked only if it allows cascading. Otherwise the column
                    ' stays without a parent. Example: A (cascade), B (no cascade), C with no
                    ' names gives B the parent A. B does not replace A as the candidate, so C also
                    ' gets A.
                    Dim tmpParenTreetColumn As DataGridTreeViewColumn = CType(Columns(treeColumn.ParentTreeColumnName), DataGridTreeViewColumn)
                    If tmpParenTreetColumn.AllowTreeCascade = True Then
                        treeColumn.ParentTreeColumn = tmpParenTreetColumn
                    End If

                    ' keine ParentTree angegeben
                Else
                    ' ist der ParentTree die letze TreeSpalte
                    If parentTreeColumn IsNot Nothing Then
                        treeColumn.ParentTreeColumn = parentTreeColumn
                    End If
                End If

                'ist der nächste Baum möglich
                If treeColumn.AllowTreeCascade = True Then
                    parentTreeColumn = treeColumn
                End If

                ' suchen nach Spallten die dynamische Datenquellen haben
            ElseIf GetType(IDataGridDynDataSourceColumn).IsInstanceOfType(columns(ix)) Then
                ' Only non-tree columns are collected here: a tree column that also implements the
                ' dynamic interface takes the first branch.
                Me._dynDataSourceColumns.Add(DirectCast(columns(ix), IDataGridDynDataSourceColumn))
            End If
        Next
    End Sub

#Region "Public Methods"
    Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
        If e.Button = MouseButtons.Right Then
            ' Negative indices come from header clicks and are stored as 0.
            _rightMouseClickRowIndex = If(e.RowIndex < 0, 0, e.RowIndex)
            _rightMouseClickColumnIndex = If(e.ColumnIndex < 0, 0, e.ColumnIndex)
        Else
            _rightMouseClickRowIndex = Nothing
            _rightMouseClickColumnIndex = Nothing
        End If

        ' Only data cells of tree columns can toggle. When a click toggles a parent, the base
        ' handler is skipped, so that click neither selects nor starts an edit.
        If e.ColumnIndex > -1 AndAlso e.RowIndex > -1 AndAlso TypeOf Columns(e.ColumnIndex) Is DataGridTreeViewColumn Then
            If _treeHandler IsNot Nothing Then
                ' In handler mode the item decides, per column DataPropertyName, whether it has
                ' children and how they expand.
                Dim treeHandlerItem As ITreeViewHandlerItem = _treeHandler(e.RowIndex)
                If treeHandlerItem.IsParent(Me.Columns(e.ColumnIndex).DataPropertyName) Then
                    treeHandlerItem.ToggleChildren(Me.Columns(e.ColumnIndex).DataPropertyName)
                Else
                    MyBase.OnCellMouseDown(e)
                End If
            Else
                ' Without a handler, the cell holds the state that OnDataBindingComplete gave it.
                Dim treeCell As DataGridTreeViewCell = CType(Me.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridTreeViewCell)
                If treeCell.IsParent Then
                    treeCell.ToggleChildren()
                Else
                    MyBase.OnCellMouseDown(e)
                End If
            End If
        Else
            MyBase.OnCellMouseDown(e)
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)

        _rightMouseClickRowIndex = Nothing
        _rightMouseClickColumnIndex = Nothing

        ' Delete is handled by this control only in handler mode on a writable grid, and the base
        ' grid never sees the key. In every other case the base grid handles it.
        If Not Me.ReadOnly AndAlso e.KeyCode = Keys.Delete AndAlso _treeHandler IsNot Nothing Then
            DeleteSeletedRows()
        Else
            MyBase.OnKeyDown(e)
        End If
    End Sub

    Protected Overrides Sub SetSelectedRowCore(rowIndex As Integer, selected As Boolean)
        ' Hidden rows, such as children of collapsed nodes, are never selected, including by
        ' select-all or SetSelection.
        If Rows(rowIndex).Visible = False Then
            selected = False
        End If
        MyBase.SetSelectedRowCore(rowIndex, selected)
    End Sub

    ''' <summary>
    ''' Derives tree states from cell values for plain data sources. Handler-bound grids skip the
    ''' derivation because their items initialise rows themselves.
    ''' </summary>
    Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
        Dim tmprowCount As Integer = Me.Rows.Count

        If _treeColumns.Count > 0 AndAlso tmprowCount > 0 Then

            ' From here on, tmprowCount is the last row index.
            tmprowCount -= 1

            ' erzeuge eine Liste mit allen TreeView Spalten
            ' und allen  füge einen Referenz auf die erste Celle einer Gruppe
            ' diese Referenz enthält, für die nachfolgenden Zellen, den TreeState
            ' und falk noch nicht vorhanden
            Dim treeNodeCells As New Dictionary(Of Integer, DataGridTreeViewCell)

            For Each treeColumn As DataGridTreeViewColumn In _treeColumns
                ' Every tree column gets a key first, so the lookups below never miss.
                treeNodeCells(treeColumn.Index) = Nothing
            Next

            If Not TypeOf Me.DataSource Is ITreeViewHandlerCollection Then
                Dim lastColumnValue As New Dictionary(Of Integer, String)

                ' Consecutive equal values in a tree column form a group. Example for X, X, Y, Z,
                ' Z: row 0 differs from its predecessor and the next row repeats it, so it becomes
                ' a collapsed node. Row 1 becomes its hidden child. Row 2 (Y) is followed by Z and
                ' stays Undefined. Rows 3 and 4 repeat the node and child pattern.
                For rowIdx As Integer = 0 To tmprowCount
                    For Each treeColumn As DataGridTreeViewColumn In _treeColumns
                        Dim colIdx As Integer = treeColumn.Index
                        Dim columnValue As String = Nothing
                        Dim treeCell As DataGridTreeViewCell = CType(GetRowCellAndValueAsString(rowIdx, colIdx, columnValue), DataGridTreeViewCell)

                        ' parent node
                        If treeColumn.HasRowParentTreeNodeCell(Me.Rows(rowIdx)) Then
                            ' The parent tree column reports a node in this row, so grouping
                            ' restarts here. A node that opened in the previous row has no
                            ' children and is reset to Undefined. The last value is cleared so
                            ' that the next row cannot join a group across the boundary.
                            If treeNodeCells(colIdx) IsNot Nothing AndAlso treeNodeCells(colIdx).RowIndex = rowIdx - 1 Then
                                treeNodeCells(colIdx).Init(TreeState.Undefined, Nothing)
                            End If
                            InitUndefinedCell(treeCell, treeNodeCells, colIdx)
                            lastColumnValue(colIdx) = Nothing
                        Else

                            ' sub node
                            If columnValue IsNot Nothing Then
                                Dim lastValue As String = Nothing
                                ' Each earlier row stores a value for this column in both
                                ' branches, so this lookup finds its key. Row 0 has no
                                ' predecessor.
                                If rowIdx > 0 Then lastValue = lastColumnValue(colIdx)

                                ' gleichen Wert wie Vorgänger (ist subNode)
                                If String.Equals(columnValue, lastValue) Then
                                    ' expandTree is False, so the child row stays hidden unless
                                    ' its node is already expanded.
                                    InitCildNodeCell(treeCell, treeNodeCells(colIdx), False)
                                Else
                                    ' neu ermitteln, kann auch noch child node sein
                                    If rowIdx < tmprowCount Then
                                        ' Looks one row ahead. A new value becomes a node only if
                                        ' the next row repeats it. The last row has no next row
                                        ' and stays Undefined.
                                        Dim lastValue2 As String = Nothing
                                        GetRowCellAndValueAsString(rowIdx + 1, colIdx, lastValue2)

                                        If String.Equals(columnValue, lastValue2) Then
                                            ' Zeilen Header
                                            InitTreeNodeCell(treeCell, treeNodeCells, colIdx, False)
                                        Else
                                            ' Zelle initialiseren und von ancestor trennen
                                            InitUndefinedCell(treeCell, treeNodeCells, colIdx)
                                        End If
                                    Else
                                        ' Zelle initialiseren und von ancestor trennen
                                        InitUndefinedCell(treeCell, treeNodeCells, colIdx)
                                    End If
                                End If
                            Else
                                    ' Zelle initialiseren und von ancestor trennen
                                    InitUndefinedCell(treeCell, treeNodeCells, colIdx)
                                End If
                            ' Null and DBNull values are never compared: they take the Undefined
                            ' branch, so they never group together.
                            lastColumnValue(colIdx) = columnValue
                        End If
                    Next
                Next

            End If

        End If

        ' Base subscribers are notified only after tree states and row visibility are set. Refresh
        ' then repaints the result.
        MyBase.OnDataBindingComplete(e)
        MyClass.Refresh()
    End Sub

    Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
        If Me._treeHandler IsNot Nothing Then
            Dim column As DataGridViewColumn = Columns(e.ColumnIndex)
            Dim dataPropertyName As String = column.DataPropertyName
            Dim treeItem As ITreeViewHandlerItem = Me._treeHandler(e.RowIndex)

            ' Editing is allowed per property by the handler item. A refused edit is cancelled
            ' before the base event is raised.
            If Not treeItem.CanEdit(dataPropertyName) Then
                e.Cancel = True
            ElseIf TypeOf column Is DataGridViewTextBoxColumn Then
                Dim maxLength As Integer = treeItem.GetMaxLength(dataPropertyName)
                ' A negative length is treated as no limit and replaced by 32767, the grid's own
                ' default for MaxInputLength. The limit is set on the column, so it is recomputed
                ' at every edit start.
                If maxLength < 0 Then maxLength = 32767
                DirectCast(column, DataGridViewTextBoxColumn).MaxInputLength = maxLength
            End If
        End If

        MyBase.OnCellBeginEdit(e)
    End Sub

    Protected Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)

        ' After the base event, the cell value is written into the handler item's property that
        ' has the column's DataPropertyName, found by reflection.
        MyBase.OnCellEndEdit(e)

        If Me._treeHandler IsNot Nothing Then
            Dim rowItem As ITreeViewHandlerItem = _treeHandler(e.RowIndex)

            If rowItem IsNot Nothing Then
                Dim propertyInfo As Reflection.PropertyInfo = rowItem.GetType().GetProperty(Columns(e.ColumnIndex).DataPropertyName)

                If propertyInfo IsNot Nothing Then
                    Dim cell As DataGridViewCell = Rows(e.RowIndex).Cells(e.ColumnIndex)

                    ' If the setter throws a UserInformationException, its message is shown. All
                    ' other failures are swallowed. In either case the line after the Try reads
                    ' the property back, so a rejected value is replaced by what the item actually
                    ' holds.
                    Try
                        propertyInfo.SetValue(rowItem, cell.Value, Nothing)
                    Catch ex As Reflection.TargetInvocationException
                        If ex.InnerException IsNot Nothing AndAlso TypeOf ex.InnerException Is UserInformationException Then
                            Common.ExceptionHandler.ShowError(ex.InnerException.Message, ex.InnerException)
                        End If
                    Catch
                    End Try

                    cell.Value = propertyInfo.GetValue(rowItem, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the cell and passes its value back as a string. Nothing and DBNull both give
    ''' Nothing.
    ''' </summary>
    Private Function GetRowCellAndValueAsString(ByVal rowIdx As Integer, ByVal columnIdx As Integer, ByRef valueAsString As String) As DataGridViewCell
        valueAsString = Nothing
        Dim treeCell As DataGridViewCell = Rows(rowIdx).Cells(columnIdx)
        Dim cellValue As Object = treeCell.Value
        If cellValue Is DBNull.Value Then cellValue = Nothing

        If cellValue IsNot Nothing Then
            valueAsString = cellValue.ToString()
        End If

        Return treeCell
    End Function

    ''' <summary>
    ''' The cell becomes the current node of its column, and later equal rows reference it as their
    ''' node. initExpanded False gives Collapsed.
    ''' </summary>
    Private Shared Sub InitTreeNodeCell(ByVal cell As DataGridTreeViewCell, ByVal treeNodeCells As Dictionary(Of Integer, DataGridTreeViewCell), ByVal colIdx As Integer, ByVal initExpanded As Boolean)
        Dim cellstate As TreeState

        If initExpanded Then
            cellstate = TreeState.Expanded
        Else
            cellstate = TreeState.Collapsed
        End If

        cell.Init(cellstate, Nothing)
        treeNodeCells(colIdx) = cell
    End Sub

    ''' <summary>
    ''' The child refers to its node cell. The whole row's visibility follows that node's expansion,
    ''' so a hidden child in any tree column hides the entire row.
    ''' </summary>
    Private Sub InitCildNodeCell(ByVal cell As DataGridTreeViewCell, ByVal treeNodeCell As DataGridTreeViewCell, ByVal expandTree As Boolean)
        cell.Init(TreeState.Child, treeNodeCell)

        If expandTree Then treeNodeCell.Expand()

        Rows(cell.RowIndex).Visible = treeNodeCell.IsExpanded
    End Sub

    ''' <summary>
    ''' Clearing the slot ends the current group for this column.
    ''' </summary>
    Private Shared Sub InitUndefinedCell(ByVal cell As DataGridTreeViewCell, ByVal treeNodeCells As Dictionary(Of Integer, DataGridTreeViewCell), ByVal colIdx As Integer)
        cell.Init(TreeState.Undefined, Nothing)
        treeNodeCells(colIdx) = Nothing
    End Sub

    Public Function GetDisplayRow(ByVal index As Integer) As ITreeViewDisplayRow Implements ITreeViewDisplayControl.GetDisplayRow
        ' Requires the rows to be DataGridTreeViewRow instances, as the row template provides.
        Return DirectCast(Rows(index), ITreeViewDisplayRow)
    End Function

    Public Sub InsertAt(ByVal index As Integer) Implements ITreeViewDisplayControl.InsertAt
        ' The new row is blank until Init reads the values from the handler item at the same
        ' index. The handler must already hold that item.
        Rows.Insert(index, 1)
        DirectCast(Rows(index), DataGridTreeViewRow).Init()
    End Sub

    Public Sub InsertAt(ByVal index As Integer, ByVal numberOfItems As Integer) Implements ITreeViewDisplayControl.InsertAt
        Rows.Insert(index, numberOfItems)
        For insertIdx As Integer = index To index + numberOfItems - 1
            DirectCast(Rows(insertIdx), DataGridTreeViewRow).Init()
        Next
    End Sub

    ''' <summary>
    ''' The handler is set before rows are created, because each row's Init fetches its item through
    ''' GetDataHandler. The completion event is raised by this method itself, since no base binding
    ''' takes place. A Nothing handler only clears the rows.
    ''' </summary>
    Public Sub DataBind(ByVal treeViewHandler As ITreeViewHandlerCollection) Implements ITreeViewDisplayControl.DataBind
        SetTreeHandler(treeViewHandler)
        Rows.Clear()
        If Me._treeHandler IsNot Nothing Then
            If _treeHandler.Count > 0 Then
                Rows.Add(_treeHandler.Count)
                For Each row As DataGridTreeViewRow In Rows
                    row.Init()
                Next
            End If
            MyClass.OnDataBindingComplete(New DataGridViewBindingCompleteEventArgs(ListChangedType.ItemAdded))
        End If
    End Sub

    Public Sub RefreshDisplayRange(ByVal startIndex As Integer, ByVal length As Integer) Implements ITreeViewDisplayControl.RefreshDisplayRange
        SuspendLayout()

        ' Clamps the range to existing rows. Example: start -2 with length 5 gives end 2 and start
        ' 0, so rows 0 to 2 refresh. A length of 0 or less refreshes nothing.
        Dim endIndex As Integer = startIndex + length - 1
        If startIndex < 0 Then startIndex = 0
        If endIndex > Rows.Count - 1 Then endIndex = Rows.Count - 1


        For index As Integer = startIndex To endIndex
            DirectCast(Rows(index), DataGridTreeViewRow).Refresh()
        Next

        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Recurses upward. For a hidden row, it finds the first tree column (checking from the last
    ''' column back) in which the item is a child. It shows the parent's row first, then expands the
    ''' parent for that column. The recursion stops at a visible row.
    ''' </summary>
    Public Sub ShowEntry(ByVal treeViewDisplayRow As ITreeViewDisplayRow) Implements ITreeViewDisplayControl.ShowEntry

        If Not treeViewDisplayRow.IsVisible Then
            Dim entry As ITreeViewHandlerItem = GetDataHandler(DirectCast(treeViewDisplayRow, DataGridTreeViewRow).Index)
            For Each columnName As String In GetTreeColumnPropertyNames()
                If entry.IsChildNode(columnName) Then
                    entry = entry.GetParent(columnName)
                    ShowEntry(entry.DisplayRow)
                    entry.Expand(columnName)
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Sub SetSelection(ByVal ParamArray entries As ITreeViewDisplayRow()) Implements ITreeViewDisplayControl.SetSelection
        ' Rows that are hidden stay unselected, because SetSelectedRowCore refuses them.
        ClearSelection()
        For Each row As ITreeViewDisplayRow In entries
            DirectCast(row, DataGridTreeViewRow).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Selects the row, then makes current the first cell, in column collection order, whose
    ''' property the item allows editing. A disabled item is selected only.
    ''' </summary>
    Public Sub EditFirstCell(ByVal entry As ITreeViewDisplayRow) Implements ITreeViewDisplayControl.EditFirstCell
        SetSelection(entry)

        Dim rowIdx As Integer = DirectCast(entry, DataGridTreeViewRow).Index
        Dim treeHandlerItem As ITreeViewHandlerItem = GetDataHandler(rowIdx)

        If Not treeHandlerItem.IsDisabled Then
            For Each column As DataGridViewColumn In Columns

                Dim dataPropertyName As String = column.DataPropertyName

                If Not String.IsNullOrEmpty(dataPropertyName) Then
                    If treeHandlerItem.CanEdit(dataPropertyName) Then
                        Me.CurrentCell = Me.Rows(rowIdx).Cells(column.Index)
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub

    Public Function GetTreeColumnPropertyNames() As String() Implements ITreeViewDisplayControl.GetTreeColumnPropertyNames
        Dim columnNames As New List(Of String)

        For Each column As DataGridTreeViewColumn In _treeColumns
            columnNames.Add(column.DataPropertyName)
        Next

        ' Reversed so that the last tree column comes first. ShowEntry relies on that order to
        ' check the deepest level first.
        columnNames.Reverse()

        Return columnNames.ToArray
    End Function

    Public Sub RemoveAt(ByVal startIndex As Integer, ByVal numberOfItems As Integer) Implements ITreeViewDisplayControl.RemoveAt
        For removeIndex As Integer = 1 To numberOfItems
            ' The same index is removed each time, because the following rows move up after every
            ' removal.
            Rows.RemoveAt(startIndex)
        Next
    End Sub

    ''' <summary>
    ''' The previous handler is detached and disposed. A handler replaced through DataSource or
    ''' DataBind therefore must not be reused.
    ''' </summary>
    Private Sub SetTreeHandler(ByVal treeViewHandler As ITreeViewHandlerCollection)
        If Me._treeHandler IsNot Nothing Then
            Me._treeHandler.TreeViewDisplayControl = Nothing
            Me._treeHandler.Dispose()
        End If

        Me._treeHandler = treeViewHandler

        If Me._treeHandler IsNot Nothing Then
            Me._treeHandler.TreeViewDisplayControl = Me
        End If
    End Sub

    Public Function GetDataHandler(ByVal rowIndex As Integer) As ITreeViewHandlerItem Implements ITreeViewDisplayControl.GetDataHandler
        ' Requires a handler to be set. Rows use this method to find their items.
        Return Me._treeHandler(rowIndex)
    End Function

    Public Function GetDynDataSourceHandlerItem(ByVal index As Integer) As IDataGridDynDataSourceHandlerItem Implements IDataGridDynDataSourceHandlerControl.GetDynDataSourceHandlerItem
        If Me._treeHandler IsNot Nothing Then
            ' Handler items must also implement the dynamic data-source interface. Without a
            ' handler, Nothing is returned.
            Return CType(Me._treeHandler(index), IDataGridDynDataSourceHandlerItem)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Gibt eine Liste mit allen Spalten zurück die dynamische Daten Enthalten.
    ''' </summary>
    Public ReadOnly Property DynDataSourceColumns() As IEnumerable(Of IDataGridDynDataSourceColumn) Implements IDataGridDynDataSourceHandlerControl.DynDataSourceColumns
        Get
            ' Filled by EndInit. Each row's Init uses it to assign cell data sources.
            Return Me._dynDataSourceColumns
        End Get
    End Property

    ''' <summary>Löscht ausgewählte Zeilen.</summary>
    ''' <remarks>Die Methode überprüft vor dem Löschen ob die Nutzerinteraktion erwünscht ist.</remarks>
    Public Sub DeleteSeletedRows()

        ' With nothing selected, no dialog is shown.
        If SelectedRows.Count = 0 Then Return

        Dim msgBuilder As New Text.StringBuilder

        If SelectedRows.Count > 1 Then
            ' Several rows get a message that includes the count. A single row gets its own
            ' wording.
            msgBuilder.AppendFormat(String.Format(Localisation.Properties.Resources.SelectedRowsCount, SelectedRows.Count))
            msgBuilder.AppendLine()
            msgBuilder.AppendLine(Localisation.Properties.Resources.DeleteSelectedRows)
            msgBuilder.AppendLine()
        Else
            msgBuilder.AppendLine(Localisation.Properties.Resources.DeleteSelectedRow)
            msgBuilder.AppendLine()
        End If

        ' Only OK continues. Cancel or closing the dialog leaves everything unchanged.
        If Common.ExceptionHandler.ShowQuestion(msgBuilder.ToString, Localisation.Properties.Resources.Delete_DialogTitle, MessageBoxButtons.OKCancel, Nothing, "") = DialogResult.OK Then

            SuspendLayout()

            Dim notRemovedCount As Integer = 0
            ' Captured before removal, because removing items changes the selection.
            Dim removeAttemp As Integer = SelectedRows.Count

            If Me._treeHandler IsNot Nothing Then
                Dim removeListe As New List(Of ITreeViewHandlerItem)

                ' All items are collected before any removal, while the row indices still match
                ' the handler positions.
                For Each row As DataGridViewRow In SelectedRows
                    Dim treeItem As ITreeViewHandlerItem = Me._treeHandler(row.Index)

                    If treeItem.CanRemove() Then
                        removeListe.Add(treeItem)
                    Else
                        notRemovedCount += 1
                    End If
                Next

                ' All removable items are passed in one call. Items that refuse removal are
                ' counted and reported afterwards. The current cell is let go first, while its
                ' row and item still stand: Mono's grid kept the cell of a removed last row, and
                ' the next click into the grid ended the program.
                CurrentCell = Nothing
                Me._treeHandler.Remove(removeListe.ToArray)
            End If

            ResumeLayout()

            If notRemovedCount > 0 Then
                ' Reports how many of the attempted rows were refused, for example 2 of 5.
                Common.ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.DeleteDeliveryItems_Error, notRemovedCount.ToString, removeAttemp.ToString), "", Nothing, MessageBoxButtons.OK, "")
            End If

            Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Works only with exactly one selected EGroupItem. "movedown" looks for the group at
    ''' PositionNr + 1, and any other task looks for PositionNr - 1. For example, position 3 moving
    ''' up looks for 2. If no group has that position, as at the first or last group, nothing
    ''' changes.
    ''' </summary>
    Public Sub MoveSeletedRows(ByVal task As String)
        If SelectedRows.Count = 1 Then
            Dim selectedRow = TryCast(_treeHandler(SelectedRows.Item(0).Index), EGroupItem)
            If Not IsNothing(selectedRow) Then
                Dim offset As Integer = -1
                If task = "movedown" Then
                    offset = 1
                End If
                Dim eGroupRowToSwitch As DsAuftrag.EGruppenRow = selectedRow.EGroupRow.MyDataSet.EGruppen.FindKeyGroupByPositionNr(selectedRow.EGroupRow.PositionNr + offset)
                If Not IsNothing(eGroupRowToSwitch) Then
                    Me.SuspendLayout()
                    OrderManager.SwitchAuftragsEGruppenNr(selectedRow.EGroupRow, eGroupRowToSwitch)
                    Me.ResumeLayout()
                    Me.Invalidate()
                End If
            End If
        End If
    End Sub

#End Region

End Class
