' Edits the article configuration of one order position: an article id, a business unit, an
' optional installation and a set of attribute name/value pairs, checked either against an item
' catalogue platform or, when there is no platform, against the article tables. The constructor
' loads the attributes stored on the position; the property setters and AddAttribute change this
' working copy and raise events. Catalogue lookups (platform, possible attributes, hierarchy,
' value lists) are cached lazily and dropped when IsDirty turns true. PersistChanges writes the
' working copy back to the selected position rows, and the ValidateConfiguration overloads report
' problems as ErrorResult items. Shared helpers parse article strings, count overplus keys and
' extensions, resolve shortcuts and translate articles between platforms.
Imports System.ComponentModel
Imports System.Text
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions

''' <summary>
''' One instance works on one position row; every cached catalogue value depends on ArticleId,
''' ArticleBU and InstallationId, which is why their setters go through IsDirty.
''' </summary>
Public Class ArticleConfigurator
  ''' <summary>
  ''' Result of IsValidAttributeValue: the attribute name is checked first, so InvalidAttributeValue
  ''' means the name itself is known and valid.
  ''' </summary>
  Public Enum AttributeValidationResult
    Valid
    InvalidAttribute
    InvalidAttributeValue
  End Enum

#Region "Member"

  ''' <summary>
  ''' Working copy of the attributes, name to value. Keys are unique and an empty value is never
  ''' kept, because AddAttribute removes the key instead.
  ''' </summary>
  Private ReadOnly _attributes As New Dictionary(Of String, String)
  ''' <summary>
  ''' Lazy cache behind PossibleAttributes, cleared when IsDirty turns true. Configure and
  ''' AddAttribute(force) add entries to it, so it can hold names and values the catalogue does not
  ''' list.
  ''' </summary>
  Private _possibleAttributes As SortedList(Of String, AttributeInformation)
  Private ReadOnly _articles As DsArtikel
  ''' <summary>
  ''' Cached result of ConfigString; cleared by OnArticleConfigurationChanged and IsDirty, and
  ''' recomputed on every ConfigString read.
  ''' </summary>
  Private _configString As String
  Private _articleId As String
  Private _installationId As Guid?
  ''' <summary>
  ''' Set by any change to the configuration and cleared only after PersistChanges has written the
  ''' rows; every transition raises ChangedStateChanged.
  ''' </summary>
  Private _changed As Boolean = False
  ''' <summary>
  ''' One DataView shared by GetPossibleAttributeValues and GetMandatoryAttributesForCurrentArticle;
  ''' each resets RowFilter before reading it, so neither may rely on the filter the other left
  ''' behind.
  ''' </summary>
  Private _dvAttributes As DataView
  ''' <summary>
  ''' Backing field of IsDirty; true means the cached catalogue data was thrown away and
  ''' PerformAttributeComplianceTest still has to run.
  ''' </summary>
  Private _dirty As Boolean
  ''' <summary>
  ''' Only ever filled for business unit MLE; see the CatalogHierarchy property.
  ''' </summary>
  Private _catalogHierarchy As CatalogHierarchy?
  ''' <summary>
  ''' Lazy platform cache; it stays Nothing for MLE, so the Platform getter is evaluated again on
  ''' each read in that case.
  ''' </summary>
  Private _platform As Platform
  Private _articleBU As DataAccessLayer.ArtikelBu

#End Region 'Member

#Region "Events"

  Public Event ArticleAttributesRemoved(sender As Object, e As AttributesRemovedEventArgs)
  Public Event ChangedStateChanged(sender As Object, e As EventArgs)
  Public Event ArticleConfigurationChanged(sender As Object, e As EventArgs)
  Public Event ArticleConfigurationPersisted(sender As Object, e As EventArgs)
  ''' <summary>
  ''' Raised by PersistChanges before electronic functions are overwritten; a handler that sets
  ''' Cancel on the argument stops the whole persist.
  ''' </summary>
  Public Event ConformationRequired As ConformationDelegate

#End Region 'Events

#Region "Constructor"

  ''' <summary>
  ''' Both curItem and articles must be non-null. The business unit is set through the ArticleBU
  ''' property, so its setter runs and marks the cache dirty; the article id and installation id are
  ''' then copied from the row and the attributes are loaded from it.
  ''' </summary>
  Public Sub New(ByVal curItem As DsAuftrag.PositionenRow, ByVal articleBu As ArtikelBu, ByVal articles As DsArtikel)
    If curItem Is Nothing OrElse articles Is Nothing Then Throw New ArgumentNullException("curItem")
    _articles = articles
    _UnderlyingDeliveryItem = curItem
    Me.ArticleBU = articleBu
    _articleId = UnderlyingDeliveryItem.ArtikelNr
    ' A position without an installation keeps _installationId as Nothing, which later makes
    ' Platform look up a platform with no system, profile or installation type.
    If Not UnderlyingDeliveryItem.IsAnlagenKopfIdNull Then
      _installationId = UnderlyingDeliveryItem.AnlagenKopfId
    End If
    ' False means the attributes are read from the row's stored attribute rows, not from a typed
    ' configuration string.
    Me.Configure(False)
  End Sub

  ''' <summary>
  ''' The integer is mapped to ArtikelBu by name through Enum.Parse; a number that is not defined in
  ''' ArtikelBu is still accepted by Enum.Parse and passed on as an undefined enum value.
  ''' </summary>
  Public Sub New(ByVal curItem As DsAuftrag.PositionenRow, ByVal articleBu As Integer, ByVal articles As DsArtikel)
    Me.New(curItem, CType([Enum].Parse(GetType(ArtikelBu), articleBu.ToString), ArtikelBu), articles)
  End Sub

#End Region 'Constructor

#Region "Properties"

  ''' <summary>
  '''   kann auf Nothing gesetzt werden!
  ''' </summary>
  Public Property InstallationId() As Guid?
    Get
      Return Me._installationId
    End Get
    Set(value As Guid?)
      ' Nullable Equals treats two Nothing values as equal, so setting Nothing again does not mark
      ' anything dirty.
      If Not _installationId.Equals(value) Then
        Me._installationId = value
        Me.IsDirty = True
        Me.Changed = True
      End If
    End Set
  End Property

  ''' <summary>
  '''   ArtikelBU
  ''' </summary>
  Public Property ArticleBU() As ArtikelBu
    Get
      Return Me._articleBU
    End Get
    Set(value As ArtikelBu)
      ' The cache is only invalidated when the business unit really changes; Platform,
      ' PossibleAttributes and CatalogHierarchy all depend on it.
      If Not _articleBU = value Then
        Me._articleBU = value
        Me.IsDirty = True
        Me.Changed = True
      End If
    End Set
  End Property

  Public Property ArticleId() As String
    Get
      Return Me._articleId
    End Get
    Set(value As String)
      ' VB string comparison treats Nothing and "" as equal, so switching between them counts as
      ' no change.
      If Me._articleId <> value Then
        Me._articleId = value
        Me.IsDirty = True
        Me.Changed = True
      End If
    End Set
  End Property

  Public ReadOnly Property UnderlyingDeliveryItem() As DsAuftrag.PositionenRow
    Get
      Return _UnderlyingDeliveryItem
    End Get
  End Property

  ''' <summary>
  ''' Returns the EAN alias when the attributes match one exactly; otherwise, without a platform,
  ''' the id followed by ",name=value" pairs, e.g. "ABC,L=30,OF=MS"; with a platform, the catalogue
  ''' item's default-coded string, or "" when the item is unknown.
  ''' </summary>
  Public ReadOnly Property ConfigString() As String
    Get
      ' The EAN check runs on every read, so the cached _configString is overwritten each time and
      ' never short-circuits the lookup.
      _configString = CheckEanCompliance()

      If _configString Is Nothing Then
        Dim builder As New StringBuilder
        If Platform Is Nothing Then
          builder.Append(_articleId)
          For Each pair As KeyValuePair(Of String, String) In _attributes
            builder.AppendFormat(",{0}={1}", pair.Key, pair.Value)
          Next
        Else
          ' With a platform but no matching item the builder stays empty, so the result is an
          ' empty string rather than the bare article id.
          Dim artikel As Item = GetPlatformItem()
          If artikel IsNot Nothing Then
            builder.Append(artikel.BuildItemString(_attributes, CodingSystemType.Default))
          End If
        End If

        _configString = builder.ToString
      End If
      Return _configString
    End Get
  End Property

  Public ReadOnly Property TaldetraItem As Taldetra.Catalog.Item
    Get
      Return GetPlatformItem()
    End Get
  End Property

  ''' <summary>
  ''' Same as the platform branch of ConfigString but with a caller-chosen coding system; it skips
  ''' the EAN check and returns "" when there is no platform or item.
  ''' </summary>
  Public ReadOnly Property ConfigStringForCodingSystem(coding As Taldetra.Catalog.CodingSystemType) As String
    Get
      Dim artikel As Item = GetPlatformItem()
      Dim builder As New StringBuilder
      If artikel IsNot Nothing Then
        builder.Append(artikel.BuildItemString(_attributes, coding))
      End If
      Return builder.ToString
    End Get
  End Property

  ''' <summary>
  ''' Setting true clears the platform, possible attributes, config string, hierarchy and value-list
  ''' caches so they are rebuilt from the new article data; setting false clears nothing.
  ''' </summary>
  Private Property IsDirty As Boolean
    Get
      Return Me._dirty
    End Get
    Set(value As Boolean)
      If _dirty <> value Then
        _dirty = value
        ' The caches are cleared only on the false-to-true transition; setting true while already
        ' dirty does nothing.
        If _dirty Then
          Me._possibleAttributes = Nothing
          Me._platform = Nothing
          Me._configString = Nothing
          Me._catalogHierarchy = Nothing
          Me._attributeLists.Clear()
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Public read, private write; external code learns about changes through ChangedStateChanged,
  ''' which fires only when the value actually flips.
  ''' </summary>
  Public Property Changed() As Boolean
    Get
      Return _changed
    End Get
    Private Set(value As Boolean)
      If _changed <> value Then
        _changed = value
        RaiseEvent ChangedStateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Looked up only for business unit MLE and only while not yet cached; for other units it returns
  ''' Nothing. The lookup is told whether the position's article is an alias.
  ''' </summary>
  Public ReadOnly Property CatalogHierarchy() As CatalogHierarchy?
    Get
      If Not _catalogHierarchy.HasValue AndAlso Me.ArticleBU = DataAccessLayer.ArtikelBu.MLE Then
        _catalogHierarchy = InfoManager.Current.ArticleManager.GetCatalogHierarchyByArticle(Me._articles, Me.ArticleId, CInt(Me.ArticleBU), Me.UnderlyingDeliveryItem.ArtikelIstAlias)
        ' For an alias position the hierarchy names the real article, and ArticleId is switched to
        ' it through the property setter, which also marks the configurator changed and dirty.
        If Me.UnderlyingDeliveryItem.ArtikelIstAlias AndAlso _catalogHierarchy.HasValue Then
          Me.ArticleId = _catalogHierarchy.Value.Article
        End If
      End If
      Return _catalogHierarchy
    End Get
  End Property

	''' <summary>
	''' True only when there is an article id, a platform and an item of the position's type on that
	''' platform, so MLE articles, which have no platform, never count as known here.
	''' </summary>
	Public ReadOnly Property IsKnown As Boolean
		Get
      Return Not String.IsNullOrEmpty(ArticleId) AndAlso Platform IsNot Nothing AndAlso GetPlatformItem() IsNot Nothing
		End Get
	End Property


  ''' <summary>
  ''' Platform resolution: MLE has none; otherwise the installation's system, profile and
  ''' installation type are passed when both an installation id and its row exist, else all three
  ''' are Nothing.
  ''' </summary>
  Private ReadOnly Property Platform As Platform
    Get
      If Me._platform Is Nothing Then
        'artikelbu mle keine platform!
        If Me.ArticleBU = DataAccessLayer.ArtikelBu.MLE Then
          Me._platform = Nothing
        Else
          Dim artSystem As String = Nothing
          Dim profilAusfuehrung As String = Nothing
          Dim anlagenArt As String = Nothing

          ' Both checks are needed: the id can be set through InstallationId while the row's
          ' relation still points nowhere.
          If Me.InstallationId.HasValue AndAlso Me.UnderlyingDeliveryItem.AnlagenKopfRow IsNot Nothing Then
            artSystem = Me.UnderlyingDeliveryItem.AnlagenKopfRow.AnlagenSystem
            profilAusfuehrung = Me.UnderlyingDeliveryItem.AnlagenKopfRow.ProfilAusfuehrung
            anlagenArt = Me.UnderlyingDeliveryItem.AnlagenKopfRow.AnlagenArt
          End If
          Me._platform = ItemCatalog.GetPlatform(Me.ArticleBU, artSystem, profilAusfuehrung, anlagenArt, False)
        End If
      End If
      Return Me._platform
    End Get
  End Property

  ''' <summary>
  ''' Lazily built from the platform item when there is one, else from the article attribute table;
  ''' the item type comes from the underlying position.
  ''' </summary>
  Private ReadOnly Property PossibleAttributes As SortedList(Of String, AttributeInformation)
    Get
      If Me._possibleAttributes Is Nothing Then
        _possibleAttributes = GetPossibleAttributeValues(Me._articles, Me.ArticleId, CInt(Me.ArticleBU), Me.Platform, ItemTypeFunctions.GetItemType(Me.UnderlyingDeliveryItem), Me._dvAttributes)
      End If
      Return Me._possibleAttributes
    End Get
  End Property

