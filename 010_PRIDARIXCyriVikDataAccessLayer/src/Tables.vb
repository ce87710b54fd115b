''' <summary>
''' Names the database tables as string constants, each value being its constant's name in capitals
''' with an underscore at some word joins, such as ARTIKELGRUPPEN_ARTIKEL. PrefilledTables then
''' groups six of these names in a fixed array built from the constants.
''' </summary>
Public Class Tables
    Public Const Adressen As String = "ADRESSEN"
    Public Const Alternativeartikelgruppen As String = "ALTERNATIVEARTIKELGRUPPEN"
    Public Const Anlagenart As String = "ANLAGENART"
    Public Const Anlagenkopf As String = "ANLAGENKOPF"
    Public Const Anlagenmerkmale As String = "ANLAGENMERKMALE"
    Public Const Anlagensystem As String = "ANLAGENSYSTEM"
    Public Const Artikel As String = "ARTIKEL"
    Public Const Artikelgruppen As String = "ARTIKELGRUPPEN"
    Public Const ArtikelgruppenArtikel As String = "ARTIKELGRUPPEN_ARTIKEL"
    Public Const ArtikelMerkmale As String = "ARTIKELMERKMALE"
    Public Const ArtikelMerkmalsBezeichnungen As String = "ARTIKELMERKMALSBEZEICHNUNGEN"
    Public Const Auftragsadressen As String = "AUFTRAGSADRESSEN"
    Public Const Auftragsart As String = "AUFTRAGSART"
    Public Const Auftragsdaten As String = "AUFTRAGSDATEN"
    Public Const Auftragskennzeichen As String = "AUFTRAGSKENNZEICHEN"
    Public Const Auftragskopf As String = "AUFTRAGSKOPF"
    Public Const AuftragskopfAnlagenkopf As String = "AUFTRAGSKOPF_ANLAGENKOPF"
    Public Const Auftragssperren As String = "AUFTRAGSSPERREN"
    Public Const Auftragsstatus As String = "AUFTRAGSSTATUS"
    Public Const Autokorrektur As String = "AUTOKORREKTUR"
    Public Const Benutzer As String = "BENUTZER"
    Public Const BenutzerBerechtigung As String = "BENUTZER_BERECHTIGUNG"
    Public Const Berechtigungen As String = "BERECHTIGUNGEN"
    Public Const Bezeichnungen As String = "BEZEICHNUNGEN"
    Public Const Databaseinfo As String = "DATABASEINFO"
    Public Const Eanaliasse As String = "EANALIASSE"
    Public Const Efunktionen As String = "EFUNKTIONEN"
    Public Const Egruppen As String = "EGRUPPEN"
    Public Const Eschliessungen As String = "ESCHLIESSUNGEN"
    Public Const Filialen As String = "FILIALEN"
    Public Const Firmierungen As String = "FIRMIERUNGEN"
    Public Const Funktionen As String = "FUNKTIONEN"
    Public Const Importfehler As String = "IMPORTFEHLER"
    Public Const Kapitel As String = "KAPITEL"
    Public Const Kdplz As String = "KDPLZ"
    Public Const Kundenartikel As String = "KUNDENARTIKEL"
    Public Const Kundenauftragsstatus As String = "KUNDENAUFTRAGSSTATUS"
    Public Const Kundennummern As String = "KUNDENNUMMERN"
    Public Const Laender As String = "LAENDER"
    Public Const Land As String = "LAND"
    Public Const Merkmale As String = "MERKMALE"
    Public Const Ordertracking As String = "ORDERTRACKING"
    Public Const Positionen As String = "POSITIONEN"
    Public Const Preise As String = "PREISE"
    Public Const Profilausfuehrungen As String = "PROFILAUSFUEHRUNGEN"
    Public Const Schliessungen As String = "SCHLIESSUNGEN"
    Public Const Schliessungsart As String = "SCHLIESSUNGSART"
    Public Const Sikastrings As String = "SIKASTRINGS"
    Public Const Sobezkennzahlens As String = "SOBEZKENNZAHLENS"
    Public Const Sobezkennzahlenz As String = "SOBEZKENNZAHLENZ"
    Public Const Sprachen As String = "SPRACHEN"
    Public Const Subkapitel As String = "SUBKAPITEL"
    Public Const Versandart As String = "VERSANDART"
    Public Const VertreterHaendler As String = "VERTRETER_HAENDLER"
    Public Const Storedsikas As String = "STOREDSIKAS"
    Public Const Technischenwerte As String = "TECHNISCHENWERTE"
End Class

''' <summary>
''' Holds a single shared list of table names taken from Tables.
''' </summary>
Public Class PrefilledTables

    ''' <summary>
    ''' Built from the Tables constants, so renaming a table there changes this list too; ReadOnly
    ''' fixes only the array reference, and any caller can still replace an element, which every
    ''' later reader would then see.
    ''' </summary>
    Public Shared ReadOnly TableList As String() = {
        Tables.Kundenauftragsstatus,
        Tables.Auftragsstatus,
        Tables.Auftragskennzeichen,
        Tables.Versandart,
        Tables.Auftragsart,
        Tables.Schliessungsart
    }

End Class
