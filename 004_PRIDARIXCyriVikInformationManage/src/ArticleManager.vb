' Looks up article master data: keys and display names in the article tables, replacement values
' from the Autokorrektur table, selection lists for combo boxes, the catalog hierarchy and EAN
' aliases of an article, and the two halves of a length attribute. FindId, FindName and
' FindAutokorrekturWert read one DsArtikel with pre-filled tables, which the class creates on
' first use and then reuses. The list builders work on a DsArtikel passed in by the caller.
' Free-text values are matched through CreateSearchString, which reduces them to upper-case
' letters and digits, so Autokorrektur keys must be stored in that form to be found. Lists for bu
' 3 come from the price, group and chapter tables, other bus are resolved through ItemCatalog
' manufacturers and platforms, and lengths are kept as "A/B" strings that the FormatAttributeL,
' ParseAttributeL and CopyAttributeL methods split and rebuild.
Imports System.Text
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class ArticleManager : Inherits ManagerBase

  ''' <summary>
  ''' Cache for DataSetWithPRIDARIXTables; it stays Nothing until the first lookup needs it and then
  ''' holds that one instance for the lifetime of this manager.
  ''' </summary>
  Private _dataSetWithPreFilledTables As DataAccessLayer.DsArtikel = Nothing

#Region " Konstruktor "

  Friend Sub New(dbManager As DataAccessLayer.DbManager, parent As InfoManager)
    MyBase.New(dbManager, parent)
  End Sub

#End Region 'Konstruktor

