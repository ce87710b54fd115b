' EGroupItem shows one EGruppenRow in the closure-access tree, between its MClosureItem parent and
' its EClosureItem children. Init rebuilds the children from the group's ESchliessungen rows.
' Depending on ShowElectronicLayer, each child is either registered with the collection or only
' initialised. The single tree state for the "EClosureTreeValue" column decides, through
' SetVisibility and the children's CanShowDisplayRow, whether the closure layer is visible. Add
' methods create rows, insert the new items into the collection right after the group's last
' descendant, expand the layer, and refresh both the group and its parent. Deletion goes through
' the order manager and is followed by the same refresh.
Imports System.Drawing
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag

Namespace ClosureAccess
    Public Class EGroupItem
        Inherits ClosureAccessItemBase

        ''' <summary>
        ''' Only the references are stored here; Coll and the children are set up later by Init.
        ''' </summary>
        Public Sub New(parent As MClosureItem, dataRow As EGruppenRow)
            Me._parentMClosureItem = parent
            Me.EGroupRow = dataRow
            Me.SchliessungenRow = dataRow.SchliessungenRow
        End Sub
        ''' <summary>
        ''' For existing groups (onInsert False) the children are rebuilt from data. The list is
        ''' cleared first, so calling Init again does not duplicate items. A group that ends up with
        ''' children starts Collapsed, while an inserted group keeps its current state.
        ''' </summary>
        Public Overrides Sub Init(closureCollection As ClosureAccessCollection, onInsert As Boolean)
            MyBase.Init(closureCollection, onInsert)
            If Not onInsert Then
                'init item for existing objects with the corresponding layer
                Dim childKeys As ESchliessungenRow() = EGroupRow.GetESchliessungenRows()
                _eClosures.Clear()
                If childKeys.Length > 0 Then
                    For Each e In childKeys
                        Dim c As New EClosureItem(Me, e)
                        If Coll.ShowElectronicLayer Then
                            'add new items to the closure collection
                            Coll.AddItem(c)
                        Else
                            'run init for children below
                            c.Init(Coll, onInsert)
                        End If
                        _eClosures.Add(c)
                    Next
                End If
                If _eClosures.Count > 0 Then
                    'collapse if there are children to collapse
                    _eClosureTreeState = TreeState.Collapsed
                End If
            End If
        End Sub
