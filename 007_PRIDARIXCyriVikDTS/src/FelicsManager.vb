' Writes a complete order as a fixed-width text file. ExportFelixKomplett first checks the order.
' It then builds a header line, a K line, and A, B, S, C, G, H, V and L records, in that order,
' into one list of lines, and writes the list in code page 1252. Every record builder reads the
' first plant header row, AnlagenKopf(0), and fits each field to its width with TextNormLaenge.
' Per-closure key and cylinder totals are summed from the positions before the S records are
' built. One closure ordering feeds the S, C and H records.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.IO
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Localisation

Public Class FelicsManager

  ''' <summary>
  ''' The order must have type ID "0", base notches and technical values; otherwise
  ''' UnknownFormatException is raised before any record is built or the file is opened.
  ''' </summary>
  Public Shared Sub ExportFelixKomplett(auftrag As DsAuftrag, filename As String)
    If auftrag.AuftragsKopf(0).AuftragsArtID <> "0" Then
      Throw New UnknownFormatException(Properties.Resources.Error_WrongOrderType)
    End If

    If IsNothing(auftrag.AnlagenKopf(0).Grundkerben) Then
      Throw New UnknownFormatException(Properties.Resources.Error_DataNotComplete)
    End If

    If (Not auftrag.ContainsTechValues) Then
      Throw New UnknownFormatException(Properties.Resources.Error_DataNotComplete)
    End If

    Dim file = New List(Of String)
    Dim Anlagennummer = auftrag.AnlagenKopf(0).AnlagenNr
    ' For SVA plants the header row is changed in place: the plant type moves to EBP and the type
    ' becomes "SVA", so GetASatz writes "SVA". IsSVA is cleared, so the caller's dataset keeps
    ' these changes after the export.
    If auftrag.AnlagenKopf(0).IsSVA() Then
      auftrag.AnlagenKopf(0).EBP = auftrag.AnlagenKopf(0).AnlagenArt
      auftrag.AnlagenKopf(0).AnlagenArt = "SVA"
      auftrag.AnlagenKopf(0).IsSVA = False
    End If

    Dim Importindex = "0            " + "DONALDDAGOBE"

    ' The header line is the fixed import index followed by the local export time as
    ' yyyyMMddHHmmss.
    Dim ISatz = Importindex + Date.Now.ToString("yyyyMMddHHmmss")
    file.Add(ISatz)

    ' K line: "KFel" padded with spaces, the plant number in 8 characters, then 133 blanks.
    Dim KSatz = "KFel                              " + TextNormLaenge(Anlagennummer, 8) + TextNormLaenge("", 133)
    file.Add(KSatz)

    Dim ASatz = GetASatz(auftrag)
    file.Add(ASatz)

    Dim BSatz = GetBsatz(auftrag)
    file.Add(BSatz)

    'Die Schliessungen werden für die A070 gebraucht zur insgesamt Anzahl:

    Dim AnzahlAKens = New Dictionary(Of String, Integer)
    Dim anzahlZyls = New Dictionary(Of String, Integer)

    ' Totals per closure number for the S records; positions with no closure or no closure number
    ' are skipped. For closures marked "A", cylinders count as keys: AnzahlS 2 and AnzahlZ 3 add 5
    ' to the key total and nothing to the cylinder total. Repeated closure numbers accumulate.
    For Each pos In auftrag.Positionen.Where(Function(p) p.IsValid()).OrderBy(Function(p) p.AuftragsPositionNr)
      If Not pos.IsSchliessungenIDNull() AndAlso Not pos.SchliessungenRow.IsSchliessungsNrNull() Then
        Dim schlNr = pos.SchliessungenRow.SchliessungsNr
        Dim posKennz = pos.SchliessungenRow.SposKennzeichen = "A"
        Dim anzahlSchliessungen = pos.AnzahlS
        Dim anzahlZylinder = pos.AnzahlZ

        If posKennz Then
          anzahlSchliessungen = anzahlSchliessungen + anzahlZylinder
          anzahlZylinder = 0
        End If

        If anzahlSchliessungen > 0 Then
          If AnzahlAKens.ContainsKey(schlNr) Then
            AnzahlAKens(schlNr) += anzahlSchliessungen
          Else
            AnzahlAKens.Add(schlNr, anzahlSchliessungen)
          End If
        End If

        If anzahlZylinder > 0 Then
          If anzahlZyls.ContainsKey(schlNr) Then
            anzahlZyls(schlNr) += anzahlZylinder
          Else
            anzahlZyls.Add(schlNr, anzahlZylinder)
          End If

        End If
      End If
    Next

    ' Closures are ordered by marker descending, then by position. This one array drives the S, C
    ' and H records, so they appear in the same order.
    Dim schliessungen = auftrag.Schliessungen.Where(Function(s) s.IsValid()).OrderByDescending(Function(s) s.SposKennzeichen).ThenBy(Function(s) s.SPos).ToArray()
    For Each schl In schliessungen
      ' beide aufaddieren
      Dim E_Key = 0
      Dim zyls = 0
      ' A closure with no number, or one that no position referred to, gets 0 keys and 0
      ' cylinders.
      If Not schl.IsSchliessungsNrNull() Then
        If anzahlZyls.ContainsKey(schl.SchliessungsNr) Then zyls = anzahlZyls(schl.SchliessungsNr)

        If AnzahlAKens.ContainsKey(schl.SchliessungsNr) Then E_Key = AnzahlAKens(schl.SchliessungsNr)
      End If
      ' GetSSatz returns an empty string for closures it leaves out, and these are not written.
      Dim sSatz = GetSSatz(schl, auftrag, 0, 0, 0, E_Key, zyls)

      If sSatz <> "" Then
        file.Add(sSatz)
      End If
    Next

    ' Sätze C

    If auftrag.TechnischenWerte.Count > 0 Then
      ' C records are built for every closure in the array, including those GetSSatz left out, but
      ' only when the order has any technical values at all.
      For Each schl In schliessungen
        Dim cSatz = GetCSatz(schl, auftrag)
        If cSatz <> "" Then
          file.Add(cSatz)
        End If
      Next
    End If

    Dim GSaetze As New Dictionary(Of String, String)
    Dim merkmale As New List(Of String)
    getGsatz(auftrag, file, GSaetze, merkmale) ' muss separat gemacht werden, da zumindest theoretisch sonst zu viele Funktionsbauten gemacht werden

    ' H-Sätze
    file.AddRange(schliessungen.SelectMany(Function(schl) schl.Merkmale, Function(schl, merkmal) getHSatz(auftrag, schl, merkmal)))

    ' V-Sätze
    file.AddRange(GetVSaetze(auftrag.Funktionen, auftrag))

    ' L-Sätze

    For Each lpos In auftrag.Positionen.Where(Function(pos) pos.IsValid() AndAlso Not pos.IsPRIDARIXAuftragsDatumNull()).OrderBy(Function(pos) pos.PRIDARIXAuftragsDatum).ThenBy(Function(pos) pos.AuftragsPositionNr)
      ' Only valid positions that carry an order date reach here, ordered by that date and then by
      ' position number.
      Dim Lsatz = GetLSatz(lpos, auftrag)
      If Lsatz <> "" Then
        file.Add(Lsatz)
      End If
    Next

    ' Schreiben
    Dim enc = System.Text.Encoding.GetEncoding(1252)
    ' The file is overwritten, not appended. Finally closes the writer even when writing throws,
    ' and the exception is rethrown.
    Dim writer = New StreamWriter(filename, False, enc)
    Try
      For Each line In file
        writer.WriteLine(line)
      Next
    Catch ex As Exception
      Throw
    Finally : writer.Close() : End Try
  End Sub

  Private Shared Function GetASatz(auftrag As DsAuftrag) As String
    Dim TodayDatum = Date.Today.ToString("yyyyMMdd")
    Dim AnlagenDatum = ""
    If auftrag.AuftragsKopf(0).AuftragsArt = AuftragsArt.SVA AndAlso Not auftrag.AnlagenKopf(0).IsAnlagenDatumNull() Then
      AnlagenDatum = auftrag.AnlagenKopf(0).AnlagenDatum.ToString.Substring(0, 10)
    End If

    Dim ASatz = ""
    Dim Anlagennummer = auftrag.AnlagenKopf(0).AnlagenNr
    ASatz = "A"
    ASatz += TextNormLaenge(Anlagennummer, 8) ' 30-37
    ASatz += "00" ' 38-39 Bestellnummer
    Dim datum = ""
    ' A missing plant date leaves eight blanks.
    If Not auftrag.AnlagenKopf(0).IsAnlagenDatumNull() Then datum = auftrag.AnlagenKopf(0).AnlagenDatum.ToString("yyyyMMdd")
    ASatz += TextNormLaenge(datum, 8) ' 40-47 Anlagendatum
    ASatz += "D" ' 48 Zulassung
    ASatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenArt, 3) ' 50-52
    ASatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenSystem, 3) ' 53-55
    ASatz += TextNormLaenge(auftrag.AnlagenKopf(0).ProfilAusfuehrung, 2) ' 55-56
    ASatz += TextNormLaenge(auftrag.AnlagenKopf(0).ProfilAusfuehrung, 2) ' 57-58
    ' hier muss eine Unterscheidung gemacht werden zwischen Sika - oder Falleinschliessung
    Try
      ' SikaAusfuehrung values 1, 2 and 3 map to N, T and S. Any other value, or a read that
      ' throws, gives K.
      If auftrag.AnlagenKopf(0).SikaAusfuehrung = 1 Then
        ASatz += "N" ' 59
      ElseIf auftrag.AnlagenKopf(0).SikaAusfuehrung = 2 Then
        ASatz += "T" ' 59
      ElseIf auftrag.AnlagenKopf(0).SikaAusfuehrung = 3 Then
        ASatz += "S" ' 59
      Else
        ASatz += "K" ' 59
      End If
    Catch ex As Exception
      ASatz += "K" ' 59
    End Try


    Try
      ' If the value can't be read or converted to Integer, "00" is written instead.
      ASatz += TextNormLaenge(CInt(auftrag.AnlagenKopf(0).SobezKennzahlS), 2) ' 60 -61
    Catch ex As Exception
      ASatz += TextNormLaenge(0, 2)
    End Try
    Try
      ASatz += TextNormLaenge(CInt(auftrag.AnlagenKopf(0).SobezKennzahlZ), 2) ' 62 -63
    Catch ex As Exception
      ASatz += TextNormLaenge(0, 2)
    End Try
    ASatz += "      "
    ASatz += "      "
    ' Anzahl Schliessungen Relativ dazu:
    Dim anzSchliessungen = auftrag.Schliessungen.GetNextFreeSpos(True).Spos - 1
    ASatz += TextNormLaenge(anzSchliessungen, 4)
    ' Anzahl Zylinder insgesammt
    Dim anzZylinder = auftrag.Schliessungen.GetNextFreeSpos - 1
    ASatz += TextNormLaenge(anzZylinder, 5)
    ASatz += TextNormLaenge(0, 5)
    ' Counts all rows of the positions table, without the IsValid filter used elsewhere.
    ASatz += TextNormLaenge(auftrag.Positionen.Count, 7)

    ' Only a value of exactly six characters is copied; anything else yields the placeholder "D
    ' 000".
    If auftrag.AnlagenKopf(0).PlzKomplettFelics.Length = 6 Then
      ASatz += auftrag.AnlagenKopf(0).PlzKomplettFelics
    Else
      ASatz += "D  000"
    End If

    ASatz += "  "
    ASatz += "  "
    ASatz += "        "
    ASatz += "        "
    ASatz += "      "
    ASatz += " "
    ASatz += " B"

    Return ASatz
  End Function
  Private Shared Function GetBsatz(auftrag As DsAuftrag) As String

    Dim BSatz = ""
    BSatz = "B"
    BSatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenNr, 8)
    BSatz += TextNormLaenge(auftrag.AnlagenKopf(0).Grundprofil, 5)
    Dim Laby = ""

    ' GetBsatz is only called from ExportFelixKomplett, which has already required type ID "0", so
    ' this test passes there. The first plant characteristic named "LabyKZ" supplies the
    ' two-character code; without one, two blanks are written.
    If auftrag.AuftragsKopf(0).AuftragsArtID <> "1" AndAlso auftrag.AnlagenKopf(0).GetMerkmale(False).Any Then
      For Each stm In auftrag.AnlagenKopf(0).GetMerkmale(False)
        If stm.Merkmal = "LabyKZ" Then
          Laby = stm.Auspraegung
          Exit For
        End If
      Next
    End If

    BSatz += TextNormLaenge(Laby, 2)
    Dim GKS = ""
    Dim GKb = ""
    ' Numeric notches become two zero-padded digits each and fill a 16-character block. Other
    ' notches take one character each in a 4-character block. For example, {"3","12","X"} gives
    ' "0312" plus 12 blanks, and "X" plus 3 blanks. Entries beyond a block's width are cut off.
    For Each ker In auftrag.AnlagenKopf(0).Grundkerben
      If IsNumeric(ker) Then
        GKS += TextNormLaenge(CInt(ker), 2)
      Else
        GKb += TextNormLaenge(ker, 1)
      End If
    Next

    GKS = TextNormLaenge(GKS, 16)
    GKb = TextNormLaenge(GKb, 4)
    BSatz += GKS + TextNormLaenge("", 1) + GKb + TextNormLaenge("", 3)

    Return BSatz
  End Function

  ''' <summary>
  ''' H record: "H", then the plant and closure numbers in 8 characters each, then "name=value" cut
  ''' or padded to 20. For example, Merkmal "Farbe" with Auspraegung "rot" gives "Farbe=rot" plus 11
  ''' blanks. The export uses this overload.
  ''' </summary>
  Private Shared Function getHSatz(auftrag As DsAuftrag, schl As DsAuftrag.SchliessungenRow, merkmal As DsAuftrag.MerkmaleRow) As String
    ' 10-17 Anlagennummer 18-25 Schliessungsnummer 26-45 Merkmalsname 46 =
    Dim hSatz = ""
    hSatz += "H"
    hSatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenNr, 8)
    hSatz += TextNormLaenge(schl.SchliessungsNr, 8)
    Return hSatz + TextNormLaenge(merkmal.Merkmal & "=" & merkmal.Auspraegung, 20)
  End Function

  ''' <summary>
  ''' Same layout, with the "name=value" text supplied ready-made.
  ''' </summary>
  Private Shared Function getHSatz(auftrag As DsAuftrag, schl As DsAuftrag.SchliessungenRow, merkAuspr As String) As String
    ' 10-17 Anlagennummer 18-25 Schliessungsnummer 26-45 Merkmalsname 46 =
    Dim hSatz = ""
    hSatz += "H"
    hSatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenNr, 8)
    hSatz += TextNormLaenge(schl.SchliessungsNr, 8)
    Return hSatz + TextNormLaenge(merkAuspr, 20)
  End Function

  ''' <summary>
  ''' Same layout, built from plain strings instead of dataset rows.
  ''' </summary>
  Private Shared Function getHSatz(Anlagennummer As String, SchliessungsNr As String, MerkmalKomplett As String) As String
    Return "H" + TextNormLaenge(Anlagennummer, 8) + TextNormLaenge(SchliessungsNr, 8) + TextNormLaenge(MerkmalKomplett, 20)
  End Function

  ''' <summary>
  ''' Returns "" for closures of type "F" or numbered "fehlt", so the caller writes nothing for
  ''' them. anzSchl and anzZyl are the totals summed in ExportFelixKomplett, written as six
  ''' zero-padded digits each.
  ''' </summary>
  Private Shared Function GetSSatz(Schl As DsAuftrag.SchliessungenRow, auftrag As DsAuftrag, MaxExES As Integer, MaxEXGS As Integer, ByRef anzE As Integer, anzSchl As Integer, anzZyl As Integer) As String

    If Schl.SchliessungsArtID = "F" OrElse Schl.SchliessungsNr = "fehlt" Then
      Return ""
    End If
    Dim SSatz = ""
    SSatz = "S"
    SSatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenNr, 8)
    ' Fields that may be null are read inside Try, so a failing read writes blanks of the field's
    ' width instead of aborting the export.
    Try
      SSatz += TextNormLaenge(Schl.SchliessungsNr, 8)
    Catch ex As Exception
      SSatz += TextNormLaenge("", 8)
    End Try

    SSatz += TextNormLaenge(Schl.SchliessungsArtID, 3)
    Try
      SSatz += TextNormLaenge(Schl.SposKennzeichen, 1)
    Catch ex As Exception
      SSatz += TextNormLaenge("", 1)
    End Try
    SSatz += TextNormLaenge(Schl.SPos, 5)
    Try
      SSatz += TextNormLaenge(Schl.Sobez, 12)
    Catch ex As Exception
      SSatz += TextNormLaenge("", 12)
    End Try
    SSatz += TextNormLaenge("", 6)
    SSatz += TextNormLaenge("", 6)
    Try
      SSatz += TextNormLaenge(Schl.Bezeichnung, 18)
    Catch ex As Exception
      SSatz += TextNormLaenge("", 18)
    End Try
    SSatz += "O"
    SSatz += TextNormLaenge("", 8)
    SSatz += TextNormLaenge("", 6)
    SSatz += TextNormLaenge(" ", 1)
    SSatz += TextNormLaenge(anzSchl, 6)
    SSatz += TextNormLaenge(anzZyl, 6)
    Return SSatz

  End Function

  ''' <summary>
  ''' C record: plant and closure numbers, then the first valid KEY_5 value in 5 characters ("-"
  ''' becomes blanks), then 10 blanks. After that come the level, cylinder, control key, MDZ and
  ''' bitmask blocks.
  ''' </summary>
  Private Shared Function GetCSatz(schl As DsAuftrag.SchliessungenRow, auftrag As DsAuftrag) As String
    Dim cSatz = ""
    cSatz = "C"
    cSatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenNr, 8)
    cSatz += TextNormLaenge(schl.SchliessungsNr, 8)
    Dim zylres = schl.GetTechnischenWerteRows.Where(Function(p) p.IsValid AndAlso p.TYP = "KEY_" & 5.ToString()).ToArray()
    Dim tstres = ""
    If zylres.Length > 0 AndAlso Not zylres(0).IsWertNull Then
      tstres = zylres(0).Wert
    End If

    If tstres = "-" Then
      cSatz += TextNormLaenge("", 5)
    Else
      cSatz += TextNormLaenge(tstres, 5)
    End If

    cSatz += TextNormLaenge("", 10)

    Dim LevelString = ""
    Dim MDZ = ""
    Dim Merkmale = ""
    Dim Bitmasken = ""

    ' Level rows (KEY_4) and cylinder rows (CYL_4) are ordered by Merkmal, so their values land in
    ' the blocks in a fixed order.
    Dim Level = schl.GetTechnischenWerteRows.Where(Function(p) p.IsValid AndAlso p.TYP = "KEY_" & 4.ToString()).OrderBy(Function(p) p.Merkmal).ToArray()
    Dim Cyls = schl.GetTechnischenWerteRows.Where(Function(p) p.IsValid AndAlso p.TYP = "CYL_" & Int(4).ToString()).OrderBy(Function(p) p.Merkmal).ToArray()

    For Each lvl In Level
      Dim s = ""
      If Not lvl.IsWertNull Then
        s = lvl.Wert
      End If

      ' Numeric levels become two zero-padded digits, so "7" is written as "07". Other text is cut
      ' or padded to two characters. The 16-character block holds eight levels; any more are cut
      ' off.
      If IsNumeric(s) Then
        LevelString += TextNormLaenge(CInt(s), 2)
      Else
        LevelString += TextNormLaenge(s, 2)
      End If

    Next

    For Each cyl In Cyls
      Dim s = ""
      If Not cyl.IsWertNull Then
        s = cyl.Wert
      End If
      ' Each cylinder value takes four characters, and the 32-character block holds eight of them.
      Merkmale += TextNormLaenge(s, 4)
    Next
    LevelString = TextNormLaenge(LevelString, 16)
    ' MDZ and Bitmasken are never filled, so these blocks stay as 4 and 16 blanks.
    MDZ = TextNormLaenge(MDZ, 4)
    Merkmale = TextNormLaenge(Merkmale, 32)
    Bitmasken = TextNormLaenge(Bitmasken, 16)
    ' Only the first character of the control key's text is written.
    cSatz += LevelString + Merkmale + TextNormLaenge(schl.Kontrollschluessel.ToString(), 1) + MDZ + Bitmasken

    Return cSatz
  End Function

  ''' <summary>
  ''' Packs ten 10-character function entries per line after "V" and the plant number. After the
  ''' last function, the loop keeps going while a line is partly filled, adding "0000000000" entries
  ''' until it holds ten. For example, 13 valid functions give one full line, then a line with 3
  ''' entries and 7 zero entries. Invalid functions take no slot, and no functions give no lines.
  ''' </summary>
  Private Shared Function GetVSaetze(fkten As DsAuftrag.FunktionenDataTable, auftrag As DsAuftrag) As List(Of String)
    Dim vSaetze = New List(Of String)
    Dim vSatz = ""
    Dim max = fkten.Count - 1
    Dim i = -1
    Dim j = 0

    While (i < max OrElse j > 0)
      i += 1
      If j = 0 Then
        vSatz = "V"
        vSatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenNr, 8)
      End If

      Dim off = False
      If i > max Then off = True
      Dim fkt As DsAuftrag.FunktionenRow = Nothing

      If Not off Then fkt = fkten(i)
      If off OrElse fkt.IsValid() Then
        ' A function whose X and Y closures are the same is written as its closure type ID in 1
        ' character and its SPos in 9.
        If Not off AndAlso fkt.XSchlID = fkt.YSchlID Then
          vSatz += TextNormLaenge(fkt.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.SchliessungsArtID, 1)
          vSatz += TextNormLaenge(fkt.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.SPos, 9)
        ElseIf Not off Then
          ' Otherwise each closure takes 5 characters: its marker, then SPos in the remaining
          ' width. A marker "A" leaves four characters for SPos, and no marker leaves all five. A
          ' FullSPos longer than five characters raises UnknownFormatException.
          Dim s1 = fkt.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId
          Dim s2 = fkt.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId
          Dim s1len = 0
          Dim s2len = 0
          If Not s1.IsSposKennzeichenNull AndAlso s1.SposKennzeichen <> "" Then
            s1len = s1.SposKennzeichen.Length
          End If
          If Not s2.IsSposKennzeichenNull AndAlso s2.SposKennzeichen <> "" Then
            s2len = s2.SposKennzeichen.Length
          End If
          If s1.FullSPos.Length > 5 OrElse s2.FullSPos.Length > 5 Then Throw New UnknownFormatException(Properties.Resources.Error_DataNotComplete)
          vSatz = vSatz & TextNormLaenge(s1.SposKennzeichen, s1len) &
            TextNormLaenge(s1.SPos, 5 - s1len) & TextNormLaenge(s2.SposKennzeichen, s2len) &
            TextNormLaenge(s2.SPos, 5 - s2len)
        Else
          vSatz += TextNormLaenge(0, 10)
        End If
        j += 1

        ' After the tenth entry the line is stored and vSatz is reset; the next iteration starts a
        ' new line because j is 0 again.
        If j = 10 Then
          vSaetze.Add(vSatz)
          j = 0
          vSatz = ""
        End If
      End If
    End While
    Return vSaetze
  End Function

  ''' <summary>
  ''' Builds one L record for a dated position: page and line, closure number, order number and
  ''' date, special designations, counts, article text, two descriptions, and the closure marker
  ''' with its position.
  ''' </summary>
  Private Shared Function GetLSatz(Lpos As DsAuftrag.PositionenRow, auftrag As DsAuftrag) As String
    ' Soll nur gemacht werden, wenn eine Lieferung eingeplant ist
    Dim LSatz = ""

    LSatz = "L"
    LSatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenNr, 8)


    ' SeiteZeile is one side letter followed by "page/line". Parts that are missing or non-numeric
    ' become 0, so "A12/3" gives "A" + "00012" + "03". An empty SeiteZeile gives " " + "00000" + "00".
    Dim SeiteZeile = ""
    If Not Lpos.IsSeiteZeileNull Then SeiteZeile = Lpos.SeiteZeile
    Dim SeitenBuchstabe = TextNormLaenge(SeiteZeile, 1)
    Dim Seite As Integer = 0
    Dim Zeile As Integer = 0
    Dim ZeileDoppelt As String = ""
    If SeiteZeile <> "" Then ZeileDoppelt = SeiteZeile.Substring(1)
    If ZeileDoppelt.Split("/"c).Length = 2 Then
      If IsNumeric(ZeileDoppelt.Split("/"c)(0)) Then
        Seite = CInt(ZeileDoppelt.Split("/"c)(0))
      End If
      If IsNumeric(ZeileDoppelt.Split("/"c)(1)) Then
        Zeile = CInt(ZeileDoppelt.Split("/"c)(1))
      End If

    End If
    LSatz += SeitenBuchstabe + TextNormLaenge(Seite, 5) + TextNormLaenge(Zeile, 2)
    LSatz += "00" ' Bestellnummer
    Dim Schliessungsnummer = ""
    ' A position without a closure gets eight blanks for the closure number, and further on a
    ' blank marker and "00000" as position.
    If Not Lpos.IsSchliessungenIDNull AndAlso Not Lpos.SchliessungenRow.IsSchliessungsNrNull Then
      Schliessungsnummer = Lpos.SchliessungenRow.SchliessungsNr
    End If


    LSatz += TextNormLaenge(Schliessungsnummer, 8)
    LSatz += TextNormLaenge("", 1)
    TextNormLaenge(0, 10)
    Dim a = ""
    If Not Lpos.IsPRIDARIXAuftragsNrNull Then
      a = Lpos.PRIDARIXAuftragsNr.ToString
    End If


    ' The order number is trimmed, then cut or padded to 10 characters.
    LSatz += TextNormLaenge(a.Trim, 10)
    Dim datum = ""
    If Not Lpos.IsPRIDARIXAuftragsDatumNull Then datum = Lpos.PRIDARIXAuftragsDatum.ToString("yyyyMMdd")

    LSatz += TextNormLaenge(datum, 8)
    Dim ZylS = ""
    Dim ZylZ = ""
    If Not Lpos.IsSobezSNull Then ZylS = Lpos.SobezS
    If Not Lpos.IsSobezZNull Then ZylZ = Lpos.SobezZ
    LSatz += TextNormLaenge(ZylS, 12)
    LSatz += TextNormLaenge(ZylZ, 12)
    ' AnzahlS and AnzahlZ are written as six zero-padded digits each.
    LSatz += TextNormLaenge(Lpos.AnzahlS, 6)
    LSatz += TextNormLaenge(Lpos.AnzahlZ, 6)

    LSatz += TextNormLaenge("", 2)
    LSatz += TextNormLaenge(Lpos.ArtikelString, 50)
    Dim Bez1 = ""
    Dim Bez2 = ""
    If Not Lpos.IsBezeichnung1Null Then
      Bez1 = Lpos.Bezeichnung1
    End If
    If Not Lpos.IsBezeichnung2Null Then
      Bez2 = Lpos.Bezeichnung2
    End If
    LSatz += TextNormLaenge(Bez1, 18)
    LSatz += TextNormLaenge(Bez2, 18)
    Dim schlKennz = ""
    Dim schlPos = TextNormLaenge(0, 5)
    If Not Lpos.IsSchliessungenIDNull AndAlso Not Lpos.SchliessungenRow.IsSposKennzeichenNull Then
      schlKennz = Lpos.SchliessungenRow.SposKennzeichen
    End If
    If Not Lpos.IsSchliessungenIDNull AndAlso Not Lpos.SchliessungenRow.IsSPosNull Then
      schlPos = TextNormLaenge(Lpos.SchliessungenRow.SPos, 5)
    End If
    LSatz += TextNormLaenge(schlKennz, 1) + schlPos
    Return LSatz
  End Function

  ''' <summary>
  ''' Writes one G record for each distinct, non-empty characteristic name of the plant, in the
  ''' order GetMerkmale returns them. A later entry whose name is already in merkmale is dropped, so
  ''' its first value wins. GSaetze is keyed by the record text.
  ''' </summary>
  Private Shared Sub getGsatz(auftrag As DsAuftrag, ByRef File As List(Of String), ByRef GSaetze As Dictionary(Of String, String), ByRef merkmale As List(Of String))
    For Each merkmal In auftrag.AnlagenKopf(0).GetMerkmale(False)
      Dim m = merkmal.Merkmal
      If m <> "" AndAlso Not merkmale.Contains(m) Then
        merkmale.Add(m)
        Dim gSatz = "G"
        gSatz += TextNormLaenge(auftrag.AnlagenKopf(0).AnlagenNr, 8)
        gSatz += TextNormLaenge(m & "=" & merkmal.Auspraegung, 20)
        GSaetze.Add(gSatz, "")
        File.Add(gSatz)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Fits text to exactly l characters. Shorter text is padded with spaces and longer text is cut,
  ''' so ("AB", 4) gives "AB  " and ("ABCDE", 3) gives "ABC". A Nothing argument throws, so callers
  ''' substitute "" for null columns.
  ''' </summary>
  Public Shared Function TextNormLaenge(str As String, l As Integer) As String
    Return str.PadRight(l).Substring(0, l)
  End Function

  ''' <summary>
  ''' Fits a number to l characters with leading zeros, so (7, 3) gives "007". A number with more
  ''' digits than l keeps its leading digits, so (12345, 3) gives "123".
  ''' </summary>
  Public Shared Function TextNormLaenge(Zahl As Integer, l As Integer) As String
    Return Zahl.ToString.PadLeft(l, "0"c).Substring(0, l)
  End Function


End Class
