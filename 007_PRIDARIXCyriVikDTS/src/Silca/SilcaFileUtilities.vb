' Writes an order as plain-text .dat files for a key-cutting machine. GetFileNameProposals picks
' target paths, either one per distinct profile value or a single one. Export then writes each
' file as a header block from KeySystemData followed by one KeyData block per qualifying position.
' Each block is a count line followed by that many CRLF-separated values, with free text passed
' through GetAsciiCompliantText. The per-profile Export looks paths up by profile value, so it
' needs a dictionary built with seperateProfiles set.
Imports System.IO
Imports System.Text
Imports PRIDARIX.CyriVik.DataAccessLayer

Namespace Silca

Public Module SilcaFileUtilities

    ''' <summary>
    ''' Erzeugt einen Dateinamen für den Dataset auf Basis des Auftrages
    ''' </summary>
    ''' <param name="auftrag"></param>
    ''' <param name="destdir"></param>
    ''' <param name="seperateProfiles"></param>
    ''' <returns>Liste von Schlüsseleigenschaften mit dem daraus abgeleiteten Profilnamen als Indentifikations-Key</returns>
    Public Function GetFileNameProposals(ByVal auftrag As DsAuftrag, ByVal destdir As DirectoryInfo, ByVal seperateProfiles As Boolean) As Dictionary(Of String, FileInfo)

        ' Keys are profile values in separate-profile mode and String.Empty otherwise.
        Dim proposals As New Dictionary(Of String, FileInfo)

        If seperateProfiles Then

            ' Distinct compares case-sensitively, so each spelling of a profile gets its own path;
            ' an order without profile values yields an empty dictionary.
            For Each profil As String In (From tw In auftrag.TechnischenWerte.Profil Select tw.Wert).Distinct
                ' ORD_NUM_<PROFIL_NAME>.dat (ZK_N_Auftragsnummer_Profilname)
                Dim prop As String = Path.Combine(destdir.FullName, String.Format("{0}_{1}.dat", auftrag.Anlage.AnlagenNr, profil))
                ' First fallback puts the two-digit year, month and day before the profile, e.g.
                ' number N and profile P give N_yyMMdd_P.dat; only existence is checked, nothing
                ' is reserved.
                If File.Exists(prop) Then
                    ' Wenn existent:  ORD_NUM_YYMMDD_PROFILENAME.dat (ZK_N_Auftragsnummer_YYMMDD_Profilname.dat)
                    prop = Path.Combine(destdir.FullName, String.Format("{0}_{1}_{2}.dat", auftrag.Anlage.AnlagenNr, DateTime.Now.ToString("yyMMdd"), profil))
                End If
                ' Second fallback adds the time to the second and is used without a further
                ' existence check.
                If File.Exists(prop) Then
                    ' Wenn existent:  ORD_NUM_YYMMDD_HHMMSS_PROFILENAME.dat (ZK_N_Auftragsnummer_YYMMDD_HHMMSS_Profilname.dat)
                    prop = Path.Combine(destdir.FullName, String.Format("{0}_{1}_{2}.dat", auftrag.Anlage.AnlagenNr, DateTime.Now.ToString("yyMMdd_HHmmss"), profil))
                End If
                proposals.Add(profil, New FileInfo(prop))
            Next

        Else

            ' ORD_NUM.dat (ZK_N_Auftragsnummer.dat)
            Dim prop As String = Path.Combine(destdir.FullName, String.Format("{0}.dat", auftrag.Anlage.AnlagenNr))
            ' Same fallback chain without a profile: N.dat, then N_yyMMdd.dat, then
            ' N_yyMMdd_HHmmss.dat.
            If File.Exists(prop) Then
                ' If existing ORD_NUM_YY_MM_DD.dat (ZK_N_Auftragsnummer_Jahr_Monat_Tag.dat)
                prop = Path.Combine(destdir.FullName, String.Format("{0}_{1}.dat", auftrag.Anlage.AnlagenNr, DateTime.Now.ToString("yyMMdd")))
            End If
            If File.Exists(prop) Then
                ' If existing ord_num_yy_mm_dd_hhmmss.dat (ZK_N_Auftragsnummer_Jahr_Monat_Tag_Stunden_Minuten_Sekunden.dat)
                prop = Path.Combine(destdir.FullName, String.Format("{0}_{1}.dat", auftrag.Anlage.AnlagenNr, DateTime.Now.ToString("yyMMdd_HHmmss")))
            End If

            ' Because the single path sits under String.Empty, the per-profile Export raises
            ' KeyNotFoundException on this dictionary as soon as the order has a profile value;
            ' use Export(auftrag, FileInfo) with it instead.
            proposals.Add(String.Empty, New FileInfo(prop))

        End If

        Return proposals

    End Function

    ''' <summary>
    ''' One file per distinct profile value, each holding only the positions whose profile matches
    ''' ignoring case; profileFilename must contain every profile value of the order.
    ''' </summary>
    Public Sub Export(ByVal auftrag As DsAuftrag, ByVal profileFilename As Dictionary(Of String, FileInfo))

        For Each profil As String In (From tw In auftrag.TechnischenWerte.Profil Select tw.Wert).Distinct.ToList

            ' The header depends only on the order, so every profile file starts with the same
            ' block.
            Dim key As New KeySystemData(auftrag)

            ' A position qualifies when it has a Schliessung, matches the profile, has AnzahlS
            ' above zero or is flagged as key, and has a SchliessungsNr; the null tests come first
            ' because AndAlso short-circuits and reading a null typed column or its missing parent
            ' row would fail.
            Dim filecontent As New List(Of String)
            filecontent.Add(key.ToString)

            ' Add all key data
            filecontent.AddRange((From p As DsAuftrag.PositionenRow In auftrag.Positionen _
                     Where Not p.IsSchliessungenIDNull AndAlso auftrag.TechnischenWerte.GetProfil(p.SchliessungenID).Equals(profil, StringComparison.OrdinalIgnoreCase) AndAlso (p.AnzahlS > 0 OrElse p.IsSchluessel) AndAlso Not p.SchliessungenRow.IsSchliessungsNrNull _
                     Select Line = New KeyData(auftrag, p).ToString))

            ' Overwrites any existing file; the CRLFs inside each block put every value on its own
            ' line.
            File.WriteAllLines(profileFilename(profil).FullName, filecontent)

        Next

    End Sub

    ''' <summary>
    ''' Same position filter as the per-profile overload, minus the profile match, all written into
    ''' one file.
    ''' </summary>
    Public Sub Export(ByVal auftrag As DsAuftrag, ByVal filename As FileInfo)

        If auftrag Is Nothing Then Throw New ArgumentNullException("auftrag")
        If filename Is Nothing Then Throw New ArgumentNullException("filename")

        Dim key As New KeySystemData(auftrag)

        Dim filecontent As New List(Of String) From {key.ToString}

        ' Add all key data
        filecontent.AddRange((From p As DsAuftrag.PositionenRow In auftrag.Positionen _
                 Where Not p.IsSchliessungenIDNull AndAlso (p.AnzahlS > 0 OrElse p.IsSchluessel) AndAlso Not p.SchliessungenRow.IsSchliessungsNrNull _
                 Select Line = New KeyData(auftrag, p).ToString))

        File.WriteAllLines(filename.FullName, filecontent)

    End Sub

    ''' <summary>
    ''' Expands umlauts and ß per character, e.g. "Müßig" becomes "Muessig"; every other character,
    ''' including other accented letters, is copied unchanged.
    ''' </summary>
    Friend Function GetAsciiCompliantText(ByVal text As String) As String
        Dim compliant As New StringBuilder()
        For Each letter As Char In text
            compliant.Append(GetAsciiCompliantText(letter))
        Next
        Return compliant.ToString()
    End Function

    Private Function GetAsciiCompliantText(letter As Char) As String

        Select Case letter

            Case "ä"c
                Return "ae"

            Case "Ä"c
                Return "Ae"

            Case "ö"c
                Return "oe"

            Case "Ö"c
                Return "Oe"

            Case "ü"c
                Return "ue"

            Case "Ü"c
                Return "Ue"

            Case "ß"c
                Return "ss"

            Case Else
                Return letter
        End Select
    End Function

End Module

''' <summary>
''' Builds the block for one position: the literal "6" followed by six values: name, SchliessungsNr,
''' cutting string, profile, key count and the joined position texts.
''' </summary>
Public Class KeyData

    Private ReadOnly _auftrag As DsAuftrag
    Private ReadOnly _position As DsAuftrag.PositionenRow

    Private Const CountDataKeyRows As String = "6"

    Public Sub New(ByVal auftrag As DsAuftrag, ByVal position As DsAuftrag.PositionenRow)
        _auftrag = auftrag
        _position = position
    End Sub

    Private ReadOnly Property Name As String
        Get
            Return _position.SchliessungenRow.Bezeichnung
        End Get
    End Property

    Private ReadOnly Property Coding As String
        Get
            Return _position.SchliessungenRow.SchliessungsNr
        End Get
    End Property

    ''' <summary>
    ''' Erzeugt den Codierungsstring, durch Komma getrennt, beispielsweise "4,3,7,5,9"; Keine Kerbe erkanntpositionen werden durch 0 abgebildet, beispielsweise "4,3,0,5,2"
    ''' </summary>
    ''' <remarks>
    ''' <para>Die Kerbpositionen werden in der Datenbank ohnehin bereits durch 0 gekennzeichnet.</para>
    ''' </remarks>
    ''' <returns></returns>
    Public ReadOnly Property Cuttings As String
        Get

            Return GetCuttings(_auftrag, _position.SchliessungenID)

        End Get
    End Property

    ''' <summary>
    ''' Maps each notch through GetCuttingVal, joins with commas, then appends the side notch slots
    ''' if stored. Example: notches "4", "11", "10" with side value "26" give "4,A,0" plus
    ''' ",2,,,,6", so "4,A,0,,2,,,,6". A notch outside 0 to 20 throws.
    ''' </summary>
    Public Shared Function GetCuttings(ByVal auftrag As DsAuftrag, schlId As Guid) As String
        Dim separator As String = ","
        Dim bitting As String = String.Join(separator, auftrag.TechnischenWerte.GetKerben(schlId).Select(Function(tw) KeyData.GetCuttingVal(tw.Wert)))
        Dim sidewayCodingValue As String = auftrag.TechnischenWerte.GetSeitlicheAbtastung(schlId)
        If sidewayCodingValue <> String.Empty Then
            bitting = bitting & "," & GetSidewayCuttingValRw6(sidewayCodingValue)
        End If
        Return bitting
    End Function

    Private ReadOnly Property Description As String
        Get
            Return _auftrag.TechnischenWerte.GetProfil(_position.SchliessungenID)
        End Get
    End Property

    ''' <summary>
    ''' Erlaubt Mengen zu exportieren, welche noch nicht auf Schlüssel verteilt sind (AnzahlZ)!
    ''' </summary>
    Private ReadOnly Property KeyCount As Integer
        Get
            ' AnzahlS wins when positive; otherwise AnzahlZ counts only for key positions, e.g.
            ' AnzahlS 0, AnzahlZ 3 and IsSchluessel give 3, and without the flag give 0.
            If _position.AnzahlS > 0 Then
                Return _position.AnzahlS
            ElseIf _position.AnzahlZ > 0 AndAlso _position.IsSchluessel Then
                Return _position.AnzahlZ
            Else
                Return 0
            End If
        End Get
    End Property

    Private ReadOnly Property Comment As String
        Get
            ' Join puts a space between the texts and Trim removes it when either is empty, e.g.
            ' "" and "Tür" give "Tür".
            Return String.Join(" ", _position.Bezeichnung1, _position.Bezeichnung2).Trim
        End Get
    End Property

    ''' <remarks>
    ''' Tabelle:
    ''' <para> PRIDARIX | Silca </para>
    ''' <para>  0   | 0 </para>
    ''' <para>  1   | 1 </para>
    ''' <para>  ..  | .. </para>
    ''' <para>  9   | 9 </para>
    ''' <para>  10  | 0 </para>
    ''' <para>  11  | A </para>
    ''' <para>  12  | B </para>
    ''' <para>  13  | C </para>
    ''' <para>  14  | D </para>
    ''' <para>  15  | E </para>
    ''' <para>  16  | F </para>
    ''' <para>  17  | G </para>
    ''' <para>  18  | H </para>
    ''' <para>  19  | I </para>
    ''' <para>  20  | L </para>
    ''' </remarks>
    Private Shared Function GetCuttingVal(ByVal pridarixWert As String) As String

        ' Matching is exact on the stored string: "0" and "10" both give "0", while "05" or " 5"
        ' reach Case Else.
        Select Case pridarixWert
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "0" : Return pridarixWert
            Case "10" : Return "0"
            Case "11" : Return "A"
            Case "12" : Return "B"
            Case "13" : Return "C"
            Case "14" : Return "D"
            Case "15" : Return "E"
            Case "16" : Return "F"
            Case "17" : Return "G"
            Case "18" : Return "H"
            Case "19" : Return "I"
            Case "20" : Return "L"
            ' Nothing here catches this, so one unknown notch value stops the export before the
            ' file is written.
            Case Else : Throw New ArgumentOutOfRangeException()
        End Select
    End Function

    ''' <summary>
    ''' Builds six comma-separated slots where slot n holds n if digit n occurs, e.g. "26" gives
    ''' ",2,,,,6"; order and repeats of digits do not matter, and 0, 7 to 9 and non-digits are
    ''' dropped.
    ''' </summary>
    Private Shared Function GetSidewayCuttingValRw6(ByVal pridarixWert As String) As String
        ' e.g. a value of "5" => ",,,,5,";
        ' e.g. a value of "456" => ",,,4,5,6"
        If String.IsNullOrEmpty(pridarixWert) Then
            Return String.Empty
        End If

        ' Store in collection
        Dim notches As New List(Of Integer)(6)
        Dim i As Integer
        For j = 0 To pridarixWert.Length - 1
            If Integer.TryParse(pridarixWert(j), i) Then
                notches.Add(i)
            End If
        Next

        Dim result As String = String.Empty

        ' Bit the comma in for each toothing present in the collection
        For notch = 1 To 6
            If notches.Contains(notch) Then
                result &= notch
            End If
            If notch < 6 Then
                result &= ","
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' Name, description and comment are ASCII-folded; coding and cuttings are written as stored.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Join(vbCrLf, "6", SilcaFileUtilities.GetAsciiCompliantText(Name), Coding,
                           Cuttings, SilcaFileUtilities.GetAsciiCompliantText(Description), KeyCount,
                           SilcaFileUtilities.GetAsciiCompliantText(Comment))
    End Function