#Region " Public Methodes "

  ''' <summary>
  ''' Findet einen Wert.
  ''' </summary>
  ''' <param name="id">Gesuchter Wert.</param>
  ''' <param name="table">Tabelle</param>
  ''' <returns>Gefundene Wert.</returns>
  Public Function FindId(id As String, table As ArticleTables) As String
    ' An empty or null id ends the lookup before the data set is even loaded.
    If String.IsNullOrEmpty(id) Then Return Nothing

    ' The first access loads the pre-filled data set; later calls reuse the cached instance.
    Dim ds As DataAccessLayer.DsArtikel = DataSetWithPRIDARIXTables

    Dim dt As DataTable, arTable As String = Nothing
    Dim searchInAExcept As Boolean = True
    ' Each supported table sets the DataTable to search and its Autokorrektur type code; the two
    ' Sobez tables have no code and are only searched directly, and any other ArticleTables value
    ' throws NotSupportedException.
    Select Case table
      Case ArticleTables.AnlagenArt
        dt = ds.AnlagenArt
        arTable = "AA"
      Case ArticleTables.AnlagenSystem
        dt = ds.AnlagenSystem
        arTable = "AS"
      Case ArticleTables.ProfilAusfuehrungen
        dt = ds.ProfilAusfuehrungen
        arTable = "PA"
      Case ArticleTables.SobezS
        dt = ds.SobezKennzahlenS
        searchInAExcept = False
      Case ArticleTables.SobezZ
        dt = ds.SobezKennzahlenZ
        searchInAExcept = False
      Case Else
        Throw New NotSupportedException(String.Format("This table is not supported: {0}", table.ToString()))
    End Select

    ' Rows.Find searches the table's primary key, so id must equal the stored key exactly; on a
    ' hit the ID column is returned, or Nothing if that column does not hold a string.
    Dim row As DataRow = dt.Rows.Find(id)
    If row IsNot Nothing Then
      Dim res As String = TryCast(row.Item("ID"), String)
      If IsDebugEnabled Then Log.DebugFormat("Value '{0}' found in the table {1}. Return value: '{2}'.", id, dt.TableName, res)

      Return res
    End If

    ' For the Sobez tables a miss on the direct key ends the search with Nothing.
    If Not searchInAExcept Then Return Nothing

    ' einen eventuell vorhandener Wert findet man in der AutoKorrekturtabelle
    ' die beiden Strings (ID und Einsetzender Wert) müssen identisch bleiben)
    Dim searchString As String = CreateSearchString(id)
    If IsDebugEnabled Then Log.DebugFormat("Search '{0}' in the Autokorrektur table as '{1}'.", id, searchString)

    ' The Autokorrektur key has two parts, the type code and the normalized value; for example id
    ' "ab-12 c" on AnlagenArt is looked up as ("AA", "AB12C"), and the row's ErsetzenDurch value
    ' is returned.
    row = ds.Autokorrektur.Rows.Find(New String() {arTable, searchString})

    If row IsNot Nothing Then
      Dim res As String = TryCast(row.Item("ErsetzenDurch"), String)
      If IsDebugEnabled Then Log.DebugFormat("Value '{0}' found in the Autokorrektur table. Return value: '{1}'.", id, res)

      Return res
    End If

    ' man findet keinen Schlüssel für den Wert
    If IsDebugEnabled Then Log.DebugFormat("No key found for the value '{0}'.", id)

    Return Nothing
  End Function

  ''' <summary>
  ''' Builds a new ID-to-Bezeichnung dictionary from the chosen table on every call, so each lookup
  ''' walks the whole table; only AnlagenArt, AnlagenSystem and ProfilAusfuehrungen fill it.
  ''' </summary>
  Public Function FindName(id As String, table As ArticleTables) As String
    Dim ds As DataAccessLayer.DsArtikel = DataSetWithPRIDARIXTables

    Dim dict As New Dictionary(Of String, String)()

    Select Case table
      Case ArticleTables.AnlagenArt
        dict = ds.AnlagenArt.ToDictionary(Function(aa) aa.ID, Function(aa) aa.Bezeichnung)
      Case ArticleTables.AnlagenSystem
        dict = ds.AnlagenSystem.ToDictionary(Function(aa) aa.ID, Function(aa) aa.Bezeichnung)
      Case ArticleTables.ProfilAusfuehrungen
        dict = ds.ProfilAusfuehrungen.ToDictionary(Function(aa) aa.ID, Function(aa) aa.Bezeichnung)
    End Select

    If dict.ContainsKey(id) Then
      ' The description is cut at the first "(", e.g. "Taldetra (CLS)" gives "Taldetra". An unknown
      ' id or an unsupported table returns id unchanged.
      Return dict(id).Split("("c)(0).Trim()
    End If

    Return id
  End Function

  ''' <summary>
  ''' Findet einen Wert in dem entsprechenden Keys in der Autokorrektur-Tabelle.
  ''' </summary>
  ''' <param name="typ">Typ für den der Wert gesucht wird.</param>
  ''' <param name="searchFor">Gesuchter Wert.</param>
  ''' <returns>Wert, welcher durch searchFor verweist.</returns>
  Public Function FindAutokorrekturWert(typ As String, searchFor As String) As String
    ' Both arguments must be non-empty; otherwise Nothing is returned without touching the data
    ' set.
    If String.IsNullOrEmpty(typ) Then Return Nothing
    If String.IsNullOrEmpty(searchFor) Then Return Nothing


    ' Only the type codes AA, PA, AS and MM reach the lookup, since the empty Case lets them
    ' through; any other code returns Nothing.
    Select Case typ
      Case "AA", "PA", "AS", "MM"
      Case Else
        Return Nothing
    End Select

    ' Direkter Test
    Dim ds As DataAccessLayer.DsArtikel = DataSetWithPRIDARIXTables
    ' The first attempt uses the value only trimmed, so an Autokorrektur key stored with
    ' punctuation or lower case can still match exactly.
    Dim checkString As String = searchFor.Trim()

    Dim row As DataRow = ds.Autokorrektur.Rows.Find(New String() {typ, checkString})
    If row IsNot Nothing Then Return TryCast(row.Item("ErsetzenDurch"), String)

    ' Nun mit dem Suchstring prüfen, ob ein Wert aufgefunden werden kann
    checkString = CreateSearchString(searchFor)

    ' The second attempt uses the normalized form, e.g. " Mk-3 " becomes "MK3"; a miss on both
    ' attempts returns Nothing.
    row = ds.Autokorrektur.Rows.Find(New String() {typ, checkString})
    If row Is Nothing Then Return Nothing

    Return TryCast(row.Item("ErsetzenDurch"), String)
  End Function

  ''' <summary>
  ''' Maps a feature value to a fixed "KEY=VALUE" string; the value is upper-cased before matching,
  ''' so case does not matter, and several spellings can share one result. Unknown and empty values
  ''' both give String.Empty. The method is Shared and reads no instance state.
  ''' </summary>
  <Obsolete("Soll durch VertriebManager.GetArtikelKorrekturFactory ersetzt werden. Dazu müssen FactoryImport und AeImport in die Vertriebsmatrix verschoben werde.")>
  Public Shared Function GetMerkmalsStringForVerso(auspr As String, nurAuspraegung As Boolean) As String
    If String.IsNullOrEmpty(auspr) Then Return String.Empty

    ' geht nur für die Projektsprache
    Dim sReturn As String
    ' The result texts are fixed literals and are not localized; each Case compares the
    ' upper-cased input against its literals.
    Select Case auspr.ToUpper()           ' keine String_Ressource, Projektsprache wird verwendet
      Case "180GRAD" : sReturn = "AUS=10x8-MX-A-180GRAD"
      Case "1901043" : sReturn = "VAR=1901043-X-BOHRUNG"
      Case "1901086" : sReturn = "VAR=1901086-4-SCHL-R12.8"
      Case "1901229" : sReturn = "VAR=1901229+3+2MAL M4"
      Case "1901436+30-LO" : sReturn = "VAR=1901436+0+30GRAD-L-O"
      Case "1901436+30-LU" : sReturn = "VAR=1901436+0+30GRAD-L-U"
      Case "1901436+30-RO" : sReturn = "VAR=1901436+0+30GRAD-R-O"
      Case "1901436+30-RU" : sReturn = "VAR=1901436+0+30GRAD-R-U"
      Case "1901436+45-LO" : sReturn = "VAR=1901436+0+45GRAD-L-O"
      Case "1901436+45-LU" : sReturn = "VAR=1901436+0+45GRAD-L-U"
      Case "1901436+45-RO" : sReturn = "VAR=1901436+0+45GRAD-R-O"
      Case "1901436+45-RU" : sReturn = "VAR=1901436+0+45GRAD-R-U"
      Case "1901436+90-L" : sReturn = "VAR=1901436+0+90GRAD-L"
      Case "1901436+90-R" : sReturn = "VAR=1901436+0+90GRAD-R"
      Case "1901436+S-O" : sReturn = "VAR=1901436+0+SENKR-O"
      Case "1901436+S-U" : sReturn = "VAR=1901436+0+SENKR-U"
      Case "1901451" : sReturn = "VAR=1901451-X-OHNE AUßEN"
      Case "1901467-10MM-90" : sReturn = "VAR=1901467-X-10MM-90°"
      Case "1901474" : sReturn = "VAR=1901474-X-KFV-MOTOR"
      Case "1901508" : sReturn = "VAR=1901508-5-FRONT"
      Case "1901509" : sReturn = "VAR=1901509+3+ENTKUPPL."
      Case "2XM4" : sReturn = "VAR=1901229+3+2MAL M4"
      Case "2G" : sReturn = "ATEX=II 2G EX IB IIC T4"
      Case "ATEX" : sReturn = "ATEX=II 2G EX IB IIC T4 GB"
      Case "ATEX+" : sReturn = "ATEX=II 2G EX IB IIB T4 GB"
      Case "BIFFAR", "K901310" : sReturn = "VAR=K901310-X-BIFFAR"
      Case "E" : sReturn = "V=E"
      Case "EM4102" : sReturn = "AUS=EM4102"
      Case "FZG" : sReturn = "SST=FZG"
      Case "FLEX180" : sReturn = "SST=FLEX180"
      Case "FLEX30" : sReturn = "SST=FLEX30"
      Case "LEGIC ADVANT", "ADVANT", "LEGICADVANT" : sReturn = "AUS=LEGIC ADVANT"
      Case "LEGIC", "LEGIC PRIME", "PRIME", "LEGICPRIME" : sReturn = "AUS=LEGIC PRIME"
      ' These four values are passed through upper-cased, e.g. "lh50" gives "AUS=LH50".
      Case "LH25", "LH28/5", "LH50", "LH75" : sReturn = String.Format("AUS={0}", auspr.ToUpper())
      Case "MIFARE", "MIFARE CLASSIC", "CLASSIC", "MIFARECLASSIC" : sReturn = "AUS=MIFARE CLASSIC"
      Case "MIFARE DESFIRE", "DESFIRE", "MIFAREDESFIRE" : sReturn = "AUS=MIFARE DESFIRE"
      Case "OHNE AUDIT" : sReturn = "V2=OHNE AUDIT"
      Case "R90A008" : sReturn = "VAR=R90A008"
      Case "R90A009" : sReturn = "VAR=R90A009"
      Case "GR" : sReturn = "RD=GR"
      Case "BL" : sReturn = "RD=BL"
      Case "RT" : sReturn = "RD=RT"
      Case "GE" : sReturn = "RD=GE"
      Case "GN" : sReturn = "RD=GN"
      Case "SW" : sReturn = "RD=SW"
      Case "TX" : sReturn = "ST=TX 25 SL/85"
      ' Case Else returns at once, so the Substring below never runs on an unset sReturn.
      Case Else : Return String.Empty
    End Select

    ' With nurAuspraegung only the text after the first "=" is kept, e.g. "e" gives "E" instead of
    ' "V=E".
    If nurAuspraegung Then
      sReturn = sReturn.Substring(sReturn.IndexOf("="c) + 1)
    End If

    Return sReturn
  End Function

  ''' hvm-46: tatsächliche Lademethode ist in der helperklasse
  Public Function LoadArticleDataBase() As DataAccessLayer.DsArtikel
    ' Delegates to the data access layer's ArticleManager; nothing is cached here, unlike
    ' DataSetWithPRIDARIXTables.
    Return DbManager.ArticleManager.LoadArticleDataBase
  End Function

  ''' <summary>
  ''' The integer bu is cast to ArtikelBu without a range check; the manufacturer's systems are
  ''' copied into a new dictionary by key, and ToDictionary throws if two entries share a key.
  ''' </summary>
  Friend Shared Function GetInstallationSystemForBu(articleBu As Integer, newInstallation As Boolean, nurSerie As Boolean) As Dictionary(Of String, String)
    Return ItemCatalog.GetManufactorer(CType(articleBu, DataAccessLayer.ArtikelBu)).GetAllSystems(newInstallation, nurSerie).ToDictionary(Function(s) s.Key, Function(s) s.Value)
  End Function

  Friend Function GetAnlagenArtForBu(articleBu As Integer, newInstallation As Boolean, nurSerie As Boolean) As Dictionary(Of String, String)
    ' Same pattern, keyed by MKS type name with its description as value.
    Return ItemCatalog.GetManufactorer(CType(articleBu, DataAccessLayer.ArtikelBu)).GetAllMksTypes(newInstallation, nurSerie).ToDictionary(Function(t) t.Name, Function(t) t.Description)
  End Function

  Friend Function GetProfileTypeForBu(articleBu As Integer, newInstallation As Boolean, nurSerie As Boolean) As Dictionary(Of String, String)
    ' Same pattern for the manufacturer's sub-systems.
    Return ItemCatalog.GetManufactorer(CType(articleBu, DataAccessLayer.ArtikelBu)).GetAllSubSystems(newInstallation, nurSerie).ToDictionary(Function(sSystem) sSystem.Key, Function(sSystem) sSystem.Value)
  End Function

  ''' <summary>
  ''' Returns all articles of a type filtered by bu, anlageart, anlagesystem and profilausfuehrung
  ''' </summary>
  ''' <param name="table">articletable with prices and ids</param>
  ''' <param name="articleBu">bu filter</param>
  ''' <param name="anlagenArt">anlagenart filter</param>
  ''' <param name="anlagenSystem">anlagensystem filter</param>
  ''' <param name="profilAusfuehrung">profilausfuehrung filter</param>
  ''' <returns>list of articles</returns>
  Private Shared Function GetFilteredPrices(table As DataAccessLayer.DsArtikel.PreiseDataTable, articleBu As Integer, anlagenArt As String, anlagenSystem As String, profilAusfuehrung As String) As DataView

    ' Builds a DataView RowFilter: each set filter adds one equality term joined by AND, and
    ' single quotes in values are doubled so they stay literal. For example anlagenArt "Taldetra"
    ' with bu 3 gives "<AnlagenArt column> = 'Taldetra' AND <bu column> = 3".
    Dim filterString As New StringBuilder()

    If anlagenArt IsNot Nothing Then
      filterString.AppendFormat("{0} = '{1}'", table.AnlagenArtIdColumn.ColumnName, anlagenArt.Replace("'", "''"))
    End If

    If anlagenSystem IsNot Nothing Then
      If filterString.Length > 0 Then filterString.Append(" AND ")
      filterString.AppendFormat("{0} = '{1}'", table.AnlagenSystemIdColumn.ColumnName, anlagenSystem.Replace("'", "''"))
    End If

    If profilAusfuehrung IsNot Nothing Then
      If filterString.Length > 0 Then filterString.Append(" AND ")
      filterString.AppendFormat("{0} = '{1}'", table.ProfilAusfuehrungenIdColumn.ColumnName, profilAusfuehrung.Replace("'", "''"))
    End If

    ' bu 0 adds no bu term; with no filter at all the expression is empty and the view shows every
    ' current row.
    If articleBu <> 0 Then
      If filterString.Length > 0 Then filterString.Append(" AND ")
      filterString.AppendFormat("{0} = {1}", table.ArtikelBuColumn.ColumnName, articleBu.ToString())
    End If

    ' The view is sorted by article id, which GetFilteredArticleList relies on when it checks the
    ' first row.
    Return New DataView(table, filterString.ToString(), table.ArtikelIdColumn.ColumnName, DataViewRowState.CurrentRows)
  End Function

  ''' <summary>
  ''' Returns display/value pairs for a combo box, starting with the null-text entry whose value is
  ''' empty; after all entries are added the list is sorted with KeyValuePairComparer.
  ''' </summary>
  Public Shared Function GetFilteredArticleList(dsArticles As DataAccessLayer.DsArtikel, articleBu As Integer, anlagenArt As String, anlagenSystem As String, profilAusfuehrung As String, articleType As ItemType) As Generic.List(Of Generic.KeyValuePair(Of String, String))
    Dim resultList As New Generic.List(Of Generic.KeyValuePair(Of String, String))
    Dim articles As New Generic.List(Of String)
    resultList.Add(New Generic.KeyValuePair(Of String, String)(Resources.ComboBoxNullText, String.Empty))

    ' Only bu 3 reads the price table of the passed data set; every other bu asks ItemCatalog for
    ' the platform that matches system, profile and type.
    If articleBu = 3 Then
      Dim filteredpreisView As DataView
      Dim price As DataAccessLayer.DsArtikel.PreiseRow
      Dim artGroupName As String

      filteredpreisView = GetFilteredPrices(dsArticles.Preise, articleBu, anlagenArt, anlagenSystem, profilAusfuehrung)

      ' Price rows are sorted by ArtikelId, so an ArtikelId of "0" in the first row stands for
      ' an unusable result. An empty or "0" result falls back to the fixed filter bu 100,
      ' Taldetra, CLS, CL.
      If filteredpreisView.Count = 0 OrElse DirectCast(filteredpreisView(0).Row, DataAccessLayer.DsArtikel.PreiseRow).ArtikelId = "0" Then
        filteredpreisView = GetFilteredPrices(dsArticles.Preise, 100, "Taldetra", "CLS", "CL")
      End If

      ' Several price rows can share one article id, so the articles list keeps each id once; the
      ' display is "group (id)" using the article's first group, or " (id)" when it has none.
      For Each preisDataRowView As DataRowView In filteredpreisView
        price = CType(preisDataRowView.Row, DataAccessLayer.DsArtikel.PreiseRow)
        If Not articles.Contains(price.ArtikelId) Then
          articles.Add(price.ArtikelId)
          'grupenposition
          artGroupName = String.Empty
          Dim artGroups As DataAccessLayer.DsArtikel.ArtikelGruppen_ArtikelRow() = price.ArtikelRowParent.GetArtikelGruppen_ArtikelRows()
          If artGroups.Length > 0 Then
            artGroupName = artGroups(0).ArtikelGruppenRow.Bezeichnung
          End If
          resultList.Add(New Generic.KeyValuePair(Of String, String)(String.Format("{0} ({1})", artGroupName, price.ArtikelId), price.ArtikelId))
        End If
      Next

    Else


      Dim platform = ItemCatalog.GetPlatform(CType(articleBu, DataAccessLayer.ArtikelBu), anlagenSystem, profilAusfuehrung, anlagenArt, False)

      ' AndAlso binds tighter than OrElse, so this branch runs for cylinder requests with profile
      ' 40 or 41 and for any request that includes ProgDevs; keys are then fetched too through the
      ' added Key flag.
      If {"40", "41"}.Contains(profilAusfuehrung) AndAlso articleType.HasFlag(ItemType.Cylinder) OrElse articleType.HasFlag(ItemType.ProgDevs) Then

        For Each item In platform(articleType Or ItemType.Key)
          Dim itemName = item.DisplayName
          ' A key that was not requested is listed only when its ItemId equals its
          ' ElectronicKeyId, and then under the programming-key resource text instead of its
          ' display name.
          If item.Type = ItemType.Key AndAlso Not articleType.HasFlag(ItemType.Key) Then
            If item.ItemId <> item.ElectronicKeyId Then Continue For
            itemName = Resources.ArticleConfiguration_ProgrammingKey
          End If
          resultList.Add(New KeyValuePair(Of String, String)(String.Format("{0} ({1})", itemName, item.Name), item.Name))
        Next
      Else
        ' Otherwise every item of the requested type is listed as "display name (name)" with the
        ' name as value.
        resultList.AddRange(platform(articleType).Select(Function(it) New KeyValuePair(Of String, String)(String.Format("{0} ({1})", it.DisplayName, it.Name), it.Name)))
      End If
    End If

    Dim kvpComparer As New KeyValuePairComparer
    resultList.Sort(kvpComparer)

    Return resultList
  End Function

  ''' <summary>
  ''' With a bu, chapters come from the groups linked to that bu's articles, keyed by chapter number
  ''' so each appears once, and a later row overwrites the name; with bu 0 every row of Kapitel is
  ''' listed. Values are chapter numbers as text.
  ''' </summary>
  Public Function GetFilteredChapterList(dsArticles As DataAccessLayer.DsArtikel, articleBu As Integer, addNullItem As Boolean) As Generic.List(Of Generic.KeyValuePair(Of String, String))
    Dim resultList As New Generic.List(Of Generic.KeyValuePair(Of String, String))
    If addNullItem Then
      resultList.Add(New Generic.KeyValuePair(Of String, String)(Resources.ComboBoxNullText, String.Empty))
    End If

    If articleBu <> 0 Then
      ' The bu is an integer, so the Select expression "column=bu" needs no quoting.
      Dim searchText As String = String.Format("{0}={1}", dsArticles.ArtikelGruppen_Artikel.ArtikelBuColumn.ColumnName, articleBu)
      Dim rowsArticleGroup As DataAccessLayer.DsArtikel.ArtikelGruppen_ArtikelRow() = _
        DirectCast(dsArticles.ArtikelGruppen_Artikel.Select(searchText), DataAccessLayer.DsArtikel.ArtikelGruppen_ArtikelRow())
      Dim resultdict As New Generic.Dictionary(Of Integer, String)
      For i As Integer = 0 To rowsArticleGroup.Length - 1
        resultdict(rowsArticleGroup(i).ArtikelGruppenRow.KapitelRow.Nr) = rowsArticleGroup(i).ArtikelGruppenRow.KapitelRow.Bezeichnung
      Next
      For Each articleGroupChapter As Integer In resultdict.Keys
        resultList.Add(New Generic.KeyValuePair(Of String, String)(resultdict(articleGroupChapter), articleGroupChapter.ToString()))
      Next
    Else
      For Each rowChapter As DataAccessLayer.DsArtikel.KapitelRow In dsArticles.Kapitel
        resultList.Add(New Generic.KeyValuePair(Of String, String)(rowChapter.Bezeichnung, rowChapter.Nr.ToString()))
      Next
    End If

    Dim kvpComparer As New KeyValuePairComparer
    resultList.Sort(kvpComparer)

    Return resultList
  End Function

  ''' <summary>
  ''' Works like the chapter list but keeps only sub-chapters of the given chapter; with bu 0 the
  ''' SubKapitel table is filtered by KapitelNr instead.
  ''' </summary>
  Public Function GetFilteredSubChapterList(dsArticles As DataAccessLayer.DsArtikel, articleBu As Integer, chapter As Integer, addNullItem As Boolean) As Generic.List(Of Generic.KeyValuePair(Of String, String))
    Dim resultList As New Generic.List(Of Generic.KeyValuePair(Of String, String))
    If addNullItem Then
      resultList.Add(New Generic.KeyValuePair(Of String, String)(Resources.ComboBoxNullText, String.Empty))
    End If

    If articleBu <> 0 Then
      Dim searchText As String = String.Format("{0}={1}", dsArticles.ArtikelGruppen_Artikel.ArtikelBuColumn.ColumnName, articleBu)
      Dim rowsArticleGroup As DataAccessLayer.DsArtikel.ArtikelGruppen_ArtikelRow() = _
        DirectCast(dsArticles.ArtikelGruppen_Artikel.Select(searchText), DataAccessLayer.DsArtikel.ArtikelGruppen_ArtikelRow())
      Dim resultdict As New Generic.Dictionary(Of Integer, String)
      For i As Integer = 0 To rowsArticleGroup.Length - 1
        If rowsArticleGroup(i).ArtikelGruppenRow.KapitelRow.Nr = chapter Then
          resultdict(rowsArticleGroup(i).ArtikelGruppenRow.SubKapitelRowParent.Nr) = rowsArticleGroup(i).ArtikelGruppenRow.SubKapitelRowParent.Bezeichnung
        End If
      Next
      For Each articleGroupSubChapter As Integer In resultdict.Keys
        resultList.Add(New Generic.KeyValuePair(Of String, String)(resultdict(articleGroupSubChapter), articleGroupSubChapter.ToString()))
      Next
    Else
      For Each rowSubChapter As DataAccessLayer.DsArtikel.SubKapitelRow In dsArticles.SubKapitel
        If rowSubChapter.KapitelNr = chapter Then
          resultList.Add(New Generic.KeyValuePair(Of String, String)(rowSubChapter.Bezeichnung, rowSubChapter.Nr.ToString()))
        End If
      Next
    End If

    Dim kvpComparer As New KeyValuePairComparer
    resultList.Sort(kvpComparer)

    Return resultList
  End Function

  ''' <summary>
  ''' Lists groups in the given chapter and sub-chapter; with a bu the display is "name (id)", with
  ''' bu 0 only the name, and the value is the group ID in both cases.
  ''' </summary>
  Public Function GetFilteredArticleGroupList(dsArticles As DataAccessLayer.DsArtikel, articleBu As Integer, chapter As Integer, subChapter As Integer, addNullItem As Boolean) As Generic.List(Of Generic.KeyValuePair(Of String, String))
    Dim resultList As New Generic.List(Of Generic.KeyValuePair(Of String, String))
    If addNullItem Then
      resultList.Add(New Generic.KeyValuePair(Of String, String)(Resources.ComboBoxNullText, String.Empty))
    End If

    If articleBu <> 0 Then
      Dim searchText As String = String.Format("{0}={1}", dsArticles.ArtikelGruppen_Artikel.ArtikelBuColumn.ColumnName, articleBu)
      Dim rowsArticleGroup As DataAccessLayer.DsArtikel.ArtikelGruppen_ArtikelRow() = _
        DirectCast(dsArticles.ArtikelGruppen_Artikel.Select(searchText), DataAccessLayer.DsArtikel.ArtikelGruppen_ArtikelRow())
      ' Keyed by group ID, because one group is linked to many articles and must appear only once.
      Dim resultdict As New Generic.Dictionary(Of String, String)
      For i As Integer = 0 To rowsArticleGroup.Length - 1
        If rowsArticleGroup(i).ArtikelGruppenRow.Kapitel = chapter AndAlso _
          rowsArticleGroup(i).ArtikelGruppenRow.SubKapitel = subChapter Then

          resultdict(rowsArticleGroup(i).ArtikelGruppenRow.ID) = rowsArticleGroup(i).ArtikelGruppenRow.Bezeichnung
        End If
      Next
      For Each articleGroup As String In resultdict.Keys
        resultList.Add(New Generic.KeyValuePair(Of String, String)(String.Format("{0} ({1})", resultdict(articleGroup), articleGroup), articleGroup))
      Next
    Else
      For Each rowArticleGroup As DataAccessLayer.DsArtikel.ArtikelGruppenRow In dsArticles.ArtikelGruppen
        If rowArticleGroup.Kapitel = chapter AndAlso _
          rowArticleGroup.SubKapitel = subChapter Then

          resultList.Add(New Generic.KeyValuePair(Of String, String)(rowArticleGroup.Bezeichnung, rowArticleGroup.ID))
        End If
      Next
    End If

    Dim kvpComparer As New KeyValuePairComparer
    resultList.Sort(kvpComparer)

    Return resultList
  End Function

  ''' <summary>
  ''' Findet einen Artikel anhand einer Artikelgruppe
  ''' </summary>
  ''' <param name="dsArticles">Artikeldataset</param>
  ''' <param name="articleGroup">Artikelgruppe</param>
  ''' <returns>Erster passender Artikel Artikel</returns>
  Public Function GetArticleByArticleGroup(dsArticles As DataAccessLayer.DsArtikel, articleGroup As String) As DataAccessLayer.DsArtikel.ArtikelRow
    ' A null data set is rejected by the validation helper; an empty group returns Nothing.
    Helper.ValidationHelper.CheckObjectIsNotNull(dsArticles, "dsArticles")
    If String.IsNullOrEmpty(articleGroup) Then Return Nothing

    Dim articleId As String = Nothing

    ' Linear scan in which the first bu 3 link to the group wins, so when several articles share a
    ' group the result depends on row order.
    For Each rowArticleGroupArticle As DataAccessLayer.DsArtikel.ArtikelGruppen_ArtikelRow In dsArticles.ArtikelGruppen_Artikel
      If rowArticleGroupArticle.ArtikelBu = 3 AndAlso rowArticleGroupArticle.ArtikelGruppenId = articleGroup Then
        articleId = rowArticleGroupArticle.ArtikelId
        Exit For
      End If
    Next

    ' es wird nur die Vertriebsmatrix durchsucht, da ja eine Preis-ID abgefragt wurde
    Return dsArticles.Artikel.FindByIdBu(articleId, 3)
  End Function

  ''' <summary>
  ''' Resolves the article by id and bu, or, when articleIsAlias, by an EAN alias with the same bu,
  ''' then fills the hierarchy from its first article group; Nothing is returned when no article or
  ''' no group is found.
  ''' </summary>
  Friend Function GetCatalogHierarchyByArticle(dsArticles As DataAccessLayer.DsArtikel, articleId As String, articleBu As Integer, articleIsAlias As Boolean) As CatalogHierarchy?
    Helper.ValidationHelper.CheckObjectIsNotNull(dsArticles, "dsArticles")
    Dim retVal As New CatalogHierarchy

    Dim article As DataAccessLayer.DsArtikel.ArtikelRow = Nothing

    If articleIsAlias Then
      If article Is Nothing Then
        ' Linear scan over all aliases; the first row matching EAN and bu is used.
        For Each aliasRow As DataAccessLayer.DsArtikel.EANAliasseRow In dsArticles.EANAliasse
          If aliasRow.EAN = articleId AndAlso aliasRow.ArtikelBu = articleBu Then
            article = aliasRow.ArtikelRowParent
            Exit For
          End If
        Next
      End If
    Else
      article = dsArticles.Artikel.FindByIdBu(articleId, articleBu)
    End If

    If article Is Nothing Then Return Nothing
    retVal.Article = article.Id

    ' Only the first group is used; chapter and sub-chapter come from that group's row.
    Dim groups() = article.GetArtikelGruppen_ArtikelRows()
    If groups.Length = 0 Then Return Nothing
    retVal.ArticleGroup = groups(0).ArtikelGruppenId

    retVal.Chapter = groups(0).ArtikelGruppenRow.Kapitel
    retVal.SubChapter = groups(0).ArtikelGruppenRow.SubKapitel

    Return retVal
  End Function

  ''' <summary>
  ''' Returns EAN to (Merkmal to Wert) for an article flagged HatEanAlias; a null id, an unknown
  ''' article or a missing flag gives Nothing.
  ''' </summary>
  Friend Function GetEanField(articles As DataAccessLayer.DsArtikel, articleId As String, articleBu As Integer) As Generic.Dictionary(Of String, Generic.Dictionary(Of String, String))
    Helper.ValidationHelper.CheckObjectIsNotNull(articles, "articles")
    If articleId Is Nothing Then Return Nothing

    Dim row As DataAccessLayer.DsArtikel.ArtikelRow = articles.Artikel.FindByIdBu(articleId, articleBu)
    If row Is Nothing OrElse Not row.HatEanAlias Then Return Nothing

    Dim retVal As New Generic.Dictionary(Of String, Generic.Dictionary(Of String, String))

    For Each aliasRow As DataAccessLayer.DsArtikel.EANAliasseRow In row.GetEANAliasseRows()
      ' One inner dictionary per EAN; Add throws if the same Merkmal occurs twice for one EAN.
      If Not retVal.ContainsKey(aliasRow.EAN) Then retVal.Add(aliasRow.EAN, New Generic.Dictionary(Of String, String))
      retVal(aliasRow.EAN).Add(aliasRow.Merkmal, aliasRow.Wert)
    Next

    Return retVal
  End Function

  ''' <summary>
  ''' Only rows whose Merkmal is exactly "L" are accepted; a null Auspraegung leaves both ByRef
  ''' values as the caller passed them.
  ''' </summary>
  Public Sub FormatAttributeL(attributeRow As DataAccessLayer.DsAuftrag.MerkmaleRow, ByRef lengthA As String, ByRef lengthB As String)
    If attributeRow Is Nothing Then Throw New ArgumentNullException("attributeRow")
    If Not attributeRow.Merkmal.Equals("L") Then Throw New ArgumentOutOfRangeException("attributeRow")

    If Not attributeRow.IsAuspraegungNull Then
      FormatAttributeL(attributeRow.Auspraegung, lengthA, lengthB)
    End If
  End Sub

  ''' <summary>
  ''' Splits an "A/B" length: "120/80" sets lengthA to "120" and lengthB to "80", while "120" sets
  ''' only lengthA and leaves lengthB as passed in; text after a second "/" is dropped.
  ''' </summary>
  Public Sub FormatAttributeL(laenge As String, ByRef lengthA As String, ByRef lengthB As String)
    If String.IsNullOrEmpty(laenge) Then Return

    Dim sLengths() As String = laenge.Split("/"c)
    lengthA = sLengths(0)
    If sLengths.Length > 1 Then lengthB = sLengths(1)
  End Sub

  ''' <summary>
  ''' Builds the new stored length when one part is edited, keeping the other part from the row;
  ''' with row "120/80", part A and "150" give "150/80", and part B and "90" give "120/90".
  ''' </summary>
  Public Function ParseAttributeL(attributeRow As DataAccessLayer.DsAuftrag.MerkmaleRow, length As String, part As LengthPart) As String
    Dim lengthA As String = Nothing
    Dim lengthB As String = Nothing

    If attributeRow IsNot Nothing Then
      FormatAttributeL(attributeRow, lengthA, lengthB)
    End If

    ' An empty new A returns Nothing, which drops any B as well.
    If part = LengthPart.LengthA Then
      If Not String.IsNullOrEmpty(length) Then
        If String.IsNullOrEmpty(lengthB) Then
          Return length
        Else
          Return String.Format("{0}/{1}", length, lengthB)
        End If
      Else
        Return Nothing
      End If
    Else
      If Not String.IsNullOrEmpty(length) Then
        If String.IsNullOrEmpty(lengthA) Then
          ' Without an A, B is written after a leading 0, e.g. "0/90".
          Return String.Format("{0}/{1}", 0, length)
        Else
          Return String.Format("{0}/{1}", lengthA, length)
        End If
      Else
        ' An empty new B keeps only A, so "120/80" becomes "120".
        If String.IsNullOrEmpty(lengthA) Then
          Return Nothing
        Else
          Return lengthA
        End If
      End If
    End If
  End Function

  ''' <summary>
  ''' Copies the parts chosen by the LengthPart flags from source to destination and returns the
  ''' combined string without writing either row; with source "120/80" and destination "100/50",
  ''' LengthB gives "100/80" and both flags give "120/80".
  ''' </summary>
  Friend Function CopyAttributeL(sourceAttributeRow As DataAccessLayer.DsAuftrag.MerkmaleRow, destinationAttributeRow As DataAccessLayer.DsAuftrag.MerkmaleRow, part As LengthPart) As String
    ' A value of 0 sets no flag, so there is nothing to copy.
    If CInt(part) = 0 Then Return Nothing

    Dim sourceLengthA As String = Nothing
    Dim sourceLengthB As String = Nothing
    Dim destLengthA As String = Nothing
    Dim destLengthB As String = Nothing

    If sourceAttributeRow IsNot Nothing Then
      FormatAttributeL(sourceAttributeRow, sourceLengthA, sourceLengthB)
    End If

    If destinationAttributeRow IsNot Nothing Then
      FormatAttributeL(destinationAttributeRow, destLengthA, destLengthB)
    End If

    ' The source value is copied even when it is empty, which clears that part in the result.
    If (part And LengthPart.LengthA) = LengthPart.LengthA Then
      destLengthA = sourceLengthA
    End If

    If (part And LengthPart.LengthB) = LengthPart.LengthB Then
      destLengthB = sourceLengthB
    End If

    ' If only B is left the result is "/80", because String.Format writes Nothing as an empty
    ' string.
    If String.IsNullOrEmpty(destLengthA) AndAlso String.IsNullOrEmpty(destLengthB) Then
      Return Nothing
    Else
      If String.IsNullOrEmpty(destLengthB) Then
        Return destLengthA
      Else
        Return String.Format("{0}/{1}", destLengthA, destLengthB)
      End If
    End If
  End Function
