' Keeps a flat, ordered list of tree rows that mirrors an order dataset: master-closure items,
' their position items and, when shown, electronic group and closure items, with each item's
' children placed right after it. Items enter through Add, AddOrRefresh and the masterkey methods,
' which create dataset rows where needed and insert the items at a place derived from the rows'
' sort keys. When an ITreeViewDisplayControl is assigned, it is told about every insert and
' removal so its rows stay aligned with list indexes. Dataset deletions are followed through
' paired Deleting and Deleted handlers that remove the affected item and its children. Filtering,
' expand/collapse and hiding the electronic layer all work on this same list, and Dispose detaches
' the dataset and filter handlers.
Option Strict On

Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common

Namespace ClosureAccess
    <System.ComponentModel.DefaultProperty("Item")> _
    Public Class ClosureAccessCollection
        Implements IEnumerable(Of ClosureAccessItemBase), System.ComponentModel.IListSource, PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection, System.Collections.ICollection

        ''' <summary>
        ''' Display order of all items; list indexes double as display row indexes, so InsertAfter
        ''' and RemoveRange report each structural change to _treeViewDisplayControl as well.
        ''' </summary>
        Private _list As New List(Of ClosureAccessItemBase)
        Private _dsAuftrag As DsAuftrag = Nothing
        Private _dsArticle As DsArtikel = Nothing
        ''' <summary>
        ''' Read once in the constructor from the first AuftragsKopf row and not updated afterwards.
        ''' </summary>
        Private _auftragId As Guid?
        ''' <summary>
        ''' Cache for GetClosureTypeDataSource keyed by usage value; a key mapped to Nothing means
        ''' that usage was already looked up and had no named rows.
        ''' </summary>
        Private _closureTypeDataSources As New Dictionary(Of Int32, List(Of KeyValuePair(Of String, String)))
        ''' <summary>
        ''' Optional: every display call except those in StartEdit is guarded by a Nothing check, so
        ''' the list can be built before a control is attached.
        ''' </summary>
        Private _treeViewDisplayControl As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewDisplayControl

        ''' <summary>
        ''' True means electronic group and closure items are part of _list; changes go through
        ''' ShowElectronicLayer, which inserts or removes them.
        ''' </summary>
        Private _showElectronicLayer As Boolean = True

        Private _disposed As Boolean
        ''' <summary>
        ''' Copy of _dsAuftrag.AnlagenTyp refreshed by SetClosureType; it is a flag set, so
        ''' Elektromech is tested with And while Seperator and WendeComplement are compared as whole
        ''' values.
        ''' </summary>
        Private _closureType As AnlagenTyp
        ''' <summary>
        ''' Items found for rows in their Deleting event, held until the matching Deleted event
        ''' removes them; keyed by the DataRow instance.
        ''' </summary>
        Private _removeItems As New Dictionary(Of DataRow, ClosureAccessItemBase)

        ''' <summary>
        ''' Requires an order with at least one AuftragsKopf row, since the first row's ID is read
        ''' directly. The list starts empty. Each handler attached here must have a matching
        ''' RemoveHandler in Dispose, because the dataset's events hold a reference to this
        ''' collection until they are removed.
        ''' </summary>
        Sub New(ByVal order As DsAuftrag, ByVal showElectronicLayer As Boolean, ByVal articles As DsArtikel)
            _dsAuftrag = order
            _auftragId = DirectCast(order.AuftragsKopf.Rows(0), DsAuftrag.AuftragsKopfRow).ID
            SetClosureType()

            ' AnlagenKopf deletions use the same handler as changes, because both only need the
            ' closure type recomputed.
            AddHandler _dsAuftrag.AnlagenKopf.AnlagenKopfRowChanged, AddressOf AnlagenKopfRow_Changed
            AddHandler _dsAuftrag.AnlagenKopf.AnlagenKopfRowDeleted, AddressOf AnlagenKopfRow_Changed
            AddHandler _dsAuftrag.EGruppen.EGruppenRowChanged, AddressOf EgruppenRow_Changed

            ' Each table's Deleting handler records the affected item and its Deleted handler
            ' removes it; see DataRowDeleting and DataRowDeleted.
            AddHandler _dsAuftrag.Schliessungen.SchliessungenRowDeleting, AddressOf SchliessungenRow_Deleting
            AddHandler _dsAuftrag.Schliessungen.SchliessungenRowDeleted, AddressOf SchliessungenRow_Deleted

            AddHandler _dsAuftrag.EGruppen.EGruppenRowDeleting, AddressOf EGruppenRow_Deleting
            AddHandler _dsAuftrag.EGruppen.EGruppenRowDeleted, AddressOf EGruppenRow_Deleted
            AddHandler _dsAuftrag.ESchliessungen.ESchliessungenRowDeleting, AddressOf ESchliessungenRow_Deleting
            AddHandler _dsAuftrag.ESchliessungen.ESchliessungenRowDeleted, AddressOf ESchliessungenRow_Deleted


            AddHandler _dsAuftrag.Positionen.PositionenRowDeleting, AddressOf PositionenRow_Deleting
            AddHandler _dsAuftrag.Positionen.PositionenRowDeleted, AddressOf PositionenRow_Deleted

            _showElectronicLayer = showElectronicLayer
            _dsArticle = articles
        End Sub

        Public ReadOnly Property AuftragId() As Guid?
            Get
                Return _auftragId
            End Get
        End Property

        Public ReadOnly Property Articles() As PRIDARIX.CyriVik.DataAccessLayer.DsArtikel
            Get
                Return _dsArticle
            End Get
        End Property

        ''' <summary>
        ''' Resolved from InfoManager.Current on every access rather than held in a field.
        ''' </summary>
        Protected ReadOnly Property InfoManager() As InfoManager
            Get
                Return InformationManager.InfoManager.Current
            End Get
        End Property

        ''' <summary>
        ''' toggles the visibility of elektronic items
        ''' </summary>
        Public Property ShowElectronicLayer() As Boolean
            Get
                Return _showElectronicLayer
            End Get
            Set(ByVal value As Boolean)
                ' Acts only on a real change, so assigning the current value again inserts or
                ' removes nothing; the field is updated only after the list has been rebuilt.
                If Not _showElectronicLayer = value Then
                    If value Then
                        ShowELayer()
                    Else
                        HideELayer()
                    End If
                    _showElectronicLayer = value
                End If
            End Set
        End Property

        Public ReadOnly Property ClosureType() As PRIDARIX.CyriVik.Common.AnlagenTyp
            Get
                Return _closureType
            End Get
        End Property


        Public ReadOnly Property CanExpandMClosureOrCollapseGroups() As Boolean
            Get
                ' Answers whether ExpandAllMClosureAndCollapseAllGroups would change anything:
                ' True at the first master closure that can expand its groups or the first
                ' electronic group that can collapse.
                If _list.Count = 0 Then
                    Return False
                End If
                For Each item As ClosureAccessItemBase In _list
                    Dim mClosure As MClosureItem = TryCast(item, MClosureItem)
                    If Not mClosure Is Nothing AndAlso mClosure.CanExpandGroups Then
                        Return True
                    End If

                    Dim eGroup As EGroupItem = TryCast(item, EGroupItem)
                    If Not eGroup Is Nothing AndAlso eGroup.CanCollapse Then
                        Return True
                    End If
                Next
                Return False
            End Get
        End Property

        Public ReadOnly Property Items() As List(Of ClosureAccessItemBase)
            Get
                Return _list
            End Get
        End Property

        Default Public Property Item(ByVal index As Int32) As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerItem Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.Item
            Get
                ' An index at or past Count yields Nothing instead of an exception; a negative
                ' index still reaches the list and throws there.
                If _list.Count <= index Then
                    Return Nothing
                End If
                Return _list(index)
            End Get
            Set(ByVal Value As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerItem)
                ' Replaces the entry in place without calling Init or notifying the display
                ' control; DirectCast throws if the value is not a ClosureAccessItemBase.
                _list(index) = DirectCast(Value, ClosureAccessItemBase)
            End Set
        End Property


        Public ReadOnly Property Order() As DsAuftrag
            Get
                Return _dsAuftrag
            End Get
        End Property

        Friend ReadOnly Property OrderHead() As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.AuftragsKopfRow
            Get
                ' The same first AuftragsKopf row the constructor read the ID from.
                Return _dsAuftrag.AuftragsKopf(0)
            End Get
        End Property


        Friend ReadOnly Property OrderType() As AuftragsArt
            Get
                ' The stored number is cast to the enum as is.
                Return CType(Me.OrderHead.AuftragsArtID, AuftragsArt)
            End Get
        End Property

