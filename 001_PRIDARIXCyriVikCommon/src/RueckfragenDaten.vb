''' <summary>
''' Holds the data for one customer inquiry. Properties only store and return values, with no
''' validation and no change notification.
''' </summary>
Public Class RueckfragenDaten
#Region "Variablen"
    ''' <summary>
    ''' Strings start as String.Empty rather than Nothing. The setters store whatever is assigned,
    ''' Nothing included, so readers cannot count on a non-null value.
    ''' </summary>
    Private _AdrAnrede As String = String.Empty
    ''' <summary>
    ''' Recipient address fields. Each is free text: postcode, country, fax, phone and mail are not
    ''' parsed or checked, so a postcode keeps leading zeros and any format the caller passes in.
    ''' </summary>
    Private _AdrFirma1 As String = String.Empty
    Private _AdrFirma2 As String = String.Empty
    Private _AdrName As String = String.Empty
    Private _AdrStr As String = String.Empty
    Private _AdrPLZ As String = String.Empty
    Private _AdrOrt As String = String.Empty
    Private _AdrLand As String = String.Empty
    Private _AdrFax As String = String.Empty
    Private _AdrTel As String = String.Empty
    Private _AdrMail As String = String.Empty
    ''' <summary>
    ''' The CC address is one string; nothing here splits it into several addresses or requires it
    ''' to differ from AdrMail.
    ''' </summary>
    Private _AdrCcMail As String = String.Empty

    Private _AbsAbteilung As String = String.Empty
    Private _AbsName1 As String = String.Empty
    ''' <summary>
    ''' Sender name, street, postcode and town start filled, so an inquiry whose sender is never set
    ''' still carries this address. Department, contact name, fax, phone and mail start empty.
    ''' </summary>
    Private _AbsName2 As String = "Muster Schließanlagen AG"
    Private _AbsStr As String = "Beispielweg 1 - 5"
    Private _AbsPLZ As String = "99999"
    Private _AbsOrt As String = "Musterstadt"
    Private _AbsFax As String = String.Empty
    Private _AbsTel As String = String.Empty
    Private _AbsMail As String = String.Empty

    ''' <summary>
    ''' The customer number is kept as text, so "007" and "7" are distinct values and no numeric
    ''' range applies.
    ''' </summary>
    Private _KundenNr As String = String.Empty
    Private _PridarixOrder As String = String.Empty
    ''' <summary>
    ''' AuftragsArt is free text and is independent of RueckfragenTyp; setting one never changes the
    ''' other, so the two can disagree.
    ''' </summary>
    Private _AuftragsArt As String = String.Empty
    ''' <summary>
    ''' Stays Guid.Empty until an order is assigned, and nothing in this class checks that one was.
    ''' </summary>
    Private _AuftragsId As Guid = Guid.Empty
    ''' <summary>
    ''' Order reference and order number are free text, stored apart from PridarixOrder and
    ''' AuftragsId; no code here checks that they refer to the same order.
    ''' </summary>
    Private _BestellZeichen As String = String.Empty
    Private _BestellNummer As String = String.Empty
    ''' <summary>
    ''' The order date is kept as text, so no date format is enforced.
    ''' </summary>
    Private _BestellDatum As String = String.Empty
    Private _AnlagenNummer As String = String.Empty
    ''' <summary>
    ''' Like _AuftragsId, this Guid starts empty, and the two are stored separately: assigning one
    ''' leaves the other at whatever it held.
    ''' </summary>
    Private _AllOrdersRowId As Guid = Guid.Empty

    Private _Betreff As String = String.Empty
    ''' <summary>
    ''' Subject and plain body start empty; GetText does not write into them, so a reason label
    ''' reaches the text only if a caller puts it there.
    ''' </summary>
    Private _RueckfragenText As String = String.Empty
    ''' <summary>
    ''' The plain-text, HTML and RTF bodies are separate fields, and setting one does not update the
    ''' others.
    ''' </summary>
    Private _RueckfragenHTML As String = String.Empty
    Private _RueckfragenRtf As String = String.Empty
    ''' <summary>
    ''' Both flags start False and are plain stored booleans; nothing in this class reads them or
    ''' ties them to AdrCcMail.
    ''' </summary>
    Private _RueckfrageAlsTeam As Boolean = False
    Private _CcAnHv As Boolean = False
    ''' <summary>
    ''' Defaults to Rückfrage, the first Typ member with value 0.
    ''' </summary>
    Private _RueckfragenTyp As Typ = Typ.Rückfrage

    ''' <summary>
    ''' File name, file date and author are three independent values; setting the name does not fill
    ''' in the date or the author.
    ''' </summary>
    Private _DocumentFileName As String = String.Empty
    ''' <summary>
    ''' Has no initializer, so it starts at the Date default, DateTime.MinValue, which is the same
    ''' value _ActDate sets explicitly.
    ''' </summary>
    Private _DocumentFileDate As DateTime
    Private _DocumentAuthor As String = String.Empty

    ''' <summary>
    ''' Starts at 0. Any integer is accepted, and no code here gives meaning to particular values.
    ''' </summary>
    Private _FehlerCode As Integer = 0
    ''' <summary>
    ''' A new inquiry counts one page. The setter accepts any integer, zero or negative included.
    ''' </summary>
    Private _Seitenanzahl As Integer = 1
    ''' <summary>
    ''' Initialized to DateTime.MinValue, so a reader cannot tell an unset date from one explicitly
    ''' set to that value.
    ''' </summary>
    Private _ActDate As DateTime = DateTime.MinValue
#End Region

    ''' <summary>
    ''' Values are numbered explicitly. Obsolete members are kept rather than removed so that no
    ''' other member changes its value. Any use of them, GetText included, draws a compiler warning.
    ''' </summary>
    Public Enum Rückfragegrund
        ''' <summary>
        ''' As the value 0, Unbekannt is also what an unassigned Rückfragegrund variable holds, so
        ''' GetText on such a variable returns "Unbekannt" rather than throwing.
        ''' </summary>
        Unbekannt = 0
        Falsche_SchließungsNr = 1
        Artikel_Unvollständig = 2
        ''' <summary>
        ''' Obsolete only raises a warning at compile time; CType(3, Rückfragegrund) still yields
        ''' this member at run time, and GetText still maps it.
        ''' </summary>
        <Obsolete("Keine Verwendung (zuletzt 10/2021), keine Unterscheidung zu 2-Artikel_Unvollständig")>
        Knaufzyl_Unvollständig = 3
        Zylinder_Zu_Gruppenschlüssel = 4
        Falsche_Sika = 5
        Keine_Sika = 6
        <Obsolete("Keine Verwendung (zuletzt 09/2019), keine Unterscheidung zu 2-Artikel_Unvollständig")>
        Hangschloss_Unvollständig = 7
        <Obsolete("Keine Verwendung (zuletzt 01/2020), keine Unterscheidung zu 1-Falsche_SchließungsNr")>
        SchließungsNr_Existiert_Nicht = 8
        Sobez_Angabe_Fehlt = 9
        <Obsolete("Keine Verwendung (zuletzt 09/2021)")>
        Exportanlage_Falsches_Land = 10
        ''' <summary>
        ''' Numbers continue after the obsolete 10 with no gap; the next member would take 19, and
        ''' without a matching Case in GetText a call with it throws.
        ''' </summary>
        Berechnung = 11
        Sika_Andere_Teilung = 12
        Service_Anlage_Exklusiv = 13
        GFS_bestellt = 14
        Dupli_Sika = 15
        FZGnurSK6 = 16
        REK_AngabenFehlen = 17
        REK_ZuAltePositionen = 18
    End Enum

    ''' <summary>
    ''' Values are implicit, 0 to 4 in declaration order. Inserting or reordering a member changes
    ''' the numbers of the members after it.
    ''' </summary>
    Public Enum Typ
        Rückfrage
        Anfrage
        CliqAnfrage
        Reklamation
        ''' <summary>
        ''' Lieferschein is 4, the highest value. Casting an integer such as 5 to Typ succeeds
        ''' without error, since VB enum conversions do not check that a member exists.
        ''' </summary>
        Lieferschein
    End Enum

    ''' <summary>
    ''' Each property below reads and writes its backing field directly with no side effects, so the
    ''' order of assignment does not matter and a later set simply overwrites an earlier one.
    ''' </summary>
    Public Property AdrAnrede As String
        Get
            Return _AdrAnrede
        End Get
        Set(value As String)
            _AdrAnrede = value
        End Set
    End Property

    Public Property AdrFirma1 As String
        Get
            Return _AdrFirma1
        End Get
        Set(value As String)
            _AdrFirma1 = value
        End Set
    End Property

    Public Property AdrFirma2 As String
        Get
            Return _AdrFirma2
        End Get
        Set(value As String)
            _AdrFirma2 = value
        End Set
    End Property

    Public Property AdrName As String
        Get
            Return _AdrName
        End Get
        Set(value As String)
            _AdrName = value
        End Set
    End Property

    Public Property AdrStr As String
        Get
            Return _AdrStr
        End Get
        Set(value As String)
            _AdrStr = value
        End Set
    End Property

    Public Property AdrPLZ As String
        Get
            Return _AdrPLZ
        End Get
        Set(value As String)
            _AdrPLZ = value
        End Set
    End Property

    Public Property AdrOrt As String
        Get
            Return _AdrOrt
        End Get
        Set(value As String)
            _AdrOrt = value
        End Set
    End Property

    Public Property AdrLand As String
        Get
            Return _AdrLand
        End Get
        Set(value As String)
            _AdrLand = value
        End Set
    End Property

    Public Property AdrFax As String
        Get
            Return _AdrFax
        End Get
        Set(value As String)
            _AdrFax = value
        End Set
    End Property

    Public Property AdrTel As String
        Get
            Return _AdrTel
        End Get
        Set(value As String)
            _AdrTel = value
        End Set
    End Property

    Public Property AdrMail As String
        Get
            Return _AdrMail
        End Get
        Set(value As String)
            _AdrMail = value
        End Set
    End Property

    Public Property AdrCcMail As String
        Get
            Return _AdrCcMail
        End Get
        Set(value As String)
            _AdrCcMail = value
        End Set
    End Property

    Public Property AbsAbteilung As String
        Get
            Return _AbsAbteilung
        End Get
        Set(value As String)
            _AbsAbteilung = value
        End Set
    End Property

    Public Property AbsName1 As String
        Get
            Return _AbsName1
        End Get
        Set(value As String)
            _AbsName1 = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this to String.Empty or Nothing replaces the default company name, and nothing in
    ''' the class restores it.
    ''' </summary>
    Public Property AbsName2 As String
        Get
            Return _AbsName2
        End Get
        Set(value As String)
            _AbsName2 = value
        End Set
    End Property

    Public Property AbsStr As String
        Get
            Return _AbsStr
        End Get
        Set(value As String)
            _AbsStr = value
        End Set
    End Property

    Public Property AbsPLZ As String
        Get
            Return _AbsPLZ
        End Get
        Set(value As String)
            _AbsPLZ = value
        End Set
    End Property

    Public Property AbsOrt As String
        Get
            Return _AbsOrt
        End Get
        Set(value As String)
            _AbsOrt = value
        End Set
    End Property

    Public Property AbsFax As String
        Get
            Return _AbsFax
        End Get
        Set(value As String)
            _AbsFax = value
        End Set
    End Property

    Public Property AbsTel As String
        Get
            Return _AbsTel
        End Get
        Set(value As String)
            _AbsTel = value
        End Set
    End Property

    Public Property AbsMail As String
        Get
            Return _AbsMail
        End Get
        Set(value As String)
            _AbsMail = value
        End Set
    End Property

    Public Property KundenNr As String
        Get
            Return _KundenNr
        End Get
        Set(value As String)
            _KundenNr = value
        End Set
    End Property

    Public Property PridarixOrder As String
        Get
            Return _PridarixOrder
        End Get
        Set(value As String)
            _PridarixOrder = value
        End Set
    End Property

    Public Property AuftragsArt As String
        Get
            Return _AuftragsArt
        End Get
        Set(value As String)
            _AuftragsArt = value
        End Set
    End Property

    ''' <summary>
    ''' Guid is a value type, so assigning Nothing here stores Guid.Empty, the same value as the
    ''' unassigned default.
    ''' </summary>
    Public Property AuftragsId As Guid
        Get
            Return _AuftragsId
        End Get
        Set(value As Guid)
            _AuftragsId = value
        End Set
    End Property

    Public Property BestellZeichen As String
        Get
            Return _BestellZeichen
        End Get
        Set(value As String)
            _BestellZeichen = value
        End Set
    End Property

    Public Property BestellNummer As String
        Get
            Return _BestellNummer
        End Get
        Set(value As String)
            _BestellNummer = value
        End Set
    End Property

    Public Property BestellDatum As String
        Get
            Return _BestellDatum
        End Get
        Set(value As String)
            _BestellDatum = value
        End Set
    End Property

    Public Property AnlagenNummer As String
        Get
            Return _AnlagenNummer
        End Get
        Set(value As String)
            _AnlagenNummer = value
        End Set
    End Property

    Public Property AllOrdersRowId As Guid
        Get
            Return _AllOrdersRowId
        End Get
        Set(value As Guid)
            _AllOrdersRowId = value
        End Set
    End Property


    Public Property Betreff As String
        Get
            Return _Betreff
        End Get
        Set(value As String)
            _Betreff = value
        End Set
    End Property

    Public Property RueckfragenText As String
        Get
            Return _RueckfragenText
        End Get
        Set(value As String)
            _RueckfragenText = value
        End Set
    End Property

    Public Property RueckfragenHTML As String
        Get
            Return _RueckfragenHTML
        End Get
        Set(value As String)
            _RueckfragenHTML = value
        End Set
    End Property

    Public Property RueckfragenRtf As String
        Get
            Return _RueckfragenRtf
        End Get
        Set(value As String)
            _RueckfragenRtf = value
        End Set
    End Property

    Public Property RueckfrageAlsTeam As Boolean
        Get
            Return _RueckfrageAlsTeam
        End Get
        Set(value As Boolean)
            _RueckfrageAlsTeam = value
        End Set
    End Property

    Public Property CcAnHv As Boolean
        Get
            Return _CcAnHv
        End Get
        Set(value As Boolean)
            _CcAnHv = value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any Typ value, including integers cast to Typ that match no member.
    ''' </summary>
    Public Property RueckfragenTyp As Typ
        Get
            Return _RueckfragenTyp
        End Get
        Set(value As Typ)
            _RueckfragenTyp = value
        End Set
    End Property

    Public Property DocumentFileName As String
        Get
            Return _DocumentFileName
        End Get
        Set(value As String)
            _DocumentFileName = value
        End Set
    End Property

    ''' <summary>
    ''' Declared as Date while the field is DateTime; in VB these are the same type, so no
    ''' conversion occurs.
    ''' </summary>
    Public Property DocumentFileDate As Date
        Get
            Return _DocumentFileDate
        End Get
        Set(value As Date)
            _DocumentFileDate = value
        End Set
    End Property

    Public Property DocumentAuthor As String
        Get
            Return _DocumentAuthor
        End Get
        Set(value As String)
            _DocumentAuthor = value
        End Set
    End Property

    Public Property FehlerCode As Integer
        Get
            Return _FehlerCode
        End Get
        Set(value As Integer)
            _FehlerCode = value
        End Set
    End Property

    Public Property Seitenanzahl As Integer
        Get
            Return _Seitenanzahl
        End Get
        Set(value As Integer)
            _Seitenanzahl = value
        End Set
    End Property

    ''' <summary>
    ''' Get and Set pass the value through unchanged; neither the time zone nor the Kind is
    ''' adjusted.
    ''' </summary>
    Public Property ActDate As Date
        Get
            Return _ActDate
        End Get
        Set(value As Date)
            _ActDate = value
        End Set
    End Property
