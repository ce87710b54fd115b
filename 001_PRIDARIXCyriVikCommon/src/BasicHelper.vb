Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Module BasicHelper
    Private ReadOnly IllegalFeatureAndValues As New Dictionary(Of String, String()) From {
        {"BA", {}},
        {"SA", {}},
        {"SAT", {"3M", "4M", "5M", "AX", "LABY", "PERK", "SE+M", "WB"}}, '<--- SE+M = CliqConnect
        {"SW", {}},
        {"SAT2", {}},
        {"RD2", {}}
    }

    ''' <summary>
    ''' Array aller Merkmale die aus der Ursprungsartikelnummer in den Ersatzartikel übernommen werden (positiv-Liste)
    ''' </summary>
    ''' <remarks>
    ''' Zur negativ-Liste siehe IllegalFeatureAndValues
    ''' </remarks>
    Private ReadOnly LegalFeatures As String() = {
        "_zylGr",
        "_FactoryPositionIndex"
    }

    Private _RegExCliqArticle As New Regex("^[VN](\d){3}")
    ''' <summary>
    ''' überprüft ob eine Artikelnummer von Cliq ist.
    ''' V=Mediador N=Prolg 
    ''' </summary>
    ''' <remarks>Ohne ObjektSchlNr, kann aber weggelassen werden wenn hinten dran gehängt. 
    ''' V028E332K ist auch von Cliq...</remarks>
    Public ReadOnly Property RegExCliqArticle As Regex
        Get
            Return _RegExCliqArticle
        End Get
    End Property

    Private _RegExContainsAhw As New Regex("([a-zA-Z0-9]{4}\s\d{5})|(1\d{3})")
    ''' <summary>
    ''' überprüft ob eine Artikelnummer AHW enthält 
    ''' </summary>
    Public ReadOnly Property RegExContainsAhw As Regex
        Get
            Return _RegExContainsAhw
        End Get
    End Property

    Private _RegEx4StelligeArtikelNummer As New Regex("^[A-Za-z0-9]{4}")
    ''' <summary>
    ''' Stringanfang, mit 4 beliebigen Ziffern.
    ''' </summary>
    ''' <remarks>z.b.: "V28E... 1 V28E" </remarks>
    Public ReadOnly Property RegEx4StelligeArtikelNummer As Regex
        Get
            Return _RegEx4StelligeArtikelNummer
        End Get
    End Property

    Private _RegEx4StelligeAnzahl As New Regex("[0-9]{1,4}$")
    ''' <summary>
    ''' überprüft ob die Eingabe X Ziffern lang ist und nur Ziffern enthält
    ''' </summary>
    Public ReadOnly Property RegEx4StelligeAnzahl As Regex
        Get
            Return _RegEx4StelligeAnzahl
        End Get
    End Property

    Private _RegExFaxNummer As New Regex("^[+(0]{1,2}(\d*\s*)+[(]?(\d*\s*)+[)/]?([/-]*\d*\s*)+")
    ''' <summary>
    ''' überprüft ob die Eingabe eine Faxnummer ist
    ''' </summary>
    Public ReadOnly Property RegExFaxNummer As Regex
        Get
            Return _RegExFaxNummer
        End Get
    End Property

    Public ReadOnly Property RegExSnrSerie As Regex
        Get
            Return New Regex("^[0-9]{2}[0-9]{5}[123ABCDEFGHJKLNPRS]|^[AEHKMNPRSVYZ][0-9]{7}|^[GPRS][0-9]{5}|^B5[0-9]{5}[KN]|^(100|270|316)[0-9]{5}|^(15|SI)[0-9]{6}|^55[0-9]{5}[KP]?", RegexOptions.Multiline)
        End Get
    End Property

    Public ReadOnly Property RegExParts As Regex
        Get
            Return New Regex("^([KG]-([ST]K[56])?(P[06])?-[\w]{3})*([T]-[\w]{4}(-([ST]K[56])?(P[06])?)?){1}")
        End Get
    End Property

    Private _RegExElectronicFeature As New Regex("[vV]={1}[ebgEBG]{1}[1-3]?")
    ''' <summary>
    ''' überprüft ob es sich um elektronische Merkmalsausprägung handelt
    ''' </summary>
    Public ReadOnly Property RegExElectronicFeature As Regex
        Get
            Return _RegExElectronicFeature
        End Get
    End Property


    Private _RegExDynamicKey As New Regex("V={1}[EBG]{1}[3]{1}", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' überprüft ob der Speicher dynamisch ist
    ''' </summary>
    Public ReadOnly Property RegExDynamicKey As Regex
        Get
            Return _RegExDynamicKey
        End Get
    End Property


    Private _RegExProgDevice As New Regex("[VNC][LPR]0[1234]", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Prüft ob die Artikelnummer auf einen Programmiergeräte Artikel passt
    ''' </summary>
    Public ReadOnly Property RegExProgDevice As Regex
        Get
            Return _RegExProgDevice
        End Get
    End Property

    Private _RegExRemoteProgDevice As New Regex("[VNC][LR]0[13]", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Prüft ob die Artikelnummer auf einen Programmiergeräte Artikel passt
    ''' </summary>
    Public ReadOnly Property RegExRemoteProgDevice As Regex
        Get
            Return _RegExRemoteProgDevice
        End Get
    End Property

    Private _RegExEinzelteil As New Regex("[VN][EZ][0123456789][0123456789]", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Prüft ob die Artikelnummer bereits auf einen Einzelteilartikel passt
    ''' </summary>
    Public ReadOnly Property RegExEinzelteil As Regex
        Get
            Return _RegExEinzelteil
        End Get
    End Property
    Private _RegExMasterCKey As New Regex("V=PR", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' überprüft, ob es sich um eine mechatorinische Ausprägung handelt und es sich um einem MasterCkey handelt
    ''' </summary>
    Public ReadOnly Property RegExMasterCKey As Regex
        Get
            Return _RegExMasterCKey
        End Get
    End Property

    Private _RegExNormalCKey As New Regex("V=PN", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' überprüft, ob es sich um eine rein mechatorische Ausprägung handelt
    ''' </summary>
    Public ReadOnly Property RegExNormalCKey As Regex
        Get
            Return _RegExNormalCKey
        End Get
    End Property

    Private _RegExSubMasterCKey As New Regex("V=PSM", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' überprüft, ob es sich um eine mechatorinische Ausprägung handelt und es sich um einen Submaster handelt
    ''' </summary>
    Public ReadOnly Property RegExSubMasterCKey As Regex
        Get
            Return _RegExSubMasterCKey
        End Get
    End Property

    Private _RegExWebHosting As New Regex("XS(13|17|20|23){1}", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' überprüft, ob es sich um einen Webhosting Artikel handelt
    ''' änderung von "XS1" auf "XS(13|17|20|23){1}" aufgrund von fehlerhafter regex erkennung
    ''' </summary>
    Public ReadOnly Property RegExWebHosting As Regex
        Get
            Return _RegExWebHosting
        End Get
    End Property

    Private _RegExLocalHosting As New Regex("XS0[1258]", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' überprüft, ob es sich um einen Lokalhosting Artikel handelt
    ''' </summary>
    Public ReadOnly Property RegExLocalHosting As Regex
        Get
            Return _RegExLocalHosting
        End Get
    End Property

    Private _RegExSoftwareArticleForCliqSlb As New Regex("XS(0[58]|1[1237]|2[01368]|3[025789]|4[0125])", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' überprüft, ob es sich um einen Softwareartikel für Cliq Slb handelt
    ''' </summary>
    Public ReadOnly Property RegExSoftwareArticleForCliqSlb As Regex
        Get
            Return _RegExSoftwareArticleForCliqSlb
        End Get
    End Property

    Private _RegExDiscontiuedPadlocks As New Regex("[Z56]{1}315", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' überprüft, ob es sich um Artikelnummer ab Z315 handelt
    ''' </summary>
    Public ReadOnly Property RegExDiscontiuedPadlocks As Regex
        Get
            Return _RegExDiscontiuedPadlocks
        End Get
    End Property

    Private _RegExBlindCylinder As New Regex("(([05678NRVWZ]5|P[056]){1}51|15[36][12489]){1}", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' überprüft, ob es sich um einen Blindzylinder handelt
    ''' </summary>
    Public ReadOnly Property RegExBlindCylinder As Regex
        Get
            Return _RegExBlindCylinder
        End Get
    End Property


    ''' <summary>
    ''' Liste der Excel-Dateierweiterungen.
    ''' </summary>
    Public ReadOnly ExcelFileExtensions As IEnumerable(Of String) = {".xls", ".xlt", ".xlsx", ".xlsm", ".xltx", ".xltm"}

    ''' <summary>
    ''' Excel Datei Filter
    ''' </summary>
    Public ExcelFileFilter As String = "Excel (*.xls;*.xlsx;*.xlsm;*.xltx;*.xltm;*.xlt)|*.xls;*.xlsx;*.xlsm;*.xltx;*.xltm;*.xlt|{0} (*.*)|*.*"

#Region "BreakString (Doppelte Funktion!!)"
    ''' <summary>
    ''' Bricht einen übergebenen String mit einer Füllbreite 'ApproxLineWith' um und gibt ihn mit Zeilenumbrüchen zurück
    ''' Suchmarker zum benutzen: "-=, " 
    ''' </summary>
    ''' <param name="spanne">Bereich in dem eine .-,; gesucht werden, "Unter 15 bis 15 Zeichen vor der voreingestellten Breite wird geschaut ob ein Punkt...kommt!"</param>
    <Obsolete("Doppelte Implementierung (WrapLongLine)", False)>
    Public Function BreakString(ursprung As String, approxLineWith As Integer, Optional ByVal spanne As Integer = 15) As String
        If IsNothing(ursprung) OrElse String.IsNullOrEmpty(ursprung) Then Return String.Empty

        Dim temp As String = RemoveNewLinesFromString(ursprung)
        Dim LineBreakTemp As String = String.Empty
        Dim Pos As Integer = -1
        While temp.Length > approxLineWith
            Pos = -1
            If Pos = -1 Then Pos = temp.IndexOf(","c, approxLineWith - spanne)
            If Pos = -1 Then Pos = temp.IndexOf("="c, approxLineWith - spanne)
            If Pos = -1 Then Pos = temp.IndexOf(" "c, approxLineWith - spanne)
            If Pos = -1 Then Pos = temp.IndexOf("-"c, approxLineWith - spanne)
            If Pos = -1 Then Pos = temp.IndexOf("."c, approxLineWith - spanne)
            If Pos = -1 Then Pos = temp.IndexOf(";"c, approxLineWith - spanne)
            If Pos = -1 Or Pos > approxLineWith Then
                LineBreakTemp = LineBreakTemp + temp.Substring(0, approxLineWith) & System.Environment.NewLine
                temp = temp.Substring(approxLineWith)
            Else
                LineBreakTemp = LineBreakTemp + temp.Substring(0, Pos + 1) & System.Environment.NewLine
                temp = temp.Substring(Pos + 1)
            End If
        End While

        Return LineBreakTemp & temp
    End Function

    <Obsolete("Doppelte Implementierung (BreakString)", False)>
    Public Function WrapLongLine(textToSplit As String, maxlinelength As Integer, splitChar As String) As List(Of String)
        If textToSplit.Length <= maxlinelength Then Return New List(Of String) From {textToSplit}
        Dim result As List(Of String)
        Dim idx As Integer = textToSplit.LastIndexOf(splitChar, maxlinelength + 1, StringComparison.OrdinalIgnoreCase)
        Dim skip As Integer = 1
        If idx < 0 Then
            idx = maxlinelength
            skip = 0
        End If
        result = New List(Of String) From {textToSplit.Substring(0, idx)}
        If textToSplit.Substring(idx + skip).Length > maxlinelength Then
            result.AddRange(WrapLongLine(textToSplit.Substring(idx + skip), maxlinelength, splitChar))
        Else
            result.Add(textToSplit.Substring(idx + skip))
        End If
        Return result
    End Function

    Public Function RemoveNewLinesFromString(ursprung As String) As String
        If IsNothing(ursprung) OrElse String.IsNullOrEmpty(ursprung) Then Return String.Empty

        While ursprung.Contains(vbCrLf)
            ursprung = ursprung.Replace(vbCrLf, " ")
        End While

        While ursprung.Contains(vbLf)
            ursprung = ursprung.Replace(vbLf, " ")
        End While

        Return ursprung
    End Function

#End Region

#Region "CleanFunctionString"
    ''' <summary>
    ''' Löscht alle doppelten Blanks
    ''' </summary>
    Private Function RemoveDoubleBlanks(ByVal eingabe As String) As String
        If IsNothing(eingabe) Then Return String.Empty
        If eingabe.Length = 0 Then Return String.Empty

        Dim tmp = eingabe
        Do While tmp.IndexOf("  ", StringComparison.Ordinal) <> -1
            tmp = tmp.Replace("  ", " ")
        Loop

        Return tmp
    End Function

    ''' <summary>
    ''' Löscht alle Blanks aus einem String
    ''' </summary>
    Public Function RemoveBlanks(ByVal eingabe As String) As String
        If IsNothing(eingabe) Then Return String.Empty
        If eingabe.Length = 0 Then Return String.Empty

        Dim tmp = eingabe
        Do While tmp.IndexOf(" ", StringComparison.Ordinal) <> -1
            tmp = tmp.Replace(" ", String.Empty)
        Loop

        Return tmp
    End Function

    ''' <summary>
    ''' Formatiert einen Eingabestring in das das Kundenspezifische Funktion-String-Format
    ''' </summary>
    Public Function CleanFunctionString(ByVal eingabe As String) As String
        If IsNothing(eingabe) Then Return String.Empty
        If eingabe.Length = 0 Then Return String.Empty

        Dim tmp = RemoveDoubleBlanks(eingabe.Trim().ToUpper().Replace("SCHLIEßT NICHT", "N").Replace("UND", " ").Replace("SCHLIEßT", "S").Replace("NICHT", "N").Replace("BIS", "-"))
        tmp = ReplaceWithKomma(tmp)

        Return tmp
    End Function
    ''' <summary>
    ''' Formatiert einen Eingabestring in den entsprechenden String der direkt als SQL Funktion String verwendet werden kann
    ''' </summary>
    Public Function CleanStringForSQL(ByVal eingabe As String) As String
        If IsNothing(eingabe) Then Return String.Empty
        If eingabe.Length = 0 Then Return String.Empty

        Return eingabe.Replace("'", " ").Replace("*", " ").Replace("%", " ").Replace("&", " ").Replace("""", " ")
    End Function

    ''' <summary>
    ''' Ersetzt alle Kommentarzeichen mit einem Kommata
    ''' </summary>
    Private Function ReplaceWithKomma(ByVal eingabe As String) As String
        If IsNothing(eingabe) Then Return String.Empty
        If eingabe.Length = 0 Then Return String.Empty

        Dim tmp As String = eingabe
        RemoveDoubleBlanks(eingabe)
        tmp = tmp.Replace(";", ",").Replace(".", ",").Replace(":", ",").Replace("_", "-")
        tmp = Replace(Replace(Replace(Replace(tmp, " -", "-"), "- ", "-"), " ,", ","), ", ", ",")
        tmp = tmp.Replace(" ", ",")
        Return tmp.ToUpper()
    End Function

    Public Function SPosBereichAufloesen(ByVal eingabe As String) As String
        If IsNothing(eingabe) Then Return String.Empty
        If eingabe.Length = 0 Then Return String.Empty

        Dim returnString As String = String.Empty
        Dim Bereich() As String, bereichsAnfang As Integer, bereichsEnde As Integer

        'Listen bereinigung zuerste löschen und anschließen in Komma umwandeln
        For Each enteryItem As String In Split(RemoveDoubleBlanks(eingabe).Replace(" -", "-").Replace("- ", "-").Replace(" "c, ","c).Replace(";"c, ","c), ",")
            If enteryItem.IndexOf("-"c) = -1 Then
                enteryItem = enteryItem.TrimStart(New Char() {"0"c})
                returnString = returnString & "," & enteryItem
            Else
                Bereich = Split(enteryItem, "-")
                If IsNumeric(Bereich(0)) And IsNumeric(Bereich(1)) Then
                    bereichsAnfang = Convert.ToInt32(Bereich(0))
                    bereichsEnde = Convert.ToInt32(Bereich(1))
                    For platz As Integer = bereichsAnfang To bereichsEnde
                        returnString = returnString & "," & platz.ToString
                    Next
                Else
                    Bereich(0) = Bereich(0).ToUpper.Replace("A", "")
                    Bereich(1) = Bereich(1).ToUpper.Replace("A", "")

                    bereichsAnfang = Convert.ToInt32(Bereich(0))
                    bereichsEnde = Convert.ToInt32(Bereich(1))
                    For platz As Integer = bereichsAnfang To bereichsEnde
                        returnString = returnString & ",A" & platz.ToString
                    Next
                End If
            End If
        Next
        returnString = returnString.Trim(","c)
        Return returnString
    End Function

    ''' <summary>
    ''' Fügt einen String zusammen aus möglicherweise mehrfach im ARRAY vorhandenen Elementen
    ''' </summary>
    ''' <param name="entryString">STRING[]{1,1,1,2,2,3,3,3,3,3}</param>
    ''' <returns>,1,2,3,</returns>
    Public Function RemoveDoubleEntrysFromString(entryString As String) As String
        Dim returnString As String = String.Empty
        Dim bufferString As String = SPosBereichAufloesen(entryString) & ","
        Dim myArray As New ArrayList

        myArray.AddRange(bufferString.Split(New Char() {","c}))
        For Each item As String In myArray
            If Array.IndexOf(returnString.Split(","c), item) <= -1 Then returnString &=
                item & ","
        Next

        Return returnString
    End Function
#End Region

    ''' <summary>
    ''' Überprüft ob die übergebene SN den Richtlinien einer Schlüsselnummer entspricht
    ''' </summary>
    ''' <param name="schliessungsnummmer"></param>
    ''' <param name="acceptStringEmpty">Genutzt, wenn ein Kunde keine Objektschlüsselnummer hat (leeren String als gültig für Ersatzsortimentserstellung akzeptieren)</param>
    ''' <history>
    ''' 2022-09-05: Obsolet Markierung, da doppelte Bezeichnung mit String Extension, 
    '''                 String Extension bietet den vorteil, dass es auf dem String berechnet wird ohne das er übergeben werden muss.
    ''' </history>
    <Obsolete("StringExtension.IsObjektSchlNr benutzen")>
    Public Function CheckObjektSchlNr(ByVal schliessungsnummmer As String,
                                  Optional ByVal acceptStringEmpty As Boolean = False) As Boolean
        Dim schl As String = schliessungsnummmer.Trim

        If String.IsNullOrEmpty(schl) AndAlso acceptStringEmpty Then
            Return True
        End If
        If Regex.Match(schl, "[^A-Z0-9]").Success Then
            Return False   'Besteht die ObjektSchlNr aus unerlaubten Zeichen
        ElseIf Regex.Match(schl, "NEU").Success Then
            Return False
        ElseIf schl.Length < 5 Or schl.Length > 8 Then
            Return False   'Die maximale Länge der Schliessungsnummer beträgt 8 Zeichen, die Mindestlänge ist 5 Zeichen
        ElseIf Not Regex.Match(schl, "([0-9]{0,5}([A-Z]{1,3}([0-9]{0,5})))").Success Then
            Return False   'Sie besteht aus 1-3 Buchstaben(Großbuchstaben), und max 5 Ziffern davor und dahinter
        ElseIf Regex.Match(schl, "[0-9]{6,8}").Success Then
            Return False   'Die SAP-Schlüsselnummer darf nicht mehr als 5 Ziffern in Folge enthalten
        ElseIf Regex.Match(schl, "[A-Z]{4,8}").Success Then
            Return False   'Sie besteht nicht aus mehr als 3 Buchstaben in Folge
        ElseIf Regex.Match(schl, "[A-Z]{1,8}([0-9]{1,5}([A-Z]{1,8}))").Success Then
            Return False   'Nach Buchstaben und Ziffern dürfen keine weiteren Buchstaben folgen
        Else
            Dim bez As Match = Regex.Match(schl, "[A-Z]{1,3}")
            If Not bez.Value.StartsWith("H") And Not bez.Value.StartsWith("Z") And Not bez.Value.StartsWith("P") And Not bez.Value.StartsWith("K") Then
                Return False
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns true in case of a SVA (Schließanlagennummer)
    ''' </summary>
    ''' <param name="anlagennummer">SVANummer to check</param>
    ''' <history>
    ''' 2022-09-15: Added deadline post conditions: SVA has unusual 6- or 8-digit format.
    ''' </history>
    Public Function IsSVANummer(ByVal anlagennummer As String) As Boolean
        If String.IsNullOrEmpty(anlagennummer) OrElse
            anlagennummer = String.Empty OrElse
            anlagennummer = "0" Then
            Return False
        ElseIf Not (anlagennummer.Length = 6 OrElse anlagennummer.Length = 8) Then
            Return False
        ElseIf Not anlagennummer.StartsWith("3") And Not anlagennummer.StartsWith("H3", StringComparison.OrdinalIgnoreCase) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Prüft ob eine Mailadresse das richtige Format hat
    ''' </summary>
    Public Function CheckMailAdress(ByVal mail As String) As Boolean
        Return Regex.IsMatch(mail, "\A(?:[a-z0-9!#$%&'*+/=?^_`{|}~-]+(?:\.[a-z0-9!#$%&'*+/=?^_`{|}~-]+)*@(?:[a-z0-9](?:[a-z0-9-]*[a-z0-9])?\.)+[a-z0-9](?:[a-z0-9-]*[a-z0-9])?)\Z", RegexOptions.IgnoreCase)
    End Function


    ''' <summary>
    ''' Bereinigt einen Komplettartikel (Leerzeichen und Trennzeichen) und gibt ihn in Großbuchstaben zurück
    ''' </summary>
    ''' <param name="komplettArtikel">VxxxxxTxxxx...</param>
    Public Function PrepareArtikel(ByVal komplettArtikel As String) As String

        Dim strTemp1 As String = komplettArtikel
        Dim strTemp2 As String = komplettArtikel
        Do
            strTemp1 = strTemp2
            strTemp2 = strTemp2.Replace("  ", " ")
        Loop While strTemp1.Length <> strTemp2.Length
        'Replace Char ; auf eine Material,Komma
        strTemp2 = strTemp2.Replace(";", ",")
        strTemp2 = strTemp2.Replace(" ,", ",")
        strTemp2 = strTemp2.Replace(", ", ",")
        strTemp2 = strTemp2.Replace(" =", "=")
        strTemp2 = strTemp2.Replace("= ", "=")

        If strTemp2.Contains(" ") AndAlso Not strTemp2.Split(" "c)(0).Contains(",") Then
            strTemp2 = strTemp2.Replace(" ", ",")
        End If

        Return strTemp2.Trim().Trim(","c).ToUpper()
    End Function

    Public Function GetValue(row As DataRow, colName As String) As String
        Dim value As String = ""
        If row.Table.Columns.Contains(colName) AndAlso Not IsDBNull(row(colName)) Then
            value = row(colName).ToString()
        End If
        Return value
    End Function

    Public Function GetPfadName(ByVal fullFileName As String) As String
        Return fullFileName.Remove(fullFileName.LastIndexOf("\"c) + 1, fullFileName.Length - fullFileName.LastIndexOf("\"c) - 1)
    End Function

    Public Function GetPureFileName(ByVal fullFileName As String) As String
        ' A name without a folder is returned as it is (removing its empty folder part threw).
        ' Under Mono the folders of a chosen file are separated by "/".
        Return fullFileName.Substring(fullFileName.LastIndexOfAny({"\"c, IO.Path.DirectorySeparatorChar}) + 1)
    End Function

    ''' <summary>
    ''' Überprüft ob ein Auftrag Sacheinträge hat (Neuanlage, Namensänderungsläden, erstausstattung, etc.)
    ''' </summary>
    Public Function CheckForKeyWords(ByVal checktext As String) As Boolean
        If String.IsNullOrEmpty(checktext) = True Then
            Return False
        Else
            checktext = checktext.ToUpper()
            checktext = checktext.Replace(" ", "")
            checktext = checktext.Replace("NEUEVEREINBARUNG", "")
            checktext = checktext.Replace("NEUERKERODE", "")
            checktext = checktext.Replace("NEUENDORF", "")
            checktext = checktext.Replace("ERSATZSCHLÜSSEL", "")
            checktext = checktext.Replace("NEUANLAGE", "")

            If checktext.Contains("NEU") Then
                Return True
            ElseIf checktext.Contains("ERSATZ") Then
                Return True
            ElseIf checktext.Contains("VERSCHIEDEN") Then
                Return True
            ElseIf checktext.Contains("FUNKTWIE") Then
                Return True
            ElseIf checktext.Contains("FUNKT.W") Then
                Return True
            ElseIf checktext.Contains("FUNKT.WIE") Then
                Return True
            ElseIf checktext.Contains("FKT.WIE") Then
                Return True
            ElseIf checktext.Contains("FUNKTIONWIE") Then
                Return True
            ElseIf checktext.Contains("FOLGESCHLIE") Then
                Return True
            Else
                Return False
            End If

        End If
    End Function

    ''' <summary>
    ''' Merkmals sind nicht Variantrelevante oder Unerwünschte Merkmale, welche gefiltert werden können. Dieses Überprüfen
    ''' </summary>
    ''' <param name="featureName">Name des Merkmals, z.B.: _Frontseite</param>
    ''' <param name="auspr">Merkmalsausprägung, z.B.: DIN_links</param>
    Public Function CheckIllegalFeatures(featureName As String, auspr As String) As Boolean
        Return IllegalFeatureAndValues.Any(Function(s)
                                                Return s.Key = featureName AndAlso (s.Value.Length = 0 OrElse s.Value.Contains(auspr))
                                            End Function)
    End Function

    ''' <summary>
    ''' Überprüft ob Merkmalsnamen gefiltert werden sollen, oder zu kopieren dürfen
    ''' </summary>
    ''' <param name="featureName">Name des Merkmals</param>
    ''' <history>
    ''' 2023-12-01: Get rid of long condition sentence.
    ''' </history>
    Function CheckToCopyFeatures(featureName As String) As Boolean
        Return LegalFeatures.Any(Function(s) s = featureName) OrElse
            Not featureName.StartsWith("_")
    End Function
    ''' <summary>
    ''' Gibt einen String in (Anführungs-) Quotes zurück,
    ''' z.B für die korrekte Übertragung in eine CSV-Export-Datei oder Request
    ''' </summary>
    ''' <param name="str">String als zu quotender Text</param>
    ''' <returns>Quotierten Text zurückgeben</returns>
    Public Function Quote(ByVal str As String) As String
        Return """" & str & """"
    End Function

    ''' <summary>
    ''' Entfernt die Zeichen aus einem String
    ''' </summary>
    ''' <param name="text">Input-String</param>
    ''' <param name="charsToRemove">Set von NICHT erlaubten ("bösen") Zeichen</param>
    Public Function RemoveChars(ByVal text As String, ParamArray charsToRemove() As Char) As String
        While text.IndexOfAny(charsToRemove) >= 0
            text = text.Remove(text.IndexOfAny(charsToRemove), 1)
        End While

        Return text
    End Function

    ''' <summary>
    ''' Eine List von allen Ascii Steuerzeichen.
    ''' </summary>
    Public ReadOnly Property CharListAsciiSteuerzeichen As List(Of Char)
        Get
            Dim ergebnisListe As New List(Of Char)
            For i As Integer = 0 To 31
                ergebnisListe.Add(Chr(i))
            Next
            Return ergebnisListe
        End Get
    End Property


    ''' <summary>
    ''' Skaliert einen Bildgröße
    ''' </summary>
    ''' <param name="original">Ursprungsgröße</param>
    ''' <param name="maximum">Maximalgröße</param>
    ''' <returns>Resizedgröße auf der Maximalgröße basierend</returns>
    ''' <history>
    ''' 2023-11-14: Moved from SLBAndLSDGenerator.ImageConverter.ReSize (Check for memeory leaks
    ''' </history>
    Public Function ReSize(ByVal original As System.Drawing.Size, ByVal maximum As System.Drawing.Size) As System.Drawing.Size
        'Prüfen ob nicht schon alles OK ist.
        If original.Height <= maximum.Height AndAlso original.Width <= maximum.Width Then Return original

        Dim ratio As Double = original.Width / original.Height
        Dim newSize As Drawing.Size = New Drawing.Size(original.Width, original.Height)

        'Prüfen ob Höhe noch zu hoch
        If newSize.Height > maximum.Height Then
            newSize.Height = maximum.Height
            newSize.Width = CInt(newSize.Height * ratio)
        End If

        'Prüfen ob Breite nochmal zu hoch
        If newSize.Width > maximum.Width Then
            newSize.Width = maximum.Width
            newSize.Height = CInt(newSize.Width / ratio)
        End If

        Return newSize
    End Function
End Module