#Region " management, add and remove items"

        Public Function IndexOf(ByVal closureAccessItem As ClosureAccessItemBase) As Int32
            Return _list.IndexOf(closureAccessItem)
        End Function

        ''' <summary>
        ''' Appends at the end without looking at sort keys and without notifying the display
        ''' control, unlike AddOrRefresh, which places a new closure through GetTargetIndexOf.
        ''' </summary>
        Public Function Add(ByVal closureRow As DsAuftrag.SchliessungenRow) As MClosureItem
            Dim item As New MClosureItem(closureRow)
            AddItem(item)
            Return item
        End Function

        Sub AddItem(ByVal item As ClosureAccessItemBase)
            AddItem(item, False)
        End Sub

        ''' <summary>
        ''' The item is already in _list when Init runs; onInsert is False for plain appends here
        ''' and True when called from InsertAfter.
        ''' </summary>
        Private Sub AddItem(ByVal item As ClosureAccessItemBase, ByVal onInsert As Boolean)
            _list.Add(item)
            item.Init(Me, onInsert)
        End Sub

        ''' <summary>
        ''' Inserts the items as one contiguous block right after insertIndex, so -1 places them at
        ''' the top, and appends instead when insertIndex is the last index. Example: with five
        ''' items and insertIndex 4, isLast is True and two new items land at 5 and 6; with
        ''' insertIndex 1 they go to 2 and 3, and the old items from 2 onward shift down by two.
        ''' </summary>
        Public Sub InsertAfter(ByVal insertIndex As Int32, ByVal ParamArray items() As ClosureAccessItemBase)
            Dim newItemCount As Int32 = items.Length

            Dim idx As Int32 = insertIndex
            Dim isLast As Boolean = (_list.Count = (insertIndex + 1))
            For i As Int32 = 0 To newItemCount - 1
                idx += 1
                If isLast Then
                    AddItem(items(i), True)
                Else
                    _list.Insert(idx, items(i))
                End If
                items(i).Init(Me, True)
            Next
            ' The display control gets the new rows at the same indexes, then everything from
            ' insertIndex down is redrawn because all following rows have moved.
            If Not _treeViewDisplayControl Is Nothing Then
                _treeViewDisplayControl.InsertAt(insertIndex + 1, newItemCount)
                RefreshDisplayFrom(insertIndex)
            End If
        End Sub

        ''' <summary>
        ''' Assumes the items occupy consecutive positions starting at the first item's Index; it
        ''' removes that many entries from there rather than each listed item individually.
        ''' </summary>
        Private Sub RemoveItems(ByVal ParamArray itemArray() As ClosureAccessItemBase)
            If itemArray.Length > 0 Then
                Dim firstIdx As Int32 = itemArray(0).Index
                RemoveRange(firstIdx, itemArray.Length)
            End If
        End Sub

        ''' <summary>
        ''' List and display control are trimmed by the same range so their indexes stay aligned.
        ''' </summary>
        Private Sub RemoveRange(ByVal startIndex As Int32, ByVal length As Int32)
            _list.RemoveRange(startIndex, length)
            If Not _treeViewDisplayControl Is Nothing Then
                _treeViewDisplayControl.RemoveAt(startIndex, length)
            End If
        End Sub

        ''' <summary>
        ''' Both bounds are inclusive: RemoveFromTo(3, 5) removes three entries.
        ''' </summary>
        Public Sub RemoveFromTo(ByVal fromIndex As Int32, ByVal toIndex As Int32)
            RemoveRange(fromIndex, toIndex - fromIndex + 1)
        End Sub

        ''' <summary>
        ''' On the first request for a usage value, builds the ID/Bezeichnung pairs of all
        ''' SchliessungsArt rows with that Verwendung and a non-null Bezeichnung. The order argument
        ''' is read only on that first call; later calls return the cached list, or Nothing when no
        ''' row qualified, without scanning again.
        ''' </summary>
        Friend Function GetClosureTypeDataSource(ByVal closureTypeUsage As Int32, ByVal order As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag) As List(Of KeyValuePair(Of String, String))
            If Not _closureTypeDataSources.ContainsKey(closureTypeUsage) Then
                _closureTypeDataSources(closureTypeUsage) = New List(Of KeyValuePair(Of String, String))
                For Each row As DsAuftrag.SchliessungsArtRow In order.SchliessungsArt.Rows
                    If row.Verwendung = closureTypeUsage AndAlso Not row.IsBezeichnungNull Then
                        _closureTypeDataSources(closureTypeUsage).Add(New KeyValuePair(Of String, String)(row.ID, row.Bezeichnung))
                    End If
                Next
                ' An empty result is stored as Nothing, so callers receive Nothing instead of an
                ' empty list.
                If _closureTypeDataSources(closureTypeUsage).Count = 0 Then
                    _closureTypeDataSources(closureTypeUsage) = Nothing
                End If
            End If
            Return _closureTypeDataSources(closureTypeUsage)
        End Function

        ''' <summary>
        ''' Rows without an item in the list are skipped.
        ''' </summary>
        Friend Sub RefreshMClosures(ByVal mClosureRows() As DsAuftrag.SchliessungenRow)
            For Each row As DsAuftrag.SchliessungenRow In mClosureRows
                Dim mClosure As MClosureItem = FindMClosure(row)
                If Not mClosure Is Nothing Then
                    mClosure.RefreshAll()
                End If
            Next
        End Sub


        ''' <summary>
        ''' Creates a new masterkey closure in the dataset and inserts it with its delivery
        ''' positions at its sorted place. Returns Nothing for a Seperator installation and also
        ''' when no delivery position is created; otherwise it returns the last delivery position
        ''' added.
        ''' </summary>
        Public Function AddNewMasterkey(ByVal closureDescription As String, ByVal numberKeys As Int32, ByVal forceDeliveryItem As Boolean) As DsAuftrag.PositionenRow
            If _closureType = AnlagenTyp.Seperator Then
                Return Nothing
            End If

            Dim positions As New List(Of DsAuftrag.PositionenRow)

            Dim masterkeyDeliveryPos As DsAuftrag.PositionenRow = Nothing
            Dim newMasterkeyClosureRow As DsAuftrag.SchliessungenRow = Nothing
            ' Zero keys without forceDeliveryItem: only a Schliessungen row is added, with no
            ' positions, and it receives the next free SPos and indicator if the new row has none.
            If numberKeys = 0 AndAlso Not forceDeliveryItem Then
                newMasterkeyClosureRow = _dsAuftrag.Schliessungen.AddNewSchliessungenRow(_dsAuftrag.AnlagenKopf(0).ID, Nothing, Nothing, Nothing, "GS", "N")
                If newMasterkeyClosureRow.IsSPosNull Then
                    Dim nextFreeSpos As FullSPos = _dsAuftrag.Schliessungen.GetNextFreeSpos(True)
                    newMasterkeyClosureRow.SPos = nextFreeSpos.Spos
                    newMasterkeyClosureRow.SposKennzeichen = nextFreeSpos.Indicator
                End If
            Else
                ' With the Elektromech flag and more than one key, each key gets its own delivery
                ' position with AnzahlS 1. Example for three keys: the first position is moved to
                ' the next free SPos and its closure row becomes the new closure, the second and
                ' third are linked to it by SchliessungenID, and SLA grows by 1 three times.
                If (_closureType And AnlagenTyp.Elektromech) = AnlagenTyp.Elektromech AndAlso numberKeys > 1 Then
                    'must be ekons, we need to add a delivery item for each key
                    For i As Int32 = 1 To numberKeys
                        masterkeyDeliveryPos = InfoManager.OrderManager.AddDeliveryItem(_dsAuftrag, _dsAuftrag.AuftragsKopf(0), _dsAuftrag.GetSuitableInstallation(Nothing), Nothing, Nothing, Nothing, ItemAddPosition.EndOfList, ItemAddType.PlainGroupKey)
                        positions.Add(masterkeyDeliveryPos)
                        masterkeyDeliveryPos.AnzahlS = 1
                        If newMasterkeyClosureRow Is Nothing Then
                            'change the sequence number to the next free number
                            'for the delivery position to the next free number
                            InfoManager.OrderManager.ChangeSPosToNextFree(_dsAuftrag, masterkeyDeliveryPos, Nothing)
                            newMasterkeyClosureRow = masterkeyDeliveryPos.SchliessungenRow
                        Else
                            masterkeyDeliveryPos.SchliessungenID = newMasterkeyClosureRow.ID
                        End If
                        newMasterkeyClosureRow.SLA += masterkeyDeliveryPos.AnzahlS
                    Next
                Else
                    ' Otherwise a single delivery position carries all keys: AnzahlS becomes
                    ' numberKeys and SLA grows by the same amount. forceDeliveryItem with zero
                    ' keys also takes this path and yields a position with AnzahlS 0.
                    masterkeyDeliveryPos = InfoManager.OrderManager.AddDeliveryItem(_dsAuftrag, _dsAuftrag.AuftragsKopf(0), _dsAuftrag.GetSuitableInstallation(Nothing), Nothing, Nothing, Nothing, ItemAddPosition.EndOfList, ItemAddType.PlainGroupKey)
                    positions.Add(masterkeyDeliveryPos)

                    'change the sequence number to the next free number
                    'for the delivery position to the next free number
                    InfoManager.OrderManager.ChangeSPosToNextFree(_dsAuftrag, masterkeyDeliveryPos, Nothing)
                    newMasterkeyClosureRow = masterkeyDeliveryPos.SchliessungenRow
                    'Set the master key positions to the required number.
                    masterkeyDeliveryPos.AnzahlS = numberKeys
                    newMasterkeyClosureRow.SLA += masterkeyDeliveryPos.AnzahlS
                End If
            End If

            If Not String.IsNullOrEmpty(closureDescription) Then
                newMasterkeyClosureRow.Bezeichnung = closureDescription
            End If

            ' The closure row must be fully set up, SPos included, before its target index is
            ' derived from its sort keys.
            Dim targetIdx As Integer = GetTargetIndexOf(newMasterkeyClosureRow)
            InsertMClosure(targetIdx, newMasterkeyClosureRow, positions.ToArray)
            Return masterkeyDeliveryPos
        End Function


        ''' <summary>
        ''' Walks the master closures in list order and stops at the first one that sorts after
        ''' mClosureRow. The result is the last child index of the last closure that does not, or -1
        ''' when none precedes it. Equal keys do not stop the walk, so a new closure goes after
        ''' existing ones with the same keys. Example: closures at 0 (children to 2) and 3, where
        ''' only the second sorts after the new row, give 2, so InsertAfter places it at 3.
        ''' </summary>
        Private Function GetTargetIndexOf(ByVal mClosureRow As DsAuftrag.SchliessungenRow) As Integer
            Dim lastIndex As Integer = -1
            For Each item As ClosureAccessItemBase In _list
                If TypeOf item Is MClosureItem Then
                    If CompareFullSPos(item.SchliessungenRow, mClosureRow) > 0 Then Exit For
                    lastIndex = item.GetLastChildIndex
                End If
            Next
            Return lastIndex
        End Function


        ''' <summary>
        ''' Each masterkey is added with zero keys, so without forceDeliveryItem each gets only a
        ''' closure row and its own next free SPos; a zero or negative count adds nothing.
        ''' </summary>
        Public Sub AddMultipleMasterkeys(ByVal numberOfMasterkeys As Long, ByVal forceDeliveryItem As Boolean)
            For i As Int64 = 1 To numberOfMasterkeys
                AddNewMasterkey(String.Empty, 0, forceDeliveryItem)
            Next
        End Sub

        ''' <remarks>
        ''' - no vending types (geldstuecke)
        ''' - mfach/wendeschlüssel/mechanische master connection to existing closures
        ''' </remarks>
        Friend Sub InsertNewMasterkey(ByVal mClosureItem As MClosureItem, ByVal closureDescription As String, ByVal numberKeys As Int32)
            ' A delivery position is omitted only for a WendeComplement installation when no keys
            ' are requested.
            Dim addDelivery As Boolean = ClosureType <> AnlagenTyp.WendeComplement OrElse numberKeys > 0

            'Delivery and closure.
            Dim newMasterkeyDeliveryRow As DsAuftrag.PositionenRow = Nothing
            Dim newMasterkeyClosureRow As DsAuftrag.SchliessungenRow = Nothing
            ' InsertMasterKey fills both ByRef rows; the list is left unchanged when it returns
            ' False.
            If InfoManager.OrderManager.InsertMasterKey(mClosureItem.SchliessungenRow, addDelivery, newMasterkeyClosureRow, newMasterkeyDeliveryRow) Then
                If Not String.IsNullOrEmpty(closureDescription) Then
                    newMasterkeyClosureRow.Bezeichnung = closureDescription
                End If

                Dim positions As New List(Of DsAuftrag.PositionenRow)
                If Not newMasterkeyDeliveryRow Is Nothing Then
                    positions.Add(newMasterkeyDeliveryRow)
                End If

                If numberKeys > 0 Then
                    ' Electromech: the delivery row from InsertMasterKey takes one key, and each
                    ' further key gets its own position linked to the same closure, so three keys
                    ' give three positions with AnzahlS 1. Other types keep one position with
                    ' AnzahlS equal to numberKeys.
                    If (ClosureType And AnlagenTyp.Elektromech) = AnlagenTyp.Elektromech Then
                        'if it is an electronic order and there is more the one key then
                        'create an extra delivery item for each further key
                        newMasterkeyDeliveryRow.AnzahlS = 1
                        ' las ich kauf ich auf eines aber ich will zwei dann geht er so vor
                        For i As Int32 = 2 To numberKeys
                            newMasterkeyDeliveryRow = InfoManager.OrderManager.AddDeliveryItem(DirectCast(newMasterkeyClosureRow.Table.DataSet, DsAuftrag), newMasterkeyDeliveryRow.AuftragsKopfRow, newMasterkeyClosureRow.AnlagenKopfRow, Nothing, Nothing, Nothing, ItemAddPosition.EndOfList, ItemAddType.PlainGroupKey)
                            newMasterkeyDeliveryRow.AnzahlS = 1
                            newMasterkeyDeliveryRow.SchliessungenID = newMasterkeyClosureRow.ID
                            positions.Add(newMasterkeyDeliveryRow)
                        Next
                    Else
                        newMasterkeyDeliveryRow.AnzahlS = numberKeys
                    End If
                End If
                ' SLA is assigned numberKeys here, whereas AddNewMasterkey adds to its current
                ' value.
                newMasterkeyClosureRow.SLA = numberKeys

                ' Inserting after Index minus one places the new closure block directly before
                ' mClosureItem.
                InsertMClosure(mClosureItem.Index - 1, newMasterkeyClosureRow, positions.ToArray)
            End If
        End Sub

        ''' <summary>
        ''' Redraws from idx to the end of the list, so the count is Count minus idx.
        ''' </summary>
        Friend Sub RefreshDisplayFrom(ByVal idx As Integer)
            If Not _treeViewDisplayControl Is Nothing Then
                _treeViewDisplayControl.RefreshDisplayRange(idx, _list.Count - idx)
            End If
        End Sub

        ''' <summary>
        ''' expands groups in mclosures and collapses groups in eclosures
        ''' </summary>
        Public Sub ExpandAllMClosureAndCollapseAllGroups()
            ' Each item acts by its kind: master closures expand their groups, and electronic
            ' groups collapse.
            For Each item As ClosureAccessItemBase In _list
                Dim mClosure As MClosureItem = TryCast(item, MClosureItem)
                If Not mClosure Is Nothing AndAlso mClosure.CanExpandGroups Then
                    mClosure.ExpandAllGroups()
                End If

                Dim eGroup As EGroupItem = TryCast(item, EGroupItem)
                If Not eGroup Is Nothing AndAlso eGroup.CanCollapse Then
                    eGroup.CollapseAll()
                End If
            Next
        End Sub

