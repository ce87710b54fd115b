' Loads a catalog XML file, unpacking it first when it is a zip, and builds the manufacturer,
' platform, item, feature and restriction objects that belong to the catalog's known
' manufacturers. ReadFile runs a fixed sequence of Read steps, and each step looks data up in
' dictionaries that earlier steps filled. Global definitions are kept per platform and item, local
' ones per manufacturer, platform and item, and the two are joined through the shared ids.
' Translated texts are read first because most later steps take their names from them. The outcome
' is reported through the ReadCompleted event, which carries a success flag and any exception
' caught along the way.
Imports System.IO
Imports System.Globalization
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.My.Resources
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer

Namespace Taldetra.Catalog
    ''' <summary>
    ''' An instance keeps its parse state between calls, and Reset clears it, so one reader can be
    ''' reused for another file by setting FileInfo and calling ReadFile again.
    ''' </summary>
    Public Class ItemCatalogReader

#Region "Private Support Classes"

        ''' <summary>
        ''' Feature shared across manufacturers: Values maps a value id to its translated text and
        ''' Lists maps a list id to the ids of the values in that list; the global read steps fill
        ''' it and RemoveEmpyGlobalListsAndFeatures prunes it.
        ''' </summary>
        Private Class GlobalFeature
            Public Name As String
            Public ReadOnly Values As New Dictionary(Of Guid, String)
            Public ReadOnly Lists As New Dictionary(Of Guid, List(Of Guid))
        End Class

        ''' <summary>
        ''' One per platform and item pair: Features and Lists hold the same
        ''' GlobalPlatformItemFeatureList objects, indexed by feature id and by list id, and
        ''' LocalItems collects the Item of every manufacturer that codes this pair so restrictions
        ''' can reach all of them.
        ''' </summary>
        Private Class GlobalPlatformItem
            Public ReadOnly Features As New Dictionary(Of Guid, GlobalPlatformItemFeatureList)
            Public ReadOnly Lists As New Dictionary(Of Guid, GlobalPlatformItemFeatureList)
            Public ReadOnly LocalItems As New List(Of Item)
        End Class

        ''' <summary>
        ''' Links one feature, through one list, to a platform item; Feature points at the shared
        ''' GlobalFeature, which supplies the display name later on.
        ''' </summary>
        Private Class GlobalPlatformItemFeatureList
            Public FeatureId As Guid
            Public ListId As Guid
            Public Mandatory As Boolean
            Public Feature As GlobalFeature
        End Class

        ''' <summary>
        ''' Values one manufacturer offers for one feature of one item, keyed by value id;
        ''' DefaultValue is assigned only when the file's default names one of these values.
        ''' </summary>
        Private Class LocalFeatureList
            Public DefaultValue As Guid
            Public ReadOnly Values As New Dictionary(Of Guid, LocalFeatureValue)
        End Class

        ''' <summary>
        ''' One manufacturer-specific value: Name comes from the row's Value text, Descrption from
        ''' the global value text and Price from the culture-fixed parse.
        ''' </summary>
        Private Class LocalFeatureValue
            Public Id As Guid
            Public Name As String
            Public Descrption As String
            Public Mask As String
            Public SupplementCode As String
            Public Price As Decimal
        End Class

        ''' <summary>
        ''' Restriction rule row for a platform and item pair; ApplyRestrictions compares Type with
        ''' 1 to decide whether a deny rule is built.
        ''' </summary>
        Private Class GlobalRestrictionRule
            Public PlatformId As Guid
            Public ItemId As Guid
            Public Type As Integer
            Public ReadOnly Conditions As New List(Of GlobalRestrictionCondition)
            Public Name As String
            Public Id As Guid
        End Class

        ''' <summary>
        ''' One condition of a rule: it holds either fixed Value text or a ValueId, which
        ''' ApplyRestrictions resolves to the item's own value text; FeatureId selects the item
        ''' attribute to test.
        ''' </summary>
        Private Class GlobalRestrictionCondition
            Public FeatureId As Guid
            Public Op As RestrictionOperator
            Public Value As String
            Public ListId As Guid?
            Public ValueId As Guid?
        End Class

#End Region

#Region "Events"

        ''' <summary>
        ''' Raised once at the end of every ReadFile call, whether or not the read succeeded.
        ''' </summary>
        Public Event ReadCompleted As ReadCompletedEventHandler

#End Region

#Region "Construction and Destruction"

        ''' <summary>
        ''' The catalog supplies the known manufacturers for ReadManufactorers and receives the
        ''' system data once all read steps have passed.
        ''' </summary>
        Public Sub New(ByVal catalog As ItemCatalog)
            _catalog = catalog
        End Sub

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' Must be set before ReadFile; GetFileStream unpacks a .zip file before it is parsed.
        ''' </summary>
        Public Property FileInfo() As FileInfo
        ''' <summary>
        ''' Selects the translations: its IsoName is upper-cased and compared with the LanguageID of
        ''' each translation row.
        ''' </summary>
        Public Property Language() As Language

        ''' <summary>
        ''' Optional; when it is set, it is passed to the catalog after every read step has
        ''' succeeded.
        ''' </summary>
        Public Property SystemData() As DsArtikel

#End Region

