''' <summary>
''' Collects the fixed codes and key names the program works with: article ids, order and flag
''' codes, country, locking-type, profile, system and NACE section codes, and the key strings for
''' feature and order-data entries. Most nested classes hold only string constants, while the enums
''' give integer states, three of them with alias names that reuse existing values. A shared
''' dictionary maps each primary customer order status to a Guid, with Null mapped to Guid.Empty;
''' because aliases share values, an alias looks up the Guid of its primary status.
''' SchliessungsArt.GetSchliessart builds a list of locking-type codes from usage flags, and
''' NACE_Code turns a section letter into a localized description and caches a bindable list of
''' them.
''' </summary>
Public Class TableValues

    ''' <summary>
    ''' Const values are copied into the calling code when it is compiled, so after a change here
    ''' any other assembly that uses these constants must be rebuilt to see the new value.
    ''' </summary>
    Public Const DefaultUpdateBatchSize As Integer = 10

    ''' <summary>
    ''' Only a value: nothing in this class checks anything against it.
    ''' </summary>
    Public Const MaxFunktionsForMClosure As Integer = 4


    ''' <summary>
    ''' S102, S101 and S100 (ArticleIdRohSchl) differ only in the last digit, so they must be
    ''' compared as whole strings, never by prefix.
    ''' </summary>
    Public Const ArticleidKey As String = "S102"
    Public Const ArticleidKeyNEU As String = "S101"
    
    Public Const ArticleIdCalculationOnly As String = "XBER-SER"
    Public Const ArticleIdDocuOnly As String = "XSDS"
    Public Const ArticleIdSamDataRequest As String = "XDA2"
    Public Const ArticleIdSamAbo As String = "XDA3"

    Public Const ArticleIdXText As String = "XTEXT"
    ''' <summary>
    ''' XTextSCHL is mixed case, unlike XTEXT, so a case-sensitive comparison does not match it
    ''' against an upper-case "XTEXTSCHL".
    ''' </summary>
    Public Const ArticleIdXTextSchl As String = "XTextSCHL"
    Public Const ArticleIdRohSchl As String = "S100"
    ''' <summary>
    ''' The three XPRÜF ids contain the character Ü; storage or transfer that loses it makes stored
    ''' ids stop matching these constants.
    ''' </summary>
    Public Const ArticleIdXPruefNeu As String = "XPRÜF-NEU"
    Public Const ArticleIdXPruefErw As String = "XPRÜF-ERW"
    Public Const ArticleIdXPruefSchlV As String = "XPRÜF-SCHLV"

    ''' <summary>
    ''' Members take 0 to 4 in declared order, so Vielleicht (0) is also the value of an unset
    ''' field; IntKey is 3 like IstSchon, so once stored the two cannot be told apart, and ToString
    ''' on 3 may return either name.
    ''' </summary>
    Public Enum PlusCliqInfo
        Vielleicht = 0
        Geht
        GehtNicht
        IstSchon
        Eingeschraenkt
        ' The name the main window (008) marks a first +CLIQ installation with.
        IntKey = IstSchon
    End Enum

    'neuer Zyinderstatus 30.09.2020 siehe VertriebsprojektTAG001.xlsx
    Public Enum KundenAuftragsStatus
        ''' <summary>
        ''' The primary values are Null 0, Neu 1, Versendet 2, Erledigt 3, WaitingForTechVals 4,
        ''' ReadyForProduction 5 and Produced 6; every later name reuses one of these, so a test
        ''' against an alias also matches the primary member.
        ''' </summary>
        Null
        Neu
        Versendet
        Erledigt
WaitingForTechVals
ReadyForProduction
Produced
        ' Names the order logic (004) uses.
        CustomerStatus_OrderCreated_SupplierCheck = Neu
        BestellungWirdAnHerstellerGesendet = Versendet
        eingereicht = Versendet
        BestellungVomHerstellerAngenommen = WaitingForTechVals
        auftragEingegangen = WaitingForTechVals
        BestellungIstFertig = ReadyForProduction
        ' Production papers printed, as the views' printing and the controller's Silca export write it.
        OK = Produced
        Produktionsdokumente = Produced
        ' The names the main window (008) enables the production papers by.
        PreviewProductionPaper = ReadyForProduction
        ProductionPaperPrinted = Produced
    End Enum