#End Region 'Properties

  Private _UnderlyingDeliveryItem As DsAuftrag.PositionenRow


#Region "Methods"

  ''' <summary>
  ''' Public reload: rebuilds the attributes from the stored row and also drops the cached value
  ''' lists, which the private Configure leaves alone.
  ''' </summary>
  Public Sub Configure()
    Me.Configure(False)
    Me._attributeLists.Clear()
  End Sub

  ''' <summary>
  ''' Runs only after an id, business unit or installation change. Attributes the new catalogue does
  ''' not know are reported through ArticleAttributesRemoved, then the attributes are reloaded from
  ''' the stored row, and the dirty flag is reset so this does not repeat.
  ''' </summary>
  Public Sub PerformAttributeComplianceTest()
    If Me.IsDirty Then
      ' Must run before Configure, because Configure clears _attributes and would leave nothing to
      ' check.
      Me.ValidateArticleAttributeCompliance()
      Me.Configure(False)
      Me.IsDirty = False
    End If
  End Sub

  ''' <summary>
  ''' Does nothing unless Changed is set. Only rows that are valid and not read-only are written;
  ''' the same filter is used for the electronic check and for the write loop.
  ''' </summary>
  Public Sub PersistChanges(ByVal selectedRows As DsAuftrag.PositionenRow())
    If Me.Changed Then
      'check if there are electronic functions
      Dim cylinderType As ECylinderType = ECylinderTypeConverter.ConvertFrom(If(_attributes.ContainsKey("V"), _attributes("V"), Nothing))
      Dim electronicPositions As New List(Of DsAuftrag.PositionenRow)
      ' For non-electronic types no positions are collected, so the later SetElektronicType call
      ' is skipped for every row.
      If cylinderType <> ECylinderType.NonElectronic Then
        Dim containsElectronicFunction = False

        For Each pos As DsAuftrag.PositionenRow In selectedRows.Where(Function(p) p.IsValid AndAlso Not p.IsReadOnly)
          If HasElectronicCapabilities(pos) Then
            electronicPositions.Add(pos)
            ' Only the E1 and E2 types look for existing electronic functions on the position's
            ' electronic closing; other electronic types never ask for confirmation.
            If cylinderType = ECylinderType.Electronic_E1 OrElse
               cylinderType = ECylinderType.Electronic_E2 Then
              containsElectronicFunction = containsElectronicFunction OrElse (pos.ESchliessungenRow IsNot Nothing AndAlso pos.ESchliessungenRow.IsPositionElectronic)
            End If
          End If
        Next

        ' Without a handler attached, no confirmation is requested and the persist continues.
        If containsElectronicFunction = True AndAlso ConformationRequiredEvent IsNot Nothing Then
          Dim args As New ConformationEventArg(Resources.DialogMessage_DeleteEFunctions)
          RaiseEvent ConformationRequired(Me, args)
          ' Cancelling returns before any row is written, so Changed stays true and no persisted
          ' event is raised.
          If args.Cancel Then
            Exit Sub
          End If
        End If

      End If

      For Each t As DsAuftrag.PositionenRow In selectedRows.Where(Function(p) p.IsValid AndAlso Not p.IsReadOnly)
        PersistHelper(t)
        ' Only rows that passed HasElectronicCapabilities get the cylinder type written through
        ' the order manager.
        If cylinderType <> ECylinderType.NonElectronic AndAlso electronicPositions.Contains(t) Then
          InfoManager.Current.OrderManager.SetElektronicType(t, cylinderType, Nothing)
        End If
      Next

      ' Reset after all rows are written so ChangedStateChanged reports the saved state before
      ' ArticleConfigurationPersisted fires.
      Me.Changed = False

      RaiseEvent ArticleConfigurationPersisted(Me, New EventArgs)
    End If
  End Sub

  ''' <summary>
  ''' A position counts as electronic-capable only when it has a closing, the closing has a closing
  ''' type, the type's usage is not 1, and the closing's SPos is set; any missing link returns
  ''' False.
  ''' </summary>
  Private Shared Function HasElectronicCapabilities(position As DsAuftrag.PositionenRow) As Boolean
    If position Is Nothing Then
      Return False
    End If

    Dim closing As DsAuftrag.SchliessungenRow = position.SchliessungenRow
    If closing Is Nothing Then
      Return False
    End If

    Dim closingType As DsAuftrag.SchliessungsArtRow = closing.SchliessungsArtRow
    If closingType Is Nothing Then
      Return False
    End If

    If closingType.Verwendung = 1 Then
      'EINFACH
      Return False
    ElseIf closing.IsSPosNull Then
      Return False
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' Writes the working configuration into one row, comparing each value before writing through
  ''' SqlHelper.SetValueIfNeeded. Order: installation id, business unit, article number and alias
  ''' flag, then the attribute rows. Invalid rows are skipped entirely.
  ''' </summary>
  Private Sub PersistHelper(ByVal posRow As DsAuftrag.PositionenRow)
    If posRow.IsValid() Then
      ' A row whose table is empty shows an information box and writes nothing.
      If posRow.Table.Rows.Count <= 0 Then
        MsgBox(Resources.Errortext_PositionRowNeeded, MsgBoxStyle.Information, "Lockplan Suite")
        Exit Sub
      End If
      Dim auftrag As DsAuftrag = DirectCast(posRow.Table.DataSet, DsAuftrag)

      ' No installation id means the row's installation reference is cleared, not left as it was.
      If _installationId.HasValue Then
        SqlHelper.SetValueIfNeeded(posRow, auftrag.Positionen.AnlagenKopfIdColumn, _installationId.Value)
      ElseIf Not posRow.IsAnlagenKopfIdNull Then
        posRow.SetAnlagenKopfIdNull()
      End If

      SqlHelper.SetValueIfNeeded(posRow, auftrag.Positionen.ArtikelBUColumn, CInt(ArticleBU))

      ' Records whether the stored article number is an EAN alias: true only when the attributes
      ' matched an EAN entry and the alias key was written instead of the article id.
      Dim bwEanCompliance As Boolean
      If _articleId Is Nothing Then
        If Not posRow.IsArtikelNrNull Then
          posRow.SetArtikelNrNull()
        End If
        bwEanCompliance = False
      Else
        ' When the attributes exactly match an EAN entry, the entry's key is written as the
        ' article number; otherwise the plain article id is.
        Dim artikelId As String = CheckEanCompliance()
        If artikelId IsNot Nothing Then
          SqlHelper.SetValueIfNeeded(posRow, auftrag.Positionen.ArtikelNrColumn, artikelId, True)
          bwEanCompliance = True
        Else
          SqlHelper.SetValueIfNeeded(posRow, auftrag.Positionen.ArtikelNrColumn, _articleId, True)
          bwEanCompliance = False
        End If

      End If

      SqlHelper.SetValueIfNeeded(posRow, auftrag.Positionen.ArtikelIstAliasColumn, bwEanCompliance)

      Dim existingMerkmale As New List(Of String)

      ' Existing attribute rows are synced in place: a name still present gets its value updated,
      ' a name no longer present is deleted, and every name seen is remembered so the next loop
      ' does not add it twice.
      For Each merkmalRow In posRow.ArtikelMerkmale
        existingMerkmale.Add(merkmalRow.Merkmal)
        If _attributes.ContainsKey(merkmalRow.Merkmal) Then
          SqlHelper.SetValueIfNeeded(merkmalRow, auftrag.Merkmale.AuspraegungColumn, _attributes.Item(merkmalRow.Merkmal), False)
        Else
          merkmalRow.Delete()
        End If
      Next

      ' Names that had no row yet are added through SetMerkmalUnique.
      For Each attr As String In _attributes.Keys

        If Not existingMerkmale.Contains(attr) Then

          posRow.SetMerkmalUnique(attr, _attributes.Item(attr))

          ' For position type 2 on a dynamic key, adding "V" also sets the internal E3 flag on the
          ' position's electronic closing.
          If posRow.PositionenArt = 2 AndAlso attr = "V" AndAlso posRow.IsDynamicKey Then
            posRow.ESchliessungenRow.SetInternalE3Merkmal(True)
          End If

        End If
      Next
    End If
  End Sub

  Public Function AddAttribute(ByVal attribute As String, ByVal value As String) As Boolean
    Return AddAttribute(attribute, value, False)
  End Function


  ''' <summary>
  ''' Returns False without changes for a null name or value; otherwise stores the value (an empty
  ''' value removes the attribute), marks the configuration changed, raises
  ''' ArticleConfigurationChanged and returns True.
  ''' </summary>
  Public Function AddAttribute(attribute As String, value As String, force As Boolean) As Boolean
    If attribute Is Nothing OrElse value Is Nothing Then
      Return False
    End If

    ' With force, a non-empty value unknown to the catalogue is first added to the possible
    ' values. A value that is already known is stored without changing the possible values. An
    ' unknown attribute name makes PossibleAttributes throw a KeyNotFoundException here.
    If force AndAlso value <> String.Empty Then
      If Not PossibleAttributes(attribute).HasValue(value) Then
        PossibleAttributes(attribute).AddValue(value, False)
      End If
    End If

    ' Removing a missing key is harmless, so setting an empty value for an attribute that was
    ' never set still counts as a change.
    If value = String.Empty Then
      _attributes.Remove(attribute)
    Else
      _attributes(attribute) = value
    End If
    Me.Changed = True
    OnArticleConfigurationChanged()
    Return True
  End Function

	''' <summary>
	''' Both arguments must be non-null. An empty value is accepted for any valid attribute, so ""
	''' checks only that the name is allowed.
	''' </summary>
	Public Function IsValidAttributeValue(attribute As String, value As String) As AttributeValidationResult
		If attribute Is Nothing Then Throw New ArgumentNullException("attribute")
		If value Is Nothing Then Throw New ArgumentNullException("value")

		If Not (Me.PossibleAttributes.ContainsKey(attribute) AndAlso Me.PossibleAttributes(attribute).Valid) Then
			Return AttributeValidationResult.InvalidAttribute
		End If

		' IsNot is a reference comparison here, so the empty-value exception applies only to the
		' String.Empty instance itself.
		If value IsNot String.Empty AndAlso Not PossibleAttributes(attribute).HasValidValue(value) Then
			Return AttributeValidationResult.InvalidAttributeValue
		End If

		Return AttributeValidationResult.Valid
	End Function

  ''' <summary>
  ''' Text form of the list overload: the messages are joined with line breaks and trimmed, e.g. two
  ''' errors A and B give "A" newline "B", and no errors give "".
  ''' </summary>
  Public Function ValidateConfiguration( ByRef validationResult As String) As Boolean
    Dim result As New List(Of ErrorResult)
    Dim bValid As Boolean = Me.ValidateConfiguration(result)
    validationResult = result.Aggregate(String.Empty, Function(current As String, item As ErrorResult) current & Environment.NewLine & item.ErrorText).Trim()
    Return bValid
  End Function

  ''' <summary>
  ''' Turns the raw findings into ErrorResult items, with "L" and "OF" mapped to their own origins
  ''' so the UI can point at those fields. Items are appended to the caller's list, and the result
  ''' is True only when that whole list is empty, including items it held before the call.
  ''' </summary>
  Public Function ValidateConfiguration(ByRef validationResult As List(Of ErrorResult)) As Boolean
    Dim wrongAttributes As New List(Of String)
    Dim wrongAttributeValues As New List(Of String)
    Dim wrongEanConfiguration As Boolean = False
    Dim missingAttributes As New List(Of String)
    Dim attributeCheckErrors As New List(Of AttributeCheckError)
    ValidateConfiguration(wrongAttributes, wrongAttributeValues, wrongEanConfiguration, missingAttributes, attributeCheckErrors)

    ' Each missing mandatory attribute becomes its own message, e.g. "<mandatory missing> L" with
    ' origin MerkmalL.
    If missingAttributes.Count > 0 Then
      For i As Int32 = 0 To missingAttributes.Count - 1
        Dim origin As ErrorResult.ErrorOrigin = ErrorResult.ErrorOrigin.Merkmal
        If missingAttributes(i).Equals("L") Then
          origin = ErrorResult.ErrorOrigin.MerkmalL
        End If
        If missingAttributes(i).Equals("OF") Then
          origin = ErrorResult.ErrorOrigin.MerkmalOf
        End If
        validationResult.Add(New ErrorResult(String.Format("{0} {1}", Resources.ArticleConfiguration_Validation_MandatoryAttributesMissing, missingAttributes(i)), Me.UnderlyingDeliveryItem, origin))
      Next
    End If

    ' Unknown attributes are sorted by name so the messages come out in a stable order.
    If wrongAttributes.Count > 0 Then
      wrongAttributes.Sort()
      For i As Int32 = 0 To wrongAttributes.Count - 1
        Dim origin As ErrorResult.ErrorOrigin = ErrorResult.ErrorOrigin.Merkmal
        If wrongAttributes(i).Equals("L") Then
          origin = ErrorResult.ErrorOrigin.MerkmalL
        End If
        If wrongAttributes(i).Equals("OF") Then
          origin = ErrorResult.ErrorOrigin.MerkmalOf
        End If
        validationResult.Add(New ErrorResult(String.Format("{0} {1}", Resources.ArticleConfiguration_Validation_AttributeNotAllowed, wrongAttributes(i)), Me.UnderlyingDeliveryItem, origin))
      Next
    End If

    If wrongAttributeValues.Count > 0 Then
      For i As Int32 = 0 To wrongAttributeValues.Count - 1

        Dim origin As ErrorResult.ErrorOrigin = ErrorResult.ErrorOrigin.Merkmal
        ' Entries have the form "name=value", so the part before the first "=" is the attribute
        ' name; e.g. "OF=MS" gives key "OF".
        Dim key As String = wrongAttributeValues(i).Substring(0, wrongAttributeValues(i).IndexOf("="c))
        If String.Equals("L", key) Then
          origin = ErrorResult.ErrorOrigin.MerkmalL
        End If
        If String.Equals("OF", key) Then
          origin = ErrorResult.ErrorOrigin.MerkmalOf
        End If
        validationResult.Add(New ErrorResult(String.Format("{0} {1}", Resources.ArticleConfiguration_Validation_AttributeValueNotAllowed, wrongAttributeValues(i)), Me.UnderlyingDeliveryItem, origin))
      Next
    End If

    ' All catalogue restriction failures are merged into a single message.
    If attributeCheckErrors.Count > 0 Then
      validationResult.Add(New ErrorResult(BuildAttributeValidationInfo(attributeCheckErrors).ToString, Me.UnderlyingDeliveryItem, ErrorResult.ErrorOrigin.Merkmal))
    End If


    If wrongEanConfiguration = True Then
      validationResult.Add(New ErrorResult(Resources.ArticleConfiguration_Validation_WrongEanConfiguration, Me.UnderlyingDeliveryItem, ErrorResult.ErrorOrigin.Artikel))
    End If

    ' A cylinder-group pseudo position can never have a product, whatever its attributes.
    If Me.UnderlyingDeliveryItem.IsCylinderGroupPseudoposition Then
      validationResult.Add(New ErrorResult(Resources.CylinderGroup_Errors_NoProductAsignmentPossible, Me.UnderlyingDeliveryItem, ErrorResult.ErrorOrigin.Unknown))
    End If

    Dim artikel As Item = Me.GetPlatformItem()

    ' The mechanical coding check applies only to non-electronic positions whose catalogue item is
    ' not a key and whose platform system is neither "E" nor "R12".
    If artikel IsNot Nothing AndAlso
       Not Me.UnderlyingDeliveryItem.IsElectronic AndAlso
       artikel.Type <> ItemType.Key AndAlso
       Not {"E", "R12"}.Contains(artikel.Platform.AnlagenSystem) Then

      ' For system "D11": a blind cylinder must not have a closing, and any other cylinder must
      ' have one.
      If {"D11"}.Contains(artikel.Platform.AnlagenSystem) Then

        If Me.UnderlyingDeliveryItem.IsBlindCylinder AndAlso Not Me.UnderlyingDeliveryItem.IsSchliessungenIDNull Then
          validationResult.Add(New ErrorResult(Resources.CheckOrder_Article_NonLockingWithCoding, Me.UnderlyingDeliveryItem, ErrorResult.ErrorOrigin.Schliessung))
        End If
        If Not Me.UnderlyingDeliveryItem.IsBlindCylinder AndAlso Me.UnderlyingDeliveryItem.IsSchliessungenIDNull Then
          validationResult.Add(New ErrorResult(Resources.CheckOrder_NoMechanicalCoding, Me.UnderlyingDeliveryItem, ErrorResult.ErrorOrigin.Schliessung))
        End If
      Else

        ' For other systems the item's default key count decides: with none or zero the position
        ' must not have a closing, with one or more it must.
        If (Not IsNothing(artikel.DefKeys) AndAlso artikel.DefKeys = 0) OrElse IsNothing(artikel.DefKeys) Then
          If Not Me.UnderlyingDeliveryItem.IsSchliessungenIDNull Then
            validationResult.Add(New ErrorResult(Resources.CheckOrder_Article_NonLockingWithCoding, Me.UnderlyingDeliveryItem, ErrorResult.ErrorOrigin.Schliessung))
          End If
        ElseIf artikel.DefKeys > 0 Then
          If Me.UnderlyingDeliveryItem.IsSchliessungenIDNull AndAlso artikel.DefKeys >= 1 Then
            validationResult.Add(New ErrorResult(Resources.CheckOrder_NoMechanicalCoding, Me.UnderlyingDeliveryItem, ErrorResult.ErrorOrigin.Schliessung))
          End If
        End If

      End If
    End If

    Return validationResult.Count = 0
  End Function

  ''' <summary>
  ''' Validates the article string stored on the row rather than the edited state. The parsed
  ''' attributes replace the working attributes without raising ArticleConfigurationChanged, and
  ''' they stay in place after the call.
  ''' </summary>
  Public Function ValidateConfiguration() As List(Of ErrorResult)
    Dim result As New List(Of ErrorResult)
    Dim articleResult As New ArticleParseResult

    ' Alias lookup is enabled, so a bare 9- or 10-character EAN is resolved to its alias
    ' attributes before validation.
    If Not ParseArticleString(Me._articles, Me.UnderlyingDeliveryItem.ArtikelString, articleResult, True) OrElse
       String.IsNullOrEmpty(articleResult.Article) Then
      result.Add(New ErrorResult(Resources.ArticleConfiguration_Validation_ItemNotFound, Me.UnderlyingDeliveryItem, ErrorResult.ErrorOrigin.Artikel))
      Return result
    End If

    ' A position item that is missing on the platform is looked up again as a key; only when that
    ' fails too is the article reported as not found.
    If Platform IsNot Nothing AndAlso GetPlatformItem() Is Nothing Then
      If GetPlatformItem(Platform, ItemType.Key, _articleId) Is Nothing Then
        result.Add(New ErrorResult(Resources.ArticleConfiguration_Validation_ItemNotFound, Me.UnderlyingDeliveryItem, ErrorResult.ErrorOrigin.Artikel))
        Return result
      End If
    End If

    'now we can check the old _attributes against the new catalog
    Me._attributes.Clear()
    For Each kvp As KeyValuePair(Of String, String) In articleResult.Attributes
      Me._attributes.Add(kvp.Key, kvp.Value)
    Next
    ValidateConfiguration(result)

    Return result
  End Function

  ''' <summary>
  ''' Collects the raw findings. An attribute is wrong when the catalogue does not list it, marks it
  ''' invalid, or BasicHelper.CheckIllegalFeatures rejects it; a value is wrong only when both the
  ''' raw value and its converted form fail HasValidValue.
  ''' </summary>
  Private Function ValidateConfiguration(ByRef wrongAttributes As List(Of String), ByRef wrongAttributeValues As List(Of String), ByRef wrongEanConfiguration As Boolean, ByRef missingAttributes As List(Of String), ByRef attributeValidation As List(Of AttributeCheckError)) As Boolean
    Dim mandatoryAttributes As List(Of String) = Me.GetMandatoryAttributesForCurrentArticle()
    For Each attribute As String In Me._attributes.Keys
      If Not Me.PossibleAttributes.ContainsKey(attribute) OrElse Not PossibleAttributes(attribute).Valid OrElse BasicHelper.CheckIllegalFeatures(attribute, Me._attributes.Item(attribute)) Then
        wrongAttributes.Add(attribute)
      ElseIf Not Me.PossibleAttributes(attribute).HasValidValue(Me._attributes(attribute)) Then
        ' The value is retried in the form GetMerkmalsStringForVerso produces; the reported text
        ' still shows the value as entered.
        Dim merkmalswert As String = ArticleManager.GetMerkmalsStringForVerso(Me._attributes(attribute), True)
        If Not Me.PossibleAttributes(attribute).HasValidValue(merkmalswert) Then
          wrongAttributeValues.Add(String.Format("{0}={1}", attribute, Me._attributes(attribute)))
        End If
      End If
    Next
    ' Mandatory names absent from the working attributes; a present attribute with an empty value
    ' cannot occur because empty values are never stored.
    missingAttributes.AddRange(From attr As String In mandatoryAttributes Where Not _attributes.ContainsKey(attr))
    ' For MLE articles that have EAN entries, the attributes must match one of them exactly;
    ' otherwise the EAN configuration is reported as wrong.
    If Me.ArticleBU = DataAccessLayer.ArtikelBu.MLE Then
      If InfoManager.Current.ArticleManager.GetEanField(Me._articles, Me._articleId, CInt(Me.ArticleBU)) IsNot Nothing Then
        If Me.CheckEanCompliance Is Nothing Then
          wrongEanConfiguration = True
        End If
      End If
    End If

    ' The catalogue item applies its own rules on value combinations; none are checked without a
    ' platform item.
    Dim artikel As Item = GetPlatformItem()
    If artikel IsNot Nothing Then
      attributeValidation.AddRange(artikel.ValidateAttributeValues(_attributes))
    End If

    If wrongAttributes.Count = 0 AndAlso wrongAttributeValues.Count = 0 AndAlso
       missingAttributes.Count = 0 AndAlso
       attributeValidation.Count = 0 AndAlso
       Not wrongEanConfiguration Then

      Return True
    End If

    Return False
  End Function

  ''' <summary>
  ''' Builds one block per check error: a heading line (single value or combination not allowed),
  ''' then the restrictions joined with the localized "and", e.g. 'L = 30' and 'OF = MS'. Any other
  ''' error type throws NotSupportedException.
  ''' </summary>
  Private Shared Function BuildAttributeValidationInfo(attributeCheckErrors As IEnumerable(Of AttributeCheckError)) As StringBuilder
    Dim result As New StringBuilder()
    For Each check As AttributeCheckError In attributeCheckErrors
      If check.Type = CheckErrorType.InvalidValueForAttribute Then
        If check.HasSingleValue Then
          result.AppendLine(Resources.ArticleConfiguration_Validation_AttributeValueNotAllowed)
        Else
          result.AppendLine(Resources.ArticleConfiguration_Validation_AttributeValueCombinationNotAllowed)
        End If
        ' Becomes True after the first restriction is written, so the "and" separator goes between
        ' restrictions and not before the first.
        Dim firstLoop As Boolean = False
        For Each restriction As Taldetra.Catalog.Restriction In check
          If firstLoop Then
            result.Append(" " & Resources.ArticleConfiguration_Validation_Text_And & " ")
          End If
          ' The operator text comes from a resource named after the enum member,
          ' "AttributeCheckError_RestrictionOperator_" followed by the operator name.
          result.AppendFormat("'{0} {1} {2}'", restriction.AttributeName, Resources.ResourceManager.GetString("AttributeCheckError_RestrictionOperator_" & restriction.RestrictionOperator.ToString), restriction.AttributeValue)
          firstLoop = True
        Next
        result.AppendLine()
      Else
        Throw New NotSupportedException(String.Format("CheckErrorType.{0} is not supported.", check.Type))
      End If
    Next
    Return result
  End Function

  ''' <summary>
  ''' Returns "" for an attribute that is not set, which also stands for "no value" since empty
  ''' values are never stored.
  ''' </summary>
  Public Function GetAttributeValue(ByVal attribute As String) As String
    If _attributes.ContainsKey(attribute) Then
      Return _attributes(attribute)
    Else
      Return String.Empty
    End If
  End Function

  ''' <summary>
  ''' Lists the possible attributes in the SortedList's key order, leaving out names that start with
  ''' "_" or "ii".
  ''' </summary>
  Public Function GetAttributeList() As List(Of AttributeInformation)
    Dim attrList As New List(Of AttributeInformation)
    For Each attr As String In PossibleAttributes.keys
      If Not attr.StartsWith("_") AndAlso Not attr.StartsWith("ii")  Then
	  attrList.Add(PossibleAttributes(attr))
	  End If
    Next
    Return attrList
  End Function

  ''' <summary>
  ''' Per-attribute cache of the value lists built by GetAttributeValueList; cleared by IsDirty and
  ''' the public Configure.
  ''' </summary>
  Private ReadOnly _attributeLists As New Dictionary(Of String, List(Of KeyValuePair(Of String, String)))
  ''' <summary>
  ''' Builds the combobox entries for one attribute: a null entry with an empty value first, then
  ''' each value displayed as "value - description" (or the value alone), sorted by value with the
  ''' alphanumeric comparer. The "V" list is rebuilt on every call; all others are cached by
  ''' attribute name only.
  ''' </summary>
  Public Function GetAttributeValueList(ByVal attributeId As String, artType As ItemType) As List(Of KeyValuePair(Of String, String))
    If Not _attributeLists.ContainsKey(attributeId) Then
      Dim result As New List(Of KeyValuePair(Of String, String))()
      result.Add(New KeyValuePair(Of String, String)(Resources.ComboBoxNullText, String.Empty))

      ' Ignores its argument: it is true whenever any "V" value of the article is one of the
      ' programming key values.
      Dim ContainsProgramming As Func(Of AttributeValueInformation, Boolean) = Function(a) PossibleAttributes("V").Values.Any(Function(info As AttributeValueInformation) TableValues.Merkmale.ProgrammingKeyValues.Contains(info.Value))

      For Each info As AttributeValueInformation In PossibleAttributes(attributeId).Values

        If attributeId = "V" Then


          ' The programming filter applies only on platforms with profile "40" or "41" whose "V"
          ' values include a programming value.
          If Me.Platform IsNot Nothing AndAlso {"40", "41"}.Contains(Me.Platform.ProfilAusfuehrung) AndAlso ContainsProgramming(info) Then

            ' Keys drop the programming values, while cylinders and programming devices keep only
            ' those; other item types see every value.
            If artType.HasFlag(ItemType.Key) Then
              If TableValues.Merkmale.ProgrammingKeyValues.Contains(info.Value) Then
                Continue For
              End If
            ElseIf artType.HasFlag(ItemType.Cylinder) OrElse artType.HasFlag(ItemType.ProgDevs) Then
              If Not TableValues.Merkmale.ProgrammingKeyValues.Contains(info.Value) Then
                Continue For
              End If
            End If
          End If
        End If
        Dim nextValue As String = info.Value
        If Not String.IsNullOrEmpty(info.Description) Then
          nextValue = String.Format("{0} - {1}", nextValue, info.Description)
        End If
        result.Add(New KeyValuePair(Of String, String)(nextValue, info.Value))
      Next
      ' Sorting compares the stored values, not the display text, so the description does not
      ' affect the order.
      result.Sort(Function(a, b) AlphanumComparatorFast.StringCompare(a.Value, b.Value))
      If attributeId = "V" Then
        Return result
      End If
      Me._attributeLists.Add(attributeId, result)
    End If
    Return Me._attributeLists(attributeId)
  End Function

  ''' <summary>
  ''' Splits on "," and ";". The first part, trimmed and upper-cased, is the article and must be 1
  ''' to 10 characters, otherwise False is returned. Each other part must be "name=value" with
  ''' non-empty sides within the column lengths; a bad part only sets ParseError, is skipped, and
  ''' the function still returns True.
  ''' </summary>
  Public Shared Function ParseArticleString(ByVal articles As DsArtikel, ByVal articleString As String, ByRef result As ArticleParseResult, Optional ByVal checkForAlias As Boolean = False) As Boolean
    result = New ArticleParseResult
    Dim articleSplit(), attributeSplit() As String
    If String.IsNullOrEmpty(articleString) Then
      result.ParseError = ArticleParseError.Syntax
      Return False
    End If
    articleSplit = articleString.Split(New Char() {","c, ";"c})
    If articleSplit(0).Equals(String.Empty) Then
      result.ParseError = ArticleParseError.Syntax
      Return False
    End If

    ' Only the article part is checked for emptiness before trimming; a part of blanks is caught
    ' by the next check after Trim.
    result.Article = articleSplit(0).Trim().ToUpper()

    If String.IsNullOrEmpty(result.Article) Then
      result.ParseError = ArticleParseError.Syntax
      Return False
    End If
    If result.Article.Length > 10 Then
      result.ParseError = ArticleParseError.Length
      Return False
    End If
    For i As Integer = 1 To articleSplit.Length - 1
      attributeSplit = articleSplit(i).Split(New Char() {"="c})
      ' Parts such as "L" or "L=1=2" split into other than two pieces and are dropped.
      If Not attributeSplit.Length = 2 Then
        result.ParseError = ArticleParseError.Syntax
      Else
        attributeSplit(0) = attributeSplit(0).Trim()
        attributeSplit(1) = attributeSplit(1).Trim()
        If attributeSplit(0).Equals(String.Empty) OrElse
           attributeSplit(1).Equals(String.Empty) Then
          result.ParseError = ArticleParseError.Syntax
        ElseIf attributeSplit(0).Trim().Length > InfoManager.Current.OrderManager.DataSetWithPridarixTables.Merkmale.Columns.Item("Merkmal").MaxLength Then
          result.ParseError = ArticleParseError.Syntax
        ElseIf attributeSplit(1).Trim().Length > InfoManager.Current.OrderManager.DataSetWithPridarixTables.Merkmale.Columns.Item("Auspraegung").MaxLength Then
          result.ParseError = ArticleParseError.Syntax
        Else
            ' Names and values are stored upper-cased, and a repeated name keeps the last value,
            ' e.g. "ABC,l=1,L=2" gives L=2.
            result.Attributes.Item(attributeSplit(0).ToUpper()) = attributeSplit(1).ToUpper()
        End If
      End If
    Next

    ' Alias resolution runs only when asked and only for a bare article with no attributes.
    If checkForAlias Then
      result.IsAlias = False

      If result.Attributes.Count = 0 Then
        If result.Article.Length = 9 OrElse result.Article.Length = 10 Then

          Dim ean As String = result.Article
          ' A 9-character string gets a space inserted after its fourth character, e.g.
          ' "ABCD12345" becomes "ABCD 12345", to match the EAN column.
          If ean.Length = 9 Then
            ean = ean.Insert(4, " ")
          End If

          ' Single quotes are doubled so the value can sit inside the DataTable filter literal.
          Dim where As String = String.Format("{0}='{1}'", articles.EANAliasse.EANColumn.ColumnName, ean.Replace("'", "''"))
          Dim rows As DsArtikel.EANAliasseRow() = DirectCast(articles.EANAliasse.Select(where), DsArtikel.EANAliasseRow())

          If rows.Length > 0 Then
            result.IsAlias = True
            result.Article = ean
            ' The business unit comes from the first matching row, and the attributes from all
            ' matching rows.
            result.ArticleBu = CType([Enum].Parse(GetType(ArtikelBu), rows(0).ArtikelBu.ToString), ArtikelBu)

            For Each row As DsArtikel.EANAliasseRow In rows
              result.Attributes(row.Merkmal) = row.Wert
            Next
          End If

        End If
      End If
    End If

    Return True
  End Function

  ''' <summary>
  ''' Returns the allowed attributes and values for an article, keyed by attribute name. A null id
  ''' yields an empty list and resets the view. Without a platform the article attribute table is
  ''' read; with one the catalogue item's attributes are used. The view argument is created or
  ''' re-filtered in place so callers can reuse it.
  ''' </summary>
  Public Shared Function GetPossibleAttributeValues(ByVal articles As DsArtikel, ByVal articleId As String, articleBU As Integer, ByVal pltfrm As Platform, ByVal artikelTyp As ItemType, ByRef dvAttributes As DataView) As SortedList(Of String, AttributeInformation)
    Dim possibleValues As New SortedList(Of String, AttributeInformation)

    If articleId Is Nothing Then
      dvAttributes = Nothing
      Return possibleValues
    End If

    If pltfrm Is Nothing Then

      Dim where As New StringBuilder
      ' Filter on article id and business unit; the id's quotes are doubled for the DataTable
      ' expression.
      where.AppendFormat("{0} = '{1}'", articles.ArtikelMerkmale.ArtikelIDColumn.ColumnName, articleId.Replace("'", "''"))
      where.AppendFormat(" AND {0} = {1}", articles.ArtikelMerkmale.ArtikelBUColumn.ColumnName, articleBU)
      If dvAttributes Is Nothing Then
        ' Rows are sorted by surcharge, so values are added to each attribute cheapest first.
        dvAttributes = New DataView(articles.ArtikelMerkmale, where.ToString, articles.ArtikelMerkmale.AufpreisColumn.ColumnName, DataViewRowState.CurrentRows)
      Else
        dvAttributes.RowFilter = where.ToString
        dvAttributes.Sort = articles.ArtikelMerkmale.AufpreisColumn.ColumnName
      End If

      For Each drv As DataRowView In dvAttributes
        Dim row As DsArtikel.ArtikelMerkmaleRow = DirectCast(drv.Row, DsArtikel.ArtikelMerkmaleRow)
        ' The first row of each attribute creates its entry, with the inclusive and mandatory
        ' flags from that row and the display name from the name table, or "" when none is found.
        If Not possibleValues.ContainsKey(row.Merkmal) Then
          Dim name As String = String.Empty
          ' The name lookup reuses the id and business unit filter and adds the attribute name;
          ' that name is inserted without quote doubling.
          Dim where2 As String = String.Format("{0} AND {1} = '{2}'", where, articles.ArtikelMerkmalsBezeichnungen.MerkmalColumn.ColumnName, row.Merkmal).ToString
          Dim rows As DataRow() = articles.ArtikelMerkmalsBezeichnungen.Select(where2.ToString, "")
          If rows.Length > 0 Then
            name = DirectCast(rows(0), DsArtikel.ArtikelMerkmalsBezeichnungenRow).Bezeichnung
          End If
          possibleValues.Add(row.Merkmal, New AttributeInformation(row.Merkmal, row.IstInklusiv, row.IstPflicht, name))
        End If
        ' Every row, the first included, contributes its value, description and default flag.
        possibleValues(row.Merkmal).AddValue(row.Wert, row.Bezeichnung, row.IstStandard)
      Next
      ' Fallback to default BU
      If possibleValues.Count = 0 AndAlso articleBU <> 100 Then

        ' The retry uses business unit 100 with the same view, which ends up filtered on unit 100.
        possibleValues = GetPossibleAttributeValues(articles, articleId, 100, pltfrm, artikelTyp, dvAttributes)

      End If

    Else
      ' With a platform, an item that is not found leaves the list empty; there is no fallback to
      ' the tables here.
      Dim platformItem As Item = GetPlatformItem(pltfrm, artikelTyp, articleId)
      If platformItem IsNot Nothing Then
        For Each attribute As ItemAttributeCollection In platformItem.Attributes
          Dim attributeInfo As New AttributeInformation(attribute.Name, False, attribute.Mandatory, attribute.DisplayName)
          For Each attributeValue As ItemAttribute In attribute
            ' A value is marked default when its id equals the id of the attribute's default
            ' value.
            attributeInfo.AddValue(attributeValue.Value, attributeValue.Description, (attribute.DefaultValue IsNot Nothing AndAlso attribute.DefaultValue.Id = attributeValue.Id))
          Next

          possibleValues.Add(attribute.Name, attributeInfo)
        Next
      End If
    End If

    Return possibleValues
  End Function

  ''' <summary>
  ''' Clears the working attributes and, unless triggered by a config string, reloads them from the
  ''' row's attribute rows. Catalogue conflicts are absorbed by adding unknown names and values to
  ''' PossibleAttributes rather than rejecting them. The change event always fires, even when
  ''' nothing was loaded.
  ''' </summary>
  Private Sub Configure(
    ByVal triggeredByConfigString As Boolean)
    Me._attributes.Clear()
    ' The Data from Delivery Item is valid (probably) and should not
    ' be validated against the article catalog.
    ' Conflicts will be handled if the user updates the ArticleId.
    If Not triggeredByConfigString Then
      For Each relation As DsAuftrag.MerkmaleRow In Me.UnderlyingDeliveryItem.ArtikelMerkmale

        ' An unknown name gets an entry flagged neither inclusive nor mandatory, so stored data
        ' stays displayable.
        If Me.IsValidAttributeValue(relation.Merkmal, relation.Auspraegung) = AttributeValidationResult.InvalidAttribute AndAlso Not PossibleAttributes.ContainsKey(relation.Merkmal) Then
          PossibleAttributes.Add( _
            relation.Merkmal, New AttributeInformation(relation.Merkmal, False, False, "", False))
        End If

        ' The value check is repeated because the previous step may have just added the attribute;
        ' a value not yet listed is then added.
        If Me.IsValidAttributeValue(relation.Merkmal, relation.Auspraegung) <> AttributeValidationResult.Valid AndAlso Not PossibleAttributes(relation.Merkmal).Values.Any(Function(a) a.Value = relation.Auspraegung) Then
          PossibleAttributes(relation.Merkmal).AddValue(relation.Auspraegung, False, False)
        End If
        ' If the row holds the same name twice, the first value wins.
        If Not _attributes.ContainsKey(relation.Merkmal) Then
          _attributes.Add(relation.Merkmal, relation.Auspraegung)
        End If
      Next
    End If
    OnArticleConfigurationChanged()
  End Sub

  ''' <summary>
  ''' Central change notification: drops the cached config string so the next ConfigString read
  ''' rebuilds it, then raises ArticleConfigurationChanged.
  ''' </summary>
  Private Sub OnArticleConfigurationChanged()
    _configString = Nothing
    RaiseEvent ArticleConfigurationChanged(Me, EventArgs.Empty)
  End Sub

  Private Function GetPlatformItem() As Item
    Return GetPlatformItem(Me.Platform, ItemTypeFunctions.GetItemType(Me.UnderlyingDeliveryItem), Me._articleId)
  End Function

  ''' <summary>
  ''' A missing platform yields Nothing instead of throwing, which lets callers treat MLE articles
  ''' like unknown items.
  ''' </summary>
  Private Shared Function GetPlatformItem(catalogPlatform As Platform, articleType As ItemType, articleId As String) As Item
    Return If(catalogPlatform Is Nothing, Nothing, catalogPlatform.GetItem(articleType, articleId))
  End Function

  ''' <summary>
  ''' Returns the mandatory attribute names, each once. A null id gives an empty list and resets the
  ''' shared view. Without a platform, the table rows flagged mandatory are read; with a platform,
  ''' the item's mandatory attributes are used, and an unknown item gives an empty list.
  ''' </summary>
  Private Function GetMandatoryAttributesForCurrentArticle() As List(Of String)
    Dim mandatoryAttributes As New List(Of String)
    Dim processedAttributes As New List(Of String)

    If _articleId Is Nothing Then
      _dvAttributes = Nothing
      Return mandatoryAttributes
    End If

    ' The shared view's filter is replaced here but its sort order is left as it was; only rows
    ' matching this filter are read.
    If Me.Platform Is Nothing Then
      Dim where As New StringBuilder
      where.AppendFormat("{0} = '{1}'", Me._articles.ArtikelMerkmale.ArtikelIDColumn.ColumnName, _articleId.Replace("'", "''"))
      where.AppendFormat(" AND {0} = {1}", Me._articles.ArtikelMerkmale.ArtikelBUColumn.ColumnName, CInt(Me.ArticleBU))
      where.AppendFormat(" AND {0} = 'true'", Me._articles.ArtikelMerkmale.IstPflichtColumn.ColumnName)
      If _dvAttributes Is Nothing Then
        _dvAttributes = New DataView(Me._articles.ArtikelMerkmale, where.ToString, Me._articles.ArtikelMerkmale.ArtikelIDColumn.ColumnName, DataViewRowState.CurrentRows)
      Else
        _dvAttributes.RowFilter = where.ToString
      End If

      For Each drv As DataRowView In _dvAttributes
        Dim row As DsArtikel.ArtikelMerkmaleRow = DirectCast(drv.Row, DsArtikel.ArtikelMerkmaleRow)
        If Not processedAttributes.Contains(row.Merkmal) Then
          mandatoryAttributes.Add(row.Merkmal)
          processedAttributes.Add(row.Merkmal)
        End If
      Next
    Else
      Dim platformItem As Item = GetPlatformItem()

      If platformItem IsNot Nothing Then
        mandatoryAttributes.AddRange( _
          From attr As ItemAttributeCollection In platformItem.Attributes Where attr.Mandatory Select attr.Name)
      End If

    End If
    Return mandatoryAttributes
  End Function


  ''' <summary>
  ''' Drops every attribute the current catalogue does not list, and every non-empty value it does
  ''' not list, collecting the names first because the dictionary cannot change while it is
  ''' enumerated. The names removed are raised as one text, e.g. "'L', 'OF'".
  ''' </summary>
  Private Sub ValidateArticleAttributeCompliance()

    Dim userValue As String = Nothing
    Dim falseAttributes As New List(Of String)
    Dim attributeEnumerator As Dictionary(Of String, String).KeyCollection.Enumerator
    attributeEnumerator = _attributes.Keys.GetEnumerator()
    Do While attributeEnumerator.MoveNext()
      Dim attributeKey As String = attributeEnumerator.Current
      If PossibleAttributes.ContainsKey(attributeKey) = False Then
        falseAttributes.Add(attributeKey)
      Else
        userValue = _attributes.Item(attributeKey)
        ' HasValue is used here, not HasValidValue, so a listed value counts even if the catalogue
        ' marks it invalid.
        If (userValue <> String.Empty AndAlso _
            PossibleAttributes.Item(attributeKey).HasValue(userValue) = False) Then
          falseAttributes.Add(attributeKey)
        End If
      End If
    Loop
    attributeEnumerator.Dispose()

    If falseAttributes.Count > 0 Then
      Dim msg As New StringBuilder
      For i As Int32 = 0 To falseAttributes.Count - 1
        _attributes.Remove(falseAttributes(i))
        If i = 0 Then
          msg.AppendFormat("'{0}'", falseAttributes(i))
        Else
          msg.AppendFormat(", '{0}'", falseAttributes(i))
        End If
      Next
      RaiseEvent ArticleAttributesRemoved(Me, New AttributesRemovedEventArgs(msg.ToString))
    End If
  End Sub

  ''' <summary>
  ''' Returns the key of the first EAN entry whose attribute set equals the working attributes, or
  ''' Nothing. An entry matches only with the same number of attributes and identical name and value
  ''' for each, e.g. {L=30, OF=MS} matches an entry holding exactly those two pairs, but not one
  ''' that also holds a third.
  ''' </summary>
  Private Function CheckEanCompliance() As String
    Dim field As Dictionary(Of String, Dictionary(Of String, String)) = InfoManager.Current.ArticleManager.GetEanField(Me._articles, Me._articleId, CInt(Me.ArticleBU))
    If field Is Nothing Then
      Return Nothing
    End If

    Dim rootIterator As Dictionary(Of String, Dictionary(Of String, String)).KeyCollection.Enumerator
    Dim nestedIterator As Dictionary(Of String, String).KeyCollection.Enumerator
    Dim numberofattributes As Integer = _attributes.Count
    Dim newEan As String = Nothing
    Dim outerConditionFailure As Boolean

    rootIterator = field.Keys.GetEnumerator()
    Do While rootIterator.MoveNext()
      Dim currentKey As String = rootIterator.Current
      ' Comparing counts first makes the per-key check sufficient for equality: equal size plus
      ' every entry key present with the same value.
      If field.Item(currentKey).Count = numberofattributes Then
        outerConditionFailure = False
        nestedIterator = field.Item(currentKey).Keys.GetEnumerator
        Do While nestedIterator.MoveNext()
          Dim currentInnerKey As String = nestedIterator.Current
          If Not _attributes.ContainsKey(currentInnerKey) Then
            outerConditionFailure = True
            Exit Do
          End If
          If field.Item(currentKey).Item(currentInnerKey) <> _attributes.Item(currentInnerKey) Then
            outerConditionFailure = True
            Exit Do
          End If
        Loop
        nestedIterator.Dispose()
        ' The dictionary's enumeration order decides which entry wins if several match.
        If outerConditionFailure = False Then
          newEan = currentKey
          Exit Do
        End If
      End If
    Loop
    rootIterator.Dispose()

    Return newEan
  End Function

  ''' <summary>
  ''' Gibt die aktuellen Überplus-Keys zurück.
  ''' </summary>
  ''' <param name="order"></param>
  ''' <param name="artikelOK">Alle Artikelnummern die Schließungen verwenden müssen einen Wert für die "Anzahl_Keys" haben. Sollte mindestens ein Item keinen Wert haben wird der Parameter auf "False" gesetzt. Ansonsten bleibt er unverändert. ACHTUNG: Wenn der Parameter auf "False" gesetzt wurde kann das Ergebnis fehlerhaft sein!</param>
  ''' <returns>Die Summe aller Überplus-Keys im Auftrag.</returns>
  ''' <remarks></remarks>
  Public Shared Function GetOverplusKeyCount(order As DsAuftrag, ByRef artikelOK As Boolean) As Integer
    ' Returns 0 for a null order without touching artikelOK.
    If order Is Nothing Then
      Return 0
    End If

    Dim result = 0

    ' artikelId, overplus key count
    Dim articles As New Dictionary(Of String, UInt16)()

    ' Only valid closings with a usage value are looked at, and of these only usages 2 and 4.
    For Each closing In order.Schliessungen.Where(Function(d) d.IsValid AndAlso Not d.IsSchliessungsArtVerwendungNull()) 'Nicht alle Schließungen, sondern nur die welche Überplus-Key enthalten können 
      If closing.SchliessungsArtVerwendung <> 4 AndAlso closing.SchliessungsArtVerwendung <> 2 Then
        Continue For
      End If

      Dim platformAnlagenArt = closing.AnlagenKopfRow.AnlagenArt
      Dim platformAnlagenAusfuehrung = closing.AnlagenKopfRow.ProfilAusfuehrung
      Dim platformAnlagenSystem = closing.AnlagenKopfRow.AnlagenSystem


      Dim maxOverplusKeyCount As Integer = 0 'Summe Überplus-Keys für Zeile (Key und Zylinderanteil)
      Dim actualOverplusKeyCount As Integer = 0 'Anzahl S (Summe aller Schlüssel)

      ' Per closing, the keys included with the articles (quantity Z times the item's default key
      ' count) are compared with the keys ordered (sum of quantity S); positions of type 2 and
      ' those without an article number are skipped. Example: 3 cylinders with 2 default keys each
      ' allow 6 keys; 8 ordered keys give 2 overplus keys.
      For Each position As DsAuftrag.PositionenRow In closing.GetPositionenRows.Where(
        Function(d) d.IsValid AndAlso d.PositionenArt <> 2 AndAlso Not String.IsNullOrEmpty(d.ArtikelNr))
        'Falls Artikelnummer schon abgefragt wurde, direkt holen (Reduziert Anzahl Zugriffe auf Artikelkatalog)
        If articles.ContainsKey(position.ArtikelNr) Then
          maxOverplusKeyCount += position.AnzahlZ * articles(position.ArtikelNr)
        Else
          ' Default key counts are cached per article number for the whole order; the platform
          ' used is that of the first closing that brings the article up.
          Dim article = ItemCatalog.GetPlatform(CInt(order.Kopf.Hersteller(False)), platformAnlagenSystem, platformAnlagenAusfuehrung, platformAnlagenArt, False).GetItem(ItemTypeFunctions.GetItemType(position), position.ArtikelNr)
          ' Unknown articles are not cached, so each of their positions is looked up again, and
          ' their keys still count as ordered with no included keys against them.
          If article Is Nothing Then 'Result should be marked as wrong
            artikelOK = False
          ElseIf IsNothing(article.DefKeys) Then
            articles.Add(position.ArtikelNr, 0)
          Else
            ' The value is converted to an unsigned 16-bit number before multiplying; a negative
            ' or larger value makes the conversion throw.
            articles.Add(position.ArtikelNr, CUShort(article.DefKeys.Value))
            maxOverplusKeyCount += position.AnzahlZ * CUShort(article.DefKeys.Value)
          End If
        End If

        actualOverplusKeyCount += position.AnzahlS
      Next

      'pro Schliessungszeile gibt es Überplus-Keys wenn AnzahlS > Summe Überplus-Keys
      If actualOverplusKeyCount > maxOverplusKeyCount Then
        ' Closings with fewer keys ordered than included add nothing; a surplus on one closing is
        ' not offset by a shortfall on another.
        result = result + (actualOverplusKeyCount - maxOverplusKeyCount)
      End If
    Next

    Return result

  End Function


	''' <summary>
	'''   Get the extensions for all Cylinders. The extensions are only charged once per article, if an article is entered
	'''   with different lengths, cylinders with the same length get combined and then multiplied with the extension.
	'''   This Method eliminates the tedious Loops from the adjacend modules, where it was performed on application level.
	'''   At best it would be performed in the backend. ;)
	''' </summary>
	''' <returns>the number of Extensions that is included in the order</returns>
	''' <remarks></remarks>
  Public Shared Function GetNumberOfExtensions(articles As DsArtikel, positionenView As DataView) As Integer
    ' For each position with cylinders, looks up the article's length prices, takes the smallest
    ' positive price as one extension, and adds quantity Z times the chosen length's price divided
    ' by it. Example: prices 10, 20, 30 and length priced 30 with Z=2 add 3*2=6. A length that is
    ' not listed, or an article with no positive price, adds nothing.
    Dim result As Int32 = 0
    ' Length price tables per article number, built once per call so repeated articles are looked
    ' up only once.
    Dim tempLengths As New Dictionary(Of String, Dictionary(Of String, Decimal))()
    For i = 0 To positionenView.Count - 1
      Dim pos As DsAuftrag.PositionenRow = CType(positionenView(i).Row, DsAuftrag.PositionenRow)
      If pos.AnzahlZ = 0 Then
        Continue For
      End If
      ' Positions with an installation read lengths from the platform item's "L" values; the
      ' others read "L" rows from the article table with the position's own business unit.
      If Not tempLengths.ContainsKey(pos.ArtikelNr) Then
        Dim articlelengths As New Dictionary(Of String, Decimal)()
        'BU 3 / Plattform
        If pos.AnlagenKopfRow IsNot Nothing Then
          Dim anlagenArt As String = pos.AnlagenKopfRow.AnlagenArt
          Dim profilAusfuehrung As String = pos.AnlagenKopfRow.ProfilAusfuehrung
          Dim artSystem As String = pos.AnlagenKopfRow.AnlagenSystem
          Dim artikel As Item = ItemCatalog.GetPlatform(CInt(pos.AuftragsKopfRow.Hersteller(False)), artSystem, profilAusfuehrung, anlagenArt, False).GetItem(ItemTypeFunctions.GetItemType(pos), pos.ArtikelNr)
          If artikel IsNot Nothing Then
            Dim values = artikel.GetAttributeValues("L") 'Defined in enum AttributeNames
            If values IsNot Nothing Then 'cylinders may have no lengths e.g. bluering, they should be in the list for comparison nevertheless
              For Each v In values.Where(Function(a) a.Value <> String.Empty)
                articlelengths.Add(v.Value, v.Price)
              Next
            End If
          End If
          tempLengths.Add(pos.ArtikelNr, articlelengths)
        Else 'BU 100
          Dim articleNumber As String = pos.ArtikelNr

          ' Rows are materialized with ToList before adding, and a length listed twice would make
          ' Add throw.
          For Each row As DsArtikel.ArtikelMerkmaleRow In articles.ArtikelMerkmale.Where(Function(m) m.ArtikelID = articleNumber AndAlso m.ArtikelBU = pos.ArtikelBU AndAlso m.Merkmal = "L").ToList()
            articlelengths.Add(row.Wert, row.Aufpreis)
          Next
          tempLengths.Add(pos.ArtikelNr, articlelengths)
        End If
      End If

      Dim length As String = pos.GetMerkmalsWertByMerkmal("L")

      If tempLengths(pos.ArtikelNr).ContainsKey(length) Then
        Dim referenceLengths = tempLengths(pos.ArtikelNr).Where(Function(kvp) kvp.Value > 0)
        If referenceLengths.Any Then
          Dim referenceLength As Decimal = referenceLengths.Min(Function(kvp) kvp.Value)
          If referenceLength <> 0 Then
            ' CInt rounds half to even, so a ratio of 2.5 counts as 2 extensions and 3.5 as 4.
            result += CInt(tempLengths(pos.ArtikelNr).Item(length) / referenceLength) * pos.AnzahlZ
          End If
        End If
      End If
    Next
    Return result
  End Function

  ''' <summary>
  ''' Instance cache for the instance variant below; unlike the shared variant it persists across
  ''' calls, so lengths are only looked up once per configurator.
  ''' </summary>
  <Obsolete("veraltet", True)>
  Private ReadOnly _allLengths As New Dictionary(Of String, Dictionary(Of String, Decimal))()

	''' <summary>
	'''   Get the extensions for all Cylinders. The extensions are only charged once per article, if an article is entered
	'''   with different lengths, cylinders with the same length get combined and then multiplied with the extension.
	'''   This Method eliminates the tedious Loops from the adjacend modules, where it was performed on application level.
	'''   At best it would be performed in the backend. ;)
	''' </summary>
	''' <returns>the number of Extensions that is included in the order</returns>
	''' <remarks></remarks>
  <Obsolete("veraltet", True)>
  Public Function GetNumberOfExtensions(ByVal positionenView As DataView) As Integer
    ' Instance variant of the same count. It differs in using this configurator's business unit
    ' for table lookups and in swapping the halves of a split length, e.g. "30/40" becomes
    ' "40/30", before the price lookup.
    Dim result As Int32 = 0
    For i = 0 To positionenView.Count - 1
      Dim pos As DsAuftrag.PositionenRow = CType(positionenView(i).Row, DsAuftrag.PositionenRow)
      If pos.AnzahlZ = 0 Then
        Continue For
      End If
      If Not _allLengths.ContainsKey(pos.ArtikelNr) Then
        Dim articlelengths As New Dictionary(Of String, Decimal)()
        'BU 3 / Plattform
        If pos.AnlagenKopfRow IsNot Nothing Then
          Dim anlagenArt As String = pos.AnlagenKopfRow.AnlagenArt
          Dim profilAusfuehrung As String = pos.AnlagenKopfRow.ProfilAusfuehrung
          Dim artSystem As String = pos.AnlagenKopfRow.AnlagenSystem
          Dim artikel As Item = ItemCatalog.GetPlatform(CInt(pos.AuftragsKopfRow.Hersteller(False)), artSystem, profilAusfuehrung, anlagenArt, False).GetItem(ItemTypeFunctions.GetItemType(pos), pos.ArtikelNr)
          If artikel IsNot Nothing Then
            Dim values = artikel.GetAttributeValues("L") 'Defined in enum AttributeNames
            If values IsNot Nothing Then 'cylinders may have no lengths e.g. bluering, they should be in the list for comparison nevertheless
              For Each v In values.Where(Function(a) a.Value <> String.Empty)
                articlelengths.Add(v.Value, v.Price)
              Next
            End If
          End If
          _allLengths.Add(pos.ArtikelNr, articlelengths)
        Else 'BU 100
          Dim articleNumber As String = pos.ArtikelNr

          For Each row As DsArtikel.ArtikelMerkmaleRow In _articles.ArtikelMerkmale.Where(Function(m) m.ArtikelID = articleNumber AndAlso m.ArtikelBU = CInt(ArticleBU) AndAlso m.Merkmal = "L").ToList()
            articlelengths.Add(row.Wert, row.Aufpreis)
          Next
          _allLengths.Add(pos.ArtikelNr, articlelengths)
        End If
      End If

      Dim length As String = pos.GetMerkmalsWertByMerkmal("L")
      If length <> String.Empty AndAlso length.Contains("/") Then
        ' Only the first two halves are used by the format, so "a/b/c" becomes "b/a".
        length = String.Format("{1}/{0}", length.Split(New Char() {"/"c}))
      End If

      If _allLengths(pos.ArtikelNr).ContainsKey(length) Then
        Dim referenceLengths = _allLengths(pos.ArtikelNr).Where(Function(kvp) kvp.Value > 0)
        If referenceLengths.Any Then
          Dim referenceLength As Decimal = referenceLengths.Min(Function(kvp) kvp.Value)
          If referenceLength <> 0 Then
            result += CInt(_allLengths(pos.ArtikelNr).Item(length) / referenceLength) * pos.AnzahlZ
          End If
        End If
      End If
    Next
    Return result
  End Function

#Region "Utility stuff - putting these methods here is only a quick hack"

  ''' <summary>
  ''' Maps known shortcuts, compared upper-cased and trimmed, to the name of a fixed catalogue item
  ''' on the installation's platform. An unknown shortcut, or an item the platform does not hold,
  ''' returns the shortcut unchanged, as passed in.
  ''' </summary>
  Public Shared Function GetArtikelByShortCut(anlagenkopf As DsAuftrag.AnlagenKopfRow, shortcut As String) As String
    Dim result As String = ""
    Dim tempResult As String = ""

    Select Case shortcut.ToUpper.Trim
      Case "DZ", "DC", "PDZ"
        tempResult = GetArtikelByItemID(anlagenkopf, New Guid("e41d5b35-2b11-4799-8cea-d09d58782e38"))
      Case "HZ", "HC", "PHZ"
        tempResult = GetArtikelByItemID(anlagenkopf, New Guid("f5d8e85c-d8dc-4ea9-8000-6ca8fd9e3265"))
      Case "KNF", "BTN", "PKZ"
        tempResult = GetArtikelByItemID(anlagenkopf, New Guid("a4e1e3ee-1e82-4791-9db1-eb48396a5216"))
      Case "BZ", "BLIND", "PBZ", "BC"
        tempResult = GetArtikelByItemID(anlagenkopf, New Guid("c6654ab5-92c4-4b6f-a7f2-ef2202107e4f"))
      Case "HS", "PL", "PL08"
        tempResult = GetArtikelByItemID(anlagenkopf, New Guid("6f89bca8-42f0-4dbe-955d-57558ba010af"))
      Case "SCHL"
        tempResult = GetArtikelByItemID(anlagenkopf, New Guid("d1aca10c-5133-4c3a-aff8-2c681a846550"))
      Case "ESCHL"
        tempResult = GetArtikelByItemID(anlagenkopf, New Guid("59710d2d-ebd6-421d-ab31-29830c971773"))
      Case Else
        result = shortcut
        GoTo endfunction
    End Select

    If tempResult.Length > 0 Then
      result = tempResult
    Else
      result = shortcut
    End If

