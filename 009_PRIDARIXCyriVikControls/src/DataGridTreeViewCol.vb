' Shows DataGridView rows as a tree with an image column and cell: a parent cell owns the
' contiguous run of rows starting at its first child, and expanding or collapsing it hides or
' shows those rows. Columns chain through ParentTreeColumn, which also gives the parent column its
' child column index, so a nested tree in a child column keeps its collapsed rows hidden when an
' outer node expands. Each cell gets its state and node link through Init. A node must be
' initialized before its children, because Init clears the first-child link that each child's
' SetChild call fills. A style class reports color changes to a delegate through a notification
' record.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common.Interfaces

''' <summary>
''' Kind of Column with TreeViewStyle (Parent/-Children) with expanded containing rows
''' </summary>
Public Class DataGridTreeViewColumn
  Inherits DataGridViewImageColumn

#Region "members"
  ''' <summary>
  ''' Parent column in the tree chain; it and _parentTreeColumnIndex are set only through
  ''' ParentTreeColumn.
  ''' </summary>
  Private _parentTreeColumn As DataGridTreeViewColumn = Nothing
  ''' <summary>
  ''' Index of the column that named this one as its parent, written by that column's
  ''' ParentTreeColumn setter; -1 when none. Cells copy it in Init.
  ''' </summary>
  Private _childTreeColumnIndex As Integer = -1
  Private _parentTreeColumnIndex As Integer = -1
  Private _childCellBackColor As Color
  ''' <summary>
  ''' Separates an assigned color from the default; assigning even Color.Empty counts as set.
  ''' </summary>
  Private _childCellBackColorSet As Boolean = False
  Private _allowTreeCascade As Boolean = True
  ''' <summary>
  ''' Only stored and returned here; the actual column link comes from ParentTreeColumn.
  ''' </summary>
  Private _parentTreeColumnName As String
#End Region


#Region "constructor"
  Public Sub New()
    ' Every cell made for this column is a tree cell, which the casts in CollapseAll, ExpandAll
    ' and the cell's Column property rely on.
    CellTemplate = New DataGridTreeViewCell
    ' A single space keeps the header blank; Name also clears a header equal to the new name.
    HeaderText = " "
  End Sub
#End Region

#Region "properties"
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValuesAreIcons() As Boolean
    Get
      Return False
    End Get

  End Property

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ChildCellBackColor() As Color
    Get
      Return _childCellBackColor
    End Get
    Set(ByVal value As Color)
      _childCellBackColor = value
      ' From here on HasChildBackColor is True, so GetFormattedValue and Init apply the color to
      ' child cells.
      _childCellBackColorSet = True
    End Set
  End Property

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property HasChildBackColor() As Boolean
    Get
      Return _childCellBackColorSet
    End Get
  End Property

  <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Category("Behavior"), DefaultValue(True), Localizable(False)> _
    Public Property AllowTreeCascade() As Boolean
    Get
      Return _allowTreeCascade
    End Get
    Set(ByVal value As Boolean)
      _allowTreeCascade = value
    End Set
  End Property

  <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
<Category("Behavior"), DefaultValue(""), Localizable(False)> _
  Public Property ParentTreeColumnName() As String
    Get
      Return _parentTreeColumnName
    End Get
    Set(ByVal value As String)
      _parentTreeColumnName = value
    End Set
  End Property


  Public Property ParentTreeColumn() As DataGridTreeViewColumn
    Get
      Return _parentTreeColumn
    End Get
    Set(ByVal value As DataGridTreeViewColumn)
      _parentTreeColumn = value
      ' Reset first, so assigning Nothing leaves the index at -1 and HasRowParentTreeNodeCell
      ' stops climbing.
      _parentTreeColumnIndex = -1

      If Not value Is Nothing Then
        ' Both indexes are captured at assignment time; a column not yet in a grid has Index -1,
        ' and later reordering is not followed.
        _parentTreeColumnIndex = value.Index
        value._childTreeColumnIndex = Index
      End If
    End Set
  End Property

  Public ReadOnly Property ParentTreeColumnIndex() As Integer
    Get
      Return _parentTreeColumnIndex
    End Get
  End Property

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ChildTreeColumnIndex() As Integer
    Get
      Return _childTreeColumnIndex
    End Get
  End Property
#End Region

  Public Sub CollapseAll()
    ' Needs the column to be in a grid; rows whose cell here is not a parent are skipped, and
    ' every Expand or Collapse refreshes the whole grid.
    For Each row As DataGridViewRow In DataGridView.Rows
      Dim cell As DataGridTreeViewCell = DirectCast(row.Cells(Index), DataGridTreeViewCell)
      If ((cell.IsParent = True)) Then cell.Collapse()
    Next row
  End Sub

  Public Sub ExpandAll()
    For Each row As DataGridViewRow In DataGridView.Rows
      Dim cell As DataGridTreeViewCell = DirectCast(row.Cells(Index), DataGridTreeViewCell)
      If ((cell.IsParent = True)) Then cell.Expand()
    Next row
  End Sub

  ''' <summary>
  ''' Climbs the parent chain, checking only ancestor columns, never this column's own cell: with C
  ''' under B under A, it checks the row's B cell, then its A cell, and returns False once A has no
  ''' parent.
  ''' </summary>
  Public Function HasRowParentTreeNodeCell(ByVal row As DataGridViewRow) As Boolean
    If (_parentTreeColumnIndex < 0) Then
      Return False
    ElseIf (DirectCast(row.Cells(_parentTreeColumnIndex), DataGridTreeViewCell).IsParent = True) Then
      Return True
    End If

    ' Reached only when a parent index is set, which the setter sets together with
    ' _parentTreeColumn.
    Return _parentTreeColumn.HasRowParentTreeNodeCell(row)
  End Function