#End Region ' management, add and remove items

#Region " IEnumerable"

        ''' <summary>
        ''' All enumerators come straight from _list, so changing the list through InsertAfter or
        ''' RemoveRange during enumeration makes the List enumerator throw.
        ''' </summary>
        Public Function IEnumerable_GetEnumerator() As System.Collections.Generic.IEnumerator(Of ClosureAccessItemBase) Implements System.Collections.Generic.IEnumerable(Of ClosureAccessItemBase).GetEnumerator
            Return _list.GetEnumerator
        End Function

        Public Function IEnumerable_GetEnumerator1() As System.Collections.Generic.IEnumerator(Of PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerItem) Implements System.Collections.Generic.IEnumerable(Of PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerItem).GetEnumerator
            Return DirectCast(_list, System.Collections.Generic.IEnumerable(Of PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerItem)).GetEnumerator
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return DirectCast(_list, System.Collections.IEnumerable).GetEnumerator
        End Function

#End Region ' IEnumerable

#Region " IListSource"

        ''' <summary>
        ''' Data binding receives the internal list itself, not a copy.
        ''' </summary>
        Public Function GetList() As System.Collections.IList Implements System.ComponentModel.IListSource.GetList
            Return _list
        End Function

        ReadOnly Property ContainsListCollection() As Boolean Implements System.ComponentModel.IListSource.ContainsListCollection
            Get
                Return True
            End Get
        End Property

#End Region

#Region " ITreeViewCollection"

#Region "events"

        ''' <summary>
        ''' Assigning only stores the control; rows already in the list are not pushed to it here.
        ''' </summary>
        Public Property TreeViewDisplayControl() As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewDisplayControl Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.TreeViewDisplayControl
            Get
                Return _treeViewDisplayControl
            End Get
            Set(ByVal value As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewDisplayControl)
                _treeViewDisplayControl = value
            End Set
        End Property

        ''' <summary>
        ''' True as soon as any item can expand; an empty list gives False.
        ''' </summary>
        ReadOnly Property CanExpand() As Boolean Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.CanExpand
            Get
                If _list.Count = 0 Then Return False

                For Each item As ClosureAccessItemBase In _list
                    If item.CanExpand Then
                        Return True
                    End If
                Next
                Return False
            End Get
        End Property

        ReadOnly Property CanCollapse() As Boolean Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.CanCollapse
            Get
                If _list.Count = 0 Then Return False

                For Each item As ClosureAccessItemBase In _list
                    If item.CanCollapse Then
                        Return True
                    End If
                Next
                Return False
            End Get
        End Property

#End Region 'events

#Region "filtering"

        Private _filter As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewFilter = Nothing
        Public Property Filter() As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewFilter Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.Filter
            Get
                Return _filter
            End Get
            Set(ByVal value As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewFilter)
                ' Re-subscribes unless the same non-null filter is assigned again; a newly
                ' assigned filter is applied at once by calling the change handler directly.
                If _filter Is Nothing OrElse value Is Nothing OrElse Not Object.ReferenceEquals(_filter, value) Then
                    If Not _filter Is Nothing Then
                        RemoveHandler _filter.FilterChanged, AddressOf Filter_FilterChanged
                    End If
                    _filter = value
                    If Not _filter Is Nothing Then
                        AddHandler _filter.FilterChanged, AddressOf Filter_FilterChanged
                        Filter_FilterChanged(_filter)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Passes every item through MatchFilter with the filter's data property names. An inactive
        ''' filter on an unfiltered list is ignored; when a filter turns inactive after being
        ''' active, the items are still matched once more, and _isFiltered then follows IsActive.
        ''' </summary>
        Private Sub Filter_FilterChanged(ByVal sender As Interfaces.IFilter)
            'only check if filter has changed to active or if was active previously
            If Not _isFiltered AndAlso Not sender.IsActive Then Exit Sub

            Dim filter As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewFilter = DirectCast(sender, PRIDARIX.CyriVik.Common.Interfaces.ITreeViewFilter)
            Dim datapropertyNames() As String = filter.GetDataPropertyNames

            For Each item As ClosureAccessItemBase In Items
                item.MatchFilter(filter, datapropertyNames)
            Next

            _isFiltered = sender.IsActive
        End Sub

        Private _isFiltered As Boolean

        ReadOnly Property IsFiltered() As Boolean Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.IsFiltered
            Get
                Return _isFiltered
            End Get
        End Property

