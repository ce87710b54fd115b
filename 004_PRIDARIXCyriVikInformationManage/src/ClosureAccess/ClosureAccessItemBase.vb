' Base class for the items of a closure tree grid: it holds the parent collection, resolves the
' order's data rows for an item, and answers the tree view and filter callbacks. An item must get
' its collection through Init before rows, Index or the display are used; until then Coll is
' Nothing. Each data row getter substitutes a new row from the order's table when no valid row is
' stored. The constructor caches reflection data per concrete type, and GetPropertyValue reads
' through that cache. MatchFilter uses it to set IsHiddenByFilter, and SetVisibility then pushes
' the result down to the child display rows.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports System.Drawing
Imports System.Reflection
Namespace ClosureAccess
    ''' <summary>
    ''' Basisclass for each item of ClosureAccess
    ''' </summary>
    Partial Public MustInherit Class ClosureAccessItemBase
        Implements ITreeViewHandlerItem, IDataGridDynDataSourceHandlerItem
#Region "Properties"
        ''' <summary>
        ''' Parent-Collektion
        ''' </summary>
        Protected Coll As ClosureAccessCollection = Nothing


        Private _installationRow As CyriVik.DataAccessLayer.DsAuftrag.AnlagenKopfRow
        Private _schliessungenRow As CyriVik.DataAccessLayer.DsAuftrag.SchliessungenRow
        Private _eGroupRow As CyriVik.DataAccessLayer.DsAuftrag.EGruppenRow
        Private _eClosureRow As CyriVik.DataAccessLayer.DsAuftrag.ESchliessungenRow
        Private _positionenRow As CyriVik.DataAccessLayer.DsAuftrag.PositionenRow
        ''' <summary>
        ''' Holds the runtime type of the concrete subclass, so the reflection cache and GetTypeName
        ''' work per subclass. Field initializers run before the constructor body, so this is set
        ''' when New reads it.
        ''' </summary>
        Private ReadOnly _type As Type = Me.GetType()
        Public Property IsHiddenByFilter As Boolean
#End Region

#Region "Abstract properties and methods"
        MustOverride ReadOnly Property IsDisabled As Boolean Implements ITreeViewHandlerItem.IsDisabled
        MustOverride ReadOnly Property Id As Guid
        MustOverride Function IsTreeNode(dataPropertyName As String) As Boolean Implements ITreeViewHandlerItem.IsTreeNode
        MustOverride Function IsChildNode(dataPropertyName As String) As Boolean Implements ITreeViewHandlerItem.IsChildNode
        MustOverride Function CanEdit(dataPropertyName As String) As Boolean Implements ITreeViewHandlerItem.CanEdit
        MustOverride Function GetMaxLength(dataPropertyName As String) As Integer Implements ITreeViewHandlerItem.GetMaxLength
        MustOverride Sub Remove() Implements ITreeViewHandlerItem.Remove
        MustOverride Function GetChildren(dataPropertyName As String) As List(Of ITreeViewHandlerItem) Implements ITreeViewHandlerItem.GetChildren
        MustOverride Function GetLastChildIndex() As Integer Implements ITreeViewHandlerItem.GetLastChildIndex
        ''' <summary>
        ''' The mechanical closure this item belongs to (for a closure item, the item itself).
        ''' </summary>
        MustOverride Function GetMClosure() As MClosureItem
#End Region

