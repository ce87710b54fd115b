' Validates an order dataset and collects errors, warnings and notes into one
' CheckResult.ResultCollection, reporting progress through an optional callback. CheckOrder runs
' the head, installation-head, delivery-position, key-position, e-group and article-configuration
' checks in a fixed order. It then runs the closure-function checks when the order type allows
' them, and it gives each check its own percent band so that progress rises from 0 toward 100.
' Every check appends to the same collection and none stops the others, and a check with nothing
' to inspect returns early. Catalog platforms from ItemCatalog and the ArticleConfigurator decide
' whether articles fit the aa, pa and sys values of an installation, and a thread abort whose
' state is the Boolean True is swallowed and turns the result into Nothing.
Imports System.ComponentModel
Imports System.Threading
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.dsInternalData
Imports PRIDARIX.CyriVik.InformationManager.ArticleConfigurator
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog
Imports PRIDARIX.CyriVik.Localisation

''' <summary>
''' Enthält Funktionalität, um Aufträge zu überprüfen
''' </summary>
Partial Public Class OrderValidator
	Inherits Common.Logging.LogBase

	Private ReadOnly _mayDocuOnly As Boolean

	Public Sub New(mayDocuOnly As Boolean)
		_mayDocuOnly = mayDocuOnly
	End Sub

	''' <summary>
	''' Führt eine Überprüfung eines Auftrages durch
	''' </summary>
	''' <param name="order">Der zu überprüfende Auftrag.</param>
	''' <param name="posView">View mit allen Positionen für die eine Überprüfung durchgeführt werden soll.</param>
	''' <remarks>MayDocuOnly muss gesetzt sein, bevor diese Funktion aufgerufen wird</remarks>
	Friend Function CheckOrder(ByVal order As dsAuftrag, posView As DataView, artikel As DsArtikel, callback As EventHandler(Of NotificationEventArgs)) As CheckResult.ResultCollection
		' The Try covers every check, so an abort requested while any of them runs is handled by
		' the filter at the end.
		Try
			' A missing order returns Nothing before any logging or callback happens.
			If order Is Nothing Then
				Return Nothing
			End If

			If IsInfoEnabled Then
				Log.Info(Properties.Resources.CheckOrder_StartCheckOrder)
			End If

			' One collection is shared by all the checks below; each of them only appends, so
			' findings come out grouped in the order the checks run.
			Dim retval As New CheckResult.ResultCollection

			' The head check reports 0 percent itself. The later checks get the bands 10-20,
			' 20-30, 30-40, 60-70, 70-80 and 80-100, so reported values rise across the run.
			CheckAuftragsKopf(order, callback, retval)
			CheckAnlagenKopf(order, artikel, callback, retval, 10, 20)
			CheckLieferpositionen(order, posView, callback, retval, 20, 30)
			CheckESchlLieferpositionen(order, callback, retval, 30, 40)

			CheckEGroups(order, callback, retval, 60, 70)

			' Passing False makes CheckRow skip CheckSystemValues; on this path aa, pa and sys are
			' checked for each installation head by CheckAnlagenKopf.
			CheckArticleConfiguration(posView, retval, artikel, False, callback, 70, 80)

			' Closure-function checks run only for order types whose IsNewObjectLockingsAllowed is
			' set; otherwise the last reported percent comes from the earlier bands.
			If order.Kopf.AuftragsArt.IsNewObjectLockingsAllowed Then
				CheckSchliessfunkionen(order, callback, retval, 80, 100)
			End If

			If IsInfoEnabled Then
				Log.Info(Properties.Resources.CheckOrder_EndCheckOrder)
			End If
			Return retval
		Catch exception As ThreadAbortException When TypeOf exception.ExceptionState Is Boolean AndAlso CBool(exception.ExceptionState)
			Thread.ResetAbort()
		End Try
		Return Nothing
	End Function

	''' <summary>
	''' Überprüft ob die Artikelkonfiguration die Vorgabe aus dem Katalog erfüllt.
	''' </summary>
	''' <param name="positionenView">Liefer und Einzelpositionen für die eine Überprüfung durchgeführt werden soll.</param>
	''' <param name="retval">CheckResults müssen dort evtl ergänzt werden</param>
	Friend Sub CheckArticleConfiguration(positionenView As DataView, ByRef retval As CheckResult.ResultCollection, artikel As DsArtikel, callback As EventHandler(Of NotificationEventArgs))
		' This entry checks only the article configuration. Both inputs are validated first, then
		' the whole 0-100 range is used with system-value checks switched on, unlike the call from
		' CheckOrder.
		ValidationHelper.CheckObjectIsNotNull(positionenView, "positionen")
		ValidationHelper.CheckObjectIsNotNull(artikel, NameOf(artikel))

		Try
			CheckArticleConfiguration(positionenView, retval, artikel, True, callback, 0, 100)
		Catch exception As ThreadAbortException When TypeOf exception.ExceptionState Is Boolean AndAlso CBool(exception.ExceptionState)
			' Same abort handling as CheckOrder. Findings added before the abort stay in the
			' caller's collection, because retval is filled in place.
			Thread.ResetAbort()
		End Try
	End Sub

	''' <summary>
	''' Überprüft ob die Artikelkonfiguration die Vorgabe aus dem Katalog erfüllt.
	''' </summary>
	''' <param name="positionen">Liefer und Einzelpositionen für die eine Überprüfung durchgeführt werden soll.</param>
	''' <param name="retval">CheckResults müssen dort evtl ergänzt werden</param>
	Private Sub CheckArticleConfiguration(positionen As DataView, ByRef retval As CheckResult.ResultCollection, dsArt As DsArtikel, checkSystemData As Boolean, callback As EventHandler(Of NotificationEventArgs), fromPercent As Integer, toPercent As Integer)
		' The mass determination body is requested at position detail level.
		Const level = DetailLevel.Position

		ValidationHelper.CheckObjectIsNotNull(positionen, NameOf(positionen))

		' An inverted band is rejected; equal bounds are allowed and then report the same percent
		' for every row.
		If toPercent < fromPercent Then
			Throw New ArgumentException("fromPercent have to be smaller as toPercent.")
		End If

		' An empty view ends the check before any callback, so no progress is reported for this
		' band.
		If positionen.Count = 0 Then
			Return
		End If

		If callback IsNot Nothing Then
			callback.Invoke(Me, New NotificationEventArgs(Properties.Resources.CheckOrder_CheckArticleKonfiguration, fromPercent))
		End If

		If IsDebugEnabled Then
			Log.Debug(Properties.Resources.CheckOrder_CheckArticleKonfiguration)
		End If

		Dim massDetData = New dsInternalData
		' Fills the MassDetermination table of the new dataset from the view; each of its rows
		' carries the installation rows that CheckRow walks through.
		OrderManager.GetMassDeterminationBody(massDetData, positionen, level, 0, 0, 0)

		' No mass-determination rows means no findings and no further progress.
		If massDetData.MassDetermination.Count = 0 Then
			Return
		End If

		' Each mass-determination row advances progress by an equal share; for example, band 70-80
		' with 4 rows gives 2.5 per row.
		Dim increment = CDbl(toPercent - fromPercent) / massDetData.MassDetermination.Count

		For loopPos = 0 To massDetData.MassDetermination.Count - 1
			Dim mdRow = massDetData.MassDetermination(loopPos)

			' Percent after finishing row loopPos. With from 70 and an increment of 2.5, row 0
			' gives CInt(72.5) = 72 (VB rounds halves to even) and row 3 gives 80. The clamp keeps
			' rounding from going past toPercent.
			Dim percentValue As Integer = CInt(fromPercent + increment * (loopPos + 1))
			If percentValue > toPercent Then
				percentValue = toPercent
			End If

			If callback IsNot Nothing Then
				callback.Invoke(Me, New NotificationEventArgs(Properties.Resources.CheckOrder_CheckArticleKonfiguration, percentValue))
			End If

			' Findings from each row are appended in row order.
			retval.AddRange(CheckRow(mdRow, dsArt, checkSystemData))
		Next loopPos
	End Sub

	''' <summary>
	''' Checks one mass-determination row against each of its installation rows and returns a new
	''' collection, so it can also be used outside an order check. Checks that read only values of
	''' the row itself, such as the missing-article error, are repeated once per installation row.
	''' </summary>
	Public Shared Function CheckRow(row As dsInternalData.MassDeterminationRow, dsArt As DsArtikel, Optional checkSystemData As Boolean = False) As CheckResult.ResultCollection
		Dim cd = row.GetInstallationRows
		Dim retval = New CheckResult.ResultCollection

		For loopPos = 0 To cd.Length - 1
			Dim installation = cd(loopPos)
			' The positions text of the installation becomes the details of every finding for it.
			Dim curPositions = installation.Positions.ToSqlString
			Dim aa = installation.AA
			Dim pa = installation.PA
			Dim sys = installation.SYS
			Dim p = installation.ReferencePosition
			' The order dataset is reached through the table of the reference position, so the
			' cast requires that position to belong to a dsAuftrag.
			Dim dsAuftr = CType(p.Table.DataSet, dsAuftrag)

			' System values are checked only for installation-based rows, and only when the caller
			' asks for it.
			If Not installation.NotInstallationBased Then
				If checkSystemData Then
					retval.AddRange(CheckSystemValues(dsAuftr, sys, pa, aa, CheckResult.ErrorLocation.ArtikelKonfiguration, curPositions))
				End If
			End If

			' A row with locks but no article number is an error; the catalog check is skipped for
			' it because there is no article to look up.
			If (row.ArtikelNr.Length = 0) AndAlso (row.NumberOfLocks > 0) Then
				retval.Add(Properties.Resources.CheckOrder_ArticleNotSet, curPositions, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
				Continue For
			End If

			' Key-only rows with no article, or with the article SCHL, need no catalog check.
			If row.NumberOfKeys > 0 AndAlso row.NumberOfLocks = 0 AndAlso (row.ArtikelNr.Length = 0 Or row.ArtikelNr = "SCHL") Then
				'Normale Schlüsselbestellung
				Continue For
			End If

			' Every other case reaches the catalog lookup, including rows that have an article but
			' neither locks nor keys.
			CheckArtikelNr(row, dsArt, retval, installation, curPositions, aa, pa, sys, p, dsAuftr)
		Next
		Return retval
	End Function

	''' <summary>
	''' Looks the article up in the catalog platform for the installation's aa, pa and sys, then
	''' runs the ArticleConfigurator on the reference position. Unknown articles give warnings and
	''' failed configuration rules give errors.
	''' </summary>
	Private Shared Sub CheckArtikelNr(row As dsInternalData.MassDeterminationRow, dsArt As DsArtikel, retval As CheckResult.ResultCollection, anlage As dsInternalData.InstallationRow, curPositions As String, aa As String, pa As String, sys As String, p As dsAuftrag.PositionenRow, dsAuftr As dsAuftrag)
		Dim curPlatt = p.ArtikelBU
		Dim configurator As ArticleConfigurator

		Dim art As Taldetra.Catalog.Item = Nothing
		Dim plf As Platform

		Dim _artBu As ArtikelBu = ArtikelBu.Unbekannt
		' ArtikelBU is numeric. When it maps to a defined ArtikelBu member it is used directly;
		' otherwise installation-based rows derive it from the order type, the first installation
		' head and the manufacturer, and other rows stay Unbekannt.
		If [Enum].IsDefined(GetType(ArtikelBu), curPlatt) Then
			_artBu = CType(curPlatt, ArtikelBu)
		Else
			If Not anlage.NotInstallationBased Then
				_artBu = OrderManager.GetArticleBuByOrderTypeAndInstallation(dsAuftr.AuftragsKopf(0).AuftragsArt, dsAuftr.AnlagenKopf(0), dsAuftr.Kopf.Hersteller(False))
			End If
		End If

		' Customer-article rows skip every catalog and configurator check, so this method adds
		' nothing for them.
		If _artBu <> ArtikelBu.Kunde Then
			plf = ItemCatalog.GetPlatform(_artBu, sys, pa, aa, False)
			' The lookup uses the item type taken from the installation's reference position
			' together with the row's article number.
			art = plf.GetItem(Taldetra.Catalog.ItemTypeFunctions.GetItemType(anlage.ReferencePosition), row.ArtikelNr)

			If art Is Nothing Then
				' Article numbers that match either hosting pattern are accepted without a catalog
				' entry. Any other unknown number gives a warning naming the article and the
				' aa/pa/sys combination.
				If Not BasicHelper.RegExLocalHosting.IsMatch(row.ArtikelNr) AndAlso Not BasicHelper.RegExWebHosting.IsMatch(row.ArtikelNr) Then
					'Kein  Artikel nicht erkannt, das wäre ein Fehler
					'doch Hostinglizenz? das geht auch
					retval.Add(String.Format(Properties.Resources.CheckOrder_ArticleNotValidForAaPaSys, row.ArtikelNr, aa, pa, sys), curPositions, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.ArtikelKonfiguration)
				End If
			End If

			Dim errorList = New List(Of ErrorResult)
			' The configurator runs even when the catalog lookup found no item.
			configurator = New ArticleConfigurator(anlage.ReferencePosition, _artBu, dsArt)
			If Not configurator.ValidateConfiguration(errorList) Then
				For Each curErrorResult In errorList
					' Configurator errors whose origin is Schliessung are dropped here; all other
					' ones become errors with the installation's positions as details.
					If curErrorResult.Origin <> ErrorResult.ErrorOrigin.Schliessung Then
						retval.Add(curErrorResult.ErrorText, curPositions, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.ArtikelKonfiguration)
					End If
				Next
			End If
		End If
	End Sub

	''' <summary>
	''' Warns for each empty aa, pa or sys value, and once more when the catalog has no real
	''' platform for the combination. The values are only read here and never written back to the
	''' caller.
	''' </summary>
	Private Shared Function CheckSystemValues(ds As dsAuftrag, sys As String, pa As String, aa As String, location As CheckResult.ErrorLocation, details As String) As CheckResult.ResultCollection
		Dim retval = New CheckResult.ResultCollection

		' For SVA installations a missing aa is treated as H. This suppresses the aa warning and
		' puts H into the platform lookup, and the change stays local to this call.
		If String.IsNullOrEmpty(aa) AndAlso ds.Anlage IsNot Nothing AndAlso ds.Anlage.IsSVA Then
			aa = "H"
		End If

		If String.IsNullOrEmpty(aa) Then
			retval.Add(Properties.Resources.CheckOrder_AAIsNotSet, details, CheckResult.ErrorType.Warnung, location)
		End If

		If String.IsNullOrEmpty(pa) Then
			retval.Add(Properties.Resources.CheckOrder_PAIsNotSet, details, CheckResult.ErrorType.Warnung, location)
		End If

		If String.IsNullOrEmpty(sys) Then
			retval.Add(Properties.Resources.CheckOrder_SysIsNotSet, details, CheckResult.ErrorType.Warnung, location)
		End If

		' The lookup still runs when values are empty, so an incomplete combination can add this
		' warning on top of the missing-value warnings.
		If ItemCatalog.GetPlatform(ds.Kopf.Hersteller(False), sys, pa, aa, True).IsDummyOrFallback Then
			retval.Add(String.Format(Properties.Resources.CheckOrder_WrongAA_PA_SYS_Combination, aa, pa, sys), details, CheckResult.ErrorType.Warnung, location)
		End If

		Return retval
	End Function

	''' <summary>
	''' The address linked through FK_ALAAdresse is optional. Without it nothing is reported; with
	''' it, each missing field gives only a warning.
	''' </summary>
	Private Shared Sub CheckAlaAdresse(order As dsAuftrag, retval As CheckResult.ResultCollection)
		Dim aalAdr = order.Kopf.AuftragsAdressenRowByFK_ALAAdresse
		If aalAdr IsNot Nothing Then
			If (String.IsNullOrEmpty(aalAdr.BenutzerPLZ)) Then retval.Add(Properties.Resources.CheckOrder_ALA_ZipNotSet, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.AuftragsKopf)
			If aalAdr.BenutzerOrt.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_ALA_CityNotSet, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.AuftragsKopf)
			If aalAdr.BenutzerStrasse.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_ALA_StreetNotSet, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.AuftragsKopf)
			' The country also counts as missing when it still holds the combo box null text.
			If (String.IsNullOrEmpty(aalAdr.BenutzerLand)) OrElse (aalAdr.BenutzerLand = Properties.Resources.ComboBoxNullText) Then retval.Add(Properties.Resources.CheckOrder_ALA_ContryNotSet, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.AuftragsKopf)
			' A name counts as missing only when last name, first name and first company name are
			' all empty.
			If aalAdr.BenutzerNachname.Length = 0 AndAlso aalAdr.BenutzerVorname.Length = 0 AndAlso aalAdr.BenutzerFirmenname1.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_ALA_NameNotSet, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.AuftragsKopf)

			' Every column except the listed ID, user and mail columns is limited to 34
			' characters. The first overlong value adds one warning and stops the scan, so several
			' long fields still give a single warning. DBNull values convert to empty text and
			' pass.
			For Each c As DataColumn In aalAdr.Table.Columns
				If c.ColumnName <> "ID" AndAlso c.ColumnName <> "FilialenID" AndAlso c.ColumnName <> "FirmierungID" AndAlso c.ColumnName <> "BenutzerID" AndAlso c.ColumnName <> "BenutzerMail" Then
					If (aalAdr.Item(c).ToString.Length > 34) Then
						retval.Add(Properties.Resources.CheckOrder_ALA_InputTooLong, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.AuftragsKopf)
						Exit For
					End If
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' The processor address is mandatory. If it is absent, a single error is added and the field
	''' checks are skipped; otherwise each empty required field is its own error.
	''' </summary>
	Private Shared Sub CheckAbsenderAdresse(order As dsAuftrag, retval As CheckResult.ResultCollection)
		Dim bei = order.Kopf.AuftragsAdressenRowByFK_BearbeiterAdresse
		If bei Is Nothing Then
			retval.Add(Properties.Resources.UserData_UserInformation, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AuftragsKopf)
			Return
		End If

		If bei.BenutzerNachname.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_NameNotSet, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AuftragsKopf)
		If bei.BenutzerFirmenname1.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_FirmNotSet, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AuftragsKopf)
		If bei.BenutzerPLZ.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_ZipNotSet, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AuftragsKopf)
		If bei.BenutzerOrt.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_CityNotSet, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AuftragsKopf)
		If bei.BenutzerTel.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_TelNotSet, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AuftragsKopf)
		If bei.BenutzerMail.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_EmailNotSet, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AuftragsKopf)
	End Sub

	''' <summary>
	''' Überprüft den Anlagenkopf und die Anlagenmerkmale 
	''' </summary>
	Private Sub CheckAnlagenKopf(order As dsAuftrag, artikel As DsArtikel, callback As EventHandler(Of NotificationEventArgs), ByRef retval As CheckResult.ResultCollection, fromPercent As Integer, toPercent As Integer)
		' ILS orders get no installation-head checks at all.
		If order.AnlagenTyp = AnlagenTyp.ILS Then
			Return
		End If

		' Installation heads are reached through the link rows of the order head. A link row whose
		' AnlagenKopfRow is Nothing is skipped, but it still counts for progress.
		Dim allRows = order.Kopf.GetAuftragsKopf_AnlagenKopfRows

		If allRows.Length = 0 Then
			Return
		End If

		If IsDebugEnabled Then
			Log.Debug(Properties.Resources.CheckOrder_CheckInstallationHead)
		End If

		' Progress example: band 10-20 with 3 heads gives about 3.33 per head, so the callbacks
		' report 13, 17 and 20.
		Dim increment As Double = CDbl(toPercent - fromPercent) / CDbl(allRows.Length)

		For loopPos = 0 To allRows.Length - 1
			Dim currentRow = allRows(loopPos).AnlagenKopfRow

			Dim percentValue = CInt(fromPercent + increment * (loopPos + 1))
			If percentValue > toPercent Then
				percentValue = toPercent
			End If

			If currentRow IsNot Nothing Then
				Dim anlagenNr As String = String.Empty
				' A null installation number becomes empty text, which is used both in messages
				' and in the number checks further down.
				If Not currentRow.IsAnlagenNrNull Then anlagenNr = currentRow.AnlagenNr
				If callback IsNot Nothing Then callback.Invoke(Me, New NotificationEventArgs(String.Format(Properties.Resources.CheckOrder_CheckInstallationHead, anlagenNr), percentValue))

				'*** Konsistenz der Anlage prüfen

				Dim sys = currentRow.AnlagenSystem
				Dim pa = currentRow.ProfilAusfuehrung
				Dim aa = currentRow.AnlagenArt
				' Missing or unmatched aa, pa or sys on each head are reported with the
				' installation number as details.
				retval.AddRange(CheckSystemValues(order, sys, pa, aa, CheckResult.ErrorLocation.AnlagenKopf, anlagenNr))

				'Prüfen
				If order.Kopf.AuftragsArt = AuftragsArt.Bestellung Then

					' For Bestellung orders, each valid characteristic that does not start with an
					' underscore must appear in the article data's installation characteristics
					' with the same value. The entry must carry the head's pa or
					' ProfilAusfuehrungenID -1, which this comparison lets match any pa. Otherwise
					' a warning names the characteristic, its value and the pa.
					For Each merkmResult In currentRow.GetMerkmaleRows.Where(Function(m) m.IsValid() AndAlso Not m.Merkmal.StartsWith("_"))
						If Not artikel.AnlagenMerkmale.Any(
							Function(a) a.Merkmal = merkmResult.Merkmal AndAlso
							a.Wert = merkmResult.Auspraegung AndAlso
							(a.ProfilAusfuehrungenID = pa OrElse a.ProfilAusfuehrungenID = "-1")) Then

							retval.Add(String.Format(Properties.Resources.CheckOrder_WrongAnlagenMerkmal, merkmResult.Merkmal, merkmResult.Auspraegung, pa), CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.AnlagenKopf)
						End If
					Next

					' A pa of 23 requires the head to be an SVA installation; otherwise it is an
					' error.
					If pa = "23" And Not currentRow.IsSVA Then
						retval.Add(Properties.Resources.InstallationValidation_PA_SVA, anlagenNr, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AnlagenKopf)
					End If


					'Check Anlagentyp
					If Not {"41"}.Contains(order.Anlage.ProfilAusfuehrung) Then
						' The structure and required-closure checks are skipped when the order's
						' installation, order.Anlage rather than this head, has pa 41. Otherwise
						' CheckAnlagenStruktur must confirm that the structure fits the
						' installation type.
						If Not order.CheckAnlagenStruktur Then
							retval.Add(Properties.Resources.CheckOrder_MksTypeDoesNotFitStructure, anlagenNr, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AnlagenKopf)
						End If

						'Bei GHS,HS,Z prüfen ob entsprechende Schliessungen vorhanden sind
						Select Case currentRow.AnlagenArt
							' GH heads need at least one valid GHS closure in the order, unless
							' the order's pa is 40 or 41.
							Case "GH"
								If Not {"41", "40"}.Contains(order.Anlage.ProfilAusfuehrung) Then
									If Not order.Schliessungen.Any(Function(s) s.IsValid AndAlso s.SchliessungsArtID = "GHS") Then
										retval.Add(Properties.Resources.CheckOrder_MksTypeNeedsGHS, anlagenNr, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AnlagenKopf)
									End If
								End If

							Case "H"
								' H heads allow at most four master-key closures; five or more
								' give a warning.
								Dim nrOfSchls = order.Schliessungen.GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.Masterschlüssel, Nothing, False)
								If nrOfSchls.Count > 4 Then
									retval.Add(Properties.Resources.CheckOrder_NumberOfMasterkeysToBig, anlagenNr, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.AnlagenKopf)
								End If
							' KHZ heads need both a valid HS closure and a valid Z closure, and
							' each missing one is its own error.
							Case "KHZ"
								If Not order.Schliessungen.Any(Function(s) s.IsValid AndAlso s.SchliessungsArtID = "HS") Then
									retval.Add(Properties.Resources.CheckOrder_MksTypeNeedsHs, anlagenNr, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AnlagenKopf)
								End If

								If Not order.Schliessungen.Any(Function(s) s.IsValid AndAlso s.SchliessungsArtID = "Z") Then retval.Add(Properties.Resources.CheckOrder_MksTypeNeedsZ, anlagenNr, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AnlagenKopf)
							' Z and ZUE heads need a valid Z closure.
							Case "Z", "ZUE"
								If Not order.Schliessungen.Any(Function(s) s.IsValid AndAlso s.SchliessungsArtID = "Z") Then retval.Add(Properties.Resources.CheckOrder_MksTypeNeedsZ, anlagenNr, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AnlagenKopf)
						End Select
					End If
				End If

				' For every order type other than Bestellung, the installation number is required.
				If order.Kopf.AuftragsArt <> AuftragsArt.Bestellung AndAlso anlagenNr.Length = 0 Then
					retval.Add(Properties.Resources.CheckOrder_InstallationNoIsNotSet, anlagenNr, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AnlagenKopf)
				End If

				'Ist Anlagennummer vorhanden, Sika_No prüfen

				If order.Kopf.AuftragsArt.IsSikaNeeded Then
					' When the order type needs security card data, an empty result for the
					' installation number is a note for open orders and an error for every other
					' such type.
					Dim res = OrderManager.GetSiKaForInstallation(anlagenNr, order)
					If res.Length = 0 Then
						If order.Kopf.AuftragsArt = AuftragsArt.OffenerAuftrag Then
							retval.Add(Properties.Resources.CheckOrder_SiKaNotRead, anlagenNr, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.AnlagenKopf)
						Else
							retval.Add(Properties.Resources.CheckOrder_SiKaNotRead, anlagenNr, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.AnlagenKopf)
						End If
					End If
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' Direkte Überprüfung der Lieferpositionen
	''' </summary>
	Private Sub CheckLieferpositionen(order As dsAuftrag, posView As DataView, callback As EventHandler(Of NotificationEventArgs), ByRef retval As CheckResult.ResultCollection, fromPercent As Integer, toPercent As Integer)
		' Walks the view's positions in order. Einzelteil positions are left to CheckKeyArticle;
		' empty, text and planned positions get at most the early quantity note before being
		' skipped.
		If posView.Count = 0 Then
			Return
		End If

		If IsDebugEnabled Then
			Log.Debug(Properties.Resources.CheckOrder_CheckPositions)
		End If

		Dim increment As Double = CDbl(toPercent - fromPercent) / CDbl(posView.Count)

		Dim curAnlagenTyp = order.AnlagenTyp
		Dim curAuftragsArt = order.Kopf.AuftragsArt

		Dim previusPos As dsAuftrag.PositionenRow = Nothing
		' Duplicate markings are computed once for the whole order, before the loop. A Nothing
		' result leaves a list as Nothing, and the ?.Contains tests below then count as False.
		Dim schlDoubleMarkings As IEnumerable(Of String) = order.ESchliessungen.GetDuplicateMarkings(ESchliessungsArt.Einzelschlüssel)?.ToList()
		Dim altMarkingList As IEnumerable(Of String) = order.Positionen.GetDuplicateAltMarkings(ESchliessungsArt.Einzelschlüssel, AnlagenTyp.Nichts)?.ToList()

		For loopPos = 0 To posView.Count - 1
			Dim row = CType(posView(loopPos).Row, dsAuftrag.PositionenRow)

			' Progress is reported for every position, including the ones skipped below.
			Dim percentValue As Integer = CInt(fromPercent + increment * (loopPos + 1))
			If percentValue > toPercent Then
				percentValue = toPercent
			End If

			If callback IsNot Nothing Then
				callback.Invoke(Me, New NotificationEventArgs(Properties.Resources.CheckOrder_CheckPositions, percentValue))
			End If

			If row.PositionenArt = PositionenArt.Einzelteil Then Continue For

			' For order type value 3, an article without any quantity gives a note. This happens
			' before the empty/text/planned filter, so skipped positions can still be noted.
			If curAuftragsArt = 3 AndAlso row.ArtikelNr <> String.Empty AndAlso row.AnzahlS + row.AnzahlZ = 0 Then
				retval.Add(Properties.Resources.CheckOrder_QuantityNotSet, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.LieferPositionen)
			End If

			If row.IsEmpty OrElse                       'Leere Zeile
				row.IsTextPos OrElse                    'Textposition (Artikel automatisch richtig gesetzt)
				row.IsPlannedPosition Then              'Planpositionen werden nicht weiter geprüft
				Continue For
			End If

			' previusPos is set only once, to the first position that passes the filter, so the
			' documentation-only consistency checks compare every later position with that first
			' one.
			If previusPos Is Nothing Then
				previusPos = row
			End If

			' An article is required when the position has cylinders, or when the order's
			' installation type lacks the Elektronisch flag. For example, a key-only position in
			' an electronic order may leave it empty.
			If (row.AnzahlZ > 0 OrElse (order.Kopf.AnlagenTyp And AnlagenTyp.Elektronisch) = 0) Then
				If row.ArtikelNr = String.Empty Then
					retval.Add(Properties.Resources.CheckOrder_ArticleNotSet, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
				End If
			End If

			If row.ArtikelNr <> String.Empty AndAlso row.AnzahlS + row.AnzahlZ = 0 Then
				retval.Add(Properties.Resources.CheckOrder_QuantityNotSet, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.LieferPositionen)
			End If


			' Article numbers starting with X, in either case, need a cylinder count.
			If (row.ArtikelNr.ToUpper().StartsWith("X")) AndAlso row.AnzahlZ = 0 Then
				retval.Add(Properties.Resources.CheckOrder_ServiceItemWitoutQuantity, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
			End If

			' In ILS orders the NXKA article must come in multiples of ten; for example, 25 gives
			' 25 Mod 10 = 5 and a warning.
			If curAnlagenTyp = AnlagenTyp.ILS AndAlso row.ArtikelNr.ToUpper = "NXKA" AndAlso (row.AnzahlZ Mod 10) > 0 Then
				retval.Add(Properties.Resources.CheckOrder_CliqGoSikaQuantity, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
			End If

			' Positions with order flag F need at least one of the two designations.
			If Not row.IsAuftragskennzeichenIDNull AndAlso row.AuftragskennzeichenID = "F" AndAlso row.IsBezeichnung1Null AndAlso row.IsBezeichnung2Null Then
				retval.Add(Properties.Resources.CheckOrder_NoDesignation, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.LieferPositionen)
			End If

			'Sonderbezahnung ist bei der Anlage erlaubt aber die Position verfügt darüber nicht
			If order?.Anlage?.HasSobez AndAlso row.IsSobezSNull AndAlso row.IsSobezZNull Then
				' Note when the installation allows special toothing but the position has neither
				' SobezS nor SobezZ. A Nothing installation makes the condition Nothing, which
				' counts as False.
				retval.Add(Properties.Resources.CheckOrder_NoSobez, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.LieferPositionen)
			End If

			' For documentation-only orders, order number and order date must be filled either on
			' all checked positions or on none. Delivery-order data is allowed only on positions
			' whose closure has order flag B, and electronic positions are errors.
			If order.AuftragsKopf(0).DocumentationOnlyBool Then
				If Not row.Equals(previusPos) Then
					If String.IsNullOrWhiteSpace(previusPos.KundenLieferDokuAuftragsNr) <> String.IsNullOrWhiteSpace(row.KundenLieferDokuAuftragsNr) Then
						retval.Add(Properties.Resources.CheckOrder_DocuOnly_InconsistentOrderNo, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
					End If
					If previusPos.IsPRIDARIXAuftragsDatumNull <> row.IsPRIDARIXAuftragsDatumNull Then
						retval.Add(Properties.Resources.CheckOrder_DocuOnly_InconsistentOrderDate, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
					End If
				End If
				If Not String.IsNullOrWhiteSpace(row.KundenLieferDokuAuftragsNr) OrElse
						Not row.IsPRIDARIXAuftragsDatumNull Then
					'Angaben zum Lieferauftrag erlaubt nur bei Matchocode
					If Not row.IsSchliessungenIDNull AndAlso
							row.SchliessungenRow.AuftragskennzeichenID <> "B" Then

						retval.Add(Properties.Resources.CheckOrder_DocuOnly_OrderDataForNewCoding, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
					End If
				End If
				If row.IsElectronic Then
					retval.Add(Properties.Resources.CheckOrder_DocuOnly_OnlyMechanicalItemAllowed, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
				End If
			End If

			'Begin elektronische Fehler-/Warnprüfungen

			If curAnlagenTyp = AnlagenTyp.ILS Then
				' ILS orders skip all the electronic and closure-related checks that follow.
				Continue For
			End If

			If curAnlagenTyp = AnlagenTyp.Cliq Then
				If Not (row.IsESchliessungenIDNull) Then
					' In Cliq orders, a position linked to an electronic closure must belong to
					' the order's PlusCliq closure; a different mechanical closure is an error.
					If row.SchliessungenRow IsNot Nothing AndAlso Not (row.SchliessungenRow.ID = order.Schliessungen.GetPlusCliqSchliessung.ID) Then
						retval.Add(Properties.Resources.CheckOrder_PlusCliqPosition_NotKeyAlike, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
					End If
				End If
			End If

			' Electronic Cliq positions other than programming keys must have an electronic
			' closure.
			If (curAnlagenTyp = AnlagenTyp.Cliq) AndAlso row.IsESchliessungenIDNull AndAlso row.IsElectronic AndAlso Not row.IsProgrammierSchluessel Then
				retval.Add(Properties.Resources.CheckOrder_OrgNrNotSet_Cyl, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
			End If

			' For order type value 3, positions that may carry new coding but already have a
			' closure number get a warning, unless their order flag is F.
			If curAuftragsArt = 3 AndAlso row.AuftragskennzeichenID <> "F" AndAlso row.MayHasNewCoding AndAlso row.SchliessungenRow IsNot Nothing AndAlso Not row.SchliessungenRow.IsSchliessungsNrNull AndAlso row.SchliessungenRow.SchliessungsNr <> String.Empty Then
				'Bei Nachbestellungen können alte Schliessungsnummern verwendet werden, dies sollte aber nicht heissen, dass die Kundengruppe besteht.
				retval.Add(Properties.Resources.CheckOrder_PositionMayAsOldClosure, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
			End If

			' With flag F on order type 3, the position must have a closure whose number is an
			' object key number.
			If curAuftragsArt = 3 AndAlso row.AuftragskennzeichenID = "F" Then
				'Bei Nachbestellungen können alte Schliessungsnummern verwendet werden, dies sollte aber nicht heissen, dass die Kundengruppe besteht.
				If row.IsSchliessungenIDNull OrElse
						row.SchliessungenRow.IsSchliessungsNrNull OrElse
						Not row.SchliessungenRow.SchliessungsNr.IsObjektSchlNr Then

					retval.Add(Properties.Resources.SchlNrSuche_NotASchlNr, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
				End If

			End If

			' For order type value 2, outside MSBasic and MSBlind orders, any filled closure
			' number must be an object key number.
			If curAuftragsArt = 2 AndAlso Not {AnlagenTyp.MSBasic, AnlagenTyp.MSBlind}.Contains(order.AnlagenTyp) AndAlso Not row.IsSchliessungenIDNull AndAlso Not row.SchliessungenRow.IsSchliessungsNrNull AndAlso Not String.IsNullOrEmpty(row.SchliessungenRow.SchliessungsNr) AndAlso Not row.SchliessungenRow.SchliessungsNr.IsObjektSchlNr Then
				'Bei Ersatzteilrequest oder Offener Auftrag geht wieder alles
				'MSB Dachpositionen muss geprüft werden, deshalb Cylinder nun weglassen
				retval.Add(Properties.Resources.SchlNrSuche_NotASchlNr, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
			End If

			' Compares the mechanical coding with the catalog item's default key count.
			CheckForCylinderLocking(retval, row)

			'Sprühdosen_8511
			If row.ArtikelNr = "8511" Then
				' The spray-can article 8511 must be ordered alone. Each 8511 position gets a
				' warning when any other valid position has a different article.
				If order.Positionen.Any(Function(p) p.IsValid AndAlso p.ArtikelNr <> "8511") Then
					retval.Add(Properties.Resources.CheckOrder_SprayCansOnlySeparate, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
				End If
			End If

			If row.AnzahlZ > 0 Then
				' Thirty or more keys per cylinder is suspicious. VB rounds the ratio half to
				' even, so 59 keys for 2 cylinders gives CInt(29.5) = 30 and a warning, while 57
				' for 2 gives 28 and none.
				If CInt(row.AnzahlS / row.AnzahlZ) >= 30 Then
					retval.Add(Properties.Resources.CheckOrder_SuspiciousKeyCount, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
				End If
			End If

			' Calculation-only orders note any position with quantities, unless the order is
			' documentation-only.
			If order.Kopf.CalculationOnly Then
				If row.AnzahlZ > 0 OrElse row.AnzahlS > 0 Then
					If Not order.AuftragsKopf(0).DocumentationOnlyBool Then
						retval.Add(Properties.Resources.CheckOrder_CalculationOnlyItemCount, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.LieferPositionen)
					End If
				End If
			End If

			' BEGIN Prüfung des Zylindertyps
			CheckElectronicVariant(retval, row)
			' ENDE Prüfung des Zylindertyps

			If Not row.CheckIndividualMarkingExists(curAnlagenTyp) Then
				' The installation type decides which individual and mechanical markings the
				' position must have; a missing or overlong marking is an error.
				retval.Add(Properties.Resources.CheckOrder_eMarkingNotSet_Cyl, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
			End If

			If Not row.CheckMechanicMarkingExists(curAnlagenTyp) Then
				retval.Add(Properties.Resources.CheckOrder_mMarkingNotSet_Schl, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
			End If

			If Not row.CheckIndividualMarkingLengthOkay(curAnlagenTyp) Then
				retval.Add(Properties.Resources.CheckOrder_MarkingToLong_Cyl, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
			End If

			' A needed alternative marking that is empty is only a note.
			If row.IsAltMarkingIsNeeded(curAnlagenTyp) AndAlso row.AltMarking(curAnlagenTyp) = String.Empty Then
				retval.Add(Properties.Resources.CheckOrder_MarkingNotSet_mCyleCliq, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.LieferPositionen)
			End If

			If row.AltMarking(curAnlagenTyp) <> String.Empty Then
				' A non-empty alternative marking found among the order's duplicate alternative
				' markings is an error on every position carrying it.
				If altMarkingList?.Contains(row.AltMarking(curAnlagenTyp)) Then
					retval.Add(Properties.Resources.CheckOrder_AltMarkingNotDistinct_Cyl, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
				End If
			End If

			If row.IndividualMarking(curAnlagenTyp) <> String.Empty Then
				' Likewise, an individual marking found among the duplicate markings of
				' Einzelschlüssel electronic closures is an error.
				If schlDoubleMarkings?.Contains(row.IndividualMarking(curAnlagenTyp)) Then
					retval.Add(Properties.Resources.CheckOrder_MarkingNotDistinct_Cyl, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
				End If
			End If

			' When the order uses cylinder groups, every electronic position other than a
			' programming key must belong to one.
			If order.HasCylinderGroups AndAlso row.IsElectronic AndAlso Not row.IsProgrammierSchluessel AndAlso Not row.CylinderIsInCylinderGroup Then
				retval.Add(Properties.Resources.CylinderGroup_Errors_NotInCylinderGroup, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
			End If

			If Not row.CheckElectronicCylinderHasNoOwnKeys Then
				retval.Add(Properties.Resources.CheckOrder_ePosQuantityKey, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
			End If

			If Not row.CheckElectronicArticleCountIsOk() Then
				retval.Add(Properties.Resources.CheckOrder_ePosQuantityCylinder.ToString, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
			End If

			' Programming devices and keys whose electronic closure has functions on the X or Y
			' side get a warning. Einzelteil rows already left the loop above, so they do not
			' reach this test here.
			If (row.IsProgrammierGeraet Or row.IsProgrammierSchluessel Or row.IsEinzelteil) AndAlso Not row.IsESchliessungenIDNull AndAlso row.ESchliessungenRow.GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID.Count + row.ESchliessungenRow.GetEFunktionenRowsByFK_ESchliessungen_YESchliessungenID.Count > 0 Then
				retval.Add(Properties.Resources.CheckOrder_ProgrammingDeviceWithEFunctions.ToString, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.SchliessFunktionen)
			End If

			If row.IsMasterCKey Then

				' Only one master C-key per order is allowed; with two or more, each of them gets
				' the error.
				If order.Positionen.Where(Function(p) p.IsValid AndAlso p.IsMasterCKey).Count > 1 Then
					retval.Add(Properties.Resources.CheckOrder_MultipleMasterCKeys.ToString, row.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
				End If

			End If
		Next

	End Sub

	<Obsolete("ersetzt durch CheckForCylinderLocking")>
	Private Shared Sub CheckForBlindsWithLocking(ByRef retval As CheckResult.ResultCollection, pos As dsAuftrag.PositionenRow)
		If pos.AnlagenKopfRow Is Nothing Then Return
		If pos.MyDataSet.Kopf.Hersteller(False) <> Hersteller.CES Then
			Return
		End If

		Dim pa = pos.AnlagenKopfRow.ProfilAusfuehrung
		If pa = "40" OrElse pa = "41" Then Return

		Dim sys = pos.AnlagenKopfRow.AnlagenSystem
		Dim am = pos.AnlagenKopfRow.AnlagenArt

		Dim p As Platform = ItemCatalog.GetPlatform(CType(pos.ArtikelBU, ArtikelBu), sys, pa, am, False)
		If p.IsDummyOrFallback Then Return

		Dim item = p.GetItem(Taldetra.Catalog.ItemTypeFunctions.GetItemType(pos), pos.ArtikelNr)
		If item Is Nothing Then Return

		If pos.IsElectronic Then Return

		If item.Type = ItemType.Key Then Return

		If item.DefKeys IsNot Nothing Then
			If CInt(item.DefKeys) <> 0 Then Return
		End If

		'Blindzylinder ?
		If IsNothing(pos.SchliessungenRow) Then Return

		retval.Add(Properties.Resources.CheckOrder_Article_NonLockingWithCoding, pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.ArtikelKonfiguration)
	End Sub

	''' <summary>
	''' Checks non-electronic, non-key positions for the manufacturer compared here against the
	''' catalog item. Coding where the item takes no keys, or no coding where it does, gives a
	''' warning. Any lookup without a real platform or item ends the check silently.
	''' </summary>
	Private Shared Sub CheckForCylinderLocking(ByRef retval As CheckResult.ResultCollection, pos As dsAuftrag.PositionenRow)
		If pos.AnlagenKopfRow Is Nothing Then Return
		If pos.MyDataSet.Kopf.Hersteller(False) <> Hersteller.CES Then
			Return
		End If

		Dim pa = pos.AnlagenKopfRow.ProfilAusfuehrung
		' Heads with pa 40 or 41 are exempt.
		If pa = "40" OrElse pa = "41" Then Return

		Dim sys = pos.AnlagenKopfRow.AnlagenSystem
		Dim am = pos.AnlagenKopfRow.AnlagenArt

		Dim p As Platform = ItemCatalog.GetPlatform(CType(pos.ArtikelBU, ArtikelBu), sys, pa, am, False)
		If p.IsDummyOrFallback Then Return

		Dim item = p.GetItem(Taldetra.Catalog.ItemTypeFunctions.GetItemType(pos), pos.ArtikelNr)
		If item Is Nothing Then Return

		If pos.IsElectronic Then Return

		If item.Type = ItemType.Key Then Return

		' Systems E and R12 are exempt.
		If {"E", "R12"}.Contains(item.Platform.AnlagenSystem) Then Return

		' For D11 the position's blind-cylinder flag decides: blind cylinders must have no
		' closure, and other cylinders must have one.
		If {"D11"}.Contains(item.Platform.AnlagenSystem) Then
			'Bei diesen sind die Blindzylinder mit Schliessnummern versehen, die man mitliefern muss
			If pos.IsBlindCylinder AndAlso Not pos.IsSchliessungenIDNull Then
				retval.Add(Properties.Resources.CheckOrder_Article_NonLockingWithCoding, pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
				Exit Sub
			End If

			If Not pos.IsBlindCylinder AndAlso pos.IsSchliessungenIDNull Then
				retval.Add(Properties.Resources.CheckOrder_NoMechanicalCoding, pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
				Exit Sub
			End If

		Else
			' Elsewhere the item's DefKeys decides: no value or zero means the item takes no keys,
			' so a closure gives a warning, and a positive count without a closure gives one too.
			' Each path adds at most one finding.
			If (IsNothing(item.DefKeys) OrElse item.DefKeys = 0) AndAlso Not pos.IsSchliessungenIDNull Then
				retval.Add(Properties.Resources.CheckOrder_Article_NonLockingWithCoding, pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
				Exit Sub
			End If

			If item.DefKeys > 0 AndAlso pos.IsSchliessungenIDNull Then
				retval.Add(Properties.Resources.CheckOrder_NoMechanicalCoding, pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.LieferPositionen)
				Exit Sub
			End If
		End If
	End Sub

	''' <summary>
	''' Führt die Prüfung in Bezug auf elektronische Zylinder durch
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub CheckElectronicVariant(ByRef retval As CheckResult.ResultCollection, pos As dsAuftrag.PositionenRow)
		' BEGIN Prüfung des Zylindertyps
		If pos.PositionenArt = PositionenArt.Schliessmittel AndAlso
						Not (pos.IsProgrammierGeraet Or pos.IsProgrammierSchluessel) Then

			' The ordered variant comes from the characteristic V of the position.
			Dim eCamOrderValue = pos.GetMerkmalsWertByMerkmal("V")

			Dim desOrderVariant = ECylinderTypeConverter.ConvertFrom(eCamOrderValue)
			' The raw value is rewritten as V=value only for the message text, after it has been
			' converted.
			eCamOrderValue = String.Format("{0}={1}", "V", eCamOrderValue)

			Dim curPosCyltype = pos.ECylinderType
			' HhsGKD and Einder are treated as Undefined on both sides, so they never cause a
			' mismatch with each other or with an undefined type.
			If curPosCyltype = ECylinderType.HhsGKD Or curPosCyltype = ECylinderType.Einder Then curPosCyltype = ECylinderType.Undefined

			If desOrderVariant = ECylinderType.HhsGKD Or desOrderVariant = ECylinderType.Einder Then desOrderVariant = ECylinderType.Undefined

			' There is nothing to compare when both sides are undefined. If only one side is, the
			' difference is reported as a mismatch.
			If desOrderVariant = ECylinderType.Undefined And curPosCyltype = ECylinderType.Undefined Then Return

			'Sperrfunktion an Dienstleistugnen dürfen nicht geprüft werden
			If Not pos.IsCylinderGroupPseudoposition Then
				' Cylinder-group pseudo positions are never compared.
				If Not desOrderVariant = curPosCyltype Then

					Dim actOrderVr = curPosCyltype.ToString
					' An undefined actual type is shown as empty text rather than as the enum
					' name.
					If curPosCyltype = ECylinderType.Undefined Then
						actOrderVr = String.Empty
					End If

					retval.Add(String.Format(Properties.Resources.CheckOrder_eTypeNotMatching, actOrderVr, eCamOrderValue), pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.LieferPositionen)
				End If
			End If
		End If
		' ENDE Prüfung des Zylindertyps
	End Sub

	''' <summary>
	''' Checks the order head: the processor's address (errors) and the delivery address (warnings).
	''' </summary>
	Private Sub CheckAuftragsKopf(order As dsAuftrag, callback As EventHandler(Of NotificationEventArgs), ByRef retval As CheckResult.ResultCollection)
		' The head check always reports 0 percent, which starts the progress run.
		If callback IsNot Nothing Then
			callback.Invoke(Me, New NotificationEventArgs(Properties.Resources.CheckOrder_StartCheckOrder, 0))
		End If

		' Problems with the processor address are errors; problems with the alternative address
		' are only warnings.
		CheckAbsenderAdresse(order, retval)
		CheckAlaAdresse(order, retval)
	End Sub

	''' <summary>
	''' Checks the key positions (electronic and mechanical keys), which CheckLieferpositionen leaves
	''' to this check.
	''' </summary>
	Private Sub CheckESchlLieferpositionen(order As dsAuftrag, callback As EventHandler(Of NotificationEventArgs), ByRef retval As CheckResult.ResultCollection, fromPercent As Integer, toPercent As Integer)
		' Only valid Einzelteil and Schluessel positions are checked here, in dataset order and
		' not through the view that CheckOrder receives.
		Dim keyPositions = order.Positionen.Where(Function(p) p.IsValid AndAlso (p.PositionenArt = PositionenArt.Einzelteil OrElse p.PositionenArt = PositionenArt.Schluessel)).ToList()
		If keyPositions.Count = 0 Then Return

		Dim increment As Double = CDbl(toPercent - fromPercent) / CDbl(keyPositions.Count)
		For i = 0 To keyPositions.Count - 1
			If callback IsNot Nothing Then
				' Math.Min keeps rounding from going past toPercent, like the explicit clamps in
				' the other loops.
				callback.Invoke(Me, New NotificationEventArgs(Properties.Resources.CheckOrder_CheckPositions, Math.Min(toPercent, CInt(fromPercent + increment * (i + 1)))))
			End If
			CheckKeyArticle(keyPositions(i), retval)
		Next
	End Sub

	Private Shared Sub CheckKeyArticle(pos As dsAuftrag.PositionenRow, ByRef retval As CheckResult.ResultCollection)
		' The order's installation type decides which prefix an electronic key article must have.
		Dim orderType = pos.MyDataSet.AnlagenTyp

		' A missing article is an error only for non-Schluessel positions with keys, and it then
		' ends the check. Mechanical key positions without an article carry on to the kind check.
		If pos.IsArtikelNrNull OrElse String.IsNullOrWhiteSpace(pos.ArtikelNr) Then
			If pos.PositionenArt <> PositionenArt.Schluessel AndAlso pos.AnzahlS > 0 Then
				Dim eh = CheckResult.ErrorType.Fehler
				retval.Add(Properties.Resources.CheckOrder_ArticleNotSet_Key, pos.AuftragsPositionNr.ToString, eh, CheckResult.ErrorLocation.EschluesselPositionen)
				Return
			End If
		End If

		' A number that does not match RegEx4StelligeArtikelNummer gives a warning only when
		' ArtikelBU is Kunde or lower. A matching number must start with V for MSBlind, N for
		' MSBasic or S for Cliq, compared without regard to case; otherwise a note is added.
		If Not String.IsNullOrEmpty(pos.ArtikelNr) AndAlso Not BasicHelper.RegEx4StelligeArtikelNummer.IsMatch(pos.ArtikelNr) Then
			'Wenn Kundenartkel an verkürztter Artikelnummer erkennen
			If pos.ArtikelBU <= ArtikelBu.Kunde Then
				retval.Add(String.Format(Properties.Resources.CheckOrder_ArticleSyntax, pos.ArtikelNr), pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.EschluesselPositionen)
			End If
		ElseIf Not String.IsNullOrEmpty(pos.ArtikelNr) Then
			If (orderType = AnlagenTyp.MSBlind AndAlso (Not pos.ArtikelNr.ToUpper.StartsWith("V"))) OrElse (orderType = AnlagenTyp.MSBasic AndAlso (Not pos.ArtikelNr.ToUpper.StartsWith("N"))) OrElse (orderType = AnlagenTyp.Cliq AndAlso (Not pos.ArtikelNr.ToUpper.StartsWith("S"))) Then
				retval.Add(String.Format(Properties.Resources.CheckOrder_WrongElectronicKeyArticle, pos.ArtikelNr), pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.EschluesselPositionen)
			End If
		End If

		' The position kind must agree with IsElectronic: Einzelteil positions must be electronic
		' and Schluessel positions must not.
		If pos.PositionenArt = PositionenArt.Einzelteil AndAlso Not pos.IsElectronic Then
			retval.Add(Properties.Resources.CheckOrder_ArticleWrong_eSchl, pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.EschluesselPositionen)
		End If
		If pos.PositionenArt = PositionenArt.Schluessel AndAlso pos.IsElectronic Then
			retval.Add(Properties.Resources.CheckOrder_ArticleWrong_mSchl, pos.AuftragsPositionNr.ToString, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.EschluesselPositionen)
		End If
	End Sub

	''' <summary>
	''' Überprüft die Schliessfunktionen SPos
	''' </summary>
	Private Sub CheckSchliessfunkionen(order As dsAuftrag, callback As EventHandler(Of NotificationEventArgs), ByRef retval As CheckResult.ResultCollection, fromPercent As Integer, toPercent As Integer)
		Dim anlTyp = order.AnlagenTyp

		If anlTyp = AnlagenTyp.ILS Then Return

		If callback IsNot Nothing Then
			callback.Invoke(Me, New NotificationEventArgs(Properties.Resources.CheckOrder_CheckFunctions, fromPercent))
		End If

		If IsDebugEnabled Then
			Log.Debug(Properties.Resources.CheckOrder_CheckFunctions)
		End If

		' Master-key closures and key-data closures are checked in two passes that share the band,
		' each closure getting an equal share. For example, 80-100 with 3 master and 7 key-data
		' closures gives 2 per closure, so the first pass reports 82-86 and the second 88-100.
		Dim nrOfSchloesser = order.Schliessungen.GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.LokalApp_Schlüsseldaten, Nothing, False)
		Dim nrOfGs = order.Schliessungen.GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.Masterschlüssel, Nothing, False)

		Dim percentIncrement As Decimal = nrOfSchloesser.Count + nrOfGs.Count
		' With no closures the divisor is forced to 1, so the division below never divides by
		' zero.
		If percentIncrement < 1 Then
			percentIncrement = 1
		End If
		Dim prozWert = CDbl((toPercent - fromPercent) / percentIncrement)

		For loopPos = 0 To nrOfGs.Count - 1
			Dim percentValue As Integer = CInt(fromPercent + prozWert * (loopPos + 1))
			If percentValue > toPercent Then
				percentValue = toPercent
			End If

			If callback IsNot Nothing Then
				callback.Invoke(Me, New NotificationEventArgs(Properties.Resources.CheckOrder_CheckFunctions, percentValue))
			End If

			Dim s = CType(nrOfGs(loopPos).Row, dsAuftrag.SchliessungenRow)
			' FullSPos becomes the details of every finding for this closure.
			Dim sPos = s.FullSPos
			' The closure's own installation head supplies the installation type compared below.
			Dim anlArt = s.AnlagenKopfRow.AnlagenArt
			Dim schArt = String.Empty
			If Not s.IsSchliessungsArtIDNull Then
				schArt = s.SchliessungsArtID
			End If
			Dim auftrKzI = String.Empty
			If Not s.IsAuftragskennzeichenIDNull Then
				auftrKzI = s.AuftragskennzeichenID
			End If

			' A GHS closure outside a GH installation is a note. It must also close every key-data
			' closure that has positions; the first one it does not close gives one warning and
			' stops the inner loop.
			If schArt = "GHS" Then
				If anlArt <> "GH" Then
					retval.Add(Properties.Resources.CheckOrder_GHSNotAllowed, sPos, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.SchliessFunktionen)
				End If

				Dim masterSchls = order.Schliessungen.GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.LokalApp_Schlüsseldaten, Nothing, True)
				For j = 0 To masterSchls.Count - 1
					Dim m = CType(masterSchls(j).Row, dsAuftrag.SchliessungenRow)
					If Not s.SchliesstYschl(m) Then
						'Argh, SObestimmung bei einem GHS passt nicht, darf es sowas geben?
						If m.GetPositionenRows.Count > 0 Then
							retval.Add(String.Format(Properties.Resources.CheckOrder_GHSClosesNotAllClosures, sPos), sPos, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.SchliessFunktionen)
							Exit For
						End If
					End If
				Next
			End If

			' Z installations take no master closures at all, and KHZ installations take only HS
			' or GFS ones.
			If anlArt = "Z" Then retval.Add(Properties.Resources.CheckOrder_NoGSAllowed, sPos, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.SchliessFunktionen)
			If anlArt = "KHZ" Then
				If Not ({"HS", "GFS"}.Contains(schArt)) Then
					retval.Add(Properties.Resources.CheckOrder_NoGSAllowed, sPos, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.SchliessFunktionen)
				End If
			End If

			'Bei offenen Aufträgen darf keine LAPP-Funktion fehlen

			If auftrKzI = "N" AndAlso s.SLA > 0 AndAlso s.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId.Length = 0 Then
				' A master closure with order flag N and an SLA above zero needs at least one
				' function in which it is the X side.
				retval.Add(Properties.Resources.CheckOrder_GSWithoutFunctions, sPos, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.SchliessFunktionen)
			End If
		Next

		' The second pass starts where the first one ended; for example, 80 + CInt(2 * 3) = 86.
		fromPercent += CInt(prozWert * nrOfGs.Count)
		Dim maxusedspos = 0

		' Scanning from the end, the first key-data closure with positions and an SPos above zero
		' sets maxusedspos. It therefore holds the SPos of the last such closure in list order, or
		' 0 if there is none.
		For i = nrOfSchloesser.Count - 1 To 0 Step -1
			Dim s = CType(nrOfSchloesser(i).Row, dsAuftrag.SchliessungenRow)
			If s.GetPositionenRows.Count > 0 AndAlso Not s.IsSPosNull AndAlso s.SPos > maxusedspos Then
				maxusedspos = s.SPos
				Exit For
			End If
		Next
		' For Cliq orders of type Bestellung, the PlusCliq closure should have at least as many
		' valid Y-side functions as there are valid closures with positions; fewer gives a note.
		If (anlTyp = AnlagenTyp.Cliq AndAlso order.Kopf.AuftragsArt = AuftragsArt.Bestellung) Then
			Dim funcCount = order.Schliessungen.GetPlusCliqSchliessung.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId.Where(Function(mf) mf.IsValid).Count
			Dim closureWithPositionsCount = order.Schliessungen.Where(Function(s) s.IsValid AndAlso s.GetPositionenRows.Count > 0).Count
			If funcCount < closureWithPositionsCount Then retval.Add(Properties.Resources.CheckOrder_PlusCliqPosition_FunctionsMissing, CStr(order.Schliessungen.GetPlusCliqSchliessung.SPos), CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.SchliessFunktionen)
		End If

		For i = 0 To nrOfSchloesser.Count - 1
			Dim percentValue As Integer = CInt(fromPercent + prozWert * (i + 1))
			If percentValue > toPercent Then
				percentValue = toPercent
			End If

			If callback IsNot Nothing Then
				callback.Invoke(Me, New NotificationEventArgs(Properties.Resources.CheckOrder_CheckFunctions, percentValue))
			End If

			Dim s = CType(nrOfSchloesser(i).Row, dsAuftrag.SchliessungenRow)
			' Each key-data closure goes through three independent checks, all of which append to
			' retval.
			CheckLockingFunctions(s, retval)

			CheckSposWithoutFunction(order, s, retval, anlTyp)
			CheckSposAllOver(order, maxusedspos, i, s, retval)
		Next
	End Sub

	''' <summary>
	''' Applies to Bestellung orders whose installation type has the HatEinzelAnlagenStruktur flag.
	''' Closures below the highest used SPos must sit at list index SPos - 1, for example SPos 5 at
	''' index 4, and must have positions. Each failed condition adds its own note, so one closure
	''' can get two.
	''' </summary>
	Private Shared Sub CheckSposAllOver(order As dsAuftrag, maxusedspos As Integer, i As Integer, s As dsAuftrag.SchliessungenRow, ByRef retval As CheckResult.ResultCollection)
		If (order.AnlagenTyp And AnlagenTyp.HatEinzelAnlagenStruktur) = AnlagenTyp.HatEinzelAnlagenStruktur AndAlso order.Kopf.AuftragsArt = AuftragsArt.Bestellung Then
			If Not s.IsSPosNull AndAlso s.SPos < maxusedspos Then
				'auf den letzten Spos
				Dim shouldSpos = s.SPos - 1

				If i <> shouldSpos Then
					retval.Add(Properties.Resources.CheckOrder_SPosNotConstant, s.FullSPos, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.SchliessFunktionen)
				End If

				If s.GetPositionenRows.Length = 0 Then retval.Add(Properties.Resources.CheckOrder_SPosNotConstant, s.FullSPos, CheckResult.ErrorType.Hinweis, CheckResult.ErrorLocation.SchliessFunktionen)
			End If
		End If
	End Sub

	Private Shared Sub CheckLockingFunctions(s As dsAuftrag.SchliessungenRow, ByRef retval As CheckResult.ResultCollection)
		If Not s.IsAuftragskennzeichenIDNull Then
			If s.AuftragskennzeichenID = "N" OrElse s.AuftragskennzeichenID = "U" Then
				If Not s.IsSchliessungsArtIDNull Then
					If s.SchliessungsArtID = "Z" OrElse (s.SchliessungsArtID = "M") Then
						If (s.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId.Length < 2) Then
							retval.Add(Properties.Resources.CheckOrder_ZMWithoutFunctions, s.FullSPos, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.SchliessFunktionen)
							Return
						End If
						Dim z = s.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId
						If Not z.Any(Function(dr) dr.SchliessungsArtID = "I") Then
							retval.Add(Properties.Resources.CheckOrder_ZMWithoutFunctions, s.FullSPos, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.SchliessFunktionen)
						End If
					End If
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Funktionen ohne Funktion
	''' Auftragskennzeichen N,U
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub CheckSposWithoutFunction(order As dsAuftrag, s As dsAuftrag.SchliessungenRow, ByRef retval As CheckResult.ResultCollection, anlTyp As AnlagenTyp)
		' A Nothing order or closure ends the check silently, as do AuftragsSchreiben orders and
		' closures without order flag N or U.
		If IsNothing(order) Then Exit Sub
		If IsNothing(s) Then Exit Sub

		If order.Kopf.AuftragsArt = AuftragsArt.AuftragsSchreiben Then Exit Sub
		If s.IsAuftragskennzeichenIDNull Then Exit Sub
		If Not (s.AuftragskennzeichenID = "N" OrElse s.AuftragskennzeichenID = "U") Then Exit Sub
		' An unset installation type falls back to the order's own type.
		If IsNothing(anlTyp) OrElse anlTyp = AnlagenTyp.Nichts Then
			anlTyp = order.AnlagenTyp
		End If

		' Only installation types with a single installation structure, and MSBlind, are checked.
		If Not ((anlTyp And AnlagenTyp.HatEinzelAnlagenStruktur) = AnlagenTyp.HatEinzelAnlagenStruktur OrElse (anlTyp = AnlagenTyp.MSBlind)) Then Exit Sub

		' A closure with any function, on either side, passes.
		If s.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId.Length <> 0 Or s.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId.Length <> 0 Then Exit Sub

		' For single-structure types, a function-less closure with any valid position gives a
		' warning, and the check ends there.
		If (anlTyp And AnlagenTyp.HatEinzelAnlagenStruktur) = AnlagenTyp.HatEinzelAnlagenStruktur Then
			If s.GetPositionenRows.Where(Function(p) p.IsValid).Count > 0 Then
				retval.Add(String.Format(Properties.Resources.CheckOrder_SPosWithoutFunction, s.FullSPos), s.FullSPos, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.SchliessFunktionen)
			End If
			Return
		End If

		'Markieren ? man muss auf die Zylinder schauen
		If s.GetPositionenRows.Where(Function(p) p.IsValid AndAlso Not p.IsSchluessel AndAlso Not p.IsProgrammierSchluessel).Count > 0 Then
			'Schauen ob Zylindernummer vorhanden ist
			Dim m = If(s.IsSchliessungsNrNull, String.Empty, s.SchliessungsNr)
			' For MSBlind, a closure with valid cylinder positions and a number gets a warning
			' keyed by that number, unless one of its positions is a programming device or key; a
			' closure without a number gives no finding.
			If String.IsNullOrEmpty(m) Then Return
			If Not s.GetPositionenRows.Any(Function(p) p.IsValid AndAlso (p.IsProgrammierGeraet OrElse p.IsProgrammierSchluessel)) Then
				retval.Add(String.Format(Properties.Resources.CheckOrder_MarkingWithoutFunction, m), m, CheckResult.ErrorType.Warnung, CheckResult.ErrorLocation.SchliessFunktionen)
			End If
		End If
	End Sub

	''' <summary>
	''' Überprüft die E-Gruppen
	''' </summary>
	Private Sub CheckEGroups(order As dsAuftrag, callback As EventHandler(Of NotificationEventArgs), ByRef retval As CheckResult.ResultCollection, fromPercent As Integer, toPercent As Integer)
		If order.AnlagenTyp = AnlagenTyp.ILS Then Return

		' The divisor counts all e-group rows, valid or not, with a minimum of 1, while the loop
		' visits only valid groups.
		Dim increment As Double = CDbl(toPercent - fromPercent) / CDbl(Math.Max(order.EGruppen.Rows.Count, 1))
		Dim reportedSpecialKeyProblem = False

		Dim currentPos = 0
		For Each eGroup In order.EGruppen.Where(Function(eg) eg.IsValid())
			currentPos += 1
			Dim percentValue As Integer = CInt(fromPercent + increment * currentPos)

			If callback IsNot Nothing Then callback.Invoke(Me, New NotificationEventArgs(Properties.Resources.CheckOrder_CheckingEGroups, Math.Min(percentValue, toPercent)))
			' A group that mixes special and ordinary e-keys is an error. Named groups are
			' reported one by one under their names; unnamed ones add a single error for the whole
			' order, however many there are.
			If eGroup.HasSpecialEKeys AndAlso Not eGroup.HasOnlyOrNoSpecialEKeys Then
				Dim name = String.Empty
				If Not eGroup.IsBezeichnungNull Then
					name = eGroup.Bezeichnung
				End If
				If String.IsNullOrEmpty(name) Then
					If reportedSpecialKeyProblem = False Then
						retval.Add(Properties.Resources.CheckOrder_EGroupSpecialKeyWithoutIdentifyer, String.Empty, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.EGruppen)
					End If
					reportedSpecialKeyProblem = True
				Else
					retval.Add(String.Format(Properties.Resources.CheckOrder_EGroupSpecialKey, name), name, CheckResult.ErrorType.Fehler, CheckResult.ErrorLocation.EGruppen)
				End If
			End If
		Next
	End Sub
End Class