#End Region ' filtering

#Region " expand/collapse"

        ''' <summary>
        ''' All items change first, then the whole range is redrawn in a single call.
        ''' </summary>
        Public Sub ExpandAll() Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.ExpandAll
            For Each item As ClosureAccessItemBase In _list
                item.ExpandAll()
            Next
            If Not _treeViewDisplayControl Is Nothing Then
                _treeViewDisplayControl.RefreshDisplayRange(0, _list.Count)
            End If
        End Sub

        Public Sub CollapseAll() Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.CollapseAll
            For Each item As ClosureAccessItemBase In _list
                item.CollapseAll()
            Next
            If Not _treeViewDisplayControl Is Nothing Then
                _treeViewDisplayControl.RefreshDisplayRange(0, _list.Count)
            End If
        End Sub

#End Region 'expand/collapse

#Region " methods"

        ''' <summary>
        ''' Items of another collection, or with CanRemove False, are skipped; the removal itself is
        ''' done by the item's own Remove.
        ''' </summary>
        Public Sub Remove(ByVal ParamArray items() As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerItem) Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.Remove
            For Each itm As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerItem In items
                If itm.Collection.Equals(Me) AndAlso itm.CanRemove Then
                    itm.Remove()
                End If
            Next
        End Sub

        Public Sub RefreshDisplay() Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.RefreshDisplay
            RefreshDisplayFrom(0)
        End Sub

        ''' <summary>
        ''' Case-insensitive search over one data property of every item; an empty property name
        ''' gives an empty list, and items whose value is Nothing are skipped. The Contains flag is
        ''' tested bitwise, while EqualIgnoreCase must equal matchMethod exactly. Example: searching
        ''' "AB" with Contains over "Cab1" lowers both and adds "Cab1" in its original case;
        ''' duplicates are kept.
        ''' </summary>
        Public Function FindValues(ByVal searchString As String, ByVal dataPropertyName As String, ByVal matchMethod As PRIDARIX.CyriVik.Common.MatchValueMethod) As System.Collections.Generic.List(Of String) Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.FindValues
            Dim retList As New List(Of String)
            If String.IsNullOrEmpty(dataPropertyName) Then
                Return retList
            End If

            searchString = searchString.ToLower
            For Each item As ClosureAccessItemBase In _list
                Dim val As String = item.GetPropertyValue(dataPropertyName)

                If val Is Nothing Then
                    Continue For
                End If

                Dim lowerVal As String = val.ToLower
                If (matchMethod And Common.MatchValueMethod.Contains) = Common.MatchValueMethod.Contains AndAlso lowerVal.Contains(searchString) Then
                    retList.Add(val)
                ElseIf matchMethod = Common.MatchValueMethod.EqualIgnoreCase AndAlso lowerVal = searchString Then
                    retList.Add(val)
                End If
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Needs a display control once the id is found. Disabled items are only scrolled into view
        ''' and selected; others open their first cell for editing.
        ''' </summary>
        Public Sub StartEdit(ByVal id As System.Guid) Implements PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection.StartEdit
            Dim item As ClosureAccessItemBase = FindById(id)
            If Not item Is Nothing Then
                _treeViewDisplayControl.ShowEntry(item.DisplayRow)
                If item.IsDisabled Then
                    _treeViewDisplayControl.SetSelection(New PRIDARIX.CyriVik.Common.Interfaces.ITreeViewDisplayRow() {item.DisplayRow})
                Else
                    _treeViewDisplayControl.EditFirstCell(item.DisplayRow)
                End If
            End If
        End Sub

