' Presents one closure row as a tree-grid item with two child lists: mechanical positions built
' from the row's position rows of kind 1, and electronic groups built from its group rows. Init
' rebuilds both lists from the data rows and registers the children with the collection. The
' expand/collapse members then drive SetVisibility through two tree-state fields. Property setters
' write to the row, then refresh the affected children. Quantity and SLA are sums over the
' children. Insert and delete calls hand the data change to InfoManager.OrderManager, then bring
' the lists, the collection and the display back in step.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager.OptionalComponentAccess
Imports PRIDARIX.CyriVik.InformationManager.PositionAccess.FillingsizeAccess
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Localisation

Namespace ClosureAccess
Public Class MClosureItem
    Inherits ClosureAccessItemBase

    ''' <summary>
    ''' Electronic group children. They are counted by Quantity and used by the tree members even
    ''' when the electronic layer is hidden and the groups were never added to the collection.
    ''' </summary>
    Private _eGroupItems As New List(Of ITreeViewHandlerItem)
    Private _positionen As New List(Of ITreeViewHandlerItem)
    ''' <summary>
    ''' None means the column has no children. Init sets Collapsed once children exist, and
    ''' OnChildItemDeleted sets None again when the last child goes.
    ''' </summary>
    Private _positionTreeState As TreeState = TreeState.None
    Private _groupTreeState As TreeState = TreeState.None

    Public Sub New(ByVal closureRow As DsAuftrag.SchliessungenRow)
        Me.SchliessungenRow = closureRow
    End Sub

    ''' <summary>
    ''' The lists are rebuilt only when onInsert is False. On insert they are left as they are, and
    ''' children arrive later through AddEGroup or AddNewPosition.
    ''' </summary>
    Public Overrides Sub Init(ByVal closureCollection As ClosureAccessCollection, ByVal onInsert As Boolean)
        MyBase.Init(closureCollection, onInsert)
        If Not onInsert Then
            ' Clearing first means a repeated Init rebuilds the list instead of adding duplicates.
            _positionen.Clear()
            'Recreate all positions
            Dim posRow As DsAuftrag.PositionenRow
            For Each posRow In Me.SchliessungenRow.GetPositionenRows
                ' Only position rows whose PositionenArt equals 1 become children; all other rows
                ' are skipped.
                If posRow.PositionenArt = 1 Then
                    Dim MClosurePositionItem As New MClosurePositionItem(Me, posRow)
                    coll.AddItem(MClosurePositionItem)
                    _positionen.Add(MClosurePositionItem)
                End If
            Next

            _eGroupItems.Clear()
            For Each eGroupRow As DsAuftrag.EGruppenRow In Me.SchliessungenRow.GetEGruppenRowsForColumns
                Dim eGroup As New EGroupItem(Me, eGroupRow)
                ' With the electronic layer hidden, a group is not added to the collection but is
                ' initialised directly. It still goes into _eGroupItems, so counts include it.
                If coll.ShowElectronicLayer Then
                    coll.AddItem(eGroup)
                Else
                    eGroup.Init(coll, onInsert)
                End If
                _eGroupItems.Add(eGroup)
            Next

            ' A tree column starts Collapsed only when it has children; an empty column stays
            ' None.
            If _positionen.Count > 0 Then _positionTreeState = TreeState.Collapsed
            If _eGroupItems.Count > 0 Then _groupTreeState = TreeState.Collapsed
        End If
    End Sub

