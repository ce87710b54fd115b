' Maps a table name to the stored procedure names used to select rows by AuftragsKopfId and to
' update, insert and delete them, returned as one TableMapperResult. The name is upper-cased and
' matched against a fixed list of Case labels. Listed tables without procedures give
' TableMapperResult.Empty, while unlisted names throw, so callers can tell "no procedures" apart
' from "unknown table". The class cannot be instantiated, and its only state is the shared logger.
Imports PRIDARIX.CyriVik.Common
Imports log4net

Public Class TableMapperByAuftragsKopfId

#Region "Instance Variables"
	''' <summary>
	''' One logger is shared by all calls and is created when the class is first used. It serves
	''' only the debug trace of each lookup.
	''' </summary>
	Private Shared _log As ILog = LoggingManager.GetLogger(GetType(TableMapperByAuftragsKopfId))
#End Region

#Region "Private Constructor"
	''' <summary>
	''' The constructor is private because every member is Shared, so no instance is ever needed.
	''' </summary>
	Private Sub New()
	End Sub
#End Region

#Region "Static Methods"
	''' <summary>
	''' Gibt die möglichen Bezeichnungen für die Stored Procedures zurück.
	''' Wenn die Stored Procedure nicht per Naming Convention gefunden wird,
	''' gibt der zurückgegebene TableMapperResult-Status Empty zurück.
	''' </summary>
	''' <remarks>Muss nur gepflegt werden, wenn die z.B. eine neue Tabelle erzeugt wurde und 
	''' dann die Naming Convention für die Stored Procedures nicht eingehalten wurde.</remarks>
	Public Shared Function GetStoredProcNames(ByVal tableName As String) As TableMapperResult
		' A null or empty name returns Empty before any logging or matching. Missing input
		' therefore never reaches the exception in Case Else.
		If String.IsNullOrEmpty(tableName) Then
			Return TableMapperResult.Empty
		Else
			' Upper-casing lets "Adressen" and "adressen" both match "ADRESSEN". Every Case label
			' must be written in upper case, or it can never match.
			tableName = tableName.ToUpper()
		End If

		' The IsDebugEnabled check skips building the formatted message when debug output is off.
		If _log.IsDebugEnabled Then
			_log.DebugFormat("Resolving stored procedure names by AuftragsKopfId for the table '{0}'...", tableName)
		End If

		' Matching is exact after upper-casing, and nothing is trimmed. A name such as " ADRESSEN"
		' with a leading space falls through to Case Else and throws.
		Select Case tableName
			Case "ADRESSEN"
				' The first argument is Nothing here and in the other Benutzer_ mappings. These
				' tables have update, insert and delete procedures but no select by
				' AuftragsKopfId.
				Return New TableMapperResult(Nothing, "dbo.Benutzer_Adressen_Update", "dbo.Benutzer_Adressen_Insert", "dbo.Benutzer_Adressen_Delete")

			Case "ALTERNATIVEARTIKELGRUPPEN"
				' This table is known but has no procedures, so Empty is returned on purpose
				' instead of the exception for unknown tables.
				Return TableMapperResult.Empty

			Case "ANLAGENART"
				Return TableMapperResult.Empty

			Case "ANLAGENKOPF"
				' Auftrag_ tables like this one get all four names, each following the pattern
				' dbo.Auftrag_<Table>_<Action>, with SelectByAuftragsKopfId as the select action.
				Return New TableMapperResult("dbo.Auftrag_AnlagenKopf_SelectByAuftragsKopfId", "dbo.Auftrag_AnlagenKopf_Update", "dbo.Auftrag_AnlagenKopf_Insert", "dbo.Auftrag_AnlagenKopf_Delete")

			Case "ANLAGENMERKMALE"
				Return TableMapperResult.Empty

			Case "ANLAGENSYSTEM"
				Return TableMapperResult.Empty

			Case "ARTIKEL"
				Return TableMapperResult.Empty

			Case "ARTIKELGRUPPEN"
				Return TableMapperResult.Empty

			Case "ARTIKELGRUPPEN_ARTIKEL"
				Return TableMapperResult.Empty

			Case "ARTIKELMERKMALE"
				Return TableMapperResult.Empty

			Case "ARTIKELMERKMALSBEZEICHNUNGEN"
				Return TableMapperResult.Empty

			Case "AUFTRAGSADRESSEN"
				Return New TableMapperResult("dbo.Auftrag_AuftragsAdressen_SelectByAuftragsKopfId", "dbo.Auftrag_AuftragsAdressen_Update", "dbo.Auftrag_AuftragsAdressen_Insert", "dbo.Auftrag_AuftragsAdressen_Delete")

			Case "AUFTRAGSART"
				Return TableMapperResult.Empty

			Case "AUFTRAGSDATEN"
				Return New TableMapperResult("dbo.Auftrag_AuftragsDaten_SelectByAuftragsKopfId", "dbo.Auftrag_AuftragsDaten_Update", "dbo.Auftrag_AuftragsDaten_Insert", "dbo.Auftrag_AuftragsDaten_Delete")

			Case "AUFTRAGSKENNZEICHEN"
				Return TableMapperResult.Empty

			Case "AUFTRAGSKOPF"
				Return New TableMapperResult("dbo.Auftrag_AuftragsKopf_SelectByAuftragsKopfId", "dbo.Auftrag_AuftragsKopf_Update", "dbo.Auftrag_AuftragsKopf_Insert", "dbo.Auftrag_AuftragsKopf_Delete")

			Case "AUFTRAGSKOPF_ANLAGENKOPF"
				Return New TableMapperResult("dbo.Auftrag_AuftragsKopf_AnlagenKopf_SelectByAuftragsKopfId", "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Update", "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Insert", "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Delete")

			Case "AUFTRAGSSPERREN"
				Return New TableMapperResult("dbo.Auftrag_AuftragsSperren_SelectByAuftragsKopfId", "dbo.Auftrag_AuftragsSperren_Update", "dbo.Auftrag_AuftragsSperren_Insert", "dbo.Auftrag_AuftragsSperren_Delete")

			Case "AUFTRAGSSTATUS"
				Return TableMapperResult.Empty

			Case "AUTOKORREKTUR"
				Return TableMapperResult.Empty

			Case "BENUTZER"
				Return New TableMapperResult(Nothing, "dbo.Benutzer_Benutzer_Update", "dbo.Benutzer_Benutzer_Insert", "dbo.Benutzer_Benutzer_Delete")

			Case "BENUTZER_BERECHTIGUNG"
				Return New TableMapperResult(Nothing, "dbo.Benutzer_Benutzer_Berechtigung_Update", "dbo.Benutzer_Benutzer_Berechtigung_Insert", "dbo.Benutzer_Benutzer_Berechtigung_Delete")

			Case "BERECHTIGUNGEN"
				Return New TableMapperResult(Nothing, "dbo.Benutzer_Berechtigungen_Update", "dbo.Benutzer_Berechtigungen_Insert", "dbo.Benutzer_Berechtigungen_Delete")

			Case "BEZEICHNUNGEN"
				Return TableMapperResult.Empty

			Case "DATABASEINFO"
				Return TableMapperResult.Empty

			Case "EANALIASSE"
				Return TableMapperResult.Empty

			Case "EFUNKTIONEN"
				Return New TableMapperResult("dbo.Auftrag_EFunktionen_SelectByAuftragsKopfId", "dbo.Auftrag_EFunktionen_Update", "dbo.Auftrag_EFunktionen_Insert", "dbo.Auftrag_EFunktionen_Delete")

			Case "EGRUPPEN"
				Return New TableMapperResult("dbo.Auftrag_EGruppen_SelectByAuftragsKopfId", "dbo.Auftrag_EGruppen_Update", "dbo.Auftrag_EGruppen_Insert", "dbo.Auftrag_EGruppen_Delete")

			Case "ESCHLIESSUNGEN"
				Return New TableMapperResult("dbo.Auftrag_ESchliessungen_SelectByAuftragsKopfId", "dbo.Auftrag_ESchliessungen_Update", "dbo.Auftrag_ESchliessungen_Insert", "dbo.Auftrag_ESchliessungen_Delete")

			Case "FILIALEN"
				Return New TableMapperResult(Nothing, "dbo.Benutzer_Filialen_Update", "dbo.Benutzer_Filialen_Insert", "dbo.Benutzer_Filialen_Delete")

			Case "FIRMIERUNGEN"
				Return New TableMapperResult(Nothing, "dbo.Benutzer_Firmierungen_Update", "dbo.Benutzer_Firmierungen_Insert", "dbo.Benutzer_Firmierungen_Delete")

			Case "FUNKTIONEN"
				Return New TableMapperResult("dbo.Auftrag_Funktionen_SelectByAuftragsKopfId", "dbo.Auftrag_Funktionen_Update", "dbo.Auftrag_Funktionen_Insert", "dbo.Auftrag_Funktionen_Delete")

			Case "IMPORTFEHLER"
				' Not only Benutzer_ tables lack a select. ImportFehler, KundenAuftragsStatus and
				' OrderTracking also pass Nothing as the first argument, even though their
				' procedures carry the Auftrag_ prefix.
				Return New TableMapperResult(Nothing, "dbo.Auftrag_ImportFehler_Update", "dbo.Auftrag_ImportFehler_Insert", "dbo.Auftrag_ImportFehler_Delete")

			Case "KAPITEL"
				Return TableMapperResult.Empty

			Case "KDPLZ"
				Return TableMapperResult.Empty

			Case "KUNDENARTIKEL"
				Return TableMapperResult.Empty

			Case "KUNDENAUFTRAGSSTATUS"
				Return New TableMapperResult(Nothing, "dbo.Auftrag_KundenAuftragsStatus_Update", "dbo.Auftrag_KundenAuftragsStatus_Insert", "dbo.Auftrag_KundenAuftragsStatus_Delete")

			Case "LAENDER"
				Return TableMapperResult.Empty

			Case "LAND"
				Return New TableMapperResult(Nothing, "dbo.Benutzer_Land_Update", "dbo.Benutzer_Land_Insert", "dbo.Benutzer_Land_Delete")

			Case "MERKMALE"
				Return New TableMapperResult("dbo.Auftrag_Merkmale_SelectByAuftragsKopfId", "dbo.Auftrag_Merkmale_Update", "dbo.Auftrag_Merkmale_Insert", "dbo.Auftrag_Merkmale_Delete")

			Case "ORDERTRACKING"
				Return New TableMapperResult(Nothing, "dbo.Auftrag_OrderTracking_Update", "dbo.Auftrag_OrderTracking_Insert", "dbo.Auftrag_OrderTracking_Delete")

			Case "POSITIONEN"
				Return New TableMapperResult("dbo.Auftrag_Positionen_SelectByAuftragsKopfId", "dbo.Auftrag_Positionen_Update", "dbo.Auftrag_Positionen_Insert", "dbo.Auftrag_Positionen_Delete")

			Case "PREISE"
				Return TableMapperResult.Empty

			Case "PROFILAUSFUEHRUNGEN"
				Return TableMapperResult.Empty

			Case "SCHLIESSUNGEN"
				Return New TableMapperResult("dbo.Auftrag_Schliessungen_SelectByAuftragsKopfId", "dbo.Auftrag_Schliessungen_Update", "dbo.Auftrag_Schliessungen_Insert", "dbo.Auftrag_Schliessungen_Delete")

			Case "SCHLIESSUNGSART"
				Return TableMapperResult.Empty

			Case "SIKASTRINGS"
				Return New TableMapperResult("dbo.Auftrag_SikaStrings_SelectByAuftragsKopfId", "dbo.Auftrag_SikaStrings_Update", "dbo.Auftrag_SikaStrings_Insert", "dbo.Auftrag_SikaStrings_Delete")

			Case "SOBEZKENNZAHLENS"
				Return TableMapperResult.Empty

			Case "SOBEZKENNZAHLENZ"
				Return TableMapperResult.Empty

			Case "SPRACHEN"
				Return TableMapperResult.Empty

			Case "SUBKAPITEL"
				Return TableMapperResult.Empty

			Case "TECHNISCHENWERTE"
				' The procedures for TECHNISCHENWERTE sit under the Schliessungen_ prefix. Their
				' names cannot be built from the table name alone, which is why this one is listed
				' explicitly.
				Return New TableMapperResult("dbo.Auftrag_Schliessungen_TechnischenWerte_SelectByAuftragsKopfId", "dbo.Auftrag_Schliessungen_TechnischenWerte_Update", "dbo.Auftrag_Schliessungen_TechnischenWerte_Insert", "dbo.Auftrag_Schliessungen_TechnischenWerte_Delete")

			Case "VERSANDART"
				Return TableMapperResult.Empty

			Case "VERTRETER_HAENDLER"
				Return New TableMapperResult(Nothing, "dbo.Benutzer_Vertreter_Haendler_Update", "dbo.Benutzer_Vertreter_Haendler_Insert", "dbo.Benutzer_Vertreter_Haendler_Delete")

			Case Else
				' Any name not listed above ends here. The message holds the upper-cased name, so
				' an input of "foo" yields "The table 'FOO' is not defined." A new table needs its
				' own Case, with either names or Empty, before it can be looked up without an
				' exception.
				Throw New NotImplementedException("The table '" & tableName & "' is not defined.")
		End Select
	End Function
#End Region

End Class
