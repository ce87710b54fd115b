' Platform groups catalog items and MKS types under one Manufactorer, and stores its system and
' subsystem as KeyValueData whose keys back the AnlagenSystem and ProfilAusfuehrung strings. The
' public constructor registers the new platform with its manufactorer, and adding a new MKS type
' calls ClearMKSTypes on it. SetSystemData swaps the placeholder KeyValueData built by the string
' setters for shared entries from lookup dictionaries and reports them to the manufactorer. The
' extension modules collect distinct MKS types, systems and subsystems across many platforms and
' compare statuses by integer value.
Imports System.Runtime.CompilerServices

Namespace Taldetra.Catalog

    ''' <summary>
    ''' Defines a platform within a MKS.
    ''' </summary>
    Public Class Platform

        ''' <summary>
        ''' Add keeps at most one entry per ItemId and Type pair.
        ''' </summary>
        Private ReadOnly _items As New List(Of Item)

        ''' <summary>
        ''' Set by the public constructor or CreateDummy; Add(MKSType) and SetSystemData use it
        ''' without a null check, while IsFallback tolerates Nothing.
        ''' </summary>
        Private _manufactorer As Manufactorer
        ''' <summary>
        ''' Holds either a placeholder built by the AnlagenSystem setter, whose value is Nothing, or
        ''' a shared entry adopted in SetSystemData.
        ''' </summary>
        Private _system As KeyValueData
        Private _subSystem As KeyValueData

        Private ReadOnly _mksTypes As New List(Of MKSType)

        ''' <summary>
        ''' Used only by CreateDummy; Id stays Guid.Empty, which is what makes IsDummy true.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Item1, Item2 and Item3 of details become Brand, AnlagenSystem and ProfilAusfuehrung;
        ''' Name and Status are left unset.
        ''' </summary>
        Public Sub New(mFactorer As Manufactorer, platformId As Guid, details As Tuple(Of String, String, String))
            Id = platformId
            Brand = details.Item1
            AnlagenSystem = details.Item2
            ProfilAusfuehrung = details.Item3

            _manufactorer = mFactorer
            mFactorer.Add(Me)
        End Sub

        Public Property ProfilAusfuehrung As String
            Get
                Return If(_subSystem Is Nothing, Nothing, _subSystem.Key)
            End Get
            Set(value As String)
                ' Any assignment replaces a shared entry with a fresh placeholder, so the link
                ' made by SetSystemData is lost.
                _subSystem = If(value Is Nothing, Nothing, New KeyValueData(value, Nothing))
            End Set
        End Property

        Public Property AnlagenSystem As String
            Get
                Return If(_system Is Nothing, Nothing, _system.Key)
            End Get
            Set(value As String)
                _system = If(value Is Nothing, Nothing, New KeyValueData(value, Nothing))
            End Set
        End Property

        Public Property Brand As String

        Public Property Id As Guid

        Public Sub Add(it As Item)
            ' Duplicates are skipped silently; the same ItemId under a different Type is still
            ' accepted.
            If Not _items.Any(Function(i) i.ItemId = it.ItemId AndAlso i.Type = it.Type) Then _items.Add(it)
        End Sub

        Public Sub Add(type As MKSType)
            If Not _mksTypes.Any(Function(t) t.Id = type.Id) Then
                _mksTypes.Add(type)
                ' Reached only when the type was actually added, so repeated adds of one Id do not
                ' trigger it.
                _manufactorer.ClearMKSTypes()
            End If
        End Sub

        Public Sub Remove(it As Item)
            If _items.Contains(it) Then _items.Remove(it)
        End Sub

        ''' <summary>
        ''' Each category selected by type.HasFlags contributes its items in a fixed order: Key,
        ''' Cylinder, Other, Component, ProgDevs. For example, Key Or Cylinder yields all keys
        ''' first, then all cylinders, whatever the order they were added in.
        ''' </summary>
        Default Public ReadOnly Property Items(type As ItemType) As IEnumerable(Of Item)
            Get
                Dim lst As New List(Of Item)
                If type.HasFlags(ItemType.Key) Then
                    lst.AddRange(_items.Where(Function(i) i.Type = ItemType.Key))
                End If
                If type.HasFlags(ItemType.Cylinder) Then
                    lst.AddRange(_items.Where(Function(i) i.Type = ItemType.Cylinder))
                End If
                If type.HasFlags(ItemType.Other) Then
                    lst.AddRange(_items.Where(Function(i) i.Type = ItemType.Other))
                End If
                If type.HasFlags(ItemType.Component) Then
                    lst.AddRange(_items.Where(Function(i) i.Type = ItemType.Component))
                End If
                If type.HasFlags(ItemType.ProgDevs) Then
                    lst.AddRange(_items.Where(Function(i) i.Type = ItemType.ProgDevs))
                End If
                Return lst
            End Get
        End Property

        Public Function GetItem(type As ItemType, itemName As String) As Item
            ' Returns the first name match within the selected categories, or Nothing.
            Return Items(type).FirstOrDefault(Function(i) i.Name = itemName)
        End Function

        Public Property Status As PlatformStatus

        Public Property Name As String

        Public ReadOnly Property Manufactorer As Manufactorer
            Get
                Return _manufactorer
            End Get
        End Property

        Public Shared Function CreateDummy(mFactorer As Manufactorer, anlSystem As String, profAusfuehrung As String) As Platform
            ' The Name for "A" and "B" is "A/B". The manufactorer is not told about this platform,
            ' and Id stays empty.
            Return New Platform With {
                ._manufactorer = mFactorer,
                .AnlagenSystem = anlSystem,
                .ProfilAusfuehrung = profAusfuehrung,
                .Name = (anlSystem + "/" + profAusfuehrung).Trim(),
                .Status = PlatformStatus.Active}
        End Function

        Public ReadOnly Property MKSTypes As IEnumerable(Of MKSType)
            Get
                ' Hands out the internal list itself rather than a copy.
                Return _mksTypes
            End Get
        End Property

        Public ReadOnly Property System As KeyValueData
            Get
                Return _system
            End Get
        End Property

        Public ReadOnly Property SubSystem As KeyValueData
            Get
                Return _subSystem
            End Get
        End Property

        Public ReadOnly Property HasMKSTypes As Boolean
            Get
                Return _mksTypes.Any
            End Get
        End Property

        ''' <summary>
        ''' Defines this platform as dummy.
        ''' </summary>
        ''' <value>True if the platform is a dummy entry</value>
        ''' <remarks>This ID is an invalid GUID and may only be used in the UI to add a dummpy platform entry.</remarks>
        Public ReadOnly Property IsDummy As Boolean
            Get
                Return Id = Guid.Empty
            End Get
        End Property

        Public ReadOnly Property IsDummyOrFallback As Boolean
            Get
                Return IsDummy OrElse IsFallback
            End Get
        End Property

        Public ReadOnly Property IsFallback As Boolean
            Get
                ' The manufactorer decides; with no manufactorer the result is False.
                Return _manufactorer IsNot Nothing AndAlso _manufactorer.IsFallbackPlatform(Me)
            End Get
        End Property

        Public Sub SetSystemData(systems As Dictionary(Of String, KeyValueData), subSystems As Dictionary(Of String, KeyValueData))

            ' For a system key found in the dictionary, the shared entry is adopted and registered
            ' with the manufactorer. Otherwise, reassigning the same key rebuilds a placeholder,
            ' so a missing key keeps its text.
            Dim key = AnlagenSystem
            If key IsNot Nothing Then
                _system = Nothing
                If systems.ContainsKey(key) Then
                    _system = systems(key)
                    _manufactorer.AddSystem(systems(key))
                Else
                    AnlagenSystem = key
                End If
            End If

            ' Subsystems follow the same rule as systems.
            key = ProfilAusfuehrung
            If key IsNot Nothing Then
                _subSystem = Nothing
                If subSystems.ContainsKey(key) Then
                    _subSystem = subSystems(key)
                    _manufactorer.AddSubSystem(subSystems(key))
                Else
                    ProfilAusfuehrung = key
                End If
            End If

        End Sub

        Public Function HasMKSType(mksType As MKSType) As Boolean
            ' Compares by reference, unlike Add, which compares Id, so a different instance with
            ' the same Id gives False.
            Return _mksTypes.Any(Function(t) t Is mksType)
        End Function

        Public Function HasItem(itemId As Guid) As Boolean
            ' Searches all item types at once.
            Return _items.Any(Function(i) i.ItemId = itemId)
        End Function

        Public Function GetItem(itemId As Guid) As Item
            Return _items.FirstOrDefault(Function(i) i.ItemId = itemId)
        End Function

        Public Function GetItem(itemname As String) As Item
            ' Returns the first item with this name across all types, so a key and a cylinder with
            ' the same name are not told apart.
            Return _items.FirstOrDefault(Function(i) i.Name = itemname)
        End Function

    End Class

    Public Module PlatformExtensions

        <Extension()>
        Public Function GetMKSTypes(source As IEnumerable(Of Platform)) As IEnumerable(Of MKSType)
            ' Returns an empty list for a Nothing source. Otherwise it keeps the first occurrence
            ' of each MKS type, judged by the list's Contains equality, in platform order.
            Return If(source Is Nothing, New List(Of MKSType),
                      source.Aggregate(New List(Of MKSType), Function(current, t) As List(Of MKSType)
                                                                 current.AddRange(t.MKSTypes.Where(Function(mt) Not current.Contains(mt)))
                                                                 Return current
                                                             End Function))
        End Function

        <Extension()>
        Public Iterator Function GetSystems(source As IEnumerable(Of Platform)) As IEnumerable(Of KeyValueData)

            ' The iterator runs lazily, so the Nothing check happens on first enumeration. A
            ' platform with no system contributes Nothing, which is yielded once.
            Dim res As New List(Of KeyValueData)
            If source Is Nothing Then Return
            For Each item In source.Select(Function(p) p.System)
                If Not res.Contains(item) Then
                    res.Add(item)
                    Yield item
                End If
            Next

        End Function

        <Extension()>
        Public Iterator Function GetSubSystems(source As IEnumerable(Of Platform)) As IEnumerable(Of KeyValueData)

            ' Deduplicates subsystems the same way, so Nothing can also appear once here.
            Dim res As New List(Of KeyValueData)
            If source Is Nothing Then Return
            For Each item In source.Select(Function(p) p.SubSystem)
                If Not res.Contains(item) Then
                    res.Add(item)
                    Yield item
                End If
            Next

        End Function

    End Module

    Public Module PlatformStatusExtenstions

        <Extension()>
        Public Function Underquotes(source As PlatformStatus, cmp As PlatformStatus) As Boolean
            ' True when source's underlying integer is strictly below cmp's, so equal statuses
            ' give False.
            Return DirectCast(source, Integer) < DirectCast(cmp, Integer)
        End Function

    End Module

End Namespace