#Region "Properties"
    ''' <summary>
    ''' The setter works only for Annex9 closures; for any other closure type an assigned value is
    ''' ignored.
    ''' </summary>
    Public Overrides Property ClosureNumber() As String
        Get
            Return MyBase.ClosureNumber
        End Get
        Set(ByVal value As String)
            'Only an Annex 9 closure allows changes of the number
            If Me.coll.ClosureType = AnlagenTyp.Annex9 Then
                RestrictValue(value, Me.SchliessungenRow.Table.SchliessungsNrColumn)
                SchliessungenRow.SetUniqueVersoMarking(value)
                ' Description and ClosureType refresh only the positions, but a number change
                ' refreshes the electronic groups as well.
                RefreshChildren(_positionen, _eGroupItems)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lift installations show the closure number in place of Bezeichnung. Either way Nothing is
    ''' returned when the chosen column is null.
    ''' </summary>
    Public Overrides Property Description() As String
        Get
            If Me.coll.ClosureType = AnlagenTyp.Liftanlage Then
                If Not Me.SchliessungenRow.IsSchliessungsNrNull Then
                    Return Me.SchliessungenRow.SchliessungsNr
                End If
            Else
                If Not Me.SchliessungenRow.IsBezeichnungNull Then
                    Return Me.SchliessungenRow.Bezeichnung
                End If
            End If
            Return Nothing
        End Get
        Set(ByVal value As String)
            ' Lift installations ignore the value. An empty or Nothing value stores a database
            ' null instead of an empty string.
            If Me.coll.ClosureType <> AnlagenTyp.Liftanlage Then
                If String.IsNullOrEmpty(value) Then
                    Me.SchliessungenRow.SetBezeichnungNull()
                Else
                    RestrictValue(value, Me.SchliessungenRow.Table.BezeichnungColumn) 'when entring from treegrid
                    Me.SchliessungenRow.Bezeichnung = value

                    RefreshChildren(
                        _positionen _
                    )
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the features without the colour mark, which ColorMark handles on its own.
    ''' </summary>
    Public Overrides Property Features() As String
        Get
            Return Me.SchliessungenRow.GetMerkmaleWithoutReidenfarbe
        End Get
        Set(ByVal value As String)
            If Me.coll.ClosureType <> AnlagenTyp.Liftanlage Then
                Dim hasInvalidString As Boolean = False
                Me.SchliessungenRow.SetSchliessungenMerkmaleWithoutRd(value, hasInvalidString)
                ' The row method reports bad input through the ByRef flag, and the check happens
                ' after that call returns. The exception carries a localised message for the user.
                If hasInvalidString Then
                    Throw New UserInformationException(Properties.Resources.InvalidAttributeString)
                End If
            End If
        End Set
    End Property

    Public Overrides Property ColorMark() As String
        Get
            ' ClosureType is tested as a bit flag here, so any type that includes the Annex31 bit
            ' qualifies, unlike the equality tests used elsewhere.
            If (Me.coll.ClosureType And AnlagenTyp.Annex31) = AnlagenTyp.Annex31 Then
                Return Me.SchliessungenRow.Reidenfarbe
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            If (Me.coll.ClosureType And AnlagenTyp.Annex31) = AnlagenTyp.Annex31 Then
                Me.SchliessungenRow.Reidenfarbe = value
                RefreshChildren(_positionen)
            End If
        End Set
    End Property

    Public Overrides Property SpecialMark() As String
        Get
            ' A null Sobez is returned as Nothing, matching the setter, which stores null for
            ' empty input.
            If Me.SchliessungenRow.IsSobezNull Then
                Return Nothing
            End If
            Return Me.SchliessungenRow.Sobez
        End Get
        Set(ByVal value As String)
            If Me.coll.ClosureType <> AnlagenTyp.Liftanlage Then
                If String.IsNullOrEmpty(value) Then
                    Me.SchliessungenRow.SetSobezNull()
                Else
                    RestrictValue(value, Me.SchliessungenRow.Table.SobezColumn) 'when entring from treegrid
                    Me.SchliessungenRow.Sobez = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a group key the text is the delivered position count, followed by "/" and the electronic
    ''' closure count when groups exist. Example: positions with AnzahlS 2 and 3 and groups
    ''' totalling 4 give "5/4"; without groups the result is "5". For other keys it is the
    ''' electronic closure count, or Nothing. The setter ignores the value.
    ''' </summary>
    Public Overrides Property Quantity() As String
        Get
            If Me.IsGroupKey Then
                If _eGroupItems.Count > 0 Then
                    Return GetLieferpositionenCount().ToString & "/" & GetESchliessungenCount().ToString
                Else
                    Return GetLieferpositionenCount().ToString
                End If
            Else
                If _eGroupItems.Count > 0 Then
                    Return GetESchliessungenCount().ToString
                Else
                    Return Nothing
                End If
            End If
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property ClosureType() As String
        Get
            ' The ID is returned as the text value of the ClosureType column; a null ID gives an
            ' empty string.
            If Me.SchliessungenRow.IsSchliessungsArtIDNull Then
                Return String.Empty
            Else
                Return Me.SchliessungenRow.SchliessungsArtID
            End If
        End Get
        Set(ByVal value As String)
            ' Lift installations ignore the assignment. Otherwise only the positions are
            ' refreshed.
            If Me.coll.ClosureType <> AnlagenTyp.Liftanlage Then
                Me.SchliessungenRow.SchliessungsArtID = value
                RefreshChildren(_positionen)
            End If
        End Set
    End Property

    Public ReadOnly Property IsGroupKey() As Boolean
        Get
            Return Me.SchliessungenRow.IsGruppenschluessel
        End Get
    End Property
#End Region

    Public Overrides ReadOnly Property GroupId As String
        Get
            Return Nothing
        End Get
    End Property

    Public Overrides ReadOnly Property Id() As Guid
        Get
            Return Me.SchliessungenRow.ID
        End Get
    End Property

    ''' <summary>
    ''' Sums GetEClosuresSum over every group, including groups hidden with the electronic layer.
    ''' </summary>
    Private Function GetESchliessungenCount() As Integer
        Dim qty As Integer = 0
        For Each eGroup As EGroupItem In _eGroupItems
            qty += eGroup.GetEClosuresSum
        Next
        Return qty
    End Function

    ''' <summary>
    ''' Sums AnzahlS over every position row. This sum feeds both Quantity and the row's SLA through
    ''' RefreshSLA.
    ''' </summary>
    Private Function GetLieferpositionenCount() As Integer
        Dim qty As Integer = 0
        For Each MClosurePositionItem As MClosurePositionItem In _positionen
            qty += MClosurePositionItem.PositionRow.AnzahlS
        Next
        Return qty
    End Function

    Public Overrides Sub InitDisplayRow(ByVal row As ITreeViewDisplayRow)
        MyBase.InitDisplayRow(row)
        ' Closure rows get a fixed grey background, and disabled ones also get darker text.
        row.RowStyle.BackColor = System.Drawing.Color.FromArgb(170, 170, 170)
        If IsDisabled Then
            row.RowStyle.TextColor = Drawing.Color.FromArgb(64, 64, 64)
        End If
    End Sub