#End Region 'methods

#End Region

#Region " PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection implementation"

        ''' <summary>
        ''' Linear search by Id over all item kinds; the AddOrRefresh overloads cast the result, so
        ''' an Id matched by an item of another kind would throw there.
        ''' </summary>
        Private Function FindById(ByVal id As Guid) As ClosureAccessItemBase
            For Each item As ClosureAccessItemBase In _list
                If item.Id = id Then
                    Return item
                End If
            Next
            Return Nothing
        End Function

        Public Sub CopyTo(ByVal array As System.Array, ByVal index As Int32) Implements System.Collections.ICollection.CopyTo
            ' The target must be a ClosureAccessItemBase array, or the CType conversion throws.
            _list.CopyTo(CType(array, ClosureAccessItemBase()), index)
        End Sub

        Public ReadOnly Property Count() As Int32 Implements System.Collections.ICollection.Count, Common.Interfaces.ITreeViewHandlerCollection.Count
            Get
                Return _list.Count
            End Get
        End Property

        Public ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

#End Region

#Region " IDisposable Support"

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

        ''' <summary>
        ''' The _disposed flag makes repeated calls do nothing. Setting Filter to Nothing detaches
        ''' its FilterChanged handler before the dataset handlers are removed.
        ''' </summary>
        Private Sub Dispose(ByVal disposing As Boolean)
            If Not _disposed Then
                _disposed = True

                Filter = Nothing

                RemoveHandler _dsAuftrag.AnlagenKopf.AnlagenKopfRowChanged, AddressOf AnlagenKopfRow_Changed
                RemoveHandler _dsAuftrag.AnlagenKopf.AnlagenKopfRowDeleted, AddressOf AnlagenKopfRow_Changed
                RemoveHandler _dsAuftrag.EGruppen.EGruppenRowChanged, AddressOf EgruppenRow_Changed

                RemoveHandler _dsAuftrag.Schliessungen.SchliessungenRowDeleting, AddressOf SchliessungenRow_Deleting
                RemoveHandler _dsAuftrag.Schliessungen.SchliessungenRowDeleted, AddressOf SchliessungenRow_Deleted

                RemoveHandler _dsAuftrag.EGruppen.EGruppenRowDeleting, AddressOf EGruppenRow_Deleting
                RemoveHandler _dsAuftrag.EGruppen.EGruppenRowDeleted, AddressOf EGruppenRow_Deleted
                RemoveHandler _dsAuftrag.ESchliessungen.ESchliessungenRowDeleting, AddressOf ESchliessungenRow_Deleting
                RemoveHandler _dsAuftrag.ESchliessungen.ESchliessungenRowDeleted, AddressOf ESchliessungenRow_Deleted


                RemoveHandler _dsAuftrag.Positionen.PositionenRowDeleting, AddressOf PositionenRow_Deleting
                RemoveHandler _dsAuftrag.Positionen.PositionenRowDeleted, AddressOf PositionenRow_Deleted

                If disposing Then
                    GC.SuppressFinalize(Me)
                End If
            End If
        End Sub