#Region "New"
  ''' <summary>
  ''' Shadows rather than Overrides, so only calls through a DataGridTreeViewColumn reference clear
  ''' the header; setting Name to "Level1" while HeaderText is "Level1" leaves the header empty.
  ''' </summary>
  Public Shadows Property Name() As String
    Get
      Return MyBase.Name
    End Get
    Set(value As String)
      MyBase.Name = value
      If Me.HeaderText = value Then
        Me.HeaderText = String.Empty
      End If
    End Set
  End Property
#End Region 'Name
End Class


''' <summary>
''' Kind of Cell with TreeStyle. Only the master has the tree-icon.
''' </summary>
Public Class DataGridTreeViewCell
  Inherits DataGridViewImageCell

#Region "members"
  ''' <summary>
  ''' Flags for Parent, Child and the child-visibility bits under ChildVisibilMask; set by Init and
  ''' changed by SetChild and ShowChildren.
  ''' </summary>
  Private _treeState As TreeState
  Private _readTree As Boolean = True
  ''' <summary>
  ''' The node cell in the same column that this child belongs to; Nothing for cells with no node.
  ''' </summary>
  Private _treeNodeCell As DataGridTreeViewCell
  ''' <summary>
  ''' Copied from the column in Init, so GetDependentRowVisibility can read the same row's cell in
  ''' the child column.
  ''' </summary>
  Private _childTreeColIdx As Integer = -1
  ''' <summary>
  ''' First cell registered through SetChild; ShowChildren starts scanning at its row.
  ''' </summary>
  Private _firstChildCell As DataGridTreeViewCell = Nothing
  ''' <summary>
  ''' Shared images returned as formatted values, so every node cell shows the same instances.
  ''' </summary>
  Private Shared ReadOnly PlusImg As Image = My.Resources.plus
  Private Shared ReadOnly MinusImg As Image = My.Resources.minus_horizontal
#End Region