#Region "TreeViewHandler"
    ''' <summary>
    ''' The two child columns are identified by the data property names "PositionTreeValue" and
    ''' "EGroupTreeValue"; any other name falls back to the base class.
    ''' </summary>
    Public Overrides Function GetTreeState(ByVal dataPropertyName As String) As TreeState
        If dataPropertyName = "PositionTreeValue" Then
            Return _positionTreeState
        ElseIf dataPropertyName = "EGroupTreeValue" Then
            Return _groupTreeState
        Else
            Return MyBase.GetTreeState(dataPropertyName)
        End If
    End Function

    ''' <summary>
    ''' Expands positions first, then groups with their own subtrees. When the electronic layer is
    ''' hidden, only the positions change.
    ''' </summary>
    Public Overrides Sub ExpandAll()
        If Not _positionen.Count = 0 AndAlso Not _positionTreeState = TreeState.Expanded Then
            _positionTreeState = TreeState.Expanded
            SetVisibility(_positionen.ToArray)
        End If
        ExpandAllGroups(True)
    End Sub

    ''' <summary>
    ''' Expands the group level only, leaving each group's own children as they are.
    ''' </summary>
    Public Sub ExpandAllGroups()
        ExpandAllGroups(False)
    End Sub

    Private Sub ExpandAllGroups(ByVal expandSubTrees As Boolean)
        ' With the electronic layer hidden, the groups are not in the grid, so nothing is expanded
        ' and the state stays unchanged.
        If coll.ShowElectronicLayer Then
            If Not _eGroupItems.Count = 0 AndAlso Not _groupTreeState = TreeState.Expanded Then
                _groupTreeState = TreeState.Expanded
                SetVisibility(_eGroupItems.ToArray)
                If expandSubTrees Then
                    For Each eGroup As EGroupItem In _eGroupItems
                        eGroup.ExpandAll()
                    Next
                End If
            End If
        End If
    End Sub

    Public Overrides Sub CollapseAll()
        If Not _positionen.Count = 0 AndAlso Not _positionTreeState = TreeState.Collapsed Then
            _positionTreeState = TreeState.Collapsed
            SetVisibility(_positionen.ToArray)
        End If
        If Not _eGroupItems.Count = 0 AndAlso Not _groupTreeState = TreeState.Collapsed Then
            _groupTreeState = TreeState.Collapsed
            ' Hidden groups have no rows to hide here, so each group is asked to collapse its own
            ' children instead.
            If coll.ShowElectronicLayer Then
                SetVisibility(_eGroupItems.ToArray)
            Else
                For Each eGroup As EGroupItem In _eGroupItems
                    eGroup.CollapseAll()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' SetVisibility is called only on a real state change; unknown property names are ignored.
    ''' </summary>
    Protected Overrides Sub SetTreeState(ByVal dataPropertyName As String, ByVal newTreeState As TreeState)
        If dataPropertyName = "PositionTreeValue" Then
            If _positionTreeState <> newTreeState Then
                _positionTreeState = newTreeState
                SetVisibility(_positionen.ToArray)
            End If
        ElseIf dataPropertyName = "EGroupTreeValue" Then
            If _groupTreeState <> newTreeState Then
                _groupTreeState = newTreeState
                SetVisibility(_eGroupItems.ToArray)
            End If
        End If
    End Sub

    Public Overrides ReadOnly Property CanExpand() As Boolean
        Get
            ' Positions can expand on their own; otherwise expansion depends on the groups, which
            ' also require the electronic layer to be shown.
            If Not _positionen.Count = 0 AndAlso _positionTreeState = TreeState.Collapsed Then Return True
            Return CanExpandGroups
        End Get
    End Property

    Public ReadOnly Property CanExpandGroups As Boolean
        Get
            Return coll.ShowElectronicLayer AndAlso Not _eGroupItems.Count = 0 AndAlso _groupTreeState = TreeState.Collapsed
        End Get
    End Property


    Public Overrides ReadOnly Property CanCollapse() As Boolean
        Get
            If Not _positionen.Count = 0 AndAlso _positionTreeState = TreeState.Expanded Then Return True
            ' Unlike CanExpandGroups, this test does not check ShowElectronicLayer.
            Return Not _eGroupItems.Count = 0 AndAlso _groupTreeState = TreeState.Expanded
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Only the "ClosureType" column of an Annex9 closure is checked, against verso marking
    ''' uniqueness; every other combination is accepted.
    ''' </summary>
    Public Overrides Function IsValueValid(ByVal dataPropertyName As String, ByVal newValue As String) As Boolean
        If dataPropertyName = "ClosureType" Then
            If Me.coll.ClosureType = AnlagenTyp.Annex9 Then
                Return Me.SchliessungenRow.CheckVersoMarkingIsUnique(newValue)
            End If
        End If
        Return True
    End Function

    Public Overrides Function GetTypeName() As String
        If Me.SchliessungenRow.IsSchliessungsArtIDNull Then
            Return MyBase.GetTypeName
        Else
            ' The usage value of the closure type is cast to the SchliessungsArtVerwendung enum,
            ' and its member name is returned.
            Return CType(Me.SchliessungenRow.SchliessungsArtVerwendung, SchliessungsArtVerwendung).ToString
        End If
    End Function