#End Region

#Region " E Layer"

        ''' <summary>
        ''' shows all elektronic items again (e groups and e closures)
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ShowELayer()
            ' Collects, for each master closure with electronic children, its last child index and
            ' those children, then inserts each set right after that index.
            Dim shouldDoInsert As New List(Of KeyValuePair(Of Int32, ClosureAccessItemBase()))
            For Each item As ClosureAccessItemBase In _list
                If TypeOf item Is MClosureItem Then
                    Dim eChildren() As ClosureAccessItemBase = (DirectCast(item, MClosureItem)).GetEChildren()
                    If eChildren.Length > 0 Then
                        shouldDoInsert.Add(New KeyValuePair(Of Int32, ClosureAccessItemBase())(item.GetLastChildIndex, eChildren))
                    End If
                End If
            Next

            If shouldDoInsert.Count > 0 Then
                'the insert has to be done reversed, because the indexes must not be changed
                shouldDoInsert.Reverse()

                ' Example: blocks due after index 2 and after index 7 are inserted at 7 first, so
                ' index 2 still points at the same row when its turn comes.
                For Each pair As KeyValuePair(Of Int32, ClosureAccessItemBase()) In shouldDoInsert
                    InsertAfter(pair.Key, pair.Value)
                Next
            End If
        End Sub

        ''' <summary>
        ''' hides all elektronic items again (e groups and e closures) 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub HideELayer()
            ' Each EGroupItem yields the inclusive range from its Index to its last child index,
            ' which RemoveFromTo drops from both list and display.
            Dim shouldRemove As New List(Of KeyValuePair(Of Int32, Int32))
            For Each item As ClosureAccessItemBase In _list
                If TypeOf item Is EGroupItem Then
                    shouldRemove.Add(New KeyValuePair(Of Int32, Int32)(item.Index, item.GetLastChildIndex))
                End If
            Next

            If shouldRemove.Count > 0 Then
                'the remove has to be done reversed, because the indexes must not be changed!
                shouldRemove.Reverse()

                ' Example: ranges 4–6 and 10–12 are removed as 10–12 first, so 4–6 still covers
                ' the same rows afterwards.
                For Each pair As KeyValuePair(Of Int32, Int32) In shouldRemove
                    RemoveFromTo(pair.Key, pair.Value)
                Next
            End If
        End Sub

