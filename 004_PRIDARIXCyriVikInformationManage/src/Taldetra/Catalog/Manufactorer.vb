' Holds one manufacturer's platforms and picks the platform that applies to a system, profile and
' MKS type. Platforms come in through Add. The MKS type list is built lazily as the distinct union
' of all platform types and then cached, so ClearMKSTypes or ClearPlatforms must run before a
' changed platform set is read again. Lookups fall back to FallbackPlatform and finally to a dummy
' platform, while GetPlatforms filters by series and status for the GetAll queries.
Imports PRIDARIX.CyriVik.DataAccessLayer

Namespace Taldetra.Catalog

    ' CodingSystemType stands once, in Enums.vb.
    'Public Enum CodingSystemType
    '    Unknown
    '    DetailedItemString
    '    Key
    'End Enum

    Public Class Manufactorer

        ''' <summary>
        ''' Platforms are kept in insertion order, and GetPlatform and GetDefaultPlatformForSystem
        ''' return the first match, so order decides ties.
        ''' </summary>
        Private ReadOnly _platforms As New List(Of Platform)
        ''' <summary>
        ''' Cache filled on the first read of MKSTypes; while it is empty, the next read rebuilds
        ''' it.
        ''' </summary>
        Private ReadOnly _mksTypes As New List(Of MKSType)
        ''' <summary>
        ''' Systems and subsystems added through AddSystem and AddSubSystem, with no duplicate keys;
        ''' ClearPlatforms and SetSystemData empty them.
        ''' </summary>
        Private ReadOnly _systems As New List(Of KeyValueData)
        Private ReadOnly _subSystems As New List(Of KeyValueData)

        ''' <summary>
        ''' Raw flag; UseFallbackForAll reports it only while a fallback platform is set.
        ''' </summary>
        Private _fallbackForAll As Boolean

#Region "Properties"
        Public Property FallbackPlatform As Platform = Nothing
        ''' <summary>
        ''' Name of the MKS type that marks series platforms; subclasses may change it, and an empty
        ''' name means no series type exists.
        ''' </summary>
        Protected SeriesMKSTypeName As String = "SER"

        Public Property MatrixId As Integer
        Public Property Name As String
        Public Property TaldetraCodingSystemId As Guid
        Public Property CodingType As CodingSystemType

        Public ReadOnly Property MKSTypes As IEnumerable(Of MKSType)
            Get
                ' Built once from the platforms, so platforms added later stay out until
                ' ClearMKSTypes empties the cache; Contains keeps each type once across platforms.
                If _mksTypes.Count = 0 Then
                    _mksTypes.AddRange(_platforms.Aggregate(New List(Of MKSType)(),
                                                            Function(current, pltFrm)
                                                                current.AddRange(pltFrm.MKSTypes.Where(Function(t) Not current.Contains(t)))
                                                                Return current
                                                            End Function))

                End If
                Return _mksTypes
            End Get
        End Property

        Default Public ReadOnly Property Platform(pltFrmId As Guid) As Platform
            Get
                ' The fallback platform is matched by its Id before the list, since
                ' SetFallbackPlatform does not add it to the list.
                If FallbackPlatform IsNot Nothing AndAlso FallbackPlatform.Id = pltFrmId Then
                    Return FallbackPlatform
                End If
                ' Single throws unless exactly one listed platform has this Id.
                Return _platforms.Single(Function(p) p.Id = pltFrmId)
            End Get
        End Property

        Public Property UseFallbackForAll As Boolean
            Get
                Return _fallbackForAll AndAlso FallbackPlatform IsNot Nothing
            End Get
            Protected Set(value As Boolean)
                _fallbackForAll = value
            End Set
        End Property

        Public Property HasLocalFallbackPlatform As Boolean
#End Region


        Public Sub ClearMKSTypes()
            _mksTypes.Clear()
        End Sub

        Public Sub ClearPlatforms()
            _platforms.Clear()
            ' Also resets the MKS type cache, which was derived from the removed platforms.
            ClearMKSTypes()
            _systems.Clear()
            _subSystems.Clear()
        End Sub

        Public Overridable Sub Add(pltfrm As Platform)
            _platforms.Add(pltfrm)
        End Sub

        Public Function GetPlatform(anlagenSystem As String, profilAusfuehrung As String, anlagenArt As String, anlArtIsMandatory As Boolean) As Platform
            Dim platforms = _platforms.Where(Function(p) p.AnlagenSystem = anlagenSystem AndAlso p.ProfilAusfuehrung = profilAusfuehrung).ToList

            ' With a mandatory type, a name unknown to MKSTypes leaves only platforms without MKS
            ' types, while a known name keeps only platforms carrying that type.
            If anlArtIsMandatory Then
                Dim mksType = MKSTypes.FirstOrDefault(Function(mType) mType.Name = anlagenArt)
                If mksType Is Nothing Then
                    ' assume it is unknown/empty
                    platforms = platforms.Where(Function(p) Not p.HasMKSTypes).ToList
                Else
                    platforms = platforms.Where(Function(p) p.HasMKSType(mksType)).ToList
                End If
            End If

            ' The first remaining platform wins; if none remains, the fallback platform is used,
            ' and without one a dummy for the requested system and profile is created.
            Dim plt = platforms.FirstOrDefault
            If plt Is Nothing Then
                plt = FallbackPlatform
            End If
            If plt Is Nothing Then
                plt = Global.PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog.Platform.CreateDummy(Me, anlagenSystem, profilAusfuehrung)
            End If
            Return plt
        End Function

        Public Function GetDefaultPlatformForSystem(anlagenSystem As String) As Platform
            Dim platforms = _platforms.Where(Function(p) p.AnlagenSystem = anlagenSystem).ToList
            Return platforms.FirstOrDefault
        End Function

        ''' <summary>
        ''' Builds a manufacturer with no platforms, an empty name and DetailedItemString coding.
        ''' </summary>
        Public Shared Function CreateDummy(manufactorerMatrixId As Integer) As Manufactorer
            Dim manu = New Manufactorer()
            manu.MatrixId = manufactorerMatrixId
            manu.CodingType = CodingSystemType.DetailedItemString
            manu.Name = String.Empty
            Return manu
        End Function

        Public Sub SetSystemData(systems As Dictionary(Of String, KeyValueData), subSystems As Dictionary(Of String, KeyValueData))
            _systems.Clear()
            _subSystems.Clear()

            ' The dictionaries go to every platform, and this object's own lists stay empty here.
            For Each pltfrm In _platforms
                pltfrm.SetSystemData(systems, subSystems)
            Next

        End Sub

        Public Sub AddSystem(system As KeyValueData)
            ' Duplicates are judged by key through the = operator, so the first value given for a
            ' key is kept.
            If Not _systems.Any(Function(s) s = system) Then
                _systems.Add(system)
            End If
        End Sub

        Public Sub AddSubSystem(subSystem As KeyValueData)
            If Not _subSystems.Any(Function(s) s = subSystem) Then
                _subSystems.Add(subSystem)
            End If
        End Sub

        Public Function GetAllSystems(onlyNew As Boolean, onlySeries As Boolean) As IEnumerable(Of KeyValueData)
            ' Only platforms with a system take part, after the series and status filters of
            ' GetPlatforms.
            Return GetPlatforms(Function(p) (p.System IsNot Nothing), onlyNew, onlySeries).GetSystems
        End Function

        Public Function GetAllSubSystems(onlyNew As Boolean, onlySeries As Boolean) As IEnumerable(Of KeyValueData)
            Return GetPlatforms(Function(p) (p.SubSystem IsNot Nothing), onlyNew, onlySeries).GetSubSystems
        End Function

        Public Function GetAllMksTypes(onlyNew As Boolean, onlySeries As Boolean) As IEnumerable(Of MKSType)
            Return GetPlatforms(Function(p) p.MKSTypes.Any, onlyNew, onlySeries).GetMKSTypes
        End Function

        Public Function GetPlatforms(predicate As Func(Of Platform, Boolean), onlyNew As Boolean, onlySeries As Boolean) As IEnumerable(Of Platform)
            Dim platforms As IEnumerable(Of Platform) = _platforms

            If predicate IsNot Nothing Then
                platforms = platforms.Where(predicate)
            End If

            Dim _seriesMKSType = SeriesMKSType
            If _seriesMKSType Is Nothing Then
                ' Without a series type, onlySeries=True yields no platforms and onlySeries=False
                ' keeps all of them.
                platforms = platforms.Where(Function(p) Not onlySeries) ' if series is not defined, assume all platforms are non series
            Else
                ' Otherwise a platform passes only when having the series type equals onlySeries,
                ' e.g. onlySeries=False drops every series platform.
                platforms = platforms.Where(Function(p) p.HasMKSType(_seriesMKSType) = onlySeries)
            End If
            If onlyNew Then
                platforms = platforms.Where(Function(p) p.Status.Underquotes(PlatformStatus.NoNewSystems))
            End If

            ' The filters are deferred and run only when the caller enumerates the result.
            Return platforms
        End Function

        Public ReadOnly Property SeriesMKSType As MKSType
            Get
                If String.IsNullOrEmpty(SeriesMKSTypeName) Then
                    Return Nothing
                Else
                    ' Reading MKSTypes builds the type cache if it is empty; the result is Nothing
                    ' when no type has this name.
                    Return MKSTypes.FirstOrDefault(Function(t) t.Name = SeriesMKSTypeName)
                End If
            End Get
        End Property

        Public Function IsFallbackPlatform(pltfrm As Platform) As Boolean
            Return pltfrm IsNot Nothing AndAlso FallbackPlatform IsNot Nothing AndAlso pltfrm.Id = FallbackPlatform.Id
        End Function

        Friend Sub SetFallbackPlatform(pltfrm As Platform)
            FallbackPlatform = pltfrm
        End Sub

        Public Function Copy() As Manufactorer
            ' Creates an instance of the runtime type, so a subclass needs a parameterless
            ' constructor. Only the identity and coding fields are copied, and platforms, fallback
            ' and systems start empty.
            Dim m = DirectCast(Activator.CreateInstance(Me.GetType), Manufactorer)
            m.Name = Name
            m.TaldetraCodingSystemId = TaldetraCodingSystemId
            m.MatrixId = MatrixId
            m.CodingType = CodingType
            Return m
        End Function

    End Class


End Namespace