'Entities fü AuftragskundenStatus
Public Shared ReadOnly KundenAuftragsStatusDic As Dictionary(Of KundenAuftragsStatus, Guid) = New Dictionary(Of KundenAuftragsStatus, Guid) From {
{KundenAuftragsStatus.Null, Guid.Empty},
{KundenAuftragsStatus.Neu, Guid.Parse("2FAAC482-25AB-4B5E-B712-A93959391135")},
{KundenAuftragsStatus.Versendet, Guid.Parse("0F8F5A3A-CC03-45E0-A177-5FD1B8988FB9")},
{KundenAuftragsStatus.Erledigt, Guid.Parse("5E492F28-ED49-4C82-96EC-9BEDA024B424")},
{KundenAuftragsStatus.WaitingForTechVals, Guid.Parse("81477E1C-A147-4FFB-9AED-858F5E385765")},
{KundenAuftragsStatus.ReadyForProduction, Guid.Parse("64AD0ABF-F39B-4DD9-B891-F2B5A0234D74")},
{KundenAuftragsStatus.Produced, Guid.Parse("A39DC284-21E3-4870-AFBC-C369ADA17FC5")}		
}

    ''' <summary>
    ''' Two-letter abbreviations; the four values are distinct, so each picks out one kind of
    ''' autocorrection entry.
    ''' </summary>
    Public Class AutoKorrektur
        Public Const AnlagenArtKuerzel As String = "AA"
        Public Const ProfilAusfuehrungenKuerzel As String = "PA"
        Public Const AnlagenSystemKuerzel As String = "AS"
        Public Const MerkmalKuerzel As String = "MM"
    End Class

    ''' <summary>
    ''' Order status codes of one to four characters; every value in this class is distinct, so a
    ''' stored code maps back to exactly one constant. The Obsolete attribute only raises a compiler
    ''' warning on use, so those members still compile and their codes remain part of this set.
    ''' </summary>
    Public Class Auftragsstatus
        Public Const Send As String = "v"
        Public Const NewOrder As String = "n"
        Public Const Delivered As String = "g"
        Public Const Finished As String = "e"

        ''' <summary>
        ''' The timestamp-like codes req, pro, pu and ex are lower case like the rest, so a
        ''' case-sensitive comparison needs the stored code in lower case as well.
        ''' </summary>
        Public Const RequestedOn As String = "req"
        Public Const ProvidedOn As String = "pro"
        Public Const PickedupOn As String = "pu"
        Public Const ExpiredOn As String = "ex"

        Public Const Calculation As String = "clc"
        Public Const Calculated As String = "cld"
        Public Const Callback As String = "cll"
        <Obsolete("keine Verwendung")>
        Public Const Deleted As String = "dl"
        Public Const Packaging As String = "pck"
        Public Const ErrorOrder As String = "err"
        Public Const ProductionStart As String = "ps"
        <Obsolete("keine Verwendung")>
        Public Const ReleaseOn As String = "rel"
        Public Const ShippedOn As String = "shp"
        Public Const Storno As String = "st"
        Public Const Translation As String = "trsf"

        <Obsolete("Hinfällig für den AX2012 - Prozess?!")>
        Public Const ToAx As String = "2ax"
        Public Const ReleasedForAx As String = "axok"
        Public Const ReleasedForSupplier As String = "2spl"
        Public Const DeliveredToSupplier As String = "spok"
        Public Const NewFromExtern As String = "inbx"

        ''' <summary>
        ''' ddwg and ddwn differ only in the last letter, so checking a prefix would confuse writing
        ''' with written.
        ''' </summary>
        Public Const DelivDocWriting As String = "ddwg"
        Public Const DelivDocWritten As String = "ddwn"
        Public Const ProdPapersProvided As String = "ppp"
        <Obsolete("Keine Verwendung")>
        Public Const ProdPapersMade As String = "ppm"
    End Class

    ''' <summary>
    ''' Order flags; each is a single letter except CylinderGroup, and all eight values are
    ''' distinct.
    ''' </summary>
    Public Class Auftragskennzeichen

        Public Const Unknown As String = "U"
        Public Const Exists As String = "B"
        Public Const Comment As String = "K"
        Public Const NewPos As String = "N"
        Public Const Planned As String = "P"
        Public Const Funktionwie As String = "F"
        Public Const AbrufPlanPos As String = "A"
        ''' <summary>
        ''' Being two characters long, this is the only flag here that cannot be held in a single
        ''' Char.
        ''' </summary>
        Public Const CylinderGroup As String = "CG"
    End Class

    ''' <summary>
    ''' Three-letter country codes in the ISO 3166-1 alpha-3 form, upper case.
    ''' </summary>
    Public Class Land
        Public Const Austria As String = "AUT"
        Public Const Germany As String = "DEU"
        Public Const Belgium As String = "BEL"
        Public Const Netherlands As String = "NLD"
        Public Const France As String = "FRA"
        Public Const Suisse As String = "CHE"
    End Class

    ''' <summary>
    ''' Each constant's value is its own name. The four group properties split nine of the codes
    ''' into disjoint sets; C, O and P belong to no group, so GetSchliessart never returns them.
    ''' </summary>
    Public Class SchliessungsArt

        Public Const C As String = "C"
        Public Const O As String = "O"
        Public Const E As String = "E"
        Public Const I As String = "I"
        Public Const Z As String = "Z"
        Public Const M As String = "M"
        Public Const X As String = "X"
        Public Const GFS As String = "GFS"
        Public Const GHS As String = "GHS"
        Public Const GS As String = "GS"
        Public Const HS As String = "HS"
        Public Const P As String = "P"

        ''' <summary>
        ''' Each Get builds a new array, so a caller may change the array it receives without
        ''' affecting other callers; the order is fixed as GFS, GHS, GS, HS.
        ''' </summary>
        Shared ReadOnly Property Superiors As String()
            Get
                Return {GFS, GHS, GS, HS}
            End Get
        End Property
        Shared ReadOnly Property KeyOnly As String()
            Get
                Return {E, I}
            End Get
        End Property
        Shared ReadOnly Property KeyAndLock As String()
            Get
                Return {M, Z}
            End Get
        End Property
        Shared ReadOnly Property XFunction As String()
            Get
                Return {X}
            End Get
        End Property

        ''' <summary>
        ''' Appends whole groups in a fixed order (superiors, key-and-lock, key-only, X) regardless
        ''' of how the flags were combined; if no test passes, the result is an empty list.
        ''' </summary>
        Public Shared Function GetSchliessart(verwendung As SchliessungsArtVerwendung) As IEnumerable(Of String)
            Dim result = New List(Of String)
            ' The mask test passes only when every bit of the tested flag is set in verwendung.
            ' For example, if only the Gruppenschluessel and KeyOnly tests pass, the result is
            ' GFS, GHS, GS, HS, E, I.
            If (verwendung And SchliessungsArtVerwendung.Gruppenschluessel) = SchliessungsArtVerwendung.Gruppenschluessel Then
                result.AddRange(Superiors)
            End If
            If (verwendung And SchliessungsArtVerwendung.KeyAndLock) = SchliessungsArtVerwendung.KeyAndLock Then
                result.AddRange(KeyAndLock)
            End If
            If (verwendung And SchliessungsArtVerwendung.KeyOnly) = SchliessungsArtVerwendung.KeyOnly Then
                result.AddRange(KeyOnly)
            End If
            If (verwendung And SchliessungsArtVerwendung.XFunction) = SchliessungsArtVerwendung.XFunction Then
                result.AddRange(XFunction)
            End If
            ' The groups share no code, so the list never holds duplicates.
            Return result
        End Function

    End Class
    Public Class Schliessungen

        Public Const SposKennzeichenGs As String = "A"
    End Class
    Public Class AnlagenKopf

        ''' <summary>
        ''' The default is the text "0", not a number, so it has to be compared as a string.
        ''' </summary>
        Public Const DefaultAnlagenNumber As String = "0"

        ''' <summary>
        ''' Unknown is -1, so an unset field holds 0, which is Ohne, not Unknown.
        ''' </summary>
        Public Enum MechInWebManager
            Unknown = -1
            Ohne = 0
            NurSchluessel
            ZylinderUndSchluessel
        End Enum
        ''' <summary>
        ''' Unknown and its alias none are 0, the value of an unset field, so an empty status and an
        ''' unset one look the same.
        ''' </summary>
        Public Enum TechStatus
            Unknown = 0
            CompleteOrigin
            Complete
            ''' <summary>
            ''' The explicit 4 leaves 3 without a name, and the members after it become 5, 6 and 7;
            ''' a stored 3 converts to an unnamed value for which Enum.IsDefined returns False.
            ''' </summary>
            TechnicalComplete = 4
            TechnicalStructureComplete
            LockingSystemheaderComplete
            Incomplete
            ' No status given (the CMatrix import reads an empty one so).
            none = Unknown
        End Enum

    End Class

    ''' <summary>
    ''' Key names for feature entries. Several constants here share a name with a type in
    ''' TableValues (PlusCliqInfo, Land, SchliessungsArt, Auftragskennzeichen), and inside Merkmale
    ''' those unqualified names resolve to the constants, so the types must be written as
    ''' TableValues.X.
    ''' </summary>
    Public Class Merkmale

        Public Const Suffixikonintern As String = "ii"
        ''' <summary>
        ''' "-1" is stored as text, so it matches only the exact string, not a numeric -1.
        ''' </summary>
        Public Const AnlagenMerkmaleAllprofiles As String = "-1"

        ''' <summary>
        ''' Inside this class PlusCliqInfo is this string, which hides the enum of the same name.
        ''' </summary>
        Public Const PlusCliqInfo As String = "_PluscliqInfo"
        Public Const Schliessplandatum As String = "_Schliessplandatum"
        Public Const Versoschluesselmarking As String = "_VersoSchluesselMarking"

        Public Const AnlagenGrundprofil As String = "_Anlagengrundprofil"
        Public Const AnlagenGrundkerben As String = "_Anlagengrundkerben"
        Public Const AnlagenGrundWelle As String = "_AnlagenGrundWelle"
        Public Const AnlagenSAT As String = "_AnlagenGrundSAT"
        Public Const SobezKennzeichenS As String = "_SobezKennzeichenS"
        Public Const SobezKennzeichenZ As String = "_SobezKennzeichenZ"
        Public Const PlzKomplettFelics As String = "_PlzKomplettFelics"
        Public Const Auftragssperre As String = "_AuftrSperre"
        Public Const SikaDatum As String = "_SikaDatum"
        Public Const Erstbesteller As String = "_Erstbesteller"
        Public Const Plz As String = "_PLZ"
        Public Const Sprache As String = "_Sprache"
        ''' <summary>
        ''' Hides the nested class Land inside Merkmale; the country codes must be reached as
        ''' TableValues.Land.
        ''' </summary>
        Public Const Land As String = "_Land"
        Public Const AnlTechStatus As String = "_technicalStatusMKS"
        Public Const NaceCode As String = "_naceCode"
        Public Const MechInWM As String = "_mechInWM"
        Public Const HeimdalSystemType As String = "_heimdalSystemType"

        ''' <summary>
        ''' SBS and SBZ are separate keys from _SobezKennzeichenS and _SobezKennzeichenZ above; the
        ''' two pairs do not refer to the same entries.
        ''' </summary>
        Public Const SobezS As String = "SBS"
        Public Const SobezZ As String = "SBZ"
        Public Const Anbohrschutz As String = "AB"
        Public Const Laenge As String = "L"
        Public Const Oberflaeche As String = "OF"
        Public Const Knauf As String = "KNF"
        Public Const Verso As String = "V"
        Public Const Reidenfarbe As String = "RD"
        Public Const Gefahreneinrichtung As String = "GE"
        Public Const Festigkeit As String = "FST"
        Public Const SchgliessbartStellung As String = "SST"

        Public Const SeiteZeileKomplett As String = "_SeiteZeile"
        Public Const PositionsLineColor As String = "_PositionsLineColor"
        Public Const ComplaintReason As String = "_ComplaintReason"