#Region "Common ClosureAccess Readonly Fields"
        ''' <summary>
        ''' Contains PropertyInfo for all Common ClosureAccess readonly fields
        ''' </summary>
        Private Shared ReadOnly ColumnsValueProperties As New Dictionary(Of Type, Dictionary(Of String, PropertyInfo))
        ''' <summary>
        ''' Synchronization for thread safe initialization
        ''' </summary>
        Private Shared ReadOnly SyncObject As New Object()

        ''' <summary>
        ''' Initialize Common ClosureAccess readonly fields for comparator and display value
        ''' </summary>
        Protected Sub New()
            ' Only the first instance of each concrete type fills the cache; later instances find
            ' the key and skip the reflection work. The key is checked before taking the lock and
            ' is not checked again inside it.
            If Not ColumnsValueProperties.ContainsKey(_type) Then
                SyncLock SyncObject
                    ColumnsValueProperties(_type) = New Dictionary(Of String, PropertyInfo)
                    ' Only these names can be passed to GetPropertyValue; any other name,
                    ' OrderNumber included, makes the dictionary lookup there throw
                    ' KeyNotFoundException. Each name must match a public property of the concrete
                    ' type.
                    AddPropertyInfo("PositionTreeValue")
                    AddPropertyInfo("EGroupTreeValue")
                    AddPropertyInfo("EClosureTreeValue")
                    AddPropertyInfo("SPos")
                    AddPropertyInfo("ClosureNumber")
                    AddPropertyInfo("Marking")
                    AddPropertyInfo("AltMarking")
                    AddPropertyInfo("Description")
                    AddPropertyInfo("Features")
                    AddPropertyInfo("ColorMark")
                    AddPropertyInfo("SpecialMark")
                    AddPropertyInfo("Quantity")
                    AddPropertyInfo("ClosureType")
                    AddPropertyInfo("DeliveryDate")
                    AddPropertyInfo("Org")
                    AddPropertyInfo("Mark")
                    AddPropertyInfo("ComplaintReason")
                End SyncLock
            End If
        End Sub

        Private Sub AddPropertyInfo(propertyName As String)
            ' Type.GetProperty returns Nothing when the type has no such public property, and
            ' GetPropertyValue would then fail on that entry. Assigning through the indexer
            ' overwrites, so a repeated name is harmless.
            ColumnsValueProperties.Item(_type).Item(propertyName) = _type.GetProperty(propertyName)
        End Sub
#End Region

#Region "Datarows"
        ''' <summary>
        ''' Anlage
        ''' </summary>
        Public ReadOnly Property InstallationRow As CyriVik.DataAccessLayer.DsAuftrag.AnlagenKopfRow
            Get
                ' Unlike the other rows, the installation row is fetched once from the order and
                ' kept, with no validity check on later reads.
                If _installationRow Is Nothing Then
                    _installationRow = Coll.Order.Anlage
                End If
                Return _installationRow
            End Get
        End Property

        ''' <summary>
        ''' Schliessung
        ''' </summary>
        Public Property SchliessungenRow As CyriVik.DataAccessLayer.DsAuftrag.SchliessungenRow
            Get
                ' The substituted row is not stored in the field, so every read without a valid
                ' stored row creates another new row. Callers never get Nothing here once Coll is
                ' set.
                If _schliessungenRow Is Nothing OrElse Not _schliessungenRow.IsValid() Then
                    Return Coll.Order.Schliessungen.NewSchliessungenRow
                Else
                    Return _schliessungenRow
                End If
            End Get
            Protected Set(ByVal value As CyriVik.DataAccessLayer.DsAuftrag.SchliessungenRow)
                _schliessungenRow = value
            End Set
        End Property


        ''' <summary>
        ''' EGruppe
        ''' </summary>
        Public Property EGroupRow As CyriVik.DataAccessLayer.DsAuftrag.EGruppenRow
            Get
                ' Same fallback as SchliessungenRow: a missing or invalid stored group row yields
                ' a fresh EGruppen row on every read.
                If _eGroupRow Is Nothing OrElse Not _eGroupRow.IsValid() Then
                    Return Coll.Order.EGruppen.NewEGruppenRow
                Else
                    Return _eGroupRow
                End If
            End Get
            Protected Set(ByVal value As CyriVik.DataAccessLayer.DsAuftrag.EGruppenRow)
                _eGroupRow = value
            End Set
        End Property

        ''' <summary>
        ''' Einzelschliessung
        ''' </summary>
        Public Property EClosureRow As CyriVik.DataAccessLayer.DsAuftrag.ESchliessungenRow
            Get
                ' Same fallback: a fresh ESchliessungen row is returned when no valid
                ' single-closure row is stored.
                If _eClosureRow Is Nothing OrElse Not _eClosureRow.IsValid() Then
                    Return Coll.Order.ESchliessungen.NewESchliessungenRow
                Else
                    Return _eClosureRow
                End If
            End Get
            Protected Set(ByVal value As CyriVik.DataAccessLayer.DsAuftrag.ESchliessungenRow)
                _eClosureRow = value
            End Set
        End Property

        ''' <summary>
        ''' Position
        ''' </summary>
        Public Property PositionRow As CyriVik.DataAccessLayer.DsAuftrag.PositionenRow
            Get
                ' Same fallback: a fresh Positionen row is returned when no valid position row is
                ' stored.
                If _positionenRow Is Nothing OrElse Not _positionenRow.IsValid() Then
                    Return Coll.Order.Positionen.NewPositionenRow
                Else
                    Return _positionenRow
                End If
            End Get
            Protected Set(ByVal value As CyriVik.DataAccessLayer.DsAuftrag.PositionenRow)
                _positionenRow = value
            End Set
        End Property
