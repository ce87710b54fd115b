Namespace Taldetra.Catalog
    ''' <summary>
    ''' One platform of one manufacturer, identified by brand, system and subsystem, with the MKS
    ''' types linked to it. Brand, system, subsystem and owner are fixed at construction; only Name
    ''' and Status can change.
    ''' </summary>
    Public Class Platform

        ''' <summary>
        ''' Keyed by MKSType.Id, so a platform holds each MKS type at most once.
        ''' </summary>
        Private _mksTypes As Dictionary(Of Decimal, MKSType)

#Region "Construction and Destruction"

        Public Sub New(ByVal owner As Manufactorer,
                       ByVal platformId As Guid, ByVal brandName As String, ByVal systemName As String, ByVal subSysem As String)

            Me.Id = platformId
            _brand = brandName
            _system = systemName
            _subSystem = subSysem
            _Manufactorer = owner

            _mksTypes = New Dictionary(Of Decimal, MKSType)()
        End Sub

        ''' <summary>
        ''' Takes the (brand, system, subsystem) tuple as built from the catalogue platform table.
        ''' </summary>
        Public Sub New(ByVal owner As Manufactorer,
                       ByVal platformId As Guid, ByVal brandSystem As Global.System.Tuple(Of String, String, String))
            Me.New(owner, platformId, brandSystem.Item1, brandSystem.Item2, brandSystem.Item3)
        End Sub

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' Unique identifier of a platform - combination of a manufactorer ID and platform brand/system/subsystem names.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Id() As Guid

        Public Property Name() As String

        Public ReadOnly Property IsGlobal() As Boolean
            Get
                Return Status = PlatformStatus.GlobalImport
            End Get
        End Property

        Public Property Status As PlatformStatus

        ''' <summary>
        ''' Defines the brand of the platform
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _brand As String

        Public ReadOnly Property Brand() As String
            Get
                Return _brand
            End Get
        End Property

        Public ReadOnly Property Manufactorer() As Manufactorer

        ''' <summary>
        ''' Defines the system of the platform
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _system As String


        Public ReadOnly Property System() As String
            Get
                Return _system
            End Get
        End Property


        ''' <summary>
        ''' Defines the subsystem of the platform
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _subSystem As String


        Public ReadOnly Property SubSystem() As String
            Get
                Return _subSystem
            End Get
        End Property

        ''' <summary>
        ''' Defines the language-neutral wordmark of the platform.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Wordmark() As String
            Get
                ' Example: manufacturer code "A1", brand "B", system "S", subsystem "T" give
                ' "A1-B-S-T". Needs a manufacturer, otherwise this throws.
                Return $"{_Manufactorer.Code}-{_brand}-{_system}-{_subSystem}"
            End Get
        End Property

        ''' <summary>
        ''' References to MKS Types of this platforms
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MKSTypes() As List(Of MKSType)
            Get
                ' Builds a new sorted list on every call, so callers can change it without
                ' touching this platform. Sort() uses MKSType's default comparison and throws if
                ' it has none.
                Dim sortedList As New List(Of MKSType)
                For Each mks As MKSType In _mksTypes.Values
                    sortedList.Add(mks)
                Next

                sortedList.Sort()
                Return sortedList
            End Get
        End Property

#End Region

#Region "Public Methods"

        Public Sub Add(ByVal mksEntry As MKSType)
            ' Dictionary.Add throws ArgumentException if an MKS type with the same Id was already
            ' added.
            _mksTypes.Add(mksEntry.Id, mksEntry)
        End Sub

#End Region

    End Class
End Namespace