#Region "GUI"
    Public Overrides ReadOnly Property IsDisabled As Boolean
        Get
            ' The item is enabled when exactly one order is assigned and that order is a
            ' GraphicNavision_Auftrag order. Otherwise only new rows are enabled. Example: with
            ' two assigned orders, the result depends only on IsNew.
            Dim assignedOrders As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.AuftragsKopf_AnlagenKopfRow() = Me.SchliessungenRow.AnlagenKopfRow.GetAuftragsKopf_AnlagenKopfRows
            If assignedOrders.Length = 1 AndAlso
                assignedOrders(0).AuftragsKopfRow.AuftragsArt = AuftragsArt.GraphicNavision_Auftrag Then
                Return False
            End If
            Return Not Me.SchliessungenRow.IsNew
        End Get
    End Property

    ''' <summary>
    ''' For Tree Grid only
    ''' </summary>
    Public Overrides Function IsTreeNode(ByVal dataPropertyName As String) As Boolean
        ' A column is a tree node only while its list has children.
        If dataPropertyName = "EGroupTreeValue" AndAlso _eGroupItems.Count > 0 Then Return True
        If dataPropertyName = "PositionTreeValue" AndAlso _positionen.Count > 0 Then Return True
        Return False
    End Function


    ''' <summary>
    ''' For Tree Grid only
    ''' </summary>
    Public Overrides Function IsChildNode(ByVal dataPropertyName As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The checks run in order. Lift installations and disabled items allow nothing, and
    ''' Description and Features are always editable after that. Annex9 adds only ClosureNumber,
    ''' while other types add SpecialMark, ClosureType and ColorMark.
    ''' </summary>
    Public Overrides Function CanEdit(ByVal dataPropertyName As String) As Boolean
        If Me.coll.ClosureType = AnlagenTyp.Liftanlage Then
            Return False
        End If

        If Me.IsDisabled Then Return False
        If dataPropertyName = "Description" Then Return True
        If dataPropertyName = "Features" Then Return True
        If Me.coll.ClosureType = AnlagenTyp.Annex9 Then
            If dataPropertyName = "ClosureNumber" Then Return True
            Return False
        Else
            If dataPropertyName = "SpecialMark" Then Return True
            If dataPropertyName = "ClosureType" Then Return True
            If dataPropertyName = "ColorMark" Then Return True
        End If
        Return False
    End Function

    Public Overrides Function GetMaxLength(ByVal dataPropertyName As String) As Integer
        Select Case dataPropertyName
            Case "Description"
                Return GetMaxLengthFromDataColumn(Me.SchliessungenRow.Table.BezeichnungColumn)
            Case "SpecialMark"
                Return GetMaxLengthFromDataColumn(Me.SchliessungenRow.Table.SobezColumn)
            Case "ClosureNumber"
                Return GetMaxLengthFromDataColumn(Me.SchliessungenRow.Table.SchliessungsNrColumn)
            Case Else
                ' -1 is returned for columns without a length limit taken from a data column.
                Return -1
        End Select
    End Function

#End Region

    ''' <summary>
    ''' The live lists are returned, not copies, so a caller that changes them changes this item's
    ''' children.
    ''' </summary>
    Public Overrides Function GetChildren(ByVal dataPropertyName As String) As List(Of ITreeViewHandlerItem)
        If dataPropertyName = "EGroupTreeValue" Then Return _eGroupItems
        If dataPropertyName = "PositionTreeValue" Then Return _positionen
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds the index of the last row in this closure's subtree. It uses the last group when
    ''' groups exist and are shown, otherwise the last position, otherwise this row itself.
    ''' AddEGroup inserts new groups after this index.
    ''' </summary>
    Public Overrides Function GetLastChildIndex() As Integer
        Dim listcount As Integer = _eGroupItems.Count
        If listcount > 0 AndAlso coll.ShowElectronicLayer Then
            Return _eGroupItems.Item(listcount - 1).GetLastChildIndex
        End If
        listcount = _positionen.Count
        If listcount > 0 Then
            Return _positionen.Item(listcount - 1).GetLastChildIndex
        End If
        Return Index
    End Function

    Public Overrides Function GetMClosure() As MClosureItem
        Return Me
    End Function

    ''' <summary>
    ''' Depth-first: each child is followed by its descendants, and all positions come before all
    ''' groups.
    ''' </summary>
    Public Overrides Function GetAllChildren() As IEnumerable(Of ClosureAccessItemBase)
        Dim l As New List(Of ClosureAccessItemBase)

        For Each child As ClosureAccessItemBase In _positionen
            l.Add(child)
            l.AddRange(child.GetAllChildren)
        Next
        For Each child As ClosureAccessItemBase In _eGroupItems
            l.Add(child)
            l.AddRange(child.GetAllChildren)
        Next

        Return l
    End Function

#Region "Functions"
    Public Overrides Function CanInsertNewMasterkey() As Boolean
        If Me.coll.ClosureType = AnlagenTyp.Liftanlage Then Return False
        Return MyBase.CanInsertNewMasterkey
    End Function

    Public Overrides Function CanRemove() As Boolean
        ' Lift installations can never be removed. A group key cannot be removed while disabled,
        ' but other closures can be removed even when disabled.
        Return Me.SchliessungenRow.AnlagenTyp <> AnlagenTyp.Liftanlage AndAlso
            (Not Me.IsGroupKey OrElse Not Me.IsDisabled)
    End Function

    Public Overrides Sub OnChildItemDeleted(ByVal childItem As ClosureAccessItemBase)
        ' A child found in neither list is ignored. An emptied list resets its tree state to None
        ' so the column stops showing as a node.
        If _positionen.Contains(childItem) Then
            _positionen.Remove(childItem)
            If _positionen.Count = 0 Then
                _positionTreeState = TreeState.None
            End If
            RefreshAll()
        ElseIf _eGroupItems.Contains(childItem) Then
            _eGroupItems.Remove(childItem)
            If _eGroupItems.Count = 0 Then
                _groupTreeState = TreeState.None
            End If
            RefreshAll()
        End If
    End Sub

    Public Overrides Function GetDataSource(ByVal dataPropertyName As String) As Object
        If dataPropertyName = "ClosureType" Then
            If Me.SchliessungenRow.IsSchliessungsArtIDNull Then
                Return Nothing
            End If
            ' The list offered for the closure type is narrowed by the usage of the current
            ' closure type. No list is offered while the type is unset.
            Return Me.coll.GetClosureTypeDataSource(Me.SchliessungenRow.SchliessungsArtRow.Verwendung, CType(Me.SchliessungenRow.Table.DataSet, DsAuftrag))
        End If
        Return Nothing
    End Function

#End Region

#Region "Insert Electronic Closures(Column Groups) and Position(Fillingsize)"

    Public Sub AddEGroup(ByVal bezeichnung As String)
        ' The data row is created first through the closure row, then wrapped by the overload
        ' below.
        AddEGroup(Me.SchliessungenRow.AddElectronicGroup(bezeichnung))
    End Sub

    Public Function AddEGroup(ByVal newGroup As DsAuftrag.EGruppenRow) As EGroupItem
        Dim eGroupItem As New EGroupItem(Me, newGroup)
        ' Inserting after the last descendant puts the new group at the end of this closure's
        ' subtree.
        coll.InsertAfter(GetLastChildIndex, eGroupItem)
        _eGroupItems.Add(eGroupItem)

        ' Adding a group always leaves the group column expanded so the new row is visible.
        _groupTreeState = TreeState.Expanded
        SetVisibility(_eGroupItems.ToArray)

        Return eGroupItem
    End Function

    Public Sub AddMultipleEGroups(ByVal numberOfEGroups As Long)
        ' A count of zero or less adds nothing.
        For i As Long = 1 To numberOfEGroups
            ' The cast makes Nothing pick the String overload instead of the EGruppenRow overload.
            AddEGroup(CType(Nothing, String))
        Next
    End Sub

    Friend Sub DeleteEGroup(ByVal eGroupItem As EGroupItem, ByVal confirmation As ConformationDelegate)
        InfoManager.OrderManager.DeleteElectronicGroup(eGroupItem.EGroupRow, confirmation)
    End Sub

    ''' <summary>
    ''' Refreshes this row, then every position and every group, including groups hidden with the
    ''' electronic layer.
    ''' </summary>
    Public Overrides Sub RefreshAll()
        MyBase.RefreshAll()
        For Each MClosurePositionItem As MClosurePositionItem In _positionen
            MClosurePositionItem.RefreshAll()
        Next
        For Each eGroup As EGroupItem In _eGroupItems
            eGroup.RefreshAll()
        Next
    End Sub
#End Region

#Region "Insert Position (Fillingsize)"
    Public Function CanAddPosition() As Boolean

        ' Only one position may be added through this check: it is True only while no position
        ' exists.
        Return _positionen.Count = 0
    End Function

    Public Sub AddNewPosition(ByVal qty As Long)
        ' The new position goes directly after this row, or after the last existing position, so
        ' positions stay ahead of later rows.
        Dim newIndex As Integer = Index
        If _positionen.Count > 0 Then
            newIndex = _positionen(_positionen.Count - 1).Index
        End If

        Dim newRow As DsAuftrag.PositionenRow = InfoManager.OrderManager.AddGroupKeyPositionBySchliessung(Me.SchliessungenRow)
        Dim mcPositionItem As New MClosurePositionItem(Me, newRow)
        AddPosition(mcPositionItem)

        coll.InsertAfter(newIndex, mcPositionItem)
        ' CInt throws an OverflowException for quantities outside the Integer range.
        mcPositionItem.Quantity = CInt(qty).ToString
        mcPositionItem.RefreshDisplay()
        ' SLA is recomputed after the quantity is set so that it includes the new position's
        ' AnzahlS.
        RefreshSLA()

        _positionTreeState = TreeState.Expanded

        SetVisibility(_positionen.ToArray)
    End Sub

    Public Sub SetPositionQuantity(ByVal qty As Long)
        ' Types without the Annex11_2014 bit keep one position that holds the whole quantity.
        ' Types with the bit keep one position per unit. Example: 2 positions and qty 5 add 3
        ' positions, each with quantity 1; 3 positions and qty 1 remove the positions at index 2
        ' and 1.
        If (Coll.ClosureType And AnlagenTyp.Annex11_2014) = 0 Then

            'expand this position
            If qty > 0 Then
                'Insert new
                If _positionen.Count = 0 Then
                    AddNewPosition(qty)
                Else
                    'Update only
                    Dim pos As MClosurePositionItem = CType(_positionen(0), MClosurePositionItem)
                    pos.Quantity = CInt(qty).ToString
                    pos.RefreshDisplay()
                End If
            Else
                ' A quantity of zero or less removes the single position.
                If _positionen.Count > 0 Then
                    RemovePosition(CType(_positionen(0), MClosurePositionItem))
                End If
            End If
        Else
            'Special C400 handling

            If qty < _positionen.Count Then


                ' Removing from the end keeps the lower indices valid while the list shrinks.
                For posIndex As Long = _positionen.Count - 1 To qty Step -1
                    RemovePosition(CType(_positionen(CInt(posIndex)), MClosurePositionItem))
                Next
            ElseIf qty > _positionen.Count Then


                For posIndex As Long = _positionen.Count To qty - 1
                    AddNewPosition(1)
                Next
            End If
        End If

        RefreshSLA()
        ' The position column ends Expanded even when no positions remain.
        _positionTreeState = TreeState.Expanded
        SetVisibility(_positionen.ToArray)
    End Sub

    ''' <summary>
    ''' Only records the item in the list; the caller places it in the collection.
    ''' </summary>
    Friend Sub AddPosition(ByVal posItem As MClosurePositionItem)
        _positionen.Add(posItem)
    End Sub

    Public Sub RefreshSLA()
        ' SLA is stored on the row as the sum of the positions' AnzahlS.
        Me.SchliessungenRow.SLA = GetLieferpositionenCount()
        RefreshDisplay()
    End Sub

    Public Overrides Sub Remove()
        Remove(Nothing)
    End Sub


    Public Overloads Sub Remove(confirmation As ConformationDelegate)
        ' The confirmation is passed on only when the row has electronic closure rows. Remove()
        ' with no arguments always passes Nothing.
        If Me.SchliessungenRow.GetESchliessungenRows.Length = 0 Then confirmation = Nothing
        If InfoManager.OrderManager.DeleteMasterKey(Me.SchliessungenRow, confirmation) Then
            Dim refreshIndex As Integer = Index
            ' After a successful delete, the display is refreshed from this item's former index
            ' onward.
            coll.RefreshDisplayFrom(refreshIndex)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the data row, drops the item and updates SLA. Unlike OnChildItemDeleted, this does
    ''' not reset the position tree state when the list empties.
    ''' </summary>
    Public Sub RemovePosition(ByVal positionItem As MClosurePositionItem)
        InfoManager.OrderManager.DeletePosition(positionItem.PositionRow)
        _positionen.Remove(positionItem)
        RefreshSLA()
    End Sub
#End Region

#Region "New API"
    ''' <summary>
    ''' Each group is followed by its electronic closures. Every child that GetAllChildren returns
    ''' for a group is cast to EClosureItem.
    ''' </summary>
    Friend Function GetEChildren() As ClosureAccessItemBase()
        Dim l As New List(Of ClosureAccessItemBase)
        For Each eGroup As EGroupItem In _eGroupItems
            l.Add(eGroup)
            For Each eClosure As EClosureItem In eGroup.GetAllChildren
                l.Add(eClosure)
            Next
        Next
        Return l.ToArray
    End Function

    Public Function HasMechanicalKeys() As Boolean
        ' Mechanical keys are represented by position children, so any position counts.
        Return _positionen.Count > 0
    End Function
#End Region
End Class
End Namespace
