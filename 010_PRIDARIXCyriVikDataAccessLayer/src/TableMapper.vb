' Looks up a table name, ignoring case, and returns the names of the stored procedures that
' select, update, insert and delete its rows, packed into a TableMapperResult. The one shared
' function upper-cases the name, logs it at debug level, and picks a fixed result in a single
' Select Case. Nothing is cached between calls; the logger is the only shared state. Each known
' table gets one of three outcomes: all four procedures, only a select procedure with Nothing for
' the other three, or the shared TableMapperResult.Empty. An unknown name does not return Empty
' but throws NotImplementedException, so every table a caller uses must have a Case here.
Imports PRIDARIX.CyriVik.Common
Imports log4net

Public Class TableMapper
    ''' <summary>
    ''' The logger is named after the declaring type and created once, when the class is first used.
    ''' It is read only inside GetStoredProcNames, to guard and write the debug message.
    ''' </summary>
    Private Shared _log As ILog = LoggingManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

    ''' <summary>
    ''' This constructor is private and has no body, so no code outside the class can create an
    ''' instance. The class is used only through the shared GetStoredProcNames.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns the procedure names for tableName. Null or empty input returns the shared Empty
    ''' result without logging or throwing. Any other text is compared after upper-casing, so
    ''' "Positionen", "positionen" and "POSITIONEN" all reach the same branch.
    ''' </summary>
    Public Shared Function GetStoredProcNames(ByVal tableName As String) As TableMapperResult
        ' Declared with no initial value. Every path that reaches the final Return assigns it, and
        ' the Case Else path leaves by throwing instead.
        Dim result As TableMapperResult

        ' String.IsNullOrEmpty covers both Nothing and "", so ToUpper below is never called on
        ' Nothing. Whitespace-only text passes this check, matches no label, and ends in Case
        ' Else.
        If String.IsNullOrEmpty(tableName) Then
            result = TableMapperResult.Empty
        Else
            ' The parameter is passed ByVal, so reassigning it changes only this call's copy and
            ' the caller's string stays the same. Every Case label below is upper-case, so this
            ' step is what makes the lookup ignore case.
            tableName = tableName.ToUpper()
            ' Checking IsDebugEnabled first skips building the formatted message when debug
            ' logging is off. The logged name is the upper-cased form: input "Preise" is logged as
            ' 'PREISE'.
            If _log.IsDebugEnabled Then
                _log.DebugFormat("Resolving stored procedure names for the table '{0}'...", tableName)
            End If

            ' Each Case passes names to the TableMapperResult constructor in the order select,
            ' update, insert, delete, which is not the order the properties are declared on
            ' TableMapperResult. A new entry must keep this order, or its update and insert names
            ' end up in each other's properties. Labels are exact string matches with no trimming,
            ' so "ARTIKEL " with a trailing space matches nothing.
            Select Case tableName
                Case "ADRESSEN"
                    ' This is a full entry: all four procedures exist, so callers can both read
                    ' and write the table. For example, "adressen" becomes "ADRESSEN", and the
                    ' result has SelectName "dbo.Benutzer_Adressen_Select" and DeleteName
                    ' "dbo.Benutzer_Adressen_Delete".
                    result = New TableMapperResult( _
                          "dbo.Benutzer_Adressen_Select", _
                          "dbo.Benutzer_Adressen_Update", _
                          "dbo.Benutzer_Adressen_Insert", _
                          "dbo.Benutzer_Adressen_Delete" _
                         )
                Case "ALTERNATIVEARTIKELGRUPPEN"
                    ' This is a select-only entry: the update, insert and delete names are
                    ' Nothing. The result is still not IsEmpty, because IsEmpty needs all four
                    ' names to be Nothing. A caller that wants to write must check InsertName,
                    ' UpdateName or DeleteName one by one.
                    result = New TableMapperResult( _
                          "dbo.Artikel_AlternativeArtikelGruppen_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "ANLAGENART"
                    result = New TableMapperResult( _
                          "dbo.Artikel_AnlagenArt_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                ' ANLAGENKOPF has all four procedures, while the similar ANLAGENART,
                ' ANLAGENMERKMALE and ANLAGENSYSTEM entries around it are select-only. Shared
                ' leading letters in a label say nothing about which procedures exist.
                Case "ANLAGENKOPF"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_AnlagenKopf_Select", _
                          "dbo.Auftrag_AnlagenKopf_Update", _
                          "dbo.Auftrag_AnlagenKopf_Insert", _
                          "dbo.Auftrag_AnlagenKopf_Delete" _
                         )
                Case "ANLAGENMERKMALE"
                    result = New TableMapperResult( _
                          "dbo.Artikel_AnlagenMerkmale_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "ANLAGENSYSTEM"
                    result = New TableMapperResult( _
                          "dbo.Artikel_AnlagenSystem_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                ' ARTIKEL matches only the exact string. Longer labels that start with ARTIKEL,
                ' such as ARTIKELGRUPPEN or ARTIKELMERKMALE, are separate cases, because Select
                ' Case compares whole strings.
                Case "ARTIKEL"
                    result = New TableMapperResult( _
                          "dbo.Artikel_Artikel_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "ARTIKELGRUPPEN"
                    result = New TableMapperResult( _
                          "dbo.Artikel_ArtikelGruppen_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                ' Labels with an underscore, such as ARTIKELGRUPPEN_ARTIKEL, are matched as whole
                ' strings like any other, so the input must contain the underscore too.
                Case "ARTIKELGRUPPEN_ARTIKEL"
                    result = New TableMapperResult( _
                          "dbo.Artikel_ArtikelGruppen_Artikel_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "ARTIKELMERKMALE"
                    result = New TableMapperResult( _
                          "dbo.Artikel_ArtikelMerkmale_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "ARTIKELMERKMALSBEZEICHNUNGEN"
                    result = New TableMapperResult( _
                          "dbo.Artikel_ArtikelMerkmalsBezeichnungen_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "AUFTRAGSADRESSEN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_AuftragsAdressen_Select", _
                          "dbo.Auftrag_AuftragsAdressen_Update", _
                          "dbo.Auftrag_AuftragsAdressen_Insert", _
                          "dbo.Auftrag_AuftragsAdressen_Delete" _
                         )
                Case "AUFTRAGSART"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_AuftragsArt_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "AUFTRAGSDATEN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_AuftragsDaten_Select", _
                          "dbo.Auftrag_AuftragsDaten_Update", _
                          "dbo.Auftrag_AuftragsDaten_Insert", _
                          "dbo.Auftrag_AuftragsDaten_Delete" _
                         )
                Case "AUFTRAGSKENNZEICHEN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_Auftragskennzeichen_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "AUFTRAGSKOPF"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_AuftragsKopf_Select", _
                          "dbo.Auftrag_AuftragsKopf_Update", _
                          "dbo.Auftrag_AuftragsKopf_Insert", _
                          "dbo.Auftrag_AuftragsKopf_Delete" _
                         )
                ' AUFTRAGSKOPF_ANLAGENKOPF is its own label, separate from AUFTRAGSKOPF and
                ' ANLAGENKOPF, with its own four procedures. Matching is never by prefix or by
                ' parts of the name.
                Case "AUFTRAGSKOPF_ANLAGENKOPF"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Select", _
                          "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Update", _
                          "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Insert", _
                          "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Delete" _
                         )
                Case "AUFTRAGSSPERREN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_AuftragsSperren_Select", _
                          "dbo.Auftrag_AuftragsSperren_Update", _
                          "dbo.Auftrag_AuftragsSperren_Insert", _
                          "dbo.Auftrag_AuftragsSperren_Delete" _
                         )
                Case "AUFTRAGSSTATUS"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_AuftragsStatus_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "AUTOKORREKTUR"
                    result = New TableMapperResult( _
                          "dbo.Artikel_Autokorrektur_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                ' BENUTZER and BENUTZER_BERECHTIGUNG below both have full procedure sets, and each
                ' is reached only by its own exact label.
                Case "BENUTZER"
                    result = New TableMapperResult( _
                          "dbo.Benutzer_Benutzer_Select", _
                          "dbo.Benutzer_Benutzer_Update", _
                          "dbo.Benutzer_Benutzer_Insert", _
                          "dbo.Benutzer_Benutzer_Delete" _
                         )
                Case "BENUTZER_BERECHTIGUNG"
                    result = New TableMapperResult( _
                          "dbo.Benutzer_Benutzer_Berechtigung_Select", _
                          "dbo.Benutzer_Benutzer_Berechtigung_Update", _
                          "dbo.Benutzer_Benutzer_Berechtigung_Insert", _
                          "dbo.Benutzer_Benutzer_Berechtigung_Delete" _
                         )
                Case "BERECHTIGUNGEN"
                    result = New TableMapperResult( _
                          "dbo.Benutzer_Berechtigungen_Select", _
                          "dbo.Benutzer_Berechtigungen_Update", _
                          "dbo.Benutzer_Berechtigungen_Insert", _
                          "dbo.Benutzer_Berechtigungen_Delete" _
                         )
                ' BEZEICHNUNGEN, DATABASEINFO and KDPLZ are known names that map to the shared
                ' Empty instance. The call succeeds and the result's IsEmpty is True, unlike an
                ' unknown name, which throws.
                Case "BEZEICHNUNGEN"
                    result = TableMapperResult.Empty
                Case "DATABASEINFO"
                    result = TableMapperResult.Empty
                Case "EANALIASSE"
                    result = New TableMapperResult( _
                          "dbo.Artikel_EANAliasse_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "EFUNKTIONEN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_EFunktionen_Select", _
                          "dbo.Auftrag_EFunktionen_Update", _
                          "dbo.Auftrag_EFunktionen_Insert", _
                          "dbo.Auftrag_EFunktionen_Delete" _
                         )
                Case "EGRUPPEN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_EGruppen_Select", _
                          "dbo.Auftrag_EGruppen_Update", _
                          "dbo.Auftrag_EGruppen_Insert", _
                          "dbo.Auftrag_EGruppen_Delete" _
                         )
                Case "ESCHLIESSUNGEN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_ESchliessungen_Select", _
                          "dbo.Auftrag_ESchliessungen_Update", _
                          "dbo.Auftrag_ESchliessungen_Insert", _
                          "dbo.Auftrag_ESchliessungen_Delete" _
                         )
                Case "FILIALEN"
                    result = New TableMapperResult( _
                          "dbo.Benutzer_Filialen_Select", _
                          "dbo.Benutzer_Filialen_Update", _
                          "dbo.Benutzer_Filialen_Insert", _
                          "dbo.Benutzer_Filialen_Delete" _
                         )
                Case "FIRMIERUNGEN"
                    result = New TableMapperResult( _
                          "dbo.Benutzer_Firmierungen_Select", _
                          "dbo.Benutzer_Firmierungen_Update", _
                          "dbo.Benutzer_Firmierungen_Insert", _
                          "dbo.Benutzer_Firmierungen_Delete" _
                         )
                Case "FUNKTIONEN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_Funktionen_Select", _
                          "dbo.Auftrag_Funktionen_Update", _
                          "dbo.Auftrag_Funktionen_Insert", _
                          "dbo.Auftrag_Funktionen_Delete" _
                         )
                Case "IMPORTFEHLER"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_ImportFehler_Select", _
                          "dbo.Auftrag_ImportFehler_Update", _
                          "dbo.Auftrag_ImportFehler_Insert", _
                          "dbo.Auftrag_ImportFehler_Delete" _
                         )
                Case "KAPITEL"
                    result = New TableMapperResult( _
                          "dbo.Artikel_Kapitel_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "KDPLZ"
                    ' As with BEZEICHNUNGEN, this name is known but has no procedures, so the same
                    ' shared Empty instance is returned.
                    result = TableMapperResult.Empty
                Case "KUNDENARTIKEL"
                    result = New TableMapperResult( _
                          "dbo.Artikel_KundenArtikel_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "KUNDENAUFTRAGSSTATUS"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_KundenAuftragsStatus_Select", _
                          "dbo.Auftrag_KundenAuftragsStatus_Update", _
                          "dbo.Auftrag_KundenAuftragsStatus_Insert", _
                          "dbo.Auftrag_KundenAuftragsStatus_Delete" _
                         )
                Case "KUNDENNUMMERN"
                    result = New TableMapperResult( _
                          "dbo.Benutzer_Kundennummern_Select", _
                          "dbo.Benutzer_Kundennummern_Update", _
                          "dbo.Benutzer_Kundennummern_Insert", _
                          "dbo.Benutzer_Kundennummern_Delete" _
                         )
                ' LAENDER and LAND are different labels. LAENDER maps to a select-only entry under
                ' the Auftrag prefix, while LAND below has all four procedures under the Benutzer
                ' prefix.
                Case "LAENDER"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_Laender_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )

                Case "LAND"
                    result = New TableMapperResult( _
                          "dbo.Benutzer_Land_Select", _
                          "dbo.Benutzer_Land_Update", _
                          "dbo.Benutzer_Land_Insert", _
                          "dbo.Benutzer_Land_Delete" _
                         )
                Case "MERKMALE"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_Merkmale_Select", _
                          "dbo.Auftrag_Merkmale_Update", _
                          "dbo.Auftrag_Merkmale_Insert", _
                          "dbo.Auftrag_Merkmale_Delete" _
                         )
                Case "ORDERTRACKING"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_OrderTracking_Select", _
                          "dbo.Auftrag_OrderTracking_Update", _
                          "dbo.Auftrag_OrderTracking_Insert", _
                          "dbo.Auftrag_OrderTracking_Delete" _
                         )
                Case "POSITIONEN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_Positionen_Select", _
                          "dbo.Auftrag_Positionen_Update", _
                          "dbo.Auftrag_Positionen_Insert", _
                          "dbo.Auftrag_Positionen_Delete" _
                         )
                Case "PREISE"
                    result = New TableMapperResult( _
                          "dbo.Artikel_Preise_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "PROFILAUSFUEHRUNGEN"
                    result = New TableMapperResult( _
                          "dbo.Artikel_ProfilAusfuehrungen_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "SCHLIESSUNGEN"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_Schliessungen_Select", _
                          "dbo.Auftrag_Schliessungen_Update", _
                          "dbo.Auftrag_Schliessungen_Insert", _
                          "dbo.Auftrag_Schliessungen_Delete" _
                         )
                Case "SCHLIESSUNGSART"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_SchliessungsArt_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "SIKASTRINGS"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_SikaStrings_Select", _
                          "dbo.Auftrag_SikaStrings_Update", _
                          "dbo.Auftrag_SikaStrings_Insert", _
                          "dbo.Auftrag_SikaStrings_Delete" _
                         )
                ' SOBEZKENNZAHLENS and SOBEZKENNZAHLENZ differ only in their last letter, and each
                ' maps to its own select procedure.
                Case "SOBEZKENNZAHLENS"
                    result = New TableMapperResult( _
                          "dbo.Artikel_SobezKennzahlenS_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "SOBEZKENNZAHLENZ"
                    result = New TableMapperResult( _
                          "dbo.Artikel_SobezKennzahlenZ_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                ' This is select-only, like the other lookup-style entries: reading works, and the
                ' write names are Nothing.
                Case "SPRACHEN"
                    result = New TableMapperResult( _
                        "dbo.Auftrag_Sprachen_Select", _
                        Nothing, _
                        Nothing, _
                        Nothing _
                    )
                Case "SUBKAPITEL"
                    result = New TableMapperResult( _
                          "dbo.Artikel_SubKapitel_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                ' These procedure names contain a Schliessungen segment that the label does not.
                ' Names cannot be built from the table name by one fixed pattern, so each entry is
                ' written out in full.
                Case "TECHNISCHENWERTE"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_Schliessungen_TechnischenWerte_Select", _
                          "dbo.Auftrag_Schliessungen_TechnischenWerte_Update", _
                          "dbo.Auftrag_Schliessungen_TechnischenWerte_Insert", _
                          "dbo.Auftrag_Schliessungen_TechnischenWerte_Delete" _
                         )
                Case "VERSANDART"
                    result = New TableMapperResult( _
                          "dbo.Auftrag_VersandArt_Select", _
                          Nothing, _
                          Nothing, _
                          Nothing _
                         )
                Case "VERTRETER_HAENDLER"
                    result = New TableMapperResult( _
                          "dbo.Benutzer_Vertreter_Haendler_Select", _
                          "dbo.Benutzer_Vertreter_Haendler_Update", _
                          "dbo.Benutzer_Vertreter_Haendler_Insert", _
                          "dbo.Benutzer_Vertreter_Haendler_Delete" _
                         )
                ' These procedure names have no area segment between "dbo." and the table part,
                ' unlike every other entry in this Select Case.
                Case "STOREDSIKAS"
                    result = New TableMapperResult( _
                          "dbo.StoredSikas_Select", _
                          "dbo.StoredSikas_Update", _
                          "dbo.StoredSikas_Insert", _
                          "dbo.StoredSikas_Delete" _
                         )
                ' Any non-empty name without a Case label ends here, including whitespace-only
                ' text. The message quotes the upper-cased name, so input "Kunden" gives "The
                ' table 'KUNDEN' is not defined."; this method logs nothing on this path.
                Case Else
                    Throw New NotImplementedException("The table '" & tableName & "' is not defined.")
            End Select
        End If

        ' This line is reached only from the Empty branch or a matching Case. The returned object
        ' is either the one shared Empty instance or a new TableMapperResult created for this
        ' call.
        Return result
    End Function
End Class