#Region "Properties"

  ''' <summary>
  ''' Every row must be a DataGridTreeViewRow, or the cast fails.
  ''' </summary>
  Private ReadOnly Property DataHandler(ByVal rowIdx As Integer) As ITreeViewHandlerItem
    Get
      Dim row = CType(Me.DataGridView.Rows(rowIdx), DataGridTreeViewRow)
      Return row.DataHandler
    End Get
  End Property

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValueIsIcon() As Boolean
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property IsParent() As Boolean
    Get
      Return ((_treeState And TreeState.Parent) <> 0)
    End Get
  End Property

  Public ReadOnly Property IsChild() As Boolean
    Get
      Return ((_treeState And TreeState.Child) <> 0)
    End Get
  End Property

  ''' <summary>
  ''' A child reports its node's state, so all rows of one branch agree; a parent counts as expanded
  ''' only when its state equals VisibleChilds exactly.
  ''' </summary>
  Public ReadOnly Property IsExpanded() As Boolean
    Get
      If IsChild Then
        Return _treeNodeCell.IsExpanded
      End If
      Return (_treeState = TreeState.VisibleChilds)
    End Get
  End Property

  Private ReadOnly Property Column() As DataGridTreeViewColumn
    Get
      Return CType(DataGridView.Columns(Me.ColumnIndex), DataGridTreeViewColumn)
    End Get
  End Property

#End Region

#Region "methods"

  'Icons
  Protected Overrides Function GetFormattedValue( _
    ByVal val As Object, _
                       ByVal rowIdx As Integer, _
                       ByRef cellStyle As DataGridViewCellStyle, _
                       ByVal valueTypeConverter As TypeConverter, _
                       ByVal formattedValueTypeConverter As TypeConverter, _
                       ByVal context As DataGridViewDataErrorContexts) As Object

    ' Only display formatting is handled; other contexts, and rows that are neither node nor
    ' child, give Nothing, which Paint turns into an empty image area.
    If ((context And DataGridViewDataErrorContexts.Display) <> 0) Then
      Dim col As DataGridTreeViewColumn = CType(DataGridView.Columns(Me.ColumnIndex), DataGridTreeViewColumn)
      Dim dataPropertyName As String = col.DataPropertyName
      Dim dataItem As ITreeViewHandlerItem = Me.DataHandler(rowIdx)

      ' The image comes from the data handler's state for this property, not from this cell's
      ' _treeState: InvisibleChilds gives plus, any other node state minus.
      If dataItem.IsTreeNode(dataPropertyName) Then
        If (dataItem.GetTreeState(dataPropertyName) = TreeState.InvisibleChilds) Then
          Return DataGridTreeViewCell.PlusImg
        Else
          Return DataGridTreeViewCell.MinusImg
        End If

      ElseIf dataItem.IsChildNode(dataPropertyName) Then
        If col.HasChildBackColor Then
          ' cellStyle is ByRef, so the child color goes into the style used to paint this cell.
          cellStyle.BackColor = col.ChildCellBackColor
        End If
      End If
    End If

    Return Nothing
  End Function

  ''' <summary>
  ''' A cell without a tree image paints no image: .NET draws nothing there, Mono would draw its
  ''' error image.
  ''' </summary>
  Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer,
                                ByVal elementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String,
                                ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
    If formattedValue Is Nothing Then paintParts = paintParts And Not DataGridViewPaintParts.ContentForeground
    MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
  End Sub

  Public Sub ToggleChildren()
    ' Expands when every bit of ChildVisibilMask is set in the state, otherwise collapses.
    ShowChildren((_treeState And TreeState.ChildVisibilMask) = TreeState.ChildVisibilMask)
  End Sub

  Public Sub Expand()
    ShowChildren(True)
  End Sub

  Public Sub Collapse()
    ShowChildren(False)
  End Sub

  Public ReadOnly Property TreeNodecell() As DataGridTreeViewCell
    Get
      Return _treeNodeCell
    End Get
  End Property

  Public ReadOnly Property TreeNodeIndex() As Integer
    Get
      If _treeNodeCell Is Nothing Then
        Return -1
      End If
      Return _treeNodeCell.RowIndex
    End Get
  End Property

  Private Sub ShowChildren(ByVal show As Boolean)
    'check Parent and existence of children
    If (_treeState And TreeState.Parent) = 0 OrElse _firstChildCell Is Nothing Then
      Exit Sub
    End If

    Dim newState As TreeState = CType(IIf(show = True, TreeState.VisibleChilds, TreeState.InvisibleChilds), TreeState)
    ' Repeating Expand or Collapse is a no-op, so ExpandAll does not rescan open branches.
    If _treeState = newState Then
      Exit Sub
    End If

    Dim firstChildRow As Integer = _firstChildCell.RowIndex

    'Alle Childs zur Node ermitteln und anzeigen
    For childRow As Integer = firstChildRow To DataGridView.Rows.Count - 1
      ' The scan stops at the first row whose cell names another node, so a node's children must
      ' be consecutive rows after its first child.
      If (DirectCast(DataGridView.Rows(childRow).Cells(Me.ColumnIndex), DataGridTreeViewCell).TreeNodeIndex <> Me.RowIndex) Then
        Exit For
      End If
      Dim makeVisible As Boolean = show
      If show = True Then
        ' Expanding does not force rows visible; a row stays hidden if a nested node in a child
        ' column is collapsed.
        makeVisible = GetDependentRowVisibility(childRow)
      End If
      If (makeVisible = False AndAlso DataGridView.Rows(childRow).Selected = True) Then       'Workaround to avoid DataGridView error: "Active Cell never Invisible ..."
        ' If the row being hidden holds the current cell, the current cell moves to the first
        ' visible cell of another selected row, or to Nothing when this is the only selected row.
        ' Changing CurrentCell can drop the selection, so the saved rows are selected again
        ' afterwards.
        If (Not DataGridView.CurrentCell Is Nothing AndAlso DataGridView.CurrentCell.RowIndex = childRow) Then
          Dim selectedRowIndices As New List(Of Integer)
          For Each dgvr As DataGridViewRow In DataGridView.SelectedRows
            selectedRowIndices.Add(dgvr.Index)
          Next
          Dim cell As DataGridViewCell = Nothing
          If DataGridView.SelectedRows.Count > 1 Then
            Dim selectCell As DataGridViewRow = CType(IIf(DataGridView.SelectedRows(0).Index = childRow, DataGridView.SelectedRows(1), DataGridView.SelectedRows(0)), DataGridViewRow)
            For Each childCell As DataGridViewCell In selectCell.Cells
              If childCell.Visible = True Then
                cell = childCell
                Exit For
              End If
            Next
          End If
          DataGridView.CurrentCell = cell
          For Each rIdx As Integer In selectedRowIndices
            DataGridView.Rows(rIdx).Selected = True
          Next
        End If
        ' The row is deselected before it is hidden.
        DataGridView.Rows(childRow).Selected = False
      End If
      DataGridView.Rows(childRow).Visible = makeVisible
    Next

    'zum Schluss wirklichen Status setzen
    _treeState = newState

    ' Repaints everything, so plus and minus images follow the new state.
    DataGridView.Refresh()
  End Sub


  ''' <summary>
  ''' Expanding a node in column A: if row r's cell in child column B is a child of a collapsed B
  ''' node, the result is False and the row stays hidden. If that B node is open, the same test
  ''' repeats with B's child column C. A row with no child column, or with no child cell there, is
  ''' visible.
  ''' </summary>
  Private Function GetDependentRowVisibility(ByVal rowIdx As Integer) As Boolean
    Dim childCell As DataGridTreeViewCell = GetChildTreeCell(rowIdx)

    If childCell Is Nothing OrElse childCell.IsChild = False Then
      Return True
    End If

    If childCell.GetTreeVisibility = False Then
      Return False
    End If
    Return childCell.GetDependentRowVisibility(rowIdx)
  End Function

  Private Function GetChildTreeCell(ByVal rowIdx As Integer) As DataGridTreeViewCell
    If _childTreeColIdx = -1 Then
      Return Nothing
    End If
    Return CType(DataGridView.Rows(rowIdx).Cells(_childTreeColIdx), DataGridTreeViewCell)
  End Function

  Private Function GetTreeVisibility() As Boolean
    Dim state As TreeState = _treeState
    If IsChild Then
      state = _treeNodeCell._treeState
    End If
    ' Only the visibility bits are compared, so a Parent flag in the state does not affect the
    ' result.
    Return ((state And TreeState.ChildVisibilMask) = TreeState.VisibleChilds)
  End Function

  ''' <summary>
  ''' Resets every tree link, so rerunning Init on all rows rebuilds the tree. This cell's own
  ''' first-child link is cleared here, so its children must be initialized after it.
  ''' </summary>
  Public Sub Init(ByVal newState As TreeState, ByVal dgTreeNodeCell As DataGridTreeViewCell)
    _treeState = newState
    _treeNodeCell = dgTreeNodeCell
    Dim col As DataGridTreeViewColumn = Column
    _childTreeColIdx = col.ChildTreeColumnIndex
    Style.BackColor = Color.Empty
    _firstChildCell = Nothing

    ' This tests equality, not a flag, so a cell whose state carries other bits besides Child
    ' keeps Color.Empty.
    If _treeState = TreeState.Child AndAlso col.HasChildBackColor Then
      Style.BackColor = col.ChildCellBackColor
    End If
    If dgTreeNodeCell IsNot Nothing Then
      dgTreeNodeCell.SetChild(Me)
    End If
  End Sub

  Private Sub SetChild(ByVal childCell As DataGridTreeViewCell)
    ' Only the first child registers; ShowChildren finds the rest by scanning the rows below it.
    If _firstChildCell Is Nothing Then
      _firstChildCell = childCell
      ' A parent initialized without visibility bits takes them from its first child: a hidden
      ' child gives InvisibleChilds. The row must implement ITreeViewDisplayRow for the refresh.
      If (_treeState And TreeState.ChildVisibilMask) = 0 Then
        'set _treeState for parents
        If childCell.Visible = True Then
          _treeState = TreeState.VisibleChilds
        Else
          _treeState = TreeState.InvisibleChilds
        End If
        CType(DataGridView.Rows(RowIndex), ITreeViewDisplayRow).Refresh()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Copies tree state only, not Style; the node and first-child references point to the same cells
  ''' as the source.
  ''' </summary>
  Public Sub CopyFrom(ByVal cell As DataGridTreeViewCell)
    _treeState = cell._treeState
    _readTree = cell._readTree
    _treeNodeCell = cell._treeNodeCell
    _childTreeColIdx = cell._childTreeColIdx
    _firstChildCell = cell._firstChildCell
  End Sub

#End Region
End Class

''' <summary>
''' The constructor leaves StyleId unset; Notify fills it in before delivery.
''' </summary>
Public Structure DisplayStyleChanedNotification
  Public StyleId As String
  Public PropertyName As String
  Public OldValue As Object
  Public NewValue As Object
  Public Sub New(ByVal propertyName As String, ByVal oldValue As Object, ByVal newValue As Object)
    Me.PropertyName = propertyName
    Me.OldValue = oldValue
    Me.NewValue = newValue
  End Sub