#End Region

#Region "Infrastructure"
        ReadOnly Property DisplayRow As ITreeViewDisplayRow Implements ITreeViewHandlerItem.DisplayRow
            Get
                ' Nothing when the item has no collection yet or the collection has no tree
                ' control attached.
                Dim currentTreeControl = Me.TreeViewDisplayControl
                If (currentTreeControl IsNot Nothing) Then
                    Return Me.GetDisplayRow(currentTreeControl)
                End If
                Return Nothing
            End Get
        End Property

        ReadOnly Property Collection As ITreeViewHandlerCollection Implements ITreeViewHandlerItem.Collection
            Get
                Return Coll
            End Get
        End Property

        Protected Function GetDisplayRow(treeControl As ITreeViewDisplayControl) As ITreeViewDisplayRow
            ' The display row is found by the item's position in its collection, so Index and the
            ' control's row order must match.
            Return treeControl.GetDisplayRow(Index)
        End Function

        Protected ReadOnly Property InfoManager As InfoManager
            Get
                ' Reads the shared current InfoManager instead of holding a reference of its own.
                Return CyriVik.InformationManager.InfoManager.Current
            End Get
        End Property

        Protected ReadOnly Property TreeViewDisplayControl As ITreeViewDisplayControl
            Get
                If Coll Is Nothing Then
                    Return Nothing
                Else
                    Return Coll.TreeViewDisplayControl
                End If
            End Get
        End Property

        Public Overridable ReadOnly Property GroupId As String
            Get
                ' Goes through the SchliessungenRow getter, so an item without a valid stored
                ' closure row reports the ID of a newly created row.
                Return SchliessungenRow.ID.ToString()
            End Get
        End Property

        Public Overridable ReadOnly Property ParentItem As ClosureAccessItemBase
            Get
                Return Nothing
            End Get
        End Property

#End Region