#End Region 'Public Methodes

#Region " Private methods "

  ''' <summary>
  ''' Normalizes a value for Autokorrektur lookups by keeping letters and digits and upper-casing
  ''' them, e.g. "Ab-1 2" gives "AB12"; null or empty is returned unchanged.
  ''' </summary>
  Private Shared Function CreateSearchString(value As String) As String
    If String.IsNullOrEmpty(value) Then Return value

    Dim searchString As New StringBuilder()

    For Each c As Char In value
      If Char.IsLetter(c) OrElse Char.IsNumber(c) Then searchString.Append(c)
    Next

    Return searchString.ToString().ToUpper()
  End Function

#End Region 'Private methods

#Region " Properties "
  ''' <summary>
  ''' Lists the values of one system column for a bu: outputColumnName chooses which platforms count
  ''' and what is returned (MKS type names, system keys, or sub-system keys for any other name), and
  ''' the conditions then narrow the platforms by column.
  ''' </summary>
  Public Function GetFilteredSystemDataValues(bu As Integer, onlyNew As Boolean, onlySeries As Boolean, outputColumnName As String, conditions As IEnumerable(Of KeyValuePair(Of String, String))) As Generic.List(Of String)
    Dim outputValueSelector As Func(Of IEnumerable(Of Platform), IEnumerable(Of String))
    Dim platformValidationFunct As Func(Of Platform, Boolean)
    Select Case outputColumnName
      Case "AnlagenArtID"
        platformValidationFunct = Function(p) p.MKSTypes.Any()
        outputValueSelector = Function(pltForms) pltForms.GetMKSTypes().Select(Function(t) t.Name)
      Case "AnlagenSystemID"
        platformValidationFunct = Function(p) p.System IsNot Nothing
        outputValueSelector = Function(pltForms) pltForms.GetSystems().Select(Function(s) s.Key)
      Case Else
        platformValidationFunct = Function(p) p.SubSystem IsNot Nothing
        outputValueSelector = Function(pltForms) pltForms.GetSubSystems().Select(Function(s) s.Key)
    End Select

    Dim manufactorer = ItemCatalog.GetManufactorer(CType(bu, DataAccessLayer.ArtikelBu))
    Dim platforms = manufactorer.GetPlatforms(platformValidationFunct, onlyNew, onlySeries)

    ' An array is used as given; any other sequence is copied once so it is enumerated only once.
    Dim conditionsArray = If(TryCast(conditions, KeyValuePair(Of String, String)()), conditions.ToArray())

    ' When no condition has this key, FirstOrDefault gives a default pair with a Nothing key,
    ' which the empty-key test treats as absent.
    Dim cond = conditionsArray.FirstOrDefault(Function(c) c.Key = "AnlagenArtID")
    If Not String.IsNullOrEmpty(cond.Key) Then
      Dim mksType = manufactorer.MKSTypes.FirstOrDefault(Function(t) t.Name = cond.Value)
      If mksType Is Nothing Then
        ' An AnlagenArtID value that names none of the manufacturer's MKS types keeps only
        ' platforms without MKS types.
        platforms = platforms.Where(Function(p) Not p.HasMKSTypes)
      Else
        platforms = platforms.Where(Function(p) p.HasMKSType(mksType))
      End If
    End If

    cond = conditionsArray.FirstOrDefault(Function(c) c.Key = "AnlagenSystemID")
    If Not String.IsNullOrEmpty(cond.Key) Then
      Dim value = cond.Value 'sonst fehler wenn direkt in lambda fuer wert
      ' Where runs lazily until ToList at the end and cond is reassigned below, so a lambda
      ' reading cond.Value would see the last condition's value instead of this one.
      platforms = platforms.Where(Function(p) p.AnlagenSystem = value)
    End If

    cond = conditionsArray.FirstOrDefault(Function(c) c.Key = "ProfilAusfuehrungenID")
    If Not String.IsNullOrEmpty(cond.Key) Then
      Dim value = cond.Value 'sonst fehler wenn direkt in lambda fuer wert
      platforms = platforms.Where(Function(p) p.ProfilAusfuehrung = value)
    End If


    ' ToList runs all deferred filters and the selector at this point.
    Return outputValueSelector(platforms).ToList()
  End Function

  ''' <summary>
  ''' Creates the pre-filled data set through the data access layer on first access and returns that
  ''' same instance on every later call.
  ''' </summary>
  Private ReadOnly Property DataSetWithPRIDARIXTables() As DataAccessLayer.DsArtikel
    Get
      If _dataSetWithPreFilledTables Is Nothing Then
        _dataSetWithPreFilledTables = DbManager.ArticleManager.NewDataSetWithPreFilledTables()
      End If
      Return _dataSetWithPreFilledTables
    End Get
  End Property

#End Region 'Properties


End Class 'ArticleManager