endfunction:
    Return result
  End Function

  ''' <summary>
  ''' Returns "" when the installation has no platform or the platform lacks the item; the shortcut
  ''' lookup relies on that to fall back.
  ''' </summary>
  Private Shared Function GetArtikelByItemID(anlagenkopf As DsAuftrag.AnlagenKopfRow, itemid As Guid) As String
    Dim catalogPlatform As Platform = GetPlatformByAnlagenKopf(anlagenkopf)
    If Not IsNothing(catalogPlatform) AndAlso catalogPlatform.HasItem(itemid) Then
      Return catalogPlatform.GetItem(itemid).Name
    Else
      Return String.Empty
    End If
  End Function

  ''' <summary>
  ''' Requires an installation row with profile and installation type set; otherwise, or for an
  ''' unknown cylinder item, returns "". The result is the item's attribute string for its standard
  ''' values.
  ''' </summary>
  Public Shared Function GetArtikelWithStandardValues(anlagenkopf As DsAuftrag.AnlagenKopfRow, itemname As String) As String
    If IsNothing(anlagenkopf) _
      OrElse anlagenkopf.IsProfilAusfuehrungNull _
      OrElse anlagenkopf.IsAnlagenArtNull Then
      Return String.Empty
    End If

    ' The platform result is used without a Nothing check.
    Dim foundItem As Item = GetPlatformByAnlagenKopf(anlagenkopf).GetItem(ItemType.Cylinder, itemname)

    If Not IsNothing(foundItem) Then
      Return foundItem.GetAttributeStringForStandartValues()
    Else
      Return String.Empty
    End If
  End Function

  ''' <summary>
  ''' For each mandatory attribute of the position's catalogue item that has a default value, writes
  ''' that default to the position; nothing happens without a platform or a known item.
  ''' </summary>
  Public Shared Sub CompleteArticleWithStandardValues(position As DsAuftrag.PositionenRow)
    Dim catalogPlatform As Platform = GetPlatformByAnlagenKopf(position.AnlagenKopfRow)
    If Not IsNothing(catalogPlatform) Then
      Dim foundItem = catalogPlatform.GetItem(position.ArtikelNr)
      If Not IsNothing(foundItem) Then
        For Each attr As ItemAttributeCollection In foundItem.Attributes.Where(Function(a) a.Mandatory AndAlso Not a.DefaultValue Is Nothing).ToList()
          position.SetMerkmalUnique(attr.Name, attr.DefaultValue.Value)
        Next
      End If
    End If
  End Sub

  ''' <summary>
  ''' Type from the catalogue item of the position's article; any missing platform or item gives
  ''' ItemType.Other.
  ''' </summary>
  Public Shared Function GetItemType(position As DsAuftrag.PositionenRow) As ItemType
    Dim value As ItemType
    Dim catalogPlatform As Platform = GetPlatformByAnlagenKopf(position.AnlagenKopfRow)
    If IsNothing(catalogPlatform) Then
      value = ItemType.Other
    Else
      Dim article As Item = catalogPlatform.GetItem(position.ArtikelNr)
      If IsNothing(article) Then
        value = ItemType.Other
      Else
        value = article.Type
      End If
    End If
    Return value
  End Function

  Public Shared Function GetKeyArticleForPlatform(anlagenkopf As DsAuftrag.AnlagenKopfRow) As Item
    Dim catalogPlatform As Platform = ArticleConfigurator.GetPlatformByAnlagenKopf(anlagenkopf)
    If IsNothing(catalogPlatform) Then
      Return Nothing
    Else
      ' Same item id as the "SCHL" shortcut above; Guid parsing ignores case.
      Return catalogPlatform.GetItem(New Guid("D1ACA10C-5133-4C3A-AFF8-2C681A846550"))
    End If
  End Function

  ''' <summary>
  ''' Resolves the platform from the installation's system, profile and installation type, with the
  ''' manufacturer taken from the first order header linked to the installation. A fallback platform
  ''' is swapped for the manufacturer's default platform for that system; a null row returns
  ''' Nothing.
  ''' </summary>
  Public Shared Function GetPlatformByAnlagenKopf(anlagenkopf As DsAuftrag.AnlagenKopfRow) As Platform
    If IsNothing(anlagenkopf) Then
      Return Nothing
    End If

    Dim catalogPlatform As Platform = ItemCatalog.GetPlatform(CInt(anlagenkopf.GetAuftragsKopf_AnlagenKopfRows.First.AuftragsKopfRow.Hersteller(False)), anlagenkopf.AnlagenSystem, anlagenkopf.ProfilAusfuehrung, anlagenkopf.AnlagenArt, False)
    If catalogPlatform.IsFallback Then
      catalogPlatform = ItemCatalog.Current.Manufactorer(CInt(anlagenkopf.GetAuftragsKopf_AnlagenKopfRows.First.AuftragsKopfRow.Hersteller(False))).GetDefaultPlatformForSystem(anlagenkopf.AnlagenSystem)
    End If

    Return catalogPlatform
  End Function

	''' <summary>
	''' Anlagenkopf wird benötigt um zu bestimmen welcher Katalog geladen werden
	''' muss um den Artikel zu übersetzen.
	''' </summary>
	''' <param name="artikelstring"></param>
	''' <param name="sourceAnlagenKopf"></param>
	''' <param name="destAnlagenKopf"></param>
	''' <returns></returns>
	''' <remarks></remarks>
  Public Shared Function TranslateArticle(artikelstring As String,
                                          sourceAnlagenKopf As DsAuftrag.AnlagenKopfRow,
                                          destAnlagenKopf As DsAuftrag.AnlagenKopfRow,
                                          baseArticleOnly As Boolean) As String
    ' Both rows are resolved through GetPlatformByAnlagenKopf, so a null row becomes a null
    ' platform and is then replaced by the fallback platform in the main overload.
    Return TranslateArticle(artikelstring, GetPlatformByAnlagenKopf(sourceAnlagenKopf), GetPlatformByAnlagenKopf(destAnlagenKopf), baseArticleOnly)
  End Function

  Public Shared Function TranslateArticle(artikelstring As String, sourcePlatform As Platform) As String
    ' A stored shortcut is kept for the fallback platform, from which its readers translate it (source Nothing).
    Return TranslateArticle(artikelstring, sourcePlatform, Nothing, False)
  End Function

	''' <summary>
	''' Übersetzt einen Artikel von einer Plattform auf eine andere.
	''' </summary>
	''' <param name="artikelstring"></param>
	''' <param name="sourcePlatform"></param>
	''' <param name="destPlatform"></param>
	''' <returns></returns>
  Public Shared Function TranslateArticle(artikelstring As String,
                                          sourcePlatform As Platform,
                                          destPlatform As Platform,
                                          baseArticleOnly As Boolean) As String
		'Input prüfung
    If String.IsNullOrEmpty(artikelstring) Then
      ' Empty input returns "" before any platform is touched; every other failure below throws
      ' CyriVikException.
      Return String.Empty
    End If

    ' Null platforms are replaced with the fallback platform of the EDM manufacturer catalogue,
    ' whatever the article.
    Dim manufactorerCatalog = ItemCatalog.GetManufactorer(ArtikelBu.EDM)
    'manufactorer catalog wird durchsucht falls die Plattform null ist
    If IsNothing(sourcePlatform) Then
      sourcePlatform = manufactorerCatalog.FallbackPlatform
    End If
    If IsNothing(destPlatform) Then
      destPlatform = manufactorerCatalog.FallbackPlatform
    End If


    ' Leading and trailing blanks and commas are removed, e.g. " ABC,L=30, " becomes "ABC,L=30"; a
    ' string of only commas is rejected.
    artikelstring = artikelstring.Trim().Trim(","c)
    If String.IsNullOrEmpty(artikelstring) Then
      Throw New CyriVikException(Resources.ArticleConfiguration_ValidationFailed)
    End If

    ' The first segment must be a plain article name; "L=30,ABC" is rejected.
    If (artikelstring.Split(","c)(0).Split("="c).Length > 1) Then
      Throw New CyriVikException(Resources.ArticleConfiguration_ValidationFailed)
    End If

    ' The source item is found by name and the target item by the source's ItemId, so both
    ' platforms must hold the same catalogue item.
    Dim sourceArticle As Item = sourcePlatform.GetItem(artikelstring.Split(","c)(0))
    If IsNothing(sourceArticle) Then
      Throw New CyriVikException(Resources.ArticleConfiguration_ValidationFailed)
    End If

    Dim destArticle As Item = destPlatform.GetItem(sourceArticle.ItemId)
    If IsNothing(destArticle) Then
      Throw New CyriVikException(Resources.ArticleConfiguration_ValidationFailed)
    End If

    ' String.Replace changes every occurrence of the source name, including any inside attribute
    ' values.
    If baseArticleOnly Then
      Return artikelstring.Replace(sourceArticle.Name, destArticle.Name)

    Else
      ' Each "name=value" segment is mapped by ids: the source attribute and value are found by
      ' name and value, then the target attribute and value with the same ids supply the new
      ' texts. The result ends with a comma, e.g. "ABC,L=30" gives "XYZ,L=30,", and an empty
      ' segment such as in "ABC,,L=30" throws.
      Dim result As String = destArticle.Name & ","
      For i = 1 To artikelstring.Split(","c).Length - 1
        Dim attributestring As String = artikelstring.Split(","c)(i)
        If attributestring.Split("="c).Length = 2 Then
          Dim availattribute As ItemAttributeCollection = sourceArticle.Attributes.FirstOrDefault(Function(a) a.Name = attributestring.Split("="c)(0))

          If IsNothing(availattribute) Then
            Throw New CyriVikException(Resources.ArticleConfiguration_Validation_AttributeNotAllowed & ", " & attributestring.Split("="c)(0))
          End If
          Dim attributevalue As ItemAttribute = availattribute.entries.FirstOrDefault(Function(e) e.Value = attributestring.Split("="c)(1))
          If IsNothing(attributevalue) Then
            Throw New CyriVikException(Resources.ArticleConfiguration_Validation_AttributeValueNotAllowed & ", " & attributestring.Split("="c)(1))
          End If
          ' Attribute and value ids must both exist on the target item, otherwise the whole
          ' translation fails.
          Dim destAtributeOnAimedDestplatform As ItemAttributeCollection = destArticle.Attributes.FirstOrDefault(Function(a) a.Id = availattribute.Id)
          Dim destAttributeValueOnAimedDestplatform As ItemAttribute = If(destAtributeOnAimedDestplatform Is Nothing, Nothing, destAtributeOnAimedDestplatform.entries.FirstOrDefault(Function(e) e.Id = attributevalue.Id))

          If IsNothing(destAtributeOnAimedDestplatform) OrElse
             IsNothing(destAttributeValueOnAimedDestplatform) Then
            Throw New CyriVikException(Resources.ArticleConfiguration_ValidationFailed)
          Else
            result += destAtributeOnAimedDestplatform.Name + "=" + destAttributeValueOnAimedDestplatform.Value + ","
          End If

        Else
          Throw New CyriVikException(Resources.ArticleConfiguration_ValidationFailed)
        End If
      Next
      Return result
    End If

  End Function

#End Region

#End Region 'Methods

  ''' <summary>
  ''' One validation finding for a position row: message, affected row and the field it concerns.
  ''' </summary>
  Public Class ErrorResult

    Public Enum ErrorOrigin As Integer
      Unknown = 0
      Artikel = 1
      MerkmalL = 2
      MerkmalOf = 3
      Merkmal = 4
      Anzahl = 5
      Schliessung = 6
      ' The length (L) and surface (OF) features, as the key/cylinder express wizard (009) names them.
      Length = MerkmalL
      ''' <summary>
      ''' Aliases share the numeric values of the original members, so Length equals MerkmalL and
      ''' comparisons between them are true.
      ''' </summary>
      Surface = MerkmalOf
      ' Names the positions view (009) uses.
      Quantity = Anzahl
      Key = Schliessung
      New_Order_Error = 7
    End Enum

    ''' <summary>
    ''' A finding with a blank message does not count as an error.
    ''' </summary>
    Public ReadOnly Property IsError As Boolean
      Get
        Return Not String.IsNullOrWhiteSpace(ErrorText)
      End Get
    End Property

    Public Property Origin As ErrorOrigin

    Public Property AffectedRow As DsAuftrag.PositionenRow

    Public Property ErrorText As String

    ''' <summary>
    ''' Defaults to an empty message, no row and origin Unknown, which IsError treats as no error.
    ''' </summary>
    Public Sub New()
      Me.Origin = ErrorOrigin.Unknown
      Me.AffectedRow = Nothing
      Me.ErrorText = String.Empty
    End Sub

    Public Sub New(errorText As String, affectedRow As DsAuftrag.PositionenRow, origin As ErrorOrigin)
      Me.Origin = origin
      Me.AffectedRow = affectedRow
      Me.ErrorText = errorText
    End Sub

  End Class

End Class
