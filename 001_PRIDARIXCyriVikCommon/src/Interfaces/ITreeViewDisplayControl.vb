' Declares a split between a tree grid that draws rows and a handler collection that holds the
' items behind them. DataBind binds the collection to the display control, and the collection
' keeps a reference back through TreeViewDisplayControl; each handler item knows its index, its
' display row and its collection. Expanding, collapsing, filtering and removing are declared on
' the handlers, while the display control inserts, removes and refreshes row ranges by index.
' TreeState flags tell a plain child from a parent whose children are shown or hidden.
Namespace Interfaces
    Public Interface ITreeViewDisplayControl
        Function GetDisplayRow(ByVal index As Integer) As ITreeViewDisplayRow

        Sub InsertAt(ByVal index As Integer)
        ''' <summary>
        ''' Row ranges are a start index plus a count of rows, the same form that RemoveAt and
        ''' RefreshDisplayRange take.
        ''' </summary>
        Sub InsertAt(ByVal index As Integer, ByVal numberOfItems As Integer)
        Sub RemoveAt(ByVal startIndex As Integer, ByVal numberOfItems As Integer)

        Sub DataBind(ByVal treeViewHandler As ITreeViewHandlerCollection)

        Sub RefreshDisplayRange(ByVal startIndex As Integer, ByVal length As Integer)
        Sub ShowEntry(ByVal treeViewDisplayRow As ITreeViewDisplayRow)

        Sub SetSelection(ByVal ParamArray entries() As ITreeViewDisplayRow)
        Sub EditFirstCell(ByVal entry As ITreeViewDisplayRow)
        Function GetTreeColumnPropertyNames() As String()
        ''' <summary>
        ''' Maps a grid row index back to the handler item behind that row.
        ''' </summary>
        Function GetDataHandler(ByVal rowIndex As Integer) As ITreeViewHandlerItem
    End Interface

    Public Interface ITreeViewDisplayRow
        ReadOnly Property RowStyle() As ITreeViewDisplayStyle
        ReadOnly Property IsVisible() As Boolean
        Sub Show(ByVal show As Boolean)
        Sub Refresh()

        Sub ReadValues()
        Sub Init()
    End Interface

    Public Interface ITreeViewDisplayStyle
        Property BackColor() As Drawing.Color
        Property TextColor() As Drawing.Color
        Function HasBackColor() As Boolean
        Function HasTextColor() As Boolean
    End Interface

    Public Interface ITreeViewFilter
        Inherits IFilter

        Function GetDataPropertyNames() As String()
        Function MatchValue(ByVal propertyValues As String) As Boolean
    End Interface

    Public Interface ITreeViewHandlerCollection
        Inherits IEnumerable(Of ITreeViewHandlerItem), IDisposable

        Property TreeViewDisplayControl() As ITreeViewDisplayControl

        ReadOnly Property Count() As Integer
        Default Property Item(ByVal index As Integer) As ITreeViewHandlerItem

        ReadOnly Property CanExpand() As Boolean
        ReadOnly Property CanCollapse() As Boolean
        ''' <summary>
        ''' Filter is an ITreeViewFilter, so through IFilter it also raises FilterChanged and can be
        ''' reset.
        ''' </summary>
        Property Filter() As ITreeViewFilter
        ReadOnly Property IsFiltered() As Boolean

        Sub ExpandAll()
        Sub CollapseAll()
        Sub Remove(ByVal ParamArray items() As ITreeViewHandlerItem)

        Sub RefreshDisplay()

        ''' <summary>
        ''' Returns the values of one data property that match the search string under the given
        ''' match method, as a list of the type that a key filter's Set…Values methods take.
        ''' </summary>
        Function FindValues(ByVal searchString As String, ByVal dataPropertyName As String, ByVal matchMethod As MatchValueMethod) As List(Of String)

        Sub StartEdit(ByVal id As Guid)
    End Interface

    Public Interface ITreeViewHandlerItem
        ReadOnly Property Index() As Integer
        ReadOnly Property DisplayRow() As ITreeViewDisplayRow
        ReadOnly Property Collection() As ITreeViewHandlerCollection
        ReadOnly Property IsDisabled() As Boolean

        ''' <summary>
        ''' Most item members take a data property name because tree structure, editing and length
        ''' limits are set per column, so an item may be a tree node in one column and not in
        ''' another.
        ''' </summary>
        Function IsTreeNode(ByVal dataPropertyName As String) As Boolean
        Function IsChildNode(ByVal dataPropertyName As String) As Boolean
        Function CanEdit(ByVal dataPropertyName As String) As Boolean
        Function GetMaxLength(ByVal dataPropertyName As String) As Integer
        Function CanRemove() As Boolean
        Sub Remove()
        Function GetChildren(ByVal dataPropertyName As String) As List(Of ITreeViewHandlerItem)
        Function GetParent(ByVal dataPropertyName As String) As ITreeViewHandlerItem

        Sub InitDisplayRow(ByVal row As ITreeViewDisplayRow)
        Function GetTreeState(ByVal dataPropertyName As String) As TreeState
        Function CanShowDisplayRow() As Boolean
        Function IsParent(ByVal dataPropertyName As String) As Boolean
        Sub ToggleChildren(ByVal dataPropertyName As String)
        ReadOnly Property CanExpand() As Boolean
        ReadOnly Property CanCollapse() As Boolean
        Sub Expand(ByVal dataPropertyName As String)
        Sub Collapse(ByVal dataPropertyName As String)
        Sub ExpandAll()
        Sub CollapseAll()
        Function GetLastChildIndex() As Integer

        Sub RefreshDisplay()
        Function IsValueValid(ByVal dataPropertyName As String, ByVal newValue As String) As Boolean

        Function GetTypeName() As String
        Sub MatchFilter(ByVal filter As ITreeViewFilter, ByVal dataPropertyNames As IEnumerable(Of String))
    End Interface

#Region " Enums "

    <Flags()> _
    Public Enum TreeState
        None = 0
        Child = 1
        Open = 2
        ''' <summary>
        ''' Closed is 6, which is bit 2 plus bit 4, so a test with And 2 is true for an open and a
        ''' closed parent alike. A test with And 6 gives 2 when the children are shown, 6 when they
        ''' are hidden, and 0 for a plain Child (1). Because several names share 2 and 6, ToString
        ''' may show any of them.
        ''' </summary>
        Closed = 6
        IsTree = 2
        TreeState = 6
        Parent = 2
        ' The names the tree handlers and the tree grid use: a parent (2) shows its children
        ' (Expanded, VisibleChilds) or, with bit 4, hides them (Collapsed, InvisibleChilds); the
        ' mask of both bits tells the two apart and marks a parent.
        Undefined = 0
        Expanded = 2
        ExpandedAll = 2
        TopDown = 2
        VisibleChilds = 2
        Collapsed = 6
        InvisibleChilds = 6
        ChildVisibilMask = 6
        AllChildren = 6
    End Enum

#End Region

End Namespace