#Region "TreeViewHandlerItem properties"
#Region "override Interface IHasValues"
        Public Overrides ReadOnly Property ParentItem As ClosureAccessItemBase
            Get
                Return _parentMClosureItem
            End Get
        End Property
        Public Overrides ReadOnly Property Id As Guid
            Get
                Return EGroupRow.ID
            End Get
        End Property
        Public Overrides Property Description As String
            Get
                Return If(Not EGroupRow.IsBezeichnungNull, EGroupRow.Bezeichnung, Nothing)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then
                    EGroupRow.SetBezeichnungNull()
                Else
                    RestrictValue(value, EGroupRow.Table.BezeichnungColumn)
                    EGroupRow.Bezeichnung = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Nothing for an empty group; otherwise the sum of the children's QuantityValue. For
        ''' example, three children of which two have position rows show "2".
        ''' </summary>
        Public Overrides Property Quantity As String
            Get
                Return If(EClosureCount = 0, Nothing, GetEClosuresSum().ToString)
            End Get
            Set(value As String)

            End Set
        End Property
        ''' <summary>
        ''' When bit 16 of ClosureType is not set, this returns String.Empty, whereas EClosureItem
        ''' returns Nothing. Assigned values are ignored.
        ''' </summary>
        Public Overrides Property Org As String
            Get
                If (Coll.ClosureType And 16) = 16 Then
                    Return EGroupRow.PositionNr.ToString
                End If
                Return String.Empty
            End Get
            Set(value As String)

            End Set
        End Property
        Public ReadOnly Property EClosureCount As Integer
            Get
                Return _eClosures.Count
            End Get
        End Property
        ''' <summary>
        ''' Only children with a position row contribute 1 to the sum.
        ''' </summary>
        Public Function GetEClosuresSum() As Integer
            If EClosureCount = 0 Then Return 0
            Dim sum As Integer = 0
            For Each item As EClosureItem In _eClosures
                sum += item.QuantityValue
            Next
            Return sum
        End Function
        ''' <summary>
        ''' Expand and collapse are offered only while the electronic layer is shown and children
        ''' exist, and each only from the opposite state.
        ''' </summary>
        Public Overrides ReadOnly Property CanExpand As Boolean
            Get
                Return Coll.ShowElectronicLayer AndAlso Me._eClosures.Count > 0 AndAlso Me._eClosureTreeState = TreeState.Collapsed
            End Get
        End Property
        Public Overrides ReadOnly Property CanCollapse As Boolean
            Get
                Return Coll.ShowElectronicLayer AndAlso Me._eClosures.Count > 0 AndAlso Me._eClosureTreeState = TreeState.Expanded
            End Get
        End Property
        ''' <summary>
        ''' The group is disabled as soon as any child is disabled; an empty group is never
        ''' disabled.
        ''' </summary>
        Public Overrides ReadOnly Property IsDisabled As Boolean
            Get
                For Each eClosure In _eClosures
                    If eClosure.IsDisabled Then Return True
                Next
                Return False
            End Get
        End Property
        Public Overrides Function IsTreeNode(dataPropertyName As String) As Boolean
            Return dataPropertyName = "EClosureTreeValue" AndAlso _eClosures.Count > 0
        End Function
        Public Overrides Function IsChildNode(dataPropertyName As String) As Boolean
            Return dataPropertyName = "EGroupTreeValue"
        End Function
        ''' <summary>
        ''' Editing requires an enabled group whose AuftragsKennzeichenID is "U" or "N", and even
        ''' then only Description can change.
        ''' </summary>
        Public Overrides Function CanEdit(dataPropertyName As String) As Boolean
            If IsDisabled Then
                Return False
            End If
            If Not {"U", "N"}.Contains(EGroupRow.AuftragsKennzeichenID) Then Return False
            Select Case dataPropertyName
                Case "Description"
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public Overrides Function GetMaxLength(dataPropertyName As String) As Integer
            Select Case dataPropertyName
                Case "Description"
                    Return GetMaxLengthFromDataColumn(EGroupRow.Table.BezeichnungColumn)
                Case Else
                    Return -1
            End Select
        End Function
        Public Overrides Function GetChildren(dataPropertyName As String) As List(Of ITreeViewHandlerItem)
            Select Case dataPropertyName
                Case "EClosureTreeValue"
                    Return _eClosures
                Case Else
                    Return Nothing
            End Select
        End Function
        Public Overrides Function GetParent(dataPropertyName As String) As ITreeViewHandlerItem
            Select Case dataPropertyName
                Case "EGroupTreeValue"
                    Return _parentMClosureItem
                Case Else
                    Return Nothing
            End Select
        End Function
        ''' <summary>
        ''' Nothing happens if there are no children or the layer is already Expanded. When the
        ''' layer is hidden, the state only moves to Collapsed, and visibility is recomputed either
        ''' way.
        ''' </summary>
        Public Overrides Sub ExpandAll()
            If _eClosures.Count > 0 AndAlso Me._eClosureTreeState <> TreeState.Expanded Then
                If Coll.ShowElectronicLayer Then
                    Me._eClosureTreeState = TreeState.Expanded
                Else
                    'switch to next state
                    Me._eClosureTreeState = TreeState.Collapsed
                End If
                SetVisibility(_eClosures.ToArray)
            End If
        End Sub
        ''' <summary>
        ''' The state is always set to Collapsed, but visibility is recomputed only when the layer
        ''' is shown.
        ''' </summary>
        Public Overrides Sub CollapseAll()
            If _eClosures.Count > 0 AndAlso Me._eClosureTreeState <> TreeState.Collapsed Then
                Me._eClosureTreeState = TreeState.Collapsed
                If Coll.ShowElectronicLayer Then
                    SetVisibility(_eClosures.ToArray)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Gives the index of the last child, or the group's own index when it has no children. The
        ''' add methods use it as the insertion point, so new children land after the existing ones.
        ''' </summary>
        Public Overrides Function GetLastChildIndex() As Integer
            Dim count = _eClosures.Count
            If count = 0 Then Return Me.Index
            Return _eClosures(count - 1).GetLastChildIndex()
        End Function
        Public Overrides Function GetMClosure() As MClosureItem
            Return _parentMClosureItem
        End Function
        Public Overrides Sub InitDisplayRow(ByVal row As ITreeViewDisplayRow)
            MyBase.InitDisplayRow(row)
            ' Groups get a light green background and darker gray disabled text than closures.
            row.RowStyle.BackColor = Color.FromArgb(210, 220, 210)
            If IsDisabled Then
                row.RowStyle.TextColor = Color.FromArgb(96, 96, 96)
            End If
        End Sub
        Public Overrides Function GetTreeState(dataPropertyName As String) As TreeState
            Select Case dataPropertyName
                Case "EClosureTreeValue"
                    Return Me._eClosureTreeState
                Case Else
                    Return MyBase.GetTreeState(dataPropertyName)
            End Select
        End Function
        ''' <summary>
        ''' Only the closure column with an actual change of state is handled; visibility is
        ''' recomputed only in that case.
        ''' </summary>
        Protected Overrides Sub SetTreeState(dataPropertyName As String, newTreeState As TreeState)
            If dataPropertyName = "EClosureTreeValue" AndAlso Me._eClosureTreeState <> newTreeState Then
                Me._eClosureTreeState = newTreeState
                SetVisibility(_eClosures.ToArray)
            End If
        End Sub
        ''' <summary>
        ''' Mirrors EClosureItem's rule one level up: the parent's "EGroupTreeValue" column must be
        ''' Expanded unless the parent is hidden by a filter.
        ''' </summary>
        Public Overrides Function CanShowDisplayRow() As Boolean
            If _parentMClosureItem.IsHiddenByFilter Then Return MyBase.CanShowDisplayRow()
            Return _parentMClosureItem.GetTreeState("EGroupTreeValue") = TreeState.Expanded AndAlso MyBase.CanShowDisplayRow
        End Function