#Region "Private Properties"

        ''' <summary>
        ''' Fixed culture for numbers in the XML, so a Price of "12.50" parses as 12.5 whatever the
        ''' machine's culture is.
        ''' </summary>
        Private Shared ReadOnly XmlValueExcoding As CultureInfo = CultureInfo.GetCultureInfo("en-US")

        Private ReadOnly _catalog As ItemCatalog

        ''' <summary>
        ''' Copies of the catalog's manufacturers keyed by coding system id; presence in this
        ''' dictionary decides which manufacturer rows are read at all.
        ''' </summary>
        Private ReadOnly _manufactorers As New Dictionary(Of Guid, Manufactorer)
        ''' <summary>
        ''' Maps a dictionary id to text in the chosen language, falling back to the default text;
        ''' it is Nothing until the first read step runs.
        ''' </summary>
        Private _descriptions As Dictionary(Of Guid, String)

        ' First Dictionary Key = PlatformID, Second Dictionary Key = ItemID
        Private ReadOnly _globalPlatformItems As New Dictionary(Of Guid, Dictionary(Of Guid, GlobalPlatformItem))

        ''' <summary>
        ''' Feature id to GlobalFeature; ReadGlobalFeatures creates it and
        ''' RemoveEmpyGlobalListsAndFeatures thins it, so later steps only see features that have at
        ''' least one non-empty list.
        ''' </summary>
        Private _globalFeatures As Dictionary(Of Guid, GlobalFeature)
        ''' <summary>
        ''' Reverse index from value id to feature id, used to find the feature behind a
        ''' manufacturer's value row.
        ''' </summary>
        Private ReadOnly _globalValueToFeatureReferences As New Dictionary(Of Guid, Guid)
        ''' <summary>
        ''' Reverse index from list id to feature id; when an empty list is removed, its entry is
        ''' removed with it.
        ''' </summary>
        Private ReadOnly _globalListToFeatureReferences As New Dictionary(Of Guid, Guid)

        ' First Dictionary Key = Manufactorer ID, Second Dictionary Key = PlatformID 
        Private ReadOnly _localPlatforms As New Dictionary(Of Guid, Dictionary(Of Guid, Platform))
        ''' <summary>
        ''' Keys are manufacturer id, platform id and item id; holds the Item objects that ReadItems
        ''' creates and that ReadLocalFeatures fills with attributes.
        ''' </summary>
        Private ReadOnly _localItems As New Dictionary(Of Guid, Dictionary(Of Guid, Dictionary(Of Guid, Item)))

        ' First Dictionary Key = Manufactorer ID, Second Dictionary Key = PlatformID, Third Dictionary Key = ItemID, Fourth Dictionary Key = ListID
        Private ReadOnly _localLists As New Dictionary(Of Guid, Dictionary(Of Guid, Dictionary(Of Guid, Dictionary(Of Guid, LocalFeatureList))))

        ''' <summary>
        ''' Rules keyed by rule id, kept only for platform and item pairs that ReadItems has already
        ''' registered.
        ''' </summary>
        Private ReadOnly _restrictions As New Dictionary(Of Guid, GlobalRestrictionRule)

        ''' <summary>
        ''' Becomes True only after every read step has succeeded; GetManufactorers and the
        ''' ReadCompleted flag both depend on it.
        ''' </summary>
        Private _beenRead As Boolean

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Returns an open read stream for the catalog, and the caller owns and disposes it; a zip
        ''' is unpacked to the catalog directory and the stream is opened on the extracted file.
        ''' </summary>
        Private Shared Function GetFileStream(ByVal sourceFile As FileInfo) As Stream
            Dim retVal As Stream

            ' The extension is lower-cased before the test, so ".ZIP" also takes the unpack path.
            If sourceFile.Extension.ToLower() = ".zip" Then
                'Test auf älteres Zip-Dateiformat im root des Dateisystems 
                Dim fullPath As String = Path.Combine(CyriVikPath.TaldetraCatalogDirectory.FullName, sourceFile.Name).Replace(".zip", ".xml")
                ' Only the first extracted entry is used, and First throws when the archive yields
                ' no files.
                Dim dest As FileInfo = Compression.ExtractZipFile(sourceFile, CyriVikPath.TaldetraCatalogDirectory).First

                ' The extracted file is renamed after the zip, with ".zip" replaced by ".xml", and
                ' its write time is copied from the zip.
                dest.MoveTo(fullPath)
                dest.LastWriteTime = sourceFile.LastWriteTime

                ' The zip's own path is wrapped as a directory, so Parent is the folder holding
                ' the zip and Parent.Parent is the folder above it.
                Dim fileDirectory As New DirectoryInfo(sourceFile.FullName)

                ' Only folder names are compared: a zip lying directly in a folder with the
                ' catalogs path's name, or one level below it, is kept, and a zip anywhere else is
                ' deleted after extraction.
                If fileDirectory.Parent.Parent.Name <> CyriVikPath.CyriVikCatalogsPath.Name AndAlso fileDirectory.Parent.Name <> CyriVikPath.CyriVikCatalogsPath.Name Then
                    sourceFile.Delete()
                End If

                retVal = dest.OpenRead()
            Else
                retVal = sourceFile.OpenRead()
            End If

            Return retVal
        End Function

        ''' <summary>
        ''' Clears earlier state, parses the whole document and then runs the read steps in
        ''' dependency order. Any exception stops the remaining steps, is stored in the event
        ''' arguments and leaves _beenRead False, and the event is raised in both cases.
        ''' </summary>
        Public Sub ReadFile()
            Dim args As New ReadCompletedEventArgs
            Reset()

            Try
                Dim document As XDocument

                ' The stream is disposed as soon as the document is in memory, so all later steps
                ' work on the XDocument.
                Using iStream As Stream = GetFileStream(FileInfo)
                    document = XDocument.Load(iStream)
                End Using

                ' Language must be set; if it is Nothing, the exception raised here is reported
                ' through the event like any other failure.
                Dim isoLanguage As String = Me.Language.IsoName.ToUpper()

                ' Must run first, because the steps that follow look up names and descriptions in
                ' _descriptions.
                ReadDictionaryWithTranslations(document.Root, isoLanguage)
                ' Creates the per-manufacturer dictionaries that ReadPlatforms and ReadItems add
                ' to, so these steps cannot be reordered.
                ReadManufactorers(document.Root)
                ReadPlatforms(document.Root)
                ReadMKSSystemTypes(document.Root)
                ReadItems(document.Root)

                ' Global features readingf
                ReadGlobalFeatures(document.Root)
                ' Values and lists need the feature dictionary from the previous step, and list
                ' members need the values already read.
                ReadGlobalFeatureValues(document.Root)
                ReadGlobalLists(document.Root)
                ReadGlobalListValues(document.Root)
                ' Pruning before the links are read means items are only linked to lists that
                ' still contain values.
                RemoveEmpyGlobalListsAndFeatures()

                ' Platform item features and lists reading
                ReadPlatformItemFeatureLinks(document.Root)
                ' Local values must exist before the defaults, which are accepted only when they
                ' name an existing value, and before ReadLocalFeatures builds attributes from
                ' them.
                ReadLocalFeatureValues(document.Root)
                ReadLocalFeatureDefaultValues(document.Root)

                ' create local lists/features 
                ReadLocalFeatures(document.Root)

                ' restrictions
                ReadRestrictions(document.Root)
                ' Restrictions run last because ApplyRestrictions looks up the attributes that
                ' ReadLocalFeatures attached to each item.
                ReadRestrictionConditions(document.Root)
                ApplyRestrictions()

                If Me.SystemData IsNot Nothing Then
                    _catalog.SetSystemDataSource(Me.SystemData)
                End If

                ' Reached only when no step threw, so a partly filled state after a failure is
                ' never reported as read.
                _beenRead = True
            Catch ex As Exception
                args.Exception = ex
            End Try

            ' The flag is False when an exception was caught, and also on a fresh reader that has
            ' never completed a read.
            args.ReadCompleted = _beenRead
            RaiseEvent ReadCompleted(Me, args)
        End Sub

        ''' <summary>
        ''' Empties every lookup and resets the success flag; _descriptions and _globalFeatures are
        ''' set to Nothing because the read steps replace them with new dictionaries.
        ''' </summary>
        Public Sub Reset()
            _beenRead = False

            _manufactorers.Clear()
            _descriptions = Nothing

            _globalPlatformItems.Clear()
            _globalFeatures = Nothing
            _globalValueToFeatureReferences.Clear()
            _globalListToFeatureReferences.Clear()
            _localPlatforms.Clear()
            _localItems.Clear()
            _localLists.Clear()
            _restrictions.Clear()
        End Sub

        ''' <summary>
        ''' Returns the live value collection of the manufacturer dictionary after a successful
        ''' read, otherwise a new empty list.
        ''' </summary>
        Public Function GetManufactorers() As IEnumerable(Of Manufactorer)
            If _beenRead Then
                Return _manufactorers.Values
            Else
                Return New List(Of Manufactorer)
            End If
        End Function

        Private Sub ReadDictionaryWithTranslations(ByVal root As XElement, ByVal isoLng As String)
            ' ToDictionary throws on a repeated DictionaryID, which ends the read through
            ' ReadFile's catch.
            _descriptions = root.Elements("CAT_Dictionary") _
                                .ToDictionary(Of Guid, String)(Function(e As XElement) _
                                                                   New Guid(e.Element("DictionaryID").Value),
                                                               Function(e As XElement) _
                                                                   e.Element("DefaultText").Value)

            For Each element As XElement In root.Elements("CAT_Translations")
                ' Only the file's LanguageID is trimmed and it is not upper-cased, so only ids
                ' written in upper case in the file can match. A later matching row overwrites an
                ' earlier one, and a row with an id missing from the defaults adds a new entry.
                If element.Element("LanguageID").Value.Trim = isoLng Then
                    _descriptions(New Guid(element.Element("DictionaryID").Value)) = element.Element("TranslationText").Value
                End If
            Next
        End Sub

        Private Sub ReadManufactorers(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_CodingSystem")
                Dim id As New Guid(e.Element("CodingSystemID").Value)
                ' Coding systems the catalog does not know are skipped, and all later steps ignore
                ' rows that refer to them.
                Dim codingSystem As Manufactorer = _catalog.Manufactorer(id)

                If codingSystem IsNot Nothing Then
                    ' The copy is renamed, so the catalog's own manufacturer object keeps its
                    ' values.
                    codingSystem = codingSystem.Copy()
                    codingSystem.Name = e.Element("Name").Value
                    codingSystem.CodingType = Convert.ToInt32(e.Element("CodingType").Value)

                    _manufactorers(id) = codingSystem

                    ' A repeated CodingSystemID makes these Add calls throw, even though the
                    ' indexer assignment above would tolerate it.
                    _localPlatforms.Add(id, New Dictionary(Of Guid, Platform))
                    _localItems.Add(id, New Dictionary(Of Guid, Dictionary(Of Guid, Item)))
                    _localLists.Add(id, New Dictionary(Of Guid, Dictionary(Of Guid, Dictionary(Of Guid, LocalFeatureList))))
                End If
            Next
        End Sub

        Private Sub ReadPlatforms(ByVal root As XElement)
            ' Platform id maps to brand, system and sub-system text; a missing or empty Sub_System
            ' becomes "OJ". For example, a row with Brand "A", System "B" and no Sub_System yields
            ' ("A", "B", "OJ").
            Dim brandSystemDictionary As Dictionary(Of Guid, Tuple(Of String, String, String)) =
                    root.Elements("CAT_Platform").ToDictionary(Of Guid, Tuple(Of String, String, String))(
                                                                Function(e As XElement) _
                                                                     New Guid(e.Element("PlatformID").Value),
                                                                Function(e As XElement) As Tuple(Of String, String, String)
                                                                    Dim subSystem As String

                                                                    Dim subSystemElement As XElement = e.Element("Sub_System")
                                                                    If subSystemElement IsNot Nothing AndAlso Not String.IsNullOrEmpty(subSystemElement.Value) Then
                                                                        subSystem = subSystemElement.Value
                                                                    Else
                                                                        subSystem = "OJ"
                                                                    End If

                                                                    Return New Tuple(Of String, String, String)(e.Element("Brand").Value, e.Element("System").Value, subSystem)
                                                                End Function)

            ' Each link creates a separate Platform object for its manufacturer, so one platform
            ' id can exist once per manufacturer.
            For Each e As XElement In root.Elements("CAT_PlatformCodingLink")
                Dim manufactorerId As New Guid(e.Element("CodingID").Value)

                If _manufactorers.ContainsKey(manufactorerId) Then
                    Dim platformId As New Guid(e.Element("PlatformID").Value)

                    ' A link to a platform id without a CAT_Platform row throws
                    ' KeyNotFoundException here.
                    Dim newPlatform As New Platform(_manufactorers(manufactorerId), platformId, brandSystemDictionary(platformId))

                    ' The status number is stored in the Status property, which Platform.IsGlobal
                    ' compares against PlatformStatus.GlobalImport.
                    newPlatform.Status = Convert.ToInt32(e.Element("Status").Value)

                    Dim node As XElement = e.Element("Name")

                    If node IsNot Nothing Then
                        newPlatform.Name = node.Value
                    End If

                    ' A repeated manufacturer and platform link throws on Add; empty item and list
                    ' dictionaries are prepared here for ReadItems.
                    _localPlatforms(manufactorerId).Add(platformId, newPlatform)
                    _localItems(manufactorerId).Add(platformId, New Dictionary(Of Guid, Item))
                    _localLists(manufactorerId).Add(platformId, New Dictionary(Of Guid, Dictionary(Of Guid, LocalFeatureList)))

                    ' Create an PRIDARIX managed global platform
                    If Not _globalPlatformItems.ContainsKey(platformId) Then
                        ' The global item table is shared by every manufacturer that links the
                        ' same platform, so it is created only on the first link.
                        _globalPlatformItems.Add(platformId, New Dictionary(Of Guid, GlobalPlatformItem))
                    End If
                End If
            Next
        End Sub


        Private Sub ReadMKSSystemTypes(ByVal root As XElement)
            ' MKS types are keyed by their integer id, with descriptions taken from the translated
            ' dictionary; the same MKSType object is shared by every platform that links to it.
            Dim mksDictionary As Dictionary(Of Integer, MKSType) = _
                    root.Elements("VAL_MKSType").ToDictionary(Of Integer, MKSType) _
                            (Function(e As XElement) Convert.ToInt32(e.Element("VAL_MKSType_ID").Value),
                             Function(e As XElement) New MKSType() With {.Id = Convert.ToInt32(e.Element("VAL_MKSType_ID").Value), _
                                                                         .Name = e.Element("Name").Value, _
                                                                         .Description = _
                                                                            _descriptions(New Guid(e.Element("DescriptionID").Value))})

            For Each e As XElement In root.Elements("CAT_PlatformCodingMKSTypeLink")
                Dim manufactorerId As New Guid(e.Element("CodingID").Value)

                ' The platform must already be registered for this manufacturer, otherwise the
                ' lookup below throws.
                If _localPlatforms.ContainsKey(manufactorerId) Then
                    Dim platformId As New Guid(e.Element("PlatformID").Value)

                    Dim localPlatform As Platform = _localPlatforms(manufactorerId)(platformId)

                    ' Platform.Add uses Dictionary.Add keyed by the MKS id, so a repeated link for
                    ' the same platform throws.
                    localPlatform.Add(mksDictionary(Convert.ToInt32(e.Element("MKSType_ID").Value)))
                End If
            Next
        End Sub

        Private Sub ReadItems(ByVal root As XElement)
            ' Article type id maps to the ItemType that ItemTypeFunctions derives from the numeric
            ' ArticleType.
            Dim types As Dictionary(Of Guid, ItemType) = root.Elements("CAT_ArticleTypes") _
                    .ToDictionary(Of Guid, ItemType)(Function(e As XElement) New Guid(e.Element("ArticleTypeID").Value),
                                                     Function(e As XElement) ItemTypeFunctions.ItemTypeFromTaldetraData(Convert.ToInt32(e.Element("ArticleType").Value)))

            ' Article id maps to its translated display text and its ItemType; an article without
            ' a CAT_Article row makes the lookups below throw.
            Dim brnadSystem As Dictionary(Of Guid, Tuple(Of String, ItemType)) =
            root.Elements("CAT_Article").ToDictionary(Of Guid, Tuple(Of String, ItemType))(
                    Function(e As XElement) New Guid(e.Element("ArticleID").Value),
                    Function(e As XElement) New Tuple(Of String, ItemType)(_descriptions(New Guid(e.Element("DescriptionID").Value)), types(New Guid(e.Element("ArticleTypeID").Value))))

            ' Tuples of article id, platform id and a key value parsed with CShort, so a text such
            ' as "12" becomes 12 and non-numeric text throws.
            Dim productKeysList As New List(Of Tuple(Of Guid, Guid, Short))
            Dim allnodes As New List(Of XElement)()
            allnodes.AddRange(root.Elements("CAT_CodingArticleProperties"))

            For Each e As XElement In root.Elements("CAT_CodingArticleProperties")
                productKeysList.Add(Tuple.Create(Of Guid, Guid, Short)(Guid.Parse(e.Element("ArticleID").Value), Guid.Parse(e.Element("PlatformID").Value),
                  CShort(e.Element("Value").Value)))
            Next

            ' Builds one Item for each coded article of a known manufacturer; the platform must
            ' already exist for that manufacturer.
            For Each e As XElement In root.Elements("CAT_CodingArticle")
                Dim manufactorerId As New Guid(e.Element("CodingID").Value)

                If _localPlatforms.ContainsKey(manufactorerId) Then
                    Dim platformId As New Guid(e.Element("PlatformID").Value)
                    Dim itemId As New Guid(e.Element("ArticleID").Value)

                    Dim localPlatform As Platform = _localPlatforms(manufactorerId)(platformId)

                    Dim newItem As New Item()
                    newItem.ItemId = itemId
                    newItem.Name = e.Element("Name").Value
                    ' Mask defaults to an empty string when the row has no Mask element.
                    newItem.Mask = String.Empty

                    If e.Element("Mask") IsNot Nothing Then
                        newItem.Mask = e.Element("Mask").Value
                    End If

                    newItem.DisplayName = brnadSystem(newItem.ItemId).Item1
                    newItem.Type = brnadSystem(newItem.ItemId).Item2
                    newItem.Platform = localPlatform

                    ' Scans all property rows for the item's article and platform; with several
                    ' matches the last one wins, and with none DefKeys is left unchanged.
                    For Each listItem In (From prodkey In productKeysList
                                          Where prodkey.Item1 = newItem.ItemId).Where(Function(t) t.Item2 = newItem.Platform.Id)
                        newItem.DefKeys = listItem.Item3
                    Next
                    ' A repeated article for the same manufacturer and platform throws here.
                    _localItems(manufactorerId)(platformId).Add(newItem.ItemId, newItem)
                    ' The empty feature dictionary prepared here is what ReadLocalFeatureValues
                    ' later checks to accept value rows for this item.
                    _localLists(manufactorerId)(platformId).Add(newItem.ItemId, New Dictionary(Of Guid, LocalFeatureList))

                    Dim itemDefinition As GlobalPlatformItem

                    ' The global platform table exists because ReadPlatforms created it for this
                    ' platform, and the entry for the item is created the first time any
                    ' manufacturer codes it.
                    If _globalPlatformItems(platformId).ContainsKey(itemId) Then
                        itemDefinition = _globalPlatformItems(platformId)(itemId)
                    Else
                        itemDefinition = New GlobalPlatformItem
                        _globalPlatformItems(platformId).Add(itemId, itemDefinition)
                    End If

                    ' Collecting every manufacturer's Item here lets ApplyRestrictions apply one
                    ' rule to all of them.
                    itemDefinition.LocalItems.Add(newItem)
                End If
            Next
        End Sub
        ''' <summary>
        ''' Feature id maps to a GlobalFeature named by its translated description, with its values
        ''' and lists still empty.
        ''' </summary>
        Private Sub ReadGlobalFeatures(ByVal root As XElement)
            _globalFeatures = root.Elements("CAT_Feature") _
                                  .ToDictionary(Of Guid, GlobalFeature)(Function(e As XElement) New Guid(e.Element("FeatureID").Value),
                                                                        Function(e As XElement) _
                                                                            New GlobalFeature() _
                                                                                    With {.Name = _descriptions(New Guid(e.Element("DescriptionID").Value))})
        End Sub

        Private Sub ReadGlobalFeatureValues(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_FeatureValue")
                Dim featureId As New Guid(e.Element("FeatureID").Value)

                If _globalFeatures.ContainsKey(featureId) Then
                    Dim valueId As New Guid(e.Element("FeatureValueID").Value)

                    ' The indexer lets a repeated value row overwrite the text, but the reverse
                    ' index Add below throws on the repeated value id.
                    _globalFeatures(featureId).Values(valueId) = _descriptions(New Guid(e.Element("DescriptionID").Value))
                    ' Rows for unknown features never reach this point, so every value in the
                    ' reverse index belongs to a known feature.
                    _globalValueToFeatureReferences.Add(valueId, featureId)
                End If
            Next
        End Sub

        Private Sub ReadGlobalLists(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_FeatureList")
                Dim featureId As New Guid(e.Element("FeatureID").Value)

                If _globalFeatures.ContainsKey(featureId) Then
                    Dim listId As New Guid(e.Element("FeatureListID").Value)

                    ' Each list starts empty, and ReadGlobalListValues fills it; a repeated list
                    ' id throws.
                    _globalFeatures(featureId).Lists.Add(listId, New List(Of Guid))

                    _globalListToFeatureReferences.Add(listId, featureId)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Adds a value to a list only if the value belongs to the same feature; the list id must
        ''' already be registered for that feature, otherwise the lookup throws.
        ''' </summary>
        Private Sub ReadGlobalListValues(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_FeatureListValue")
                Dim featureId As New Guid(e.Element("FeatureID").Value)

                If _globalFeatures.ContainsKey(featureId) Then
                    Dim globalFeature As GlobalFeature = _globalFeatures(featureId)

                    Dim valueId As New Guid(e.Element("FeatureValueID").Value)

                    If globalFeature.Values.ContainsKey(valueId) Then
                        globalFeature.Lists(New Guid(e.Element("FeatureListID").Value)).Add(valueId)
                    End If
                End If
            Next
        End Sub

        Private Sub RemoveEmpyGlobalListsAndFeatures()
            ' Both loops walk snapshot copies, because entries are removed from the dictionaries
            ' being iterated.
            Dim features As List(Of KeyValuePair(Of Guid, GlobalFeature)) = _globalFeatures.ToList()

            For Each featureKvp As KeyValuePair(Of Guid, GlobalFeature) In features
                Dim lists As List(Of KeyValuePair(Of Guid, List(Of Guid))) = featureKvp.Value.Lists.ToList()

                For Each listKvp As KeyValuePair(Of Guid, List(Of Guid)) In lists
                    ' For example, a feature with list L1 holding two values and list L2 holding
                    ' none keeps L1 and loses L2, while a feature whose only list is empty is
                    ' removed completely.
                    If listKvp.Value.Count = 0 Then
                        featureKvp.Value.Lists.Remove(listKvp.Key)
                        _globalListToFeatureReferences.Remove(listKvp.Key)
                    End If
                Next

                ' A feature is removed when it has no lists left, even if it has values; its
                ' values stay in the value reverse index but cannot be linked to items any more.
                If featureKvp.Value.Lists.Count = 0 Then
                    _globalFeatures.Remove(featureKvp.Key)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Links a surviving global list to a platform item, but only when the list exists, belongs
        ''' to the feature named in the row, and both the platform and the item are known.
        ''' </summary>
        Private Sub ReadPlatformItemFeatureLinks(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_ArticlePlatformFeatureListLink")
                ' Rows without a FeatureListID are skipped entirely.
                Dim felement As XElement = e.Element("FeatureListID")

                If felement IsNot Nothing Then
                    Dim listId As New Guid(felement.Value)
                    Dim featureId As New Guid(e.Element("FeatureId").Value)

                    ' The list must still be registered and mapped to this row's feature, so links
                    ' to pruned lists or to a mismatched feature are dropped.
                    If _globalListToFeatureReferences.ContainsKey(listId) AndAlso
                       _globalListToFeatureReferences(listId) = featureId Then

                        If _globalFeatures.ContainsKey(featureId) Then
                            Dim platformId As New Guid(e.Element("PlatformID").Value)

                            If _globalPlatformItems.ContainsKey(platformId) Then
                                Dim itemId As New Guid(e.Element("ArticleID").Value)

                                If _globalPlatformItems(platformId).ContainsKey(itemId) Then
                                    ' Mandatory is True only when the text is exactly "1".
                                    Dim featureList As New GlobalPlatformItemFeatureList() With
                                                            {.FeatureId = featureId,
                                                             .ListId = listId,
                                                             .Mandatory = e.Element("Mandatory").Value = "1",
                                                             .Feature = _globalFeatures(featureId)}

                                    Dim pItem As GlobalPlatformItem = _globalPlatformItems(platformId)(itemId)

                                    ' The same link object is stored under both the feature id and
                                    ' the list id; a second list for the same feature on one item
                                    ' throws on Features.Add.
                                    pItem.Features.Add(featureId, featureList)
                                    pItem.Lists.Add(listId, featureList)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Collects each manufacturer's values per item and feature, and accepts a row only when
        ''' its manufacturer, platform and item are known locally and the value's feature is linked
        ''' to that platform item.
        ''' </summary>
        Private Sub ReadLocalFeatureValues(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_CodingFeatureValue")
                Dim manufactorerId As New Guid(e.Element("CodingID").Value)

                If _localLists.ContainsKey(manufactorerId) Then
                    Dim platformId As New Guid(e.Element("PlatformID").Value)

                    If _localLists(manufactorerId).ContainsKey(platformId) Then
                        Dim itemId As New Guid(e.Element("ArticleID").Value)

                        If _localLists(manufactorerId)(platformId).ContainsKey(itemId) Then
                            Dim valueId As New Guid(e.Element("FeatureValueID").Value)

                            ' The feature is found through the value id, and the row's own list is
                            ' not checked, so any value of a linked feature is accepted.
                            If _globalValueToFeatureReferences.ContainsKey(valueId) Then
                                Dim featureId As Guid = _globalValueToFeatureReferences(valueId)

                                ' The global item entry exists because ReadItems created it
                                ' together with the local list dictionary checked above.
                                If _globalPlatformItems(platformId)(itemId).Features.ContainsKey(featureId) Then
                                    Dim llist As Dictionary(Of Guid, LocalFeatureList) = _
                                            _localLists(manufactorerId)(platformId)(itemId)

                                    Dim localList As LocalFeatureList
                                    ' Local lists are keyed by feature id and created the first
                                    ' time a value arrives, so every local list holds at least one
                                    ' value.
                                    If llist.ContainsKey(featureId) Then
                                        localList = llist(featureId)
                                    Else
                                        localList = New LocalFeatureList()
                                        llist.Add(featureId, localList)
                                    End If

                                    ' Mask and SupplementCode stay Nothing and Price stays 0 when
                                    ' their elements are missing.
                                    Dim value As New LocalFeatureValue With
                                        {.Id = valueId,
                                         .Name = e.Element("Value").Value,
                                         .Descrption = _globalFeatures(featureId).Values(valueId)}

                                    Dim node As XElement = e.Element("Mask")

                                    If node IsNot Nothing Then
                                        value.Mask = node.Value
                                    End If

                                    node = e.Element("SupplementCode")

                                    If node IsNot Nothing Then
                                        value.SupplementCode = node.Value
                                    End If


                                    node = e.Element("Price")

                                    If node IsNot Nothing Then
                                        value.Price = Convert.ToDecimal(node.Value, XmlValueExcoding)
                                    End If

                                    ' A repeated value id for the same manufacturer, item and
                                    ' feature throws here.
                                    localList.Values.Add(valueId, value)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Sets the default value of a local list; the row names a list, which is turned into its
        ''' feature id through the platform item's Lists index.
        ''' </summary>
        Private Sub ReadLocalFeatureDefaultValues(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_CodingFeatureList")
                Dim fele As XElement = e.Element("DefaultValue")

                ' Rows without a DefaultValue element are skipped.
                If fele IsNot Nothing Then
                    Dim defaultValue As New Guid(fele.Value)
                    Dim manufactorerId As New Guid(e.Element("CodingID").Value)

                    If _localLists.ContainsKey(manufactorerId) Then
                        Dim platformId As New Guid(e.Element("PlatformID").Value)

                        If _localLists(manufactorerId).ContainsKey(platformId) Then
                            Dim itemId As New Guid(e.Element("ArticleID").Value)

                            If _localLists(manufactorerId)(platformId).ContainsKey(itemId) Then
                                Dim listId As New Guid(e.Element("FeatureListID").Value)

                                ' The list must be one linked to this item in
                                ' ReadPlatformItemFeatureLinks, otherwise the row is ignored.
                                If _globalPlatformItems(platformId)(itemId).Lists.ContainsKey(listId) Then
                                    Dim featureId As Guid =
                                            _globalPlatformItems(platformId)(itemId).Lists(listId).FeatureId

                                    If _localLists(manufactorerId)(platformId)(itemId).ContainsKey(featureId) Then
                                        Dim localList As LocalFeatureList = _localLists(manufactorerId)(platformId)(itemId)(featureId)

                                        ' A default that is not among the manufacturer's values is
                                        ' ignored, and the list's DefaultValue stays unset.
                                        If localList.Values.ContainsKey(defaultValue) Then
                                            localList.DefaultValue = defaultValue
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Turns each local feature list into an ItemAttributeCollection and attaches it to the
        ''' manufacturer's Item, using the row for the local name and the global link for the list,
        ''' display name and mandatory flag.
        ''' </summary>
        Private Sub ReadLocalFeatures(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_CodingFeature")
                Dim manufactorerId As New Guid(e.Element("CodingID").Value)

                If _localLists.ContainsKey(manufactorerId) Then
                    Dim platformId As New Guid(e.Element("PlatformID").Value)

                    If _localLists(manufactorerId).ContainsKey(platformId) Then
                        Dim itemId As New Guid(e.Element("ArticleID").Value)

                        If _localLists(manufactorerId)(platformId).ContainsKey(itemId) Then
                            Dim platformItem As GlobalPlatformItem = _globalPlatformItems(platformId)(itemId)

                            Dim featureId As New Guid(e.Element("FeatureID").Value)

                            ' The feature needs both local values and a global link; features
                            ' without either are not attached to the item.
                            If _localLists(manufactorerId)(platformId)(itemId).ContainsKey(featureId) AndAlso platformItem.Features.ContainsKey(featureId) Then
                                Dim platformItemFeature As GlobalPlatformItemFeatureList = platformItem.Features(featureId)
                                Dim localList As LocalFeatureList = _localLists(manufactorerId)(platformId)(itemId)(featureId)

                                ' Name is the manufacturer's text from the row, while DisplayName
                                ' is the translated global feature name.
                                Dim attributes As New ItemAttributeCollection() With {
                                    .Id = featureId,
                                    .ListId = platformItemFeature.ListId,
                                    .Name = e.Element("Name").Value,
                                    .DisplayName = platformItemFeature.Feature.Name,
                                    .Mandatory = platformItemFeature.Mandatory}

                                ' Each value is copied with its name, mask, supplement code, price
                                ' and global description.
                                For Each value As LocalFeatureValue In localList.Values.Values
                                    attributes.Add(value.Id, value.Name, value.Mask, value.SupplementCode, value.Price, value.Descrption)
                                Next

                                ' DefaultValue becomes the attribute whose id matches the list's
                                ' default, or Nothing when no default was accepted.
                                If (attributes.Any()) Then
                                    attributes.DefaultValue = attributes.FirstOrDefault(
                                                                                    Function(ia) ia.Id = localList.DefaultValue)

                                    _localItems(manufactorerId)(platformId)(itemId).Add(attributes)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Keeps the rule rows whose platform and item pair is already registered, and a repeated
        ''' rule id throws on Add.
        ''' </summary>
        Private Sub ReadRestrictions(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_PlatformRestrictionRules")
                Dim platformId As New Guid(e.Element("PlatformID").Value)
                Dim itemId As New Guid(e.Element("ArticleID").Value)

                If _globalPlatformItems.ContainsKey(platformId) AndAlso _globalPlatformItems(platformId).ContainsKey(itemId) Then
                    Dim ruleId As New Guid(e.Element("RestrictionRuleID").Value)

                    ' The rule type number is stored unchanged; ApplyRestrictions only acts on
                    ' type 1.
                    _restrictions.Add(ruleId, New GlobalRestrictionRule With {
                                                    .Id = ruleId,
                                                    .ItemId = itemId,
                                                    .PlatformId = platformId,
                                                    .Type = Convert.ToInt32(e.Element("RestrictionType").Value),
                                                    .Name = e.Element("Name").Value})
                End If
            Next
        End Sub

        ''' <summary>
        ''' Adds conditions to known rules; the list id, value id and value text are each optional
        ''' and stay Nothing when their element is absent.
        ''' </summary>
        Private Sub ReadRestrictionConditions(ByVal root As XElement)
            For Each e As XElement In root.Elements("CAT_RestrictionFeatureValue")
                Dim ruleId As New Guid(e.Element("RestrictionRuleID").Value)

                If _restrictions.ContainsKey(ruleId) Then
                    Dim listId As Guid? = Nothing
                    Dim element As XElement = e.Element("FeatureListID")

                    If element IsNot Nothing Then
                        listId = New Guid(element.Value)
                    End If

                    Dim valueId As Guid? = Nothing

                    element = e.Element("FeatureValueID")
                    If element IsNot Nothing Then
                        valueId = New Guid(element.Value)
                    End If

                    Dim value As String = Nothing
                    element = e.Element("Value")

                    If element IsNot Nothing Then
                        value = element.Value
                    End If

                    ' Enum.Parse accepts an operator name or a numeric string from Operant, and
                    ' throws on any other text, which ends the read.
                    _restrictions(ruleId).Conditions.Add(
                                    New GlobalRestrictionCondition With {
                                            .FeatureId = New Guid(e.Element("FeatureID").Value),
                                            .ListId = listId,
                                            .Op = DirectCast([Enum].Parse(GetType(RestrictionOperator),
                                                                          e.Element("Operant").Value),
                                                             RestrictionOperator),
                                            .Value = value,
                                            .ValueId = valueId})
                End If
            Next
        End Sub

        ''' <summary>
        ''' Turns each rule that has conditions into a deny rule on every manufacturer's Item for
        ''' its platform and item, but only for items where every condition can be resolved.
        ''' </summary>
        Private Sub ApplyRestrictions()
            For Each rule As GlobalRestrictionRule In (From r As GlobalRestrictionRule In _restrictions.Values
                                                       Where r.Conditions.Any())

                ' The global entry exists because ReadRestrictions kept only rules for registered
                ' pairs.
                For Each localItem In _globalPlatformItems(rule.PlatformId)(rule.ItemId).LocalItems
                    Dim conditions As New List(Of Tuple(Of String, String, RestrictionOperator))
                    Dim allConditionsMathas As Boolean = True

                    For Each condition In rule.Conditions
                        Dim check = condition

                        ' If the item has no attribute for the condition's feature, the rule is
                        ' not applied to this item.
                        Dim attr As ItemAttributeCollection = localItem.Attributes.FirstOrDefault(Function(a) a.Id = check.FeatureId)

                        If attr Is Nothing Then
                            allConditionsMathas = False
                            Exit For
                        End If

                        Dim value As String = condition.Value

                        ' When a value id is given, the item's own value for that id replaces the
                        ' condition text, and a value missing from the item skips the rule for
                        ' this item.
                        If (condition.ValueId.HasValue) Then
                            Dim av = attr.FirstOrDefault(Function(a) a.Id = check.ValueId.Value)

                            If av Is Nothing Then
                                allConditionsMathas = False
                                Exit For
                            End If

                            value = av.Value

                        End If

                        ' For example, conditions on feature F with value V whose Value is "A",
                        ' and on feature G with text "10", give (F's name, "A", op) and (G's name,
                        ' "10", op).
                        conditions.Add(New Tuple(Of String, String, RestrictionOperator)(attr.Name, value, condition.Op))
                    Next

                    ' Rules of any type other than 1 are read but produce nothing here.
                    If allConditionsMathas AndAlso rule.Type = 1 Then
                        ' The new DenyRule receives the item in its constructor and is not kept in
                        ' any collection of this reader; its conditions are added after
                        ' construction.
                        Dim restriction As RestrictionRule = New DenyRule(localItem) With {.Name = rule.Name, .Id = rule.Id}

                        For Each condition In conditions
                            restriction.AddCondition(condition.Item1, condition.Item2, condition.Item3)
                        Next
                    End If
                Next
            Next
        End Sub

#End Region

    End Class
End Namespace