End Structure

Public Class DataGridTreeViewStyle
  Implements ITreeViewDisplayStyle

#Region "members"
  Private _backColor As Color = Color.Empty
  ''' <summary>
  ''' May be Nothing, in which case Notify sends nothing.
  ''' </summary>
  Private ReadOnly _changedNotificationAbonent As DisplayStyleChanedDelegate
  Private ReadOnly _id As String
  Private _textColor As Color = Color.Empty
#End Region

#Region "construction"
  Public ReadOnly Property StyleID() As String
    Get
      Return _id
    End Get
  End Property

  Public Sub New(ByVal id As String, ByVal notificationDelegate As DisplayStyleChanedDelegate)
    _id = id
    _changedNotificationAbonent = notificationDelegate
  End Sub
#End Region

#Region "properties"
  Public Property BackColor() As Color Implements ITreeViewDisplayStyle.BackColor
    Get
      Return _backColor
    End Get
    Set(ByVal value As Color)
      ' Notifies only on a real change; the old value is captured before assignment, so the
      ' notification carries both values.
      If _backColor <> value Then
        Dim nfi As New DisplayStyleChanedNotification(NameOf(BackColor), _backColor, value)
        _backColor = value
        Notify(nfi)
      End If
    End Set
  End Property

  Public Property TextColor() As Color Implements ITreeViewDisplayStyle.TextColor
    Get
      Return _textColor
    End Get
    Set(ByVal value As Color)
      If _textColor <> value Then
        Dim nfi As New DisplayStyleChanedNotification(NameOf(TextColor), _textColor, value)
        _textColor = value
        Notify(nfi)
      End If
    End Set
  End Property
#End Region

#Region "methods"
  Public Function HasBackColor() As Boolean Implements ITreeViewDisplayStyle.HasBackColor
    ' Uses Color equality, so only Color.Empty itself counts as unset; a transparent color from
    ' Color.FromArgb still counts as set.
    Return _backColor <> Color.Empty
  End Function

  Public Function HasTextColor() As Boolean Implements ITreeViewDisplayStyle.HasTextColor
    Return _textColor <> Color.Empty
  End Function

  Private Sub Notify(ByVal notificationInfo As DisplayStyleChanedNotification)
    If _changedNotificationAbonent Is Nothing = False Then
      ' notificationInfo is a ByVal structure, so the id is set on the copy handed to the
      ' delegate.
      notificationInfo.StyleId = _id
      _changedNotificationAbonent(notificationInfo)
    End If
  End Sub
#End Region

End Class