#End Region 'E Layer

#Region " insert new closures in list"


        ''' <summary>
        ''' Matches by Schliessungen row ID rather than by row instance.
        ''' </summary>
        Private Function FindMClosure(ByVal mClosureRow As DsAuftrag.SchliessungenRow) As MClosureItem
            For Each item As ClosureAccessItemBase In _list
                If TypeOf item Is MClosureItem Then
                    Dim m As MClosureItem = CType(item, MClosureItem)
                    If m.SchliessungenRow.ID = mClosureRow.ID Then
                        Return m
                    End If
                End If
            Next
            Return Nothing
        End Function


        ''' <summary>
        ''' Orders closures by three keys. First comes IstKeinGruppenschluessel, where a null value
        ''' sorts before any value and, with both set, False sorts before True; then
        ''' SposKennzeichen; then SPos. Example: a False and b True gives -1; both False with an
        ''' equal indicator and SPos 5 against 12 gives 5 - 12 = -7, so a comes first.
        ''' </summary>
        Private Function CompareFullSPos(ByVal a As DsAuftrag.SchliessungenRow, ByVal b As DsAuftrag.SchliessungenRow) As Integer
            If a.IsIstKeinGruppenschluesselNull AndAlso Not b.IsIstKeinGruppenschluesselNull Then
                'a has no third sort code, b has
                Return -1
            ElseIf Not a.IsIstKeinGruppenschluesselNull AndAlso b.IsIstKeinGruppenschluesselNull Then
                'b has no third sort code, a has
                Return 1
            Else
                'a and b have/have no third sort code
                If Not a.IsIstKeinGruppenschluesselNull AndAlso Not b.IsIstKeinGruppenschluesselNull Then
                    If a.IstKeinGruppenschluessel AndAlso Not b.IstKeinGruppenschluessel Then
                        Return 1
                    ElseIf Not a.IstKeinGruppenschluessel AndAlso b.IstKeinGruppenschluessel Then
                        Return -1
                    End If
                End If
            End If

            If a.SposKennzeichen = b.SposKennzeichen Then
                Return CompareSPos(a, b)
            Else
                Return a.SposKennzeichen.CompareTo(b.SposKennzeichen)
            End If
        End Function

        ''' <summary>
        ''' A null SPos sorts before any value and two nulls are equal; otherwise the sign of the
        ''' difference gives the order.
        ''' </summary>
        Private Function CompareSPos(ByVal a As DsAuftrag.SchliessungenRow, ByVal b As DsAuftrag.SchliessungenRow) As Integer
            If a.IsSPosNull AndAlso b.IsSPosNull Then
                Return 0
            ElseIf Not a.IsSPosNull AndAlso b.IsSPosNull Then
                Return 1
            ElseIf a.IsSPosNull Then
                Return -1
            End If

            Return a.SPos - b.SPos
        End Function

        ''' <summary>
        ''' Builds the item from the row's own positions, keeping only those whose PositionenArt is
        ''' 1, and places it at the sorted index from GetTargetIndexOf.
        ''' </summary>
        Private Function InsertMClosure(ByVal mClosureRow As DsAuftrag.SchliessungenRow) As MClosureItem
            Dim idx As Integer = GetTargetIndexOf(mClosureRow)
            Return InsertMClosure(idx, mClosureRow, mClosureRow.GetPositionenRows.Where(Function(p As DsAuftrag.PositionenRow) p.PositionenArt = 1).ToArray)
        End Function

        ''' <summary>
        ''' Builds the closure item and one position item per row, registers each position with the
        ''' closure, and inserts closure and positions as one block after index. The closure is
        ''' expanded on PositionTreeValue only when at least one position was added.
        ''' </summary>
        Private Function InsertMClosure(ByVal index As Int32, ByVal mClosureRow As DsAuftrag.SchliessungenRow, ByVal ParamArray posRows() As DsAuftrag.PositionenRow) As MClosureItem
            Dim itemList As New List(Of ClosureAccessItemBase)

            Dim m As New MClosureItem(mClosureRow)
            itemList.Add(m)

            For Each row As DsAuftrag.PositionenRow In posRows
                Dim p As New MClosurePositionItem(m, row)
                m.AddPosition(p)
                itemList.Add(p)
            Next

            If itemList.Count > 1 Then
                m.Expand("PositionTreeValue")
            End If

            InsertAfter(index, itemList.ToArray)

            Return m
        End Function

#End Region 'insert new closures in list

