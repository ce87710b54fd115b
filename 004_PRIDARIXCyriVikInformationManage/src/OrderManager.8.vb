' OrderManager removes mechanical key-to-lock functions, maps profile and order types to
' Hersteller and ArtikelBu values, writes parsed article strings into positions, builds order
' tracking row filters, stores sika strings, and classifies system type conversions. Function
' removal flows from DeleteMechFunction into RemoveMechFunction, which handles the Z+M case, asks
' for confirmation before deleting electronic functions, and, for Verso locks marked "CG", repeats
' the removal for each lock of the cylinder group. The ArtikelBu lookups call each other:
' manufacturer tables are used for non-BKS cases and order type or numeric profile rules for BKS.
' Sika storage loads the stored set, adds rows, then writes the whole set back through DbManager.
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums

Partial Public Class OrderManager
    Inherits ManagerBase

#Region "Fields"

#End Region

#Region "Methods"

    ' ReSharper disable once UnusedMember.Private
    Private Function DeleteMechFunction(key As DsAuftrag.SchliessungenRow, [lock] As DsAuftrag.SchliessungenRow, conformation As ConformationDelegate) As Boolean
        ' Overload for callers that don't need to know whether a Z+M function was removed; the
        ' flag is discarded.
        Dim zmFunctionDeleted As Boolean
        Return DeleteMechFunction(key, [lock], conformation, zmFunctionDeleted)
    End Function

    ''' <summary>
    ''' Checks the pair, skips Verso locks in a cylinder group that are not marked "CG", then
    ''' removes the single function row that links key and lock.
    ''' </summary>
    Friend Function DeleteMechFunction(
        key As DsAuftrag.SchliessungenRow,
        [lock] As DsAuftrag.SchliessungenRow,
        conformation As ConformationDelegate,
        ByRef zmFunctionDeleted As Boolean) As Boolean
        zmFunctionDeleted = False

        ' Runs before the Verso check, so the key/lock pair is checked even when the method
        ' returns False without deleting.
        key.MyDataSet.Funktionen.CheckKeyLockCombination(key, [lock])

        ' Even if there is no functionExternD record to differentiate between removing a ZM function or one D
        ' to E3 function, here all function tests have to be made, because it's up to the caller to decide
        ' this kind of behaviour
        If [lock].MyDataSet.AnlagenKopf(0).IsVerso AndAlso [lock].GetPositionenRows().Length <> 0 AndAlso [lock].GetPositionenRows()(0).IsInCylinderGroup AndAlso ([lock].IsAuftragskennzeichenIDNull OrElse [lock].AuftragskennzeichenID <> "CG") Then
            ' do nothing for verso locks used in cylindergroup
            ' this case is handled by removing crosslinking functions
            Return False
        End If

        ' Prepare selecting function records to delete
        Dim funcs As DsAuftrag.FunktionenRow() = {key.MyDataSet.Funktionen.GetFunktionenRow(key.ID, [lock].ID)}

        ' The array always holds one element here, so the empty-array shortcut in
        ' RemoveMechFunction never applies on this path.
        Return RemoveMechFunction(key, [lock], funcs, conformation, zmFunctionDeleted)
    End Function

    ' ReSharper disable once UnusedMember.Private
    Private Function RemoveMechFunction(key As DsAuftrag.SchliessungenRow, [lock] As DsAuftrag.SchliessungenRow, funcs As DsAuftrag.FunktionenRow(), conformation As ConformationDelegate) As Boolean
        ' Overload that discards the Z+M flag.
        Dim zmFunctionDeleted As Boolean
        Return RemoveMechFunction(key, [lock], funcs, conformation, zmFunctionDeleted)
    End Function

    ''' <summary>
    ''' Order matters: the Z+M case is handled first, then confirmation, then electronic and
    ''' mechanical rows are deleted, then the key type is updated, and last the cylinder group is
    ''' processed.
    ''' </summary>
    Private Function RemoveMechFunction(
        key As DsAuftrag.SchliessungenRow,
        [lock] As DsAuftrag.SchliessungenRow,
        funcs As DsAuftrag.FunktionenRow(),
        conformation As ConformationDelegate,
        ByRef zmFunctionDeleted As Boolean) As Boolean
        zmFunctionDeleted = False

        ' Nothing to remove counts as success, and the Z+M flag stays False.
        If funcs.Length = 0 Then
            Return True
        End If

        ' A key that is its own lock with SchliessungsArtVerwendung 4 is a Z+M function; its
        ' result becomes both the return value and the flag.
        If key.ID = [lock].ID AndAlso key.SchliessungsArtVerwendung = 4 Then
            ' remove Z+M function -> key.ID = lock.ID
            zmFunctionDeleted = Delete_Z_M_Function(key, conformation)
            Return zmFunctionDeleted
        End If

        ' Electronic functions are collected first so the user is asked only when some exist; with
        ' no confirmation delegate they are deleted without asking.
        Dim decativatedEfunctions = key.MyDataSet.GetElectronicFunctions(key, [lock])
        If conformation IsNot Nothing AndAlso decativatedEfunctions.Length > 0 Then
            Dim conformationArgs As New ConformationEventArg(Localisation.Properties.Resources.DialogMessage_DeleteFunctions)
            conformation.Invoke(Me, conformationArgs)

            ' Cancelling returns before any row is deleted, so the data set stays unchanged.
            If conformationArgs.Cancel Then
                Return False
            End If
        End If

        ' delete active and deactivated efunctions
        DeleteRows(decativatedEfunctions)
        ' delete active D or E3 function
        DeleteRows(funcs)

        ' Wenn alle D Funktionsmerkmale zum Verschluss (=Key.Id) entfernt worden sind -> E3-Verschluss
        If key.SchliessungsArtID = "I" AndAlso key.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId().Length = 0 Then
            ' Checked after the deletes, so a key of type "I" whose last function row was just
            ' removed becomes "E".
            key.SchliessungsArtID = "E"
        End If

        ' Counterpart to the early return in DeleteMechFunction: only a lock marked "CG" triggers
        ' removal across the whole group.
        If [lock].MyDataSet.AnlagenKopf(0).IsVerso AndAlso Not [lock].IsAuftragskennzeichenIDNull AndAlso [lock].AuftragskennzeichenID = "CG" Then
            'Alle crosslinkage functions löschen, sofern möglich
            RemoveMechFunctionsForCylindergroup(key, [lock])
        End If

        Return True
    End Function

    ''' <summary>
    ''' Alle zugehörigen 'crosslinkage' funktionen deaktivieren
    ''' </summary>
    ''' <param name="key">The key.</param>
    ''' <param name="lock">The [lock].</param>
    Private Function RemoveMechFunctionsForCylindergroup(key As DsAuftrag.SchliessungenRow, [lock] As DsAuftrag.SchliessungenRow) As Boolean
        ' Uses the first EGruppen row of the lock and removes the key's function to each
        ' ESchliessungen member of that group, without asking for confirmation.
        With key.MyDataSet
            If Not .AnlagenKopf(0).IsVerso Then
                Return False
            End If
            ' A lock with no group returns False and removes nothing.
            Dim cg = .Schliessungen.FindByID([lock].ID).GetEGruppenRows().FirstOrDefault
            If cg Is Nothing Then
                Return False
            End If
            For Each el In .ESchliessungen.Where(Function(x) x.EGruppenID = cg.ID)
                ' ToList takes a snapshot before RemoveMechFunction deletes rows, so the
                ' enumerated set does not change during the loop.
                For Each fu In .Funktionen.Where(Function(f) f.SchliessungenIDXSchlId = el.SchliessungenID).ToList
                    RemoveMechFunction(key, el.SchliessungenRow, {key.MyDataSet.Funktionen.GetFunktionenRow(key.ID, el.SchliessungenID)}, Nothing)
                Next
            Next
        End With

        ' True once a group was found, even if no member had a function.
        Return True
    End Function

    Public Shared Function GetHerstellerByProfileType(installation As DsAuftrag.AnlagenKopfRow) As Hersteller
        ' A missing installation gives Unbekannt instead of reading its profile.
        If installation Is Nothing Then Return Hersteller.Unbekannt
        Return GetHerstellerByProfileType(installation.ProfilAusfuehrung)
    End Function

    Private Shared Function GetHerstellerByProfileType(profileType As String) As Hersteller
        ' Any numeric profile, such as "42", maps to BKS; only the listed letter codes map to
        ' other manufacturers.
        If IsNumeric(profileType) Then
            Return Hersteller.BKS
        Else
            Select Case profileType
                Case "AO"
                    ' Extrahoch
                    Return Hersteller.KGS
                Case "4O"
                    ' Kurzhochhals
                    Return Hersteller.UHS
                Case "6O"
                    ' Langhochhals
                    Return Hersteller.EVVA
                Case Else
                    Return Hersteller.Unbekannt
            End Select
        End If
    End Function

    Public Shared Function GetBuByHersteller(hersteller As Hersteller) As ArtikelBu()
        If Not HerstellerBuDic.ContainsKey(hersteller) Then
            ' An unknown manufacturer gives an array of length one holding the enum's default zero
            ' value, so FirstOrDefault callers get that value, not Nothing.
            Return New ArtikelBu(0) {}
        Else
            Return HerstellerBuDic(hersteller)
        End If
    End Function

    Public Shared Function GetBuByHersteller(hersteller As Hersteller, profileType As String) As ArtikelBu
        If Not HerstellerBuDic.ContainsKey(hersteller) Then
            Return ArtikelBu.Unbekannt
        Else
            Dim hersteller1 As ArtikelBu() = HerstellerBuDic(hersteller)
            ' A manufacturer with a single entry needs no profile; several entries are resolved
            ' through the profile.
            If hersteller1.Length = 1 Then
                Return hersteller1.FirstOrDefault
            Else
                ' The Hersteller is passed as an Integer, so when it is above zero
                ' GetArticleBuByProfile casts that number directly to ArtikelBu for any non-empty
                ' profile.
                Return GetArticleBuByProfile(profileType, hersteller)
            End If
        End If
    End Function

    Public Shared Function GetArticleBuByOrderTypeAndInstallation(orderType As AuftragsArt, installation As DsAuftrag.AnlagenKopfRow, hersteller As Hersteller) As ArtikelBu
        Dim profileType As String = String.Empty
        ' A null installation or null profile leaves the profile empty, which resolves to
        ' Unbekannt on the profile path.
        If installation IsNot Nothing AndAlso Not installation.IsProfilAusfuehrungNull() Then
            profileType = installation.ProfilAusfuehrung
        End If
        Return GetArticleBuByOrderTypeAndProfile(orderType, profileType, hersteller)
    End Function

    Public Shared Function GetArticleBuByOrderTypeAndProfile(orderType As AuftragsArt, pa As String, hersteller As Hersteller) As ArtikelBu
        ' Non-BKS manufacturers ignore the order type and use the manufacturer table.
        If hersteller <> Hersteller.BKS Then
            Return GetBuByHersteller(hersteller, pa)
        End If
        Dim bu As ArtikelBu = ArtikelBu.Unbekannt
        ' For BKS the order type decides first: OHV and KABA give PRIDARIX, Ausland gives
        ' SimonsVoss.
        Select Case orderType
            Case AuftragsArt.OHV, AuftragsArt.KABA
                bu = ArtikelBu.PRIDARIX
            Case AuftragsArt.Ausland
                bu = ArtikelBu.SimonsVoss
        End Select
        If bu <> ArtikelBu.Unbekannt Then
            Return bu
        Else
            ' Passing 0 skips the direct cast and applies the numeric profile rule.
            Return GetArticleBuByProfile(pa, 0)
        End If
    End Function

    Public Shared Function GetArticleBuByProfile(anlage As DsAuftrag.AnlagenKopfRow, hersteller As Hersteller) As ArtikelBu
        ' Without an installation the first entry for the manufacturer is used, which is the
        ' default zero value when the manufacturer is not listed.
        If anlage Is Nothing Then Return GetBuByHersteller(hersteller).FirstOrDefault
        If hersteller = Hersteller.BKS Then
            Return GetArticleBuByProfile(anlage.ProfilAusfuehrung, hersteller)
        Else
            Return GetBuByHersteller(hersteller, anlage.ProfilAusfuehrung)
        End If
    End Function

    Public Shared Function GetArticleBuByProfile(profile As String, hersteller As Integer) As ArtikelBu
        ' In Visual Basic a Nothing string also compares equal to String.Empty, so a null profile
        ' returns Unbekannt too.
        If profile = String.Empty Then Return ArtikelBu.Unbekannt
        If hersteller > 0 Then Return CType(hersteller, ArtikelBu)
        If IsNumeric(profile) Then
            ' A numeric profile above 50 is a SimonsVoss system and 50 or less is PRIDARIX.
            ' For example, "51" gives SimonsVoss and "50" gives PRIDARIX.
            If CInt(profile) > 50 Then
                ' SV-System
                Return ArtikelBu.SimonsVoss
            Else
                ' PRIDARIX-System
                Return ArtikelBu.PRIDARIX
            End If
        End If

        ' Non-numeric profiles like "AO" reach here and give Unbekannt.
        Return ArtikelBu.Unbekannt
    End Function

    ''' <summary>
    ''' Fügt einen neuen Artikel in die Position ein, wobei bereits vorhandene Merkmale, die durch den Artikel definiert sind, überschrieben werden.
    ''' </summary>
    ''' <param name="rowPos">The row pos.</param>
    ''' <param name="newValue">The new value.</param>
    ''' <param name="dsArticle">The ds article.</param>
    Public Shared Function SetArticleString(rowPos As DsAuftrag.PositionenRow, newValue As String, dsArticle As DsArtikel) As ArticleParseResult
        ' Public entry point; only the "L" and "OF" merkmale are cleared before the new article's
        ' attributes are written.
        Return SetArticleString(rowPos, newValue, dsArticle, False)
    End Function

    Private Shared Function SetArticleString(rowPos As DsAuftrag.PositionenRow, newValue As String, dsArticle As DsArtikel, deleteAll As Boolean) As ArticleParseResult
        Dim deleteFilter As New SortedList(Of String, String)
        If Not deleteAll Then
            deleteFilter = New SortedList(Of String, String) From {
                 {"L", Nothing},
                {"OF", Nothing}
            }
        End If

        Return SetArticleString(rowPos, newValue, dsArticle, deleteFilter)
    End Function

    ''' <summary>
    ''' Parses the article string and writes its number, ArtikelBU, alias flag and attributes into
    ''' the position; returns Nothing when the position is read-only, a cylinder group pseudo
    ''' position, or the string does not parse.
    ''' </summary>
    Friend Shared Function SetArticleString(rowPos As DsAuftrag.PositionenRow, newValue As String, dsArticle As DsArtikel, deleteFilter As SortedList(Of String, String)) As ArticleParseResult
        Dim articleDef As ArticleParseResult = Nothing

        If rowPos.IsReadOnly Then Return articleDef
        If rowPos.IsCylinderGroupPseudoposition Then Return articleDef

        Dim isDynamicKey As Boolean = False

        ' An empty value clears the merkmale not in MerkmaleToKeepFromDeleting, the article number
        ' and the alias flag; parsing still runs with the empty string afterwards.
        If String.IsNullOrEmpty(newValue) Then
            rowPos.DeleteAlleMerkmale(MerkmaleToKeepFromDeleting)
            rowPos.SetArtikelNrNull()
            rowPos.ArtikelIstAlias = False
        End If

        If ArticleConfigurator.ParseArticleString(dsArticle, newValue, articleDef, True) Then
            ' A Nothing filter clears all merkmale except the kept ones; a list clears only valid
            ' merkmale whose key it contains.
            If deleteFilter Is Nothing Then
                rowPos.DeleteAlleMerkmale(MerkmaleToKeepFromDeleting)
            Else
                For Each merkmal In rowPos.GetMerkmaleValidRows().Where(Function(a) deleteFilter.ContainsKey(a.Merkmal))
                    If MerkmaleToKeepFromDeleting.Contains(merkmal.Merkmal) Then Continue For
                    merkmal.Delete()
                Next
            End If

            rowPos.ArtikelNr = articleDef.Article
            rowPos.ArtikelBU = CType(articleDef.ArticleBu, Integer)

            ' When the parse gives no alias information, the alias flag set earlier is kept.
            If articleDef.IsAlias.HasValue Then
                rowPos.ArtikelIstAlias = articleDef.IsAlias.Value
            End If

            For Each attr In articleDef.Attributes.Keys
                Dim val = articleDef.Attributes(attr)
                ' SetMerkmalUnique writes each parsed attribute, replacing any existing merkmal of
                ' the same key.
                rowPos.SetMerkmalUnique(attr, val)
                ' Checked after each attribute is written, so the dynamic key state reflects the
                ' new merkmale.
                If rowPos.PositionenArt = CInt(PositionenArt.ESchlüssel) AndAlso rowPos.IsDynamicKey Then
                    isDynamicKey = True
                End If
            Next
        Else
            ' On a failed parse the existing merkmale stay as they were, apart from the clearing
            ' done for an empty value.
            articleDef = Nothing
        End If

        If rowPos.PositionenArt = CInt(PositionenArt.ESchlüssel) Then
            ' Runs even when parsing failed; isDynamicKey is then False.
            rowPos.ESchliessungenRow.SetInternalE3Merkmal(isDynamicKey)
        End If

        Return articleDef
    End Function

    Public Shared Function CheckOrder(order As DsAuftrag, positionenView As DataView, artikel As DsArtikel, callback As EventHandler(Of NotificationEventArgs), mayDocuOnly As Boolean) As CheckResult.ResultCollection
        ' A new validator is created for each call, with the mayDocuOnly setting.
        Dim validator = New OrderValidator(mayDocuOnly)
        Return validator.CheckOrder(order, positionenView, artikel, callback)
    End Function

    Public Shared Sub SetOrderTrackingFilter(filter As String, trackingView As DataView, Optional showAll As Boolean = False)
        ' Without a view or table the current filter is left as it is.
        If trackingView Is Nothing OrElse trackingView.Table Is Nothing Then
            Return
        End If

        ' An empty search with showAll removes any filter, so all rows are shown.
        If String.IsNullOrEmpty(filter) And showAll Then
            trackingView.RowFilter = Nothing
        Else
            ' Display filtered data
            Dim frmT = TryCast(trackingView.Table, dsOrderTracking.OrderTrackingDataTable)
            ' Views over other table types keep their current filter.
            If frmT IsNot Nothing Then
                Dim singleQuotation = String.Empty
                If Not String.IsNullOrEmpty(filter) Then
                    ' Wraps [, ], * and % in brackets so the RowFilter LIKE treats them as literal
                    ' characters and doubles single quotes, e.g. "5%'a" becomes "5[%]''a".
                    Dim escapedFilter = Regex.Replace(filter, "[\[\]\*%]", "[$0]").Replace("'", "''")
                    ' The text may appear anywhere in any of four columns: order number,
                    ' Kommission, customer name or HBN.
                    singleQuotation = String.Format("({0} like '%{1}%' or {2} like '%{3}%' or {4} like '%{5}%' or {6} like '%{7}%')",
                                                    frmT.PRIDARIXAuftrNrColumn.ColumnName, escapedFilter,
                                                    frmT.KommissionColumn.ColumnName, escapedFilter,
                                                    frmT.KundenNameColumn.ColumnName, escapedFilter,
                                                    frmT.HBNColumn.ColumnName, escapedFilter)
                    ' Without showAll, order numbers starting with "010" are excluded; e.g. "abc"
                    ' gives the search clause, then " AND ", then the NOT LIKE clause, while an
                    ' empty search gives only the NOT LIKE clause.
                    If Not showAll Then
                        singleQuotation &= " AND "
                    End If
                End If
                If Not showAll Then
                    singleQuotation &= (String.Format(" NOT {0} LIKE '010%'", frmT.PRIDARIXAuftrNrColumn.ColumnName))
                End If
                trackingView.RowFilter = singleQuotation
            End If
        End If
    End Sub

    Public Function RefreshOrderTracking(user As DataAccessLayer.Database.DsBenutzer, url As String, ByRef mustRestartApplication As Boolean) As DataAccessLayer.dsOrderTracking
        Return GetOrderTrackingInformation(user, url, mustRestartApplication)
    End Function

    Public Function GetStoredSikas(nurUnverbrauchte As Boolean) As DataAccessLayer.dsStoredSikas
        ' Both sika methods only pass through to the data access layer's OrderManager.
        Return DbManager.OrderManager.GetStoredSikas(nurUnverbrauchte)
    End Function

    Public Sub UpdateStoredSikas(ds As DataAccessLayer.dsStoredSikas)
        DbManager.OrderManager.UpdateStoredSikas(ds)
    End Sub

    ''' <summary>
    ''' Returns the number of rows added; rows whose Anlagennummer and EinleseDatum already exist
    ''' are skipped.
    ''' </summary>
    Public Function SaveNewSikaStrings(newRecords As dsStoredSikas.StoredSikasDataTable) As Integer
        If IsNothing(newRecords) OrElse newRecords.Count = 0 Then
            Return 0
        End If

        ' False loads all stored sikas, used ones included, so duplicates are checked against the
        ' full table.
        Dim ds = GetStoredSikas(False)

        Dim c As Integer = 0

        For Each row As dsStoredSikas.StoredSikasRow In newRecords.Rows
            ' Each string is parsed through Sika to get the stored string and the Anlagennummer.
            Dim sikaRow As Sika = New Sika(row.SikaString)

            Dim sikaString = sikaRow.SikaString
            Dim anlagennummer = sikaRow.AnlagenNummer

            Dim filter = String.Format("Anlagennummer = '{0}' and EinleseDatum = '{1}'", anlagennummer, row.EinleseDatum)
            ' New rows are added to the same table, so a repeat within one batch is also found and
            ' skipped.
            If ds.StoredSikas.Select(filter).Length = 0 Then
                Dim rowNew = ds.StoredSikas.NewStoredSikasRow
                rowNew.ID = Guid.NewGuid
                rowNew.Anlagennummer = anlagennummer
                rowNew.EinleseDatum = row.EinleseDatum
                rowNew.SikaString = sikaString
                rowNew.Verbraucht = False
                ds.StoredSikas.AddStoredSikasRow(rowNew)
                c += 1
            End If
        Next

        ' The set is written back even when no row was added.
        UpdateStoredSikas(ds)

        Return c
    End Function

    ''' <summary>
    ''' Unlike SaveNewSikaStrings there is no duplicate check; the read time is now and the result
    ''' is always 1.
    ''' </summary>
    Public Function SaveNewSikaString(sika As Sika) As Integer
        Dim ds = GetStoredSikas(False)

        Dim c As Integer = 0

        Dim sikaString = sika.SikaString
        Dim anlagennummer = sika.AnlagenNummer

        Dim rowNew = ds.StoredSikas.NewStoredSikasRow
        rowNew.ID = Guid.NewGuid
        rowNew.Anlagennummer = anlagennummer
        rowNew.EinleseDatum = Date.Now
        rowNew.SikaString = sikaString
        rowNew.Verbraucht = False
        ds.StoredSikas.AddStoredSikasRow(rowNew)
        c += 1

        UpdateStoredSikas(ds)

        Return c
    End Function

    Public Function IsConvertSystemRequired(nextSystem As String, anlagenKopf As DsAuftrag.AnlagenKopfRow) As AnlagenTypKonvertierung
        ' A missing target system can't be classified.
        If String.IsNullOrEmpty(nextSystem) Then Return AnlagenTypKonvertierung.SystemUnbekannt

        Dim currentAnlagenTyp = anlagenKopf.AnlagenTyp
        Dim nextAnlagenTyp = anlagenKopf.GetAnlagenTyp(nextSystem, anlagenKopf.ProfilAusfuehrung, "")

        ' Same source and target type needs no conversion.
        If currentAnlagenTyp = nextAnlagenTyp Then Return AnlagenTypKonvertierung.Keine

        ' System konnte nicht bestimmt werden
        If currentAnlagenTyp = AnlagenTyp.Unbekannt OrElse nextAnlagenTyp = AnlagenTyp.Unbekannt _
            OrElse currentAnlagenTyp = AnlagenTyp.PRIDARIX OrElse nextAnlagenTyp = AnlagenTyp.PRIDARIX Then
            Return AnlagenTypKonvertierung.SystemUnbekannt
        End If

        ' Starts from zero; one source flag and one _Out target flag are then combined.
        Dim ct As New AnlagenTypKonvertierung

        Select Case currentAnlagenTyp
            Case AnlagenTyp.SVAMAX
                ct = ct Or AnlagenTypKonvertierung.SVAMAX
            Case AnlagenTyp.SVSystem3060
                ct = ct Or AnlagenTypKonvertierung.SVSystem3060
            Case AnlagenTyp.SVGalileo
                ct = ct Or AnlagenTypKonvertierung.SVGalileo
            Case Else
                Return AnlagenTypKonvertierung.SystemUnbekannt
        End Select

        Select Case nextAnlagenTyp
            Case AnlagenTyp.SVAMAX
                ct = ct Or AnlagenTypKonvertierung.SVAMAX_Out
            Case AnlagenTyp.SVSystem3060
                ct = ct Or AnlagenTypKonvertierung.SVSystem3060_Out
            Case AnlagenTyp.SVGalileo
                ct = ct Or AnlagenTypKonvertierung.SVGalileo_Out
            Case Else
                Return AnlagenTypKonvertierung.SystemUnbekannt
        End Select

        ' E.g. SVAMAX to SVGalileo gives SVAMAX Or SVGalileo_Out, returned as is only if the enum
        ' declares that exact combined value; otherwise SystemUnbekannt is added.
        If IsSystemConversionDefined(ct) Then
            Return ct
        Else
            Return ct Or AnlagenTypKonvertierung.SystemUnbekannt
        End If
    End Function

    Private Function IsSystemConversionDefined(conv As AnlagenTypKonvertierung) As Boolean
        ' A combined value counts as defined only when some named member has exactly that value,
        ' not when its separate flags exist.
        For Each e As AnlagenTypKonvertierung In [Enum].GetValues(GetType(AnlagenTypKonvertierung))
            If conv = e Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region
End Class