End Class

''' <summary>
''' Builds the header block: the literal "7" followed by card number, Anlage number, customer text,
''' intended cuttings, maximum cutting, direction and comment, several chosen by the system code
''' "SK6" or "RW6".
''' </summary>
Public Class KeySystemData

#Region "Constants"

    Private Const SilcaEmptyRow As String = "#" ' do not change! It is here because of the machine

    Private Const CountSystemDataRows As String = "7"

#End Region

#Region "Member"

    Private ReadOnly _auftrag As DsAuftrag

#End Region

    Public Sub New(ByVal auftrag As DsAuftrag)
        ' Every property reads _auftrag.Anlage, so a missing Anlage row is rejected here rather
        ' than in ToString.
        If auftrag.Anlage Is Nothing Then Throw New ArgumentOutOfRangeException("auftrag", "The order must have one lockings system header")
        _auftrag = auftrag
    End Sub

    Private ReadOnly Property SilcaCard As String
        Get
            ' Codes compare ignoring case; any code other than SK6 or RW6 gives empty card,
            ' cutting-list and maximum lines instead of an exception.
            If _auftrag.Anlage.AnlagenSystem.Equals("SK6", StringComparison.OrdinalIgnoreCase) Then
                ' SK6 for europrofiles
                Return "1396"
            ElseIf _auftrag.Anlage.AnlagenSystem.Equals("RW6", StringComparison.OrdinalIgnoreCase) Then
                ' RW6 for scandinavia and russia
                Return "4241"
            Else
                ' return empty string which the silca machine is recognizing as error
                Return String.Empty
            End If
        End Get
    End Property

    Private ReadOnly Property AnlagenNr As String
        Get
            If _auftrag.Anlage Is Nothing OrElse _auftrag.Anlage.IsAnlagenNrNull Then
                Return String.Empty
            Else
                Return _auftrag.Anlage.AnlagenNr
            End If
        End Get
    End Property

    Private ReadOnly Property Kundenname As String
        Get
            If Not String.IsNullOrWhiteSpace(_auftrag.Kopf.Kommission) Then
                Return _auftrag.Kopf.Kommission
            Else
                Return SilcaEmptyRow
            End If
        End Get
    End Property

    ''' <summary>
    ''' Necessary since the SilcaCutting machine is issuing an error, if the values are not
    ''' properly selected for the maximum number of cuttings. (Machine is in fact ignorant of the
    ''' cutting definitions on each position, but constantly requires the maximum number of 
    ''' cuttings available.)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property IntendedCuttings As String
        Get
            If _auftrag.Anlage.AnlagenSystem.Equals("SK6", StringComparison.OrdinalIgnoreCase) Then
                Return SilcaEmptyRow & "1,2,3,4,5,6,7,8,9,0,A,B,C,D,E,F,G,H,I,L"
            ElseIf _auftrag.Anlage.AnlagenSystem.Equals("RW6", StringComparison.OrdinalIgnoreCase) Then
                ' Both RW6 lists share one line, each prefixed by the filler.
                Return SilcaEmptyRow & "1,2,3,4,5,6,7" & SilcaEmptyRow & "1,2,3,4,5,6" ' with seconds blank intentioneally
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Private ReadOnly Property MaxCutting As String
        Get
            If _auftrag.Anlage.AnlagenSystem.Equals("SK6", StringComparison.OrdinalIgnoreCase) Then
                Return "L" ' make sure 20 is max value
            ElseIf _auftrag.Anlage.AnlagenSystem.Equals("RW6", StringComparison.OrdinalIgnoreCase) Then
                Return SilcaEmptyRow
            Else
                Return String.Empty
            End If
        End Get
    End Property


    Private Shared ReadOnly Property Direction As String
        Get
            Return "0"
        End Get
    End Property

    Private Shared ReadOnly Property Comment As String
        Get
            Return SilcaEmptyRow
        End Get
    End Property

    ''' <summary>
    ''' Only the customer text and comment are ASCII-folded.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Join(vbCrLf, "7", SilcaCard, AnlagenNr, SilcaFileUtilities.GetAsciiCompliantText(Kundenname), IntendedCuttings, MaxCutting, Direction, SilcaFileUtilities.GetAsciiCompliantText(Comment))
    End Function

End Class

End Namespace