'Alle Yales müssen als Klammer geliefert werden
Public Const LieferKlammer As String = "_LieferKlammer"
'Für E3E / E3ES (Key-Only) Klammerung wird dieser Index für die Sortierung verwendet
Public Const FactoryPositionIndex As String = "_FactoryPositionIndex"
''' <summary>
''' Hides the class SchliessungsArt within Merkmale, so GetSchliessart is reached from here only as
''' TableValues.SchliessungsArt.
''' </summary>
Public Const SchliessungsArt As String = "SA"
        Public Const IsCustDoc As String = "_isCustDoc"
        Public Const CustDocCustNo As String = "_CustDocCustNo"
        Public Const CustDocCommission As String = "_CustDocCommission"
        Public Const CustDocOrderNo As String = "_CustDocOrderNo"
        Public Const OriginalPosId As String = "_originalId"
        Public Const IsBlindCylinder As String = "_isBlindCylinder"
        Public Const IsDummyPosition As String = "_isDummyPosition"

        ''' <summary>
        ''' The Matrix1 keys carry no leading underscore, unlike most keys in this class, so a
        ''' lookup has to use them exactly as written.
        ''' </summary>
        Public Const Matrix1AuftrArt As String = "AuftrArt"
        Public Const Matrix1CLRVersion As String = "CLRVersion"
        Public Const Matrix1DateLieferDoku As String = "DateLieferDoku"
        Public Const Matrix1OS As String = "OS"
        Public Const Matrix1ProgramVersion As String = "ProgramVersion"

        Public Const MerkmalConfirmedAuftragsKennz As String = "_confirmed"

        ''' <summary>
        ''' Both keys begin with the same letters as Suffixikonintern and are written in upper case
        ''' after it.
        ''' </summary>
        Public Const Oldspos As String = "iiOLDSPOS"
        Public Const Oldschlnr As String = "iiOLDSCHLNR"
        Public Const Teilung As String = "_Teilung"

        Public Const OriginalesAuftragskennzeichen As String = "_originalAK"
        Public Const UpdateKennZeichenAE As String = "_UpdateKennZeichenAE"
        Public Const ZylinderGruppenKennz As String = "_zylGr"

        Public Const FactoryIndex As String = "FactoryIndex"
        ''' <summary>
        ''' The value equals the name and also hides the class Auftragskennzeichen inside Merkmale.
        ''' </summary>
        Public Const Auftragskennzeichen As String = "Auftragskennzeichen"
        Public Const FactoryEgroupType As String = "FactoryEgroupType"
        Public Const IsLegacyGroup As String = "IsLegacyGroup"

        ''' <summary>
        ''' Programmierung wird aus einem bestehenden Schlüssel vorgenommen
        ''' </summary>
        Public Shared ReadOnly ProgrammingKeyValues As String() = {"PR", "PSM", "PN"}
        Public Const EschliessungInternE3 As String = "_E3ESchluessel"

        Public Const Status As String = "_Status"
        Public Const Kontrollschluessel As String = "_KontrollSchl"
        ''' <summary>
        ''' EBP has no underscore prefix, as with the short codes SBS to SST above.
        ''' </summary>
        Public Const EBP As String = "EBP"
    End Class


    ''' <summary>
    ''' The letters A to U are the section letters of the NACE classification of economic
    ''' activities; Unknown and NoSet are the two extra values that are not sections.
    ''' </summary>
    Public Class NACE_Code
#Region "Constants"
        Public Const Unknown As String = "unknown"
        Public Const NoSet As String = "notSet"
        Public Const A As String = "A"
        Public Const B As String = "B"
        Public Const C As String = "C"
        Public Const D As String = "D"
        Public Const E As String = "E"
        Public Const F As String = "F"
        Public Const G As String = "G"
        Public Const H As String = "H"
        Public Const I As String = "I"
        Public Const J As String = "J"
        Public Const K As String = "K"
        Public Const L As String = "L"
        Public Const M As String = "M"
        Public Const N As String = "N"
        Public Const O As String = "O"
        Public Const P As String = "P"
        Public Const Q As String = "Q"
        Public Const R As String = "R"
        Public Const S As String = "S"
        Public Const T As String = "T"
        Public Const U As String = "U"

#End Region


        ''' <summary>
        ''' Select Case compares the whole string against each section letter; any other input,
        ''' including NoSet, Unknown, an empty string or Nothing, falls through to the code below.
        ''' </summary>
        Public Shared Function getDescriptionByCode(ByVal NACE As String) As String
            Select Case NACE
                Case A
                    Return Localisation.Properties.Resources.NACE_Code_A
                Case B
                    Return Localisation.Properties.Resources.NACE_Code_B
                Case C
                    Return Localisation.Properties.Resources.NACE_Code_C
                Case D
                    Return Localisation.Properties.Resources.NACE_Code_D
                Case E
                    Return Localisation.Properties.Resources.NACE_Code_E
                Case F
                    Return Localisation.Properties.Resources.NACE_Code_F
                Case G
                    Return Localisation.Properties.Resources.NACE_Code_G
                Case H
                    Return Localisation.Properties.Resources.NACE_Code_H
                Case I
                    Return Localisation.Properties.Resources.NACE_Code_I
                Case J
                    Return Localisation.Properties.Resources.NACE_Code_J
                Case K
                    Return Localisation.Properties.Resources.NACE_Code_K
                Case L
                    Return Localisation.Properties.Resources.NACE_Code_L
                Case M
                    Return Localisation.Properties.Resources.NACE_Code_M
                Case N
                    Return Localisation.Properties.Resources.NACE_Code_N
                Case O
                    Return Localisation.Properties.Resources.NACE_Code_O
                Case P
                    Return Localisation.Properties.Resources.NACE_Code_P
                Case Q
                    Return Localisation.Properties.Resources.NACE_Code_Q
                Case R
                    Return Localisation.Properties.Resources.NACE_Code_R
                Case S
                    Return Localisation.Properties.Resources.NACE_Code_S
                Case T
                    Return Localisation.Properties.Resources.NACE_Code_T
                Case U
                    Return Localisation.Properties.Resources.NACE_Code_U
            End Select

            ' Unmatched input gives the constant "unknown", not a localized text, so callers can
            ' recognise it by comparing with Unknown.
            Return Unknown
        End Function

        ''' <summary>
        ''' Shared cache behind BindableListForNaceCodes; Nothing until the first read.
        ''' </summary>
        Private Shared _bindableListForNaceCodes As Dictionary(Of String, String)
        Public Shared ReadOnly Property BindableListForNaceCodes As Dictionary(Of String, String)
            Get
                ' The list is built only when the cache is Nothing or empty; after that every
                ' caller gets the same instance, so a change made by one caller is seen by all,
                ' and clearing it makes the next read build it again.
                If (Not IsNothing(_bindableListForNaceCodes) AndAlso _bindableListForNaceCodes.Count > 0) Then
                    Return _bindableListForNaceCodes
                End If
                _bindableListForNaceCodes = New Dictionary(Of String, String)
                ' Its key is the localized null text and its value is empty, whereas the entries
                ' that follow use the code as key and the description as value.
                _bindableListForNaceCodes.Add(Localisation.Properties.Resources.ComboBoxNullText, String.Empty)
                ' Descriptions are fetched once while the list is built and then kept, so later
                ' changes to what the resources return do not reach the cached list.
                _bindableListForNaceCodes.Add(A, getDescriptionByCode(A))
                _bindableListForNaceCodes.Add(B, getDescriptionByCode(B))
                _bindableListForNaceCodes.Add(C, getDescriptionByCode(C))
                _bindableListForNaceCodes.Add(D, getDescriptionByCode(D))
                _bindableListForNaceCodes.Add(E, getDescriptionByCode(E))
                _bindableListForNaceCodes.Add(F, getDescriptionByCode(F))
                _bindableListForNaceCodes.Add(G, getDescriptionByCode(G))
                _bindableListForNaceCodes.Add(H, getDescriptionByCode(H))
                _bindableListForNaceCodes.Add(I, getDescriptionByCode(I))
                _bindableListForNaceCodes.Add(J, getDescriptionByCode(J))
                _bindableListForNaceCodes.Add(K, getDescriptionByCode(K))
                _bindableListForNaceCodes.Add(L, getDescriptionByCode(L))
                _bindableListForNaceCodes.Add(M, getDescriptionByCode(M))
                _bindableListForNaceCodes.Add(N, getDescriptionByCode(N))
                _bindableListForNaceCodes.Add(O, getDescriptionByCode(O))
                _bindableListForNaceCodes.Add(P, getDescriptionByCode(P))
                _bindableListForNaceCodes.Add(Q, getDescriptionByCode(Q))
                _bindableListForNaceCodes.Add(R, getDescriptionByCode(R))
                _bindableListForNaceCodes.Add(S, getDescriptionByCode(S))
                _bindableListForNaceCodes.Add(T, getDescriptionByCode(T))
                ' The finished list holds 22 entries: the null entry plus the 21 letters A to U,
                ' but neither Unknown nor NoSet.
                _bindableListForNaceCodes.Add(U, getDescriptionByCode(U))
                Return _bindableListForNaceCodes
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Upper-case codes of one to three letters, plus the lower-case word "undefined" for an
    ''' undefined entry.
    ''' </summary>
    Public Class AnlagenArt
        Public Const H As String = "H"
        Public Const GH As String = "GH"
        Public Const KHZ As String = "KHZ"
        Public Const NML As String = "NML"
        Public Const SP As String = "SP"
        Public Const Z As String = "Z"
        Public Const ZUE As String = "ZUE"
        Public Const SVA As String = "SVA"
        Public Const SER As String = "SER"

        Public Const Undefiniert As String = "undefined"
    End Class

    ''' <summary>
    ''' The codes are text, and some are letters (Go, AO, 4O, 6O), so parsing them as numbers fails;
    ''' the list is not in numeric order either, with 33 placed between 23 and 24.
    ''' </summary>
    Public Class ProfilAusfuehrung

        Public Const Multi As String = "14"

        Public Const Vector1 As String = "15"

        Public Const Vector2 As String = "16"

        Public Const SperrwelleR10 As String = "18"

        Public Const SperrwelleExtraCode As String = "19"

        Public Const Protec As String = "21"

        Public Const MultiPlus As String = "22"

        Public Const XProfil As String = "23"

        Public Const ZRProfil As String = "33"

        Public Const WendeSchlRw6 As String = "24"

        Public Const VectorRippe As String = "25"

        Public Const VectorRippeExtra As String = "26"

        Public Const WendeschluesselService As String = "28"

        Public Const Verso As String = "40"

        Public Const Ecliq As String = "41"

        Public Const CliqGo As String = "Go"

        Public Const Yale As String = "27"

        Public Const ObjektAustria As String = "AO"

        Public Const ObjektNemef As String = "4O"

        Public Const ObjektLips As String = "6O"

        Public Const RadienProfil As String = "45"

        Public Const RadienProfilExtra As String = "46"

        Public Const RadienProfilSW As String = "29"

    End Class

    ''' <summary>
    ''' The values mostly match the constant names, but the constant for D11 is named differently,
    ''' so look up stored values by value.
    ''' </summary>
    Public Class AnlagenSystem
        Public Const E As String = "E"
        Public Const P0 As String = "P0"
        Public Const P5 As String = "P5"
        Public Const P6 As String = "P6"
        Public Const Protec As String = "D11"
        Public Const R10 As String = "R10"
        Public Const R12 As String = "R12"
        Public Const RW6 As String = "RW6"
        Public Const SK5 As String = "SK5"
        Public Const SK6 As String = "SK6"
        Public Const SK7 As String = "SK7"
        Public Const TK5 As String = "TK5"
        Public Const TK6 As String = "TK6"
    End Class

    ''' <summary>
    ''' One-letter salutation codes; a case-sensitive comparison needs them in upper case.
    ''' </summary>
    Public Class Benutzer
        Public Const AnredeHerr As String = "H"
        Public Const AnredeFrau As String = "F"
    End Class

    ''' <summary>
    ''' Key names for order-data entries; some values differ from their names (ExportSAM, ExportKWD,
    ''' InfoAsymmetrischeSchluessel), so trace stored data by value.
    ''' </summary>
    Public Class Auftragsdaten
        Public Const Hersteller As String = "Hersteller"
        Public Const ProgVers As String = "ProgVers"
        Public Const Assistentenbasiert As String = "Assistentenbasiert"
        Public Const ImportSource As String = "ImportSource"
        Public Const CalculationOnly As String = "CalculationOnly"
        Public Const DocumentationOnly As String = "DocumentationOnly"
        Public Const SendRuePerMail As String = "SendRuePerMail"
        Public Const SendRuePerMailTo As String = "SendRuePerMailTo"
        Public Const CliqGo As String = "CliqGo"
        Public Const ScrappingConfirmedUser As String = "ScrappingConfirmedUser"
        Public Const ScrappingConfirmedDateTime As String = "ScrappingConfirmedDateTime"
        Public Const AngebotsNummer As String = "AngebotsNummer"
        Public Const ReturnReason As String = "ReturnReason"
        Public Const Komprimiert As String = "Komprimiert"
        Public Const OsFullName As String = "OsFullName"
        Public Const OsPlatform As String = "OsPlatform"
        Public Const OsVersion As String = "OsVersion"
        Public Const OsInstalledUi As String = "OsInstalledUi"
        Public Const DotNetVersion As String = "DotNetVersion"
        Public Const CanceledInstallId As String = "CanceledInstallId"
        Public Const Herkunft As String = "Herkunft"
        Public Const ax4Dummy As String = "ax4Dummy"
        Public Const ImdImport As String = "ImdImport"
        Public Const ErhalteAnlNrBeiDatenImport As String = "ErhalteAnlNrBeiDatenImport"
        Public Const AsymSchl As String = "InfoAsymmetrischeSchluessel"
        Public Const HasPlannedPositions As String = "HasPlannedPositions"
        Public Const HasTechValues As String = "HasTechValues"
        Public Const MayExportSAM As String = "ExportSAM"
        Public Const MayExportKwd As String = "ExportKWD"
        Public Const IsEmptyLockchart As String = "IsEmptyLockchart"

        ''' <summary>
        ''' The temp_ keys form a separate group, kept apart from the permanent keys by their
        ''' prefix.
        ''' </summary>
        Public Const GSaetzeKopfMerk As String = "temp_GSatz"
        Public Const HSaetzeSchlMerk As String = "temp_HSatz"
        Public Const GSaetzeKopfMerkErwNeu As String = "temp_GSatzErwNeue"
        Public Const GSaetzeKopfMerkErwAlt As String = "temp_GSatzErwAlte"
        Public Const TeilungSchl As String = "temp_TeilungZurSchl"
        Public Const TeilungAnl As String = "temp_TeilungZurAnlage"
        Public Const TeilungAnlNeu As String = "temp_TeilungZurAnlageNeu"
        Public Const LieferdocuOk As String = "temp_LieferdocuOK"
        Public Const LaufendeNummerSchl As String = "temp_LaufendeNummerSchl"
        Public Const LaufendeNummerZyl As String = "temp_LaufendeNummerZyl"

        ''' <summary>
        ''' Each archive key is its temp key without the "temp_" prefix; for example,
        ''' temp_PositionenOrderDatum becomes PositionenOrderDatum.
        ''' </summary>
        Public Const OrderDatum As String = "temp_PositionenOrderDatum"
        Public Const OrderDatumArchiv As String = "PositionenOrderDatum"
        Public Const OrderKommision As String = "temp_PositionenOrderKommision"
        Public Const OrderKommisionArchiv As String = "PositionenOrderKommision"
        Public Const OrderKunde As String = "temp_PositionenOrderKunde"
        Public Const OrderKundeArchiv As String = "PositionenOrderKunde"

        Public Const AELieferposFalsch As String = "temp_AELieferPosFalsch"

        Public Const Berechnungshinweis As String = "Berechnungshinweis"

        Public Const IsExamination As String = "IsExamination"

    End Class

End Class