#Region "ClosureAccess Readonly Fields"

        Public Overridable ReadOnly Property PositionTreeValue As String
            Get
                ' The getter substitutes a new row rather than returning Nothing, so without a
                ' stored row this yields that new row's ID.
                If SchliessungenRow IsNot Nothing Then
                    Return SchliessungenRow.ID.ToString
                End If
                Return Nothing
            End Get
        End Property

        Public Overridable ReadOnly Property EGroupTreeValue As String
            Get
                If SchliessungenRow IsNot Nothing Then
                    Return SchliessungenRow.ID.ToString
                End If
                Return Nothing
            End Get
        End Property

        Public Overridable ReadOnly Property EClosureTreeValue As String
            Get
                ' Checks the stored field through HasEGroupRow instead of the getter, so an item
                ' without a valid group row gives Nothing instead of a new row's ID.
                If Me.HasEGroupRow Then
                    Return Me.EGroupRow.ID.ToString
                End If
                Return Nothing
            End Get
        End Property

        Public Overridable ReadOnly Property SPos As String
            Get
                ' Checks for a database null before reading FullSPos, because typed rows throw
                ' when a null column is read directly.
                If SchliessungenRow Is Nothing OrElse SchliessungenRow.IsFullSPosNull Then
                    Return Nothing
                Else
                    Return SchliessungenRow.FullSPos
                End If
            End Get
        End Property

        Public Overridable Property ClosureNumber As String
            Get
                ' Same null guard as SPos; the setter below discards the value unless a subclass
                ' overrides it.
                If SchliessungenRow Is Nothing OrElse SchliessungenRow.IsSchliessungsNrNull Then
                    Return Nothing
                Else
                    Return SchliessungenRow.SchliessungsNr
                End If

            End Get
            Set(ByVal value As String)

            End Set
        End Property

        ''' <summary>
        ''' This and the following overridable column properties return Nothing and ignore writes in
        ''' the base class; subclasses that show the column override them.
        ''' </summary>
        Public Overridable Property Marking As String

            Get
                Return Nothing
            End Get

            Set(ByVal value As String)

            End Set
        End Property

        Public Overridable Property AltMarking As String
            Get
                Return Nothing
            End Get

            Set(ByVal value As String)

            End Set
        End Property

        ''' <summary>
        ''' Each subclass has to supply its own description; it is also one of the registered filter
        ''' columns.
        ''' </summary>
        MustOverride Property Description As String


        Public Overridable Property Features As String

            Get
                Return Nothing
            End Get

            Set(ByVal value As String)

            End Set
        End Property

        Public Overridable Property ColorMark As String

            Get
                Return Nothing
            End Get

            Set(ByVal value As String)

            End Set
        End Property

        Public Overridable Property SpecialMark As String

            Get
                Return Nothing
            End Get

            Set(ByVal value As String)

            End Set
        End Property

        Public Overridable Property Quantity As String

            Get
                Return Nothing
            End Get

            Set(ByVal value As String)

            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string rather than Nothing, so GetPropertyValue passes an empty string
        ''' to the filter for this column.
        ''' </summary>
        Public Overridable Property ClosureType As String

            Get
                Return String.Empty
            End Get
            Set(value As String)

            End Set
        End Property

        Public Overridable ReadOnly Property DeliveryDate As String
            Get
                Return Nothing
            End Get

        End Property

        Public Overridable ReadOnly Property OrderNumber As String
            Get
                Return Nothing
            End Get

        End Property


        Public Overridable Property Org As String

            Get
                Return Nothing
            End Get

            Set(ByVal value As String)

            End Set
        End Property


        Public Overridable Property Mark As String
            Get
                Return Nothing
            End Get

            Set(ByVal value As String)

            End Set
        End Property

        ''' <summary>
        ''' Nothing converts to 0 for an Integer, so GetPropertyValue turns this default into the
        ''' text "0".
        ''' </summary>
        Public Overridable Property ComplaintReason As Integer

            Get
                Return Nothing
            End Get

            Set(ByVal value As Integer)

            End Set
        End Property


#End Region