#End Region

#End Region
#Region "Public Methods and Properties"
        Public Sub AddEClosure()
            ' The insertion index is read before AddEClosureInternal puts the new item into
            ' _eClosures; otherwise GetLastChildIndex would ask the new, unplaced item for its
            ' index. Unlike the other overloads, this one neither expands nor refreshes.
            Dim insertAfterIndex = GetLastChildIndex()
            Coll.InsertAfter(insertAfterIndex, AddEClosureInternal)
        End Sub

        Public Function AddEClosure(newClosure As ESchliessungenRow) As EClosureItem
            ' The index is captured before the item is added, for the same reason as above.
            Dim insertAfterIndex = GetLastChildIndex()
            Dim eClosure = AddEClosureInternal(newClosure)
            Coll.InsertAfter(insertAfterIndex, eClosure)
            'set layer visible if it is collapsed
            _eClosureTreeState = TreeState.Expanded
            'change visibility of the eClosure layer
            SetVisibility(_eClosures.ToArray)
            'init display and refresh with parent
            RefreshAllWithParent()
            Return eClosure
        End Function

        ''' <summary>
        ''' Creates numberOfItems new keys and inserts them together after the current last child.
        ''' If numberOfItems is 0 or less, no key is created, but the layer is still expanded and
        ''' refreshed.
        ''' </summary>
        Public Function AddEClosures(numberOfItems As Long) As List(Of EClosureItem)
            Dim insertAfterIndex = GetLastChildIndex()
            Dim eClosures As New List(Of EClosureItem)
            Dim lastE = EGroupRow.GetLastKey
            Dim allSobez = EGroupRow.GetESchliessungenRows.ToList

            ' Each new key takes its defaults from the one created just before it. For example, if
            ' CountForward turns "A07" into "A08", the next key starts from "A08".
            For i As Long = 1L To numberOfItems
                Dim eClosure = AddEClosureInternal()
                If lastE IsNot Nothing Then
                    If Not lastE.IsBezeichnungNull AndAlso Not String.IsNullOrEmpty(lastE.Bezeichnung) Then
                        ' The description is copied only while every key already in the group
                        ' shares that same non-null Bezeichnung. A key without one ends the chain
                        ' for the keys after it.
                        If allSobez.All(Function(e) Not e.IsBezeichnungNull AndAlso e.Bezeichnung = lastE.Bezeichnung) Then
                            eClosure.Description = lastE.Bezeichnung
                        End If
                    End If
                    If Not lastE.IsSobezNull Then
                        If Coll.ClosureType = Common.AnlagenTyp.Plombe OrElse Coll.ClosureType = Common.AnlagenTyp.PlombeZp Then
                            Dim sobez = lastE.Sobez.CountForward()
                            ' A forwarded Sobez is applied only if it changed and is still unique;
                            ' otherwise the new key keeps the marking AddKey gave it.
                            If sobez <> lastE.Sobez AndAlso eClosure.EClosureRow.CheckMarkingIsUnique(sobez) Then eClosure.EClosureRow.SetUniqueMarking(sobez, False)
                        End If
                    End If
                End If
                eClosures.Add(eClosure)
                lastE = eClosure.EClosureRow
                allSobez.Add(eClosure.EClosureRow)
            Next
            Coll.InsertAfter(insertAfterIndex, eClosures.ToArray)
            _eClosureTreeState = TreeState.Expanded
            SetVisibility(_eClosures.ToArray)
            'init display and refresh with parent
            RefreshAllWithParent()
            Return eClosures
        End Function
        Private Function AddEClosureInternal() As EClosureItem
            'get the newly created e-closure
            Return AddEClosureInternal(EGroupRow.AddKey())
        End Function
        ''' <summary>
        ''' Only the internal list is updated; callers must insert the item into the collection
        ''' themselves.
        ''' </summary>
        Private Function AddEClosureInternal(newClosure As ESchliessungenRow) As EClosureItem
            Dim eClosure As New EClosureItem(Me, newClosure)
            _eClosures.Add(eClosure)
            Return eClosure
        End Function

        Public Overrides Overloads Sub Remove()
            Remove(Nothing)
        End Sub

        Public Overloads Sub Remove(confirmation As ConformationDelegate)
            _parentMClosureItem.DeleteEGroup(Me, confirmation)
        End Sub
        Friend Sub DeleteEClosure(closureItem As EClosureItem, confirmation As ConformationDelegate)

            ' The item is removed only if DeleteElectronicKey returns True. When the last child
            ' goes, the tree state is reset to 0 and the group is redrawn. The parent refresh
            ' keeps its sums current.
            If InfoManager.OrderManager.DeleteElectronicKey(closureItem.EClosureRow, confirmation) Then
                _eClosures.Remove(closureItem)
                If _eClosures.Count = 0 Then
                    _eClosureTreeState = 0
                    'layer is filtered already by the upper condition
                    RefreshDisplay()
                End If
                RefreshAllWithParent()
            End If

        End Sub
        ''' <summary>
        ''' The list is a depth-first flattening: each child comes first, followed by its own
        ''' descendants.
        ''' </summary>
        Public Overrides Function GetAllChildren() As IEnumerable(Of ClosureAccessItemBase)
            Dim children As New List(Of ClosureAccessItemBase)
            For Each eClosure As ClosureAccessItemBase In _eClosures
                children.Add(eClosure)
                children.AddRange(eClosure.GetAllChildren)
            Next
            Return children
        End Function
        Public Sub RenumberGroups()
            ' The dataset renumbers the groups and returns the affected parents. Those MClosures
            ' are refreshed only if it returns a result.
            Dim parents = EGroupRow.DataSet.RenumberEGroups
            If parents IsNot Nothing Then
                Coll.RefreshMClosures(parents)
            End If
        End Sub
        Public Overrides Sub RefreshDisplay()
            MyBase.RefreshDisplay()
            ' The children's display is refreshed too, since their visibility depends on this
            ' group's state.
            RefreshChildren(_eClosures)
        End Sub
        Public Overrides Sub RefreshAll()
            MyBase.RefreshAll()
            For Each item As EClosureItem In _eClosures
                item.RefreshAll()
            Next
        End Sub
#End Region
#Region "Public Properties"

#End Region
#Region "Public Overrides"
        Public Overrides Function IsConnectedTo(row As System.Data.DataRow) As Boolean
            If EGroupRow IsNot Nothing AndAlso TypeOf row Is EGruppenRow AndAlso EGroupRow.ID = DirectCast(row, EGruppenRow).ID Then
                Return True
            End If
            Return False
        End Function
        Public Overrides Sub OnChildItemDeleted(childItem As ClosureAccessItemBase)
            ' Unlike DeleteEClosure, this does not call the order manager and does not redraw the
            ' group. It acts only if the item is actually one of this group's children.
            If _eClosures.Contains(childItem) Then
                _eClosures.Remove(childItem)
                If _eClosures.Count = 0 Then
                    _eClosureTreeState = 0
                End If
                RefreshAllWithParent()
            End If
        End Sub
#End Region
#Region "private methods"
        Private Sub RefreshAllWithParent()
            'init display and refresh with parent
            RefreshAll()
            ' The parent is refreshed as well so that its values derived from this group are
            ' recomputed.
            _parentMClosureItem.RefreshAll()
        End Sub
#End Region
#Region "private variables"
        Private _parentMClosureItem As MClosureItem
        ''' <summary>
        ''' This list is returned as-is by GetChildren; it also defines the order of children and
        ''' their insertion points.
        ''' </summary>
        Private _eClosures As New List(Of ITreeViewHandlerItem)
        ''' <summary>
        ''' The state stays at 0 until Init, an add, or ExpandAll/CollapseAll sets it, and it is
        ''' reset to 0 when the last child is removed.
        ''' </summary>
        Private _eClosureTreeState As TreeState = 0
#End Region

    End Class
End Namespace