End Class

''' <summary>
''' Members of a Module are shared, so GetText is called without an instance and, where the module's
''' namespace is imported, without the module name.
''' </summary>
Public Module RueckfragenDatenModule
    ''' <summary>
    ''' Returns the German display label for a reason, with obsolete reasons still mapped.
    ''' </summary>
    Public Function GetText(enumValue As RueckfragenDaten.Rückfragegrund) As String
        ' Each Case returns at once, so at most one label is produced. Example: CType(5,
        ' RueckfragenDaten.Rückfragegrund) matches Falsche_Sika and returns "Sika falsch".
        Select Case enumValue
            Case RueckfragenDaten.Rückfragegrund.Unbekannt
                Return "Unbekannt"
            Case RueckfragenDaten.Rückfragegrund.Falsche_SchließungsNr
                Return "Falsche Schließungsnummer"
            Case RueckfragenDaten.Rückfragegrund.Artikel_Unvollständig
                Return "Artikel unvollständig"
            ' Referencing this obsolete member draws a compiler warning, but the Case keeps value
            ' 3 mapped to a label for any inquiry that still carries it.
            Case RueckfragenDaten.Rückfragegrund.Knaufzyl_Unvollständig
                Return "Knaufzylinder unvollständig"
            Case RueckfragenDaten.Rückfragegrund.Zylinder_Zu_Gruppenschlüssel
                Return "Zylinder zu Gruppenschlüssel"
            Case RueckfragenDaten.Rückfragegrund.Falsche_Sika
                Return "Sika falsch"
            Case RueckfragenDaten.Rückfragegrund.Keine_Sika
                Return "Sika fehlt"
            Case RueckfragenDaten.Rückfragegrund.Hangschloss_Unvollständig
                Return "Hangschloss unvollständig"
            Case RueckfragenDaten.Rückfragegrund.SchließungsNr_Existiert_Nicht
                Return "Schließungsnummer unbekannt"
            Case RueckfragenDaten.Rückfragegrund.Sobez_Angabe_Fehlt
                Return "Sobez fehlt"
            Case RueckfragenDaten.Rückfragegrund.Exportanlage_Falsches_Land
                Return "Export-Anlage in falsches Land"
            Case RueckfragenDaten.Rückfragegrund.Berechnung
                Return "Berechnungs-Rückfrage"
            Case RueckfragenDaten.Rückfragegrund.Sika_Andere_Teilung
                Return "Sika falsche Teilung"
            Case RueckfragenDaten.Rückfragegrund.Service_Anlage_Exklusiv
                Return "SerivceAnlage Exklusiv"
            Case RueckfragenDaten.Rückfragegrund.GFS_bestellt
                Return "GFS bestellt"
            Case RueckfragenDaten.Rückfragegrund.Dupli_Sika
                Return "Dupli-Sika"
            Case RueckfragenDaten.Rückfragegrund.FZGnurSK6
                Return "FZG nur für SK6"
            Case RueckfragenDaten.Rückfragegrund.REK_AngabenFehlen
                Return "REK Angaben fehlen"
            Case RueckfragenDaten.Rückfragegrund.REK_ZuAltePositionen
                Return "REK Positionen zu alt"
            ' Reached for an integer cast to the enum that matches no member, such as 19. It is
            ' also reached for a member added to Rückfragegrund without a matching Case here.
            Case Else
                ' The exception carries no parameter name or message, so a caller sees only its
                ' type. Code that reads stored reason numbers gets this exception rather than a
                ' fallback label such as "Unbekannt".
                Throw New System.ArgumentOutOfRangeException()
        End Select
    End Function
End Module