#Region " data source events"

        ''' <summary>
        ''' EGruppen and AnlagenKopf changes can alter the dataset's installation type, so the
        ''' cached closure type is recomputed.
        ''' </summary>
        Private Sub EgruppenRow_Changed(ByVal sender As Object, ByVal e As DsAuftrag.EGruppenRowChangeEvent)
            SetClosureType()
        End Sub

        Private Sub AnlagenKopfRow_Changed(ByVal sender As Object, ByVal e As DsAuftrag.AnlagenKopfRowChangeEvent)
            SetClosureType()
        End Sub

        Private Sub EGruppenRow_Deleting(ByVal sender As Object, ByVal e As DsAuftrag.EGruppenRowChangeEvent)
            DataRowDeleting(e.Row)
        End Sub

        ''' <summary>
        ''' The closure type is recomputed before the item recorded in Deleting is removed.
        ''' </summary>
        Private Sub EGruppenRow_Deleted(ByVal sender As Object, ByVal e As DsAuftrag.EGruppenRowChangeEvent)
            SetClosureType()
            DataRowDeleted(e.Row)
        End Sub

        Private Sub ESchliessungenRow_Deleting(ByVal sender As Object, ByVal e As DsAuftrag.ESchliessungenRowChangeEvent)
            DataRowDeleting(e.Row)
        End Sub

        Private Sub ESchliessungenRow_Deleted(ByVal sender As Object, ByVal e As DsAuftrag.ESchliessungenRowChangeEvent)
            DataRowDeleted(e.Row)
        End Sub


        Private Sub SchliessungenRow_Deleting(ByVal sender As Object, ByVal e As DsAuftrag.SchliessungenRowChangeEvent)
            DataRowDeleting(e.Row)
        End Sub

        Private Sub SchliessungenRow_Deleted(ByVal sender As Object, ByVal e As DsAuftrag.SchliessungenRowChangeEvent)
            DataRowDeleted(e.Row)
        End Sub

        Private Sub PositionenRow_Deleting(ByVal sender As Object, ByVal e As DsAuftrag.PositionenRowChangeEvent)
            DataRowDeleting(e.Row)
        End Sub

        Private Sub PositionenRow_Deleted(ByVal sender As Object, ByVal e As DsAuftrag.PositionenRowChangeEvent)
            DataRowDeleted(e.Row)
        End Sub


        ''' <summary>
        ''' Runs while the row still holds its values: the first item connected to it is recorded in
        ''' _removeItems for the Deleted phase. Rows with no connected item are not recorded, so
        ''' their Deleted event changes nothing.
        ''' </summary>
        Private Sub DataRowDeleting(ByVal row As DataRow)
            Dim relatedItem As ClosureAccessItemBase = Nothing
            For Each itm As ClosureAccessItemBase In _list
                If itm.IsConnectedTo(row) Then
                    relatedItem = itm
                    Exit For
                End If
            Next

            If Not relatedItem Is Nothing Then
                _removeItems(row) = relatedItem
            End If
        End Sub

        ''' <summary>
        ''' Takes the item recorded in Deleting and drops the map entry so the map does not keep
        ''' deleted rows. An item whose Index is -1 is no longer in the list and is not removed
        ''' again, but its parent is told about the deletion either way.
        ''' </summary>
        Private Sub DataRowDeleted(ByVal row As DataRow)
            If _removeItems.ContainsKey(row) Then
                'row has a closure access item assigned
                Dim itemToRemove As ClosureAccessItemBase = _removeItems(row)
                _removeItems.Remove(row)

                If itemToRemove.Index > -1 Then
                    RemoveItemWithChildren(itemToRemove)
                End If

                Dim parentItem As ClosureAccessItemBase = itemToRemove.ParentItem

                If Not parentItem Is Nothing Then
                    parentItem.OnChildItemDeleted(itemToRemove)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The item and all its children are removed as one range starting at the item's Index,
        ''' which relies on the children following it directly.
        ''' </summary>
        Private Sub RemoveItemWithChildren(ByVal remItem As ClosureAccessItemBase)
            Dim items As New List(Of ClosureAccessItemBase)

            items.Add(remItem)
            items.AddRange(remItem.GetAllChildren)

            RemoveItems(items.ToArray())
        End Sub

        ''' <summary>
        ''' Reads the installation type from the dataset; the comparison only avoids rewriting an
        ''' equal value.
        ''' </summary>
        Private Sub SetClosureType()
            Dim newClosureType As AnlagenTyp = _dsAuftrag.AnlagenTyp
            If newClosureType <> _closureType Then
                _closureType = newClosureType
            End If
        End Sub


#End Region 'data source events

#Region " manually add new rows"

        ''' <summary>
        ''' Ensures the whole chain exists: the electronic group and, through it, the master closure
        ''' are found or created first, then the electronic closure itself. An item already in the
        ''' list is returned as found, and the group is expanded on EClosureTreeValue in both cases.
        ''' </summary>
        Public Function AddOrRefresh(ByVal eSchliessungenRow As DsAuftrag.ESchliessungenRow) As EClosureItem
            Dim eGruppe As EGroupItem = AddOrRefresh(eSchliessungenRow.EGruppenRow)
            Dim eSchliessung As EClosureItem = DirectCast(FindById(eSchliessungenRow.ID), EClosureItem)
            If eSchliessung Is Nothing Then
                eSchliessung = eGruppe.AddEClosure(eSchliessungenRow)
            End If
            eGruppe.Expand("EClosureTreeValue")
            Return eSchliessung
        End Function

        ''' <summary>
        ''' Finds or creates the master closure first, then the electronic group under it, and
        ''' expands the closure on EGroupTreeValue whether or not the group was new.
        ''' </summary>
        Public Function AddOrRefresh(ByVal eGroupRow As DsAuftrag.EGruppenRow) As EGroupItem
            Dim mClosure As MClosureItem = AddOrRefresh(eGroupRow.SchliessungenRow)
            Dim eGroup As EGroupItem = DirectCast(FindById(eGroupRow.ID), EGroupItem)
            If eGroup Is Nothing Then
                eGroup = mClosure.AddEGroup(eGroupRow)
            End If
            mClosure.Expand("EGroupTreeValue")
            Return eGroup
        End Function

        ''' <summary>
        ''' A missing closure is inserted at its sorted place together with its positions of
        ''' PositionenArt 1.
        ''' </summary>
        Public Function AddOrRefresh(ByVal closureRow As DsAuftrag.SchliessungenRow) As MClosureItem
            Dim mClosure As MClosureItem = DirectCast(FindById(closureRow.ID), MClosureItem)
            If mClosure Is Nothing Then
                mClosure = InsertMClosure(closureRow)
            End If
            Return mClosure
        End Function

#End Region 'manually add new rows

    End Class

End Namespace