#Region "basic logic"
        ''' <summary>
        ''' These checks look at the stored fields, not the row getters, so they tell whether a real
        ''' row is attached rather than a substituted new one.
        ''' </summary>
        Public Function HasSchliessungenRow() As Boolean
            Return _schliessungenRow IsNot Nothing AndAlso _schliessungenRow.IsValid
        End Function

        Public Function HasEGroupRow() As Boolean
            Return _eGroupRow IsNot Nothing AndAlso _eGroupRow.IsValid
        End Function

        Public Function HasEClosureRow() As Boolean
            Return _eClosureRow IsNot Nothing AndAlso _eClosureRow.IsValid
        End Function

        Public Function HasPositionRow() As Boolean
            Return _positionenRow IsNot Nothing AndAlso _positionenRow.IsValid()
        End Function

        Public Overloads Sub Init(ByVal parentCollection As ClosureAccessCollection)
            ' Shortcut for the ordinary case, where the item is not being initialized as part of
            ' an insert.
            Init(parentCollection, False)
        End Sub

        ''' <summary>
        ''' Initialize this ClosureAccessItemBase with its parent collection.
        ''' </summary>
        Public Overridable Overloads Sub Init(ByVal parentCollection As ClosureAccessCollection, ByVal onInsert As Boolean)
            ' The base class only stores the collection; overrides can use onInsert. Row getters,
            ' Index and InsertNewMasterkey dereference Coll and fail if Init was never called.
            Coll = parentCollection
        End Sub


        Overridable ReadOnly Property Index() As Integer Implements ITreeViewHandlerItem.Index
            Get
                ' The position is asked of the collection on each read, so it follows inserts and
                ' removals.
                Return Coll.IndexOf(Me)
            End Get
        End Property

        Overridable ReadOnly Property CanExpand As Boolean Implements ITreeViewHandlerItem.CanExpand
            Get
                Return False
            End Get
        End Property

        Overridable ReadOnly Property CanCollapse As Boolean Implements ITreeViewHandlerItem.CanCollapse
            Get
                Return False
            End Get
        End Property

        Public Overridable Sub RefreshDisplay() Implements ITreeViewHandlerItem.RefreshDisplay
            ' Does nothing while the item has no visible tree control row.
            Dim currentDisplayRow = DisplayRow
            If currentDisplayRow IsNot Nothing Then
                currentDisplayRow.Refresh()
            End If
        End Sub

        Public Overridable Function IsValueValid(dataPropertyName As String, newValue As String) As Boolean Implements ITreeViewHandlerItem.IsValueValid
            Return True
        End Function

        Public Overridable Function GetTypeName() As String Implements ITreeViewHandlerItem.GetTypeName
            Return Me.GetType().FullName
        End Function

        Public Sub MatchFilter(filter As ITreeViewFilter, dataPropertyNames As IEnumerable(Of String)) Implements ITreeViewHandlerItem.MatchFilter
            Dim oldIsHidden = Me.IsHiddenByFilter
            ' With an active filter the item stays visible when at least one of the given columns
            ' matches. With an empty column list nothing matches and the item is hidden. For
            ' example, with columns SPos and Description and a match on SPos, the loop stops at
            ' SPos and the item stays shown.
            If filter.IsActive Then
                Dim hasSearchValueMatch = False
                For Each name In dataPropertyNames
                    ' Each name must be one registered in the constructor, because
                    ' GetPropertyValue looks it up in the per-type cache.
                    hasSearchValueMatch = filter.MatchValue(Me.GetPropertyValue(name))
                    If hasSearchValueMatch Then Exit For
                Next
                Me.IsHiddenByFilter = Not hasSearchValueMatch

            Else
                Me.IsHiddenByFilter = False
            End If

            ' The display rows are only touched when the hidden state actually changed, which
            ' saves walking the child rows on every filter pass.
            If Me.IsHiddenByFilter <> oldIsHidden Then
                Me.SetVisibility(Me)
            End If
        End Sub

        Public Overridable Function GetPropertyValue(dataPropertyName As String) As String
            ' Reads through the cached PropertyInfo for the concrete type, so an overridden
            ' property in a subclass is the one evaluated.
            Dim value = ColumnsValueProperties.Item(_type).Item(dataPropertyName).GetValue(Me, Nothing)
            If value Is Nothing Then
                Return Nothing
            Else
                Return value.ToString()
            End If
        End Function

        ''' <summary>
        ''' Refresh all rows of the child collections
        ''' </summary>
        Protected Overridable Sub RefreshChildren(ParamArray childCollections As IEnumerable(Of ITreeViewHandlerItem)())
            ' Accepts several child lists at once, for example the position and group children of
            ' one closure.
            For Each childCollection In childCollections
                For Each child In childCollection
                    child.RefreshDisplay()
                Next
            Next
        End Sub

        Public Overridable Function GetParent(ByVal dataPropertyName As String) As ITreeViewHandlerItem Implements ITreeViewHandlerItem.GetParent
            Return Nothing
        End Function

        Public Overridable Sub InitDisplayRow(row As ITreeViewDisplayRow) Implements ITreeViewHandlerItem.InitDisplayRow
            ' Resets the background to white and shows or hides the row by the current filter
            ' state, so a freshly created row starts out consistent with MatchFilter.
            row.RowStyle.BackColor = Color.White
            row.Show(CanShowDisplayRow())
        End Sub

        Public Overridable Function GetTreeState(dataPropertyName As String) As TreeState Implements ITreeViewHandlerItem.GetTreeState
            Return TreeState.None
        End Function

        Public Overridable Function CanShowDisplayRow() As Boolean Implements ITreeViewHandlerItem.CanShowDisplayRow
            Return Not IsHiddenByFilter
        End Function

        Public Overridable Function IsParent(dataPropertyName As String) As Boolean Implements ITreeViewHandlerItem.IsParent
            ' An item counts as a parent when any bit of AllChildren is set in its tree state; the
            ' base state None never qualifies.
            Return (GetTreeState(dataPropertyName) And TreeState.AllChildren) <> TreeState.None
        End Function

        Public Sub ToggleChildren(dataPropertyName As String) Implements ITreeViewHandlerItem.ToggleChildren
            ' The state is only changed when it shares bits with AllChildren. Collapsed then
            ' becomes ExpandedAll, and every other such state becomes Collapsed. The base
            ' SetTreeState does nothing, so subclasses must override it for this to have an
            ' effect.
            Dim currentState = GetTreeState(dataPropertyName)
            ' Only expand if absolut no children are shown.  Otherwise toggle the expansion state of all children
            If (currentState And TreeState.AllChildren) <> TreeState.None Then
                If currentState = TreeState.Collapsed Then
                    currentState = TreeState.ExpandedAll
                Else
                    currentState = TreeState.Collapsed
                End If
                SetTreeState(dataPropertyName, currentState)
            End If
        End Sub

        Public Sub Expand(dataPropertyName As String) Implements ITreeViewHandlerItem.Expand
            SetTreeState(dataPropertyName, TreeState.Expanded)
        End Sub

        Public Sub Collapse(dataPropertyName As String) Implements ITreeViewHandlerItem.Collapse
            SetTreeState(dataPropertyName, TreeState.Collapsed)
        End Sub

        ''' <summary>
        ''' Empty in the base class; subclasses with children override it.
        ''' </summary>
        Public Overridable Sub ExpandAll() Implements ITreeViewHandlerItem.ExpandAll

        End Sub

        Public Overridable Sub CollapseAll() Implements ITreeViewHandlerItem.CollapseAll

        End Sub

        ''' <summary>
        ''' Hook that ToggleChildren, Expand and Collapse all go through; the base class keeps no
        ''' tree state.
        ''' </summary>
        Protected Overridable Sub SetTreeState(dataPropertyName As String, newTreeState As TreeState)

        End Sub

        Public Overridable Sub RefreshAll()
            ' Unlike RefreshDisplay, this makes the display row read its values again from the
            ' item rather than only redraw.
            Dim currentDisplayRow = DisplayRow
            If currentDisplayRow IsNot Nothing Then
                currentDisplayRow.ReadValues()
            End If
        End Sub

        ''' <summary>
        ''' The base class offers no dynamic data source for any column.
        ''' </summary>
        Public Overridable Function GetDataSource(dataPropertyName As String) As Object Implements IDataGridDynDataSourceHandlerItem.GetDataSource
            Return Nothing
        End Function

        Public Overridable Function GetAllChildren() As IEnumerable(Of ClosureAccessItemBase)
            ' Returns a new empty list on each call, so callers may modify it without affecting
            ' the item.
            Return New List(Of ClosureAccessItemBase)
        End Function

        Protected Overridable Sub SetVisibility(ParamArray items As ITreeViewHandlerItem())
            Dim treeControl = Me.TreeViewDisplayControl
            If (treeControl IsNot Nothing) Then
                ' Each entry is cast to ClosureAccessItemBase, so only items of this hierarchy may
                ' be passed.
                For Each child As ClosureAccessItemBase In items
                    Dim currentCanShowDisplayRow = child.CanShowDisplayRow()
                    child.GetDisplayRow(treeControl).Show(currentCanShowDisplayRow)
                    ' The walk recurses downward: a closure item shows its positions and groups,
                    ' and each group then shows its single closures. So one call on a closure
                    ' updates its whole subtree.
                    If (TypeOf (child) Is EGroupItem) Then
                        ' The ToArray result is already an ITreeViewHandlerItem array, so the
                        ' TryCast keeps it as the ParamArray argument.
                        SetVisibility(TryCast(child.GetChildren("EClosureTreeValue").ToArray(), ITreeViewHandlerItem()))
                    ElseIf (TypeOf (child) Is MClosureItem) Then
                        SetVisibility(TryCast(child.GetChildren("PositionTreeValue").ToArray(), ITreeViewHandlerItem()))
                        SetVisibility(TryCast(child.GetChildren("EGroupTreeValue").ToArray(), ITreeViewHandlerItem()))
                    End If
                Next child
            End If
        End Sub

        Public Overridable Function IsConnectedTo(row As DataRow) As Boolean
            ' Compares by ID against the stored closure row only; an item without one, or any row
            ' of another table, gives False.
            If _schliessungenRow IsNot Nothing AndAlso TypeOf (row) Is CyriVik.DataAccessLayer.DsAuftrag.SchliessungenRow AndAlso _schliessungenRow.ID = DirectCast(row, CyriVik.DataAccessLayer.DsAuftrag.SchliessungenRow).ID Then
                Return True
            End If
            Return False
        End Function

        Public Sub InsertNewMasterkey(ByVal closureDescription As String, ByVal numberKeys As Integer)
            ' Always targets the owning closure item, so calling this on a child item inserts
            ' under its closure.
            Coll.InsertNewMasterkey(GetMClosure(), closureDescription, numberKeys)
        End Sub

        Public Overridable Function CanInsertNewMasterkey() As Boolean
            ' Only a closure item marked as a group key can take a new master key.
            If Not (TypeOf Me Is MClosureItem) OrElse Not DirectCast(Me, MClosureItem).IsGroupKey Then
                Return False
            End If
            ' For this order type the insert is allowed regardless of the closure row's order
            ' flag.
            If Coll.OrderType = Enums.AuftragsArt.Anlagenklausur Then
                Return True
            End If
            ' The null check comes first because reading a null typed column throws.
            If Not SchliessungenRow.IsAuftragskennzeichenIDNull AndAlso SchliessungenRow.AuftragskennzeichenID = "B" Then
                Return False
            End If
            Return True
        End Function


        Public Overridable Function CanRemove() As Boolean Implements ITreeViewHandlerItem.CanRemove
            ' Removal is allowed exactly when the item is not disabled; subclasses may narrow this
            ' further.
            Return Not IsDisabled
        End Function

        Protected Sub RestrictValue(ByRef value As String, column As DataColumn)
            ' Nothing and empty strings are left as they are. For example, with a column MaxLength
            ' of 5, "ABCDEFG" becomes "ABCDE" through the ByRef parameter.
            If Not String.IsNullOrEmpty(value) Then
                Dim maxLength = GetMaxLengthFromDataColumn(column)
                If maxLength > -1 AndAlso value.Length > maxLength Then
                    value = value.Substring(0, maxLength)
                End If
            End If
        End Sub

        Protected Shared Function GetMaxLengthFromDataColumn(column As DataColumn) As Integer
            ' DataColumn.MaxLength is -1 when no limit is set, and non-string columns also give
            ' -1, so both mean no truncation in RestrictValue.
            Return If(column.DataType Is GetType(String), column.MaxLength, -1)
        End Function

        ''' <summary>
        ''' Empty hook that a parent overrides to react when one of its children has been deleted.
        ''' </summary>
        Public Overridable Sub OnChildItemDeleted(childItem As ClosureAccessItemBase)

        End Sub
#End Region

    End Class
End Namespace
