Imports System.Reflection
Imports PRIDARIX.CyriVik.Common.Configuration.UserConfigNeu

Namespace Configuration
    ''' <summary>
    ''' Copies older settings into the user and application config objects passed in. Entries that
    ''' already exist in the target are never overwritten.
    ''' </summary>
    Public Class ConfigMover
        Private ReadOnly _userConfig As UserConfigNeu.UserConfig
        Private ReadOnly _appConfig As AppConfig.AppConfig
        Private ReadOnly _conMan As ConnectionStringManager


        Public Sub New(ByVal userConfig As UserConfigNeu.UserConfig, ByVal appConfig As AppConfig.AppConfig)
            _userConfig = userConfig
            _appConfig = appConfig
            _conMan = New ConnectionStringManager(_appConfig, _userConfig)
        End Sub


        ''' <summary>
        ''' Caches the loaded runtime document for the life of this instance, so later changes to
        ''' the file on disk are not seen. It stays Nothing while the file is missing, so every
        ''' access checks for the file again.
        ''' </summary>
        Private _rtc As XDocument
#Region "Access to runtime configuration"

        ''' <summary>
        ''' False when there is no runtime file; otherwise true while the root still has any User
        ''' element.
        ''' </summary>
        Public ReadOnly Property RuntimeHasUserElements As Boolean
            Get
                If RuntimeConfig Is Nothing Then Return False
                Return RuntimeConfig.Root.Elements("User").Any
            End Get
        End Property

        Private ReadOnly Property RuntimeConfig As XDocument
            Get
                If _rtc Is Nothing Then
                    ' Callers get Nothing for a missing runtime file and must check for it.
                    If Not (IO.File.Exists(CyriVikPath.RuntimeConfigurationFile)) Then
                        Return Nothing
                    End If
                    _rtc = New XDocument
                    _rtc = XDocument.Load(CyriVikPath.RuntimeConfigurationFile)
                End If

                Return _rtc
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Exits with no change when there is no runtime file or no User element with this ID. At
        ''' the end the user's element is removed from the file, so each user is moved only once.
        ''' </summary>
        Public Sub MoveRuntimeConfig(ByVal user As String)
            If RuntimeConfig Is Nothing Then Exit Sub
            ' A User element without an ID attribute makes this lookup throw.
            Dim ourUserEl As XElement = RuntimeConfig.Root.Elements("User").FirstOrDefault(Function(el) el.Attribute("ID").Value = user)
            If ourUserEl Is Nothing Then Exit Sub
            Dim shortCutEl As XElement = ourUserEl.Element("ArticleShortCuts")
            If shortCutEl IsNot Nothing Then
                ' ReSharper disable ConditionIsAlwaysTrueOrFalse
                If _userConfig.ArticleShortCutSection.HasElements Then
                    ' ReSharper restore ConditionIsAlwaysTrueOrFalse
                    ' no regard necessary as long as we have the user config stored as formerly introduced (and that is only possible with shortCuts)
                    ' the logic MUST CHANGE, when we store more values with shortcuts
                Else
                    ' The snapshot is taken once, so shortcuts written in this loop are not in it,
                    ' and a repeated Id in the runtime file is written again.
                    Dim localShortCuts As New List(Of UserConfigNeu.ArticleShortCut)(_userConfig.ArticleShortCutSection.GetShortCuts())
                    For Each shortCut In shortCutEl.Elements()
                        Dim newSc As New UserConfigNeu.ArticleShortCut(shortCut)
                        If Not localShortCuts.Any(Function(l) l.Id.Equals(newSc.Id)) Then
                            _userConfig.ArticleShortCutSection(newSc.Id).StoredArticleString = newSc.StoredArticleString
                        End If
                    Next
                End If
            End If

            Dim gridViewEl As XElement = ourUserEl.Element("GridViews")
            If gridViewEl IsNot Nothing Then
                ' ReSharper disable ConditionIsAlwaysTrueOrFalse
                If _userConfig.DataGridSection.HasElements Then
                    ' ReSharper restore ConditionIsAlwaysTrueOrFalse
                Else
                    For Each gridEl In gridViewEl.Elements()
                        Dim gridConfig As New GridConfiguration(gridEl)
                        If _userConfig.DataGridSection.Contains(gridConfig.Id) Then ' this is a new file -> this user should have his grid configuration in the new file
                        Else
                            For Each gridColumn In gridConfig.Columns.Columns
                                ' Columns already present keep their widths. Only missing columns
                                ' get both the initial and the user width from the runtime file.
                                If _userConfig.DataGridSection(gridConfig.Id).Columns.Contains(gridColumn.Id) Then
                                    ' we already have a initialized column, don't worry
                                Else
                                    Dim newColumn = _userConfig.DataGridSection(gridConfig.Id).Columns(gridColumn.Id)
                                    newColumn.WidthInitial = gridColumn.WidthInitial
                                    newColumn.WidthUser = gridColumn.WidthUser
                                End If
                            Next
                        End If
                    Next
                End If
            End If

            ' Connection strings are moved only while the application section is empty. Shared
            ' entries go first, then the entries of every user, not just the current one.
            If _appConfig.ConnectionStringSection.HasElements Then
                ' we do not move the connection strings from PROGRAMDATA
            Else
                ' The root and every User element must contain a ConnectionStrings element here,
                ' or these loops throw.
                For Each conEl In RuntimeConfig.Root.Element("ConnectionStrings").Elements()
                    MayAddConnectionString(conEl, False)
                Next
                For Each usrEl In RuntimeConfig.Root.Elements("User")
                    For Each conEl In usrEl.Element("ConnectionStrings").Elements()
                        MayAddConnectionString(conEl, usrEl Is ourUserEl)
                    Next
                Next
            End If
            ' The element belongs to the cached document, so after removal RuntimeHasUserElements
            ' no longer counts this user.
            ourUserEl.Remove()
            ' A failed save is not reported. The removal still stands in the cached document for
            ' this instance.
            Try
                RuntimeConfig.Save(CyriVikPath.RuntimeConfigurationFile)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Parsing the text builds a new element that is detached from the runtime document. The
        ''' first active entry of the current user sets LastUsedConnection, and only while it is
        ''' still empty.
        ''' </summary>
        Private Sub MayAddConnectionString(rtcConEl As XElement, isUserNode As Boolean)
            Dim st As New AppConfig.ConnectionString(XElement.Parse(rtcConEl.ToString()), _appConfig.ConnectionStringSection)
            If st.IsActive Then
                If isUserNode Then
                    ' ReSharper disable once SuspiciousTypeConversion.Global
                    If _userConfig.LastUsedConnection = String.Empty Then _userConfig.LastUsedConnection = st.Name
                End If

            End If
            ' An entry is skipped when its name or its connection string is already present. The
            ' first one seen wins, so shared entries take precedence over user entries.
            If _appConfig.ConnectionStringSection.ContainsName(st.Name) Then
            ElseIf _appConfig.ConnectionStringSection.ContainsConnectionString(st.CyriVikConnectionString) Then
            Else
                st.Element.Attribute("State").Remove()
                _appConfig.ConnectionStringSection.Add(st)
            End If

        End Sub


        ''' <summary>
        ''' Copies a top-level element only when its name matches a public property of the user
        ''' config's runtime type and the key is not yet in the value-pair section. A missing file
        ''' does nothing.
        ''' </summary>
        Public Sub MoveUserConfig()

            If IO.File.Exists(CyriVikPath.UserConfigurationFile) Then
                Dim xDoc As New XDocument
                xDoc = XDocument.Load(CyriVikPath.UserConfigurationFile)


                Dim ourValuPairs = New List(Of String)(_userConfig.[GetType]().GetProperties().[Select](Function(p) p.Name))

                For Each VPToMove In xDoc.Root.Elements()
                    MoveToValuePair(VPToMove, _userConfig.ValuePairSection, ourValuPairs)
                Next
            End If
        End Sub

        ''' <summary>
        ''' In regard to a certain userocnfig look into the applicationconfiguration to move all the stuff out of it there noone who needs it anymore
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub MoveApplicationConfiguration()
            ' Works like MoveUserConfig but checks against the properties of the application
            ' config's runtime type.
            If IO.File.Exists(CyriVikPath.ApplicationConfigurationFile) Then

                ' Ok, we have to move the applicationconfig live - very unpleasent, however nevertheless cute, right

                Dim xDoc As New XDocument
                xDoc = XDocument.Load(CyriVikPath.ApplicationConfigurationFile)

                ' move everything equal and known to the valuepairs

                Dim ourValuPairs = New List(Of String)(_appConfig.[GetType]().GetProperties().[Select](Function(p) p.Name))

                For Each VPToMove In xDoc.Root.Elements()
                    MoveToValuePair(VPToMove, _appConfig.ValuePairSection, ourValuPairs)
                Next
            End If

        End Sub

        ''' <summary>
        ''' The key is the element's local name, matched case-sensitively. An element that passes
        ''' the check must carry a "value" attribute, or this throws. Example: &lt;Language
        ''' value="en"/&gt; becomes key Language only if the config type has a public Language
        ''' property and no Language key exists yet.
        ''' </summary>
        Private Shared Sub MoveToValuePair(xel As XElement, valuePairSection As ValuePairCollection, ByVal knownProperties As List(Of String))
            Dim key As String = xel.Name.LocalName
            If Not valuePairSection.Element.Elements(key).Any AndAlso knownProperties.Contains(key) Then
                ' only if we do not have the key yet and the key is known
                ' copy it there
                valuePairSection(key).Value = xel.Attribute("value").Value
            End If
        End Sub

End Class
End Namespace
