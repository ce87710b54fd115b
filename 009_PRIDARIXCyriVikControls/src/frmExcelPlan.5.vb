' Validates a plan read from a spreadsheet and held in _excel: its LPosen, GSen and Kopf tables
' are checked for position numbering, article syntax, text lengths, quantities and agreement with
' the existing mapping in BestSchlNrSPos. The row-level checks mark single cells in the shared
' form dictionaries and collect the offending IDs in a space-separated string. LPosen cells are
' marked through FehlerZeile under the key "ID,columnIndex", and GSen rows through Fehlerspalten
' under the value in their first column. Each check then adds at most one summary line per problem
' kind to the caller's dictionary, using ColorHinweis for hints and ColorFehler for errors, after
' passing the IDs through OrdneundZusammenfassenSPos. The remaining routines style and hide grid
' columns, report change counts, pick an unused marker prefix and turn the grid selection into
' maps from row ID to column.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.Localisation
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.AdvancedControls

Partial Public Class frmExcelPlan
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#Region "Fields"


#End Region

#End Region

#Region "Methods"
    Private Sub CheckFortlaufendeSPos(fehlerliste As Dictionary(Of String, Color))
        ' Starts False and is set True whenever a gap is reported, so the toolbar button at the
        ' end is enabled only when at least one of the two sequences has a gap.
        Dim keineFehler As Boolean = False


        'Schließungspositionen
        Dim listSPosen As New List(Of String)
        ' Starting at -1 means an empty table never reports a gap, because -1 cannot exceed a
        ' non-negative count.
        Dim hoechsterwert As Integer = -1
        For i As Integer = 0 To _excel.LPosen.Rows.Count - 1
            Dim Spos = _excel.LPosen.Rows(i)("SPosPridarix").ToString

            ' Only distinct values that match the plain numeric SPos pattern are counted; IsSPos
            ' limits them to seven digits with no leading zero, so the CInt below cannot overflow.
            If Not listSPosen.Contains(Spos) AndAlso IsSPos(Spos, False) Then
                listSPosen.Add(Spos)

                If CInt(Spos) > hoechsterwert Then
                    hoechsterwert = CInt(Spos)
                End If
            End If
        Next

        ' A gap exists when the highest number is larger than the distinct numbers in use plus the
        ' existing positions not prefixed with "A". Example: values 1, 2 and 5 with no existing
        ' positions give 5 > 3, so a hint is added; 1, 2 and 3 give 3 > 3, which is false.
        If hoechsterwert > listSPosen.Count + (From k In BestSchlNrSPos Where Not k.Value.StartsWith("A")).Count Then
            keineFehler = True
            fehlerliste.Add("ES-SPos nicht fortlaufend", ColorHinweis)
        End If

        'Zubehörpositionen
        listSPosen.Clear()
        hoechsterwert = -1
        For i As Integer = 0 To _excel.GSen.Rows.Count - 1
            Dim Spos = _excel.GSen.Rows(i)("SSPos").ToString

            If Not listSPosen.Contains(Spos) AndAlso IsSPos(Spos, True) Then
                listSPosen.Add(Spos)

                ' Substring(1) drops the leading "A" that IsSPos(…, True) requires, so "A12"
                ' counts as 12.
                If CInt(Spos.Substring(1)) > hoechsterwert Then
                    hoechsterwert = CInt(Spos.Substring(1))
                End If
            End If
        Next

        ' Here only existing positions that start with "A" are added to the count, mirroring the
        ' LPos check above.
        If hoechsterwert > listSPosen.Count + (From k In BestSchlNrSPos Where k.Value.StartsWith("A")).Count Then
            keineFehler = True
            fehlerliste.Add("GS-SPos nicht fortlaufend", ColorHinweis)
        End If

        tsbSPosfortlaufend.Enabled = keineFehler

    End Sub


    Private Sub CheckAlleArtikel(ByRef fehlerListe As Dictionary(Of String, Color))

        Dim ArtIndex As Integer
        ' IndexOf returns -1 when the column is missing; reading the cell then throws inside the
        ' Try below and the row is skipped.
        ArtIndex = _excel.LPosen.Columns.IndexOf("Artikel")

        Dim fehlerlhaftePos As String = ""
        Dim alleFehler As String

        For i As Integer = 0 To _excel.LPosen.Rows.Count - 1
            Dim zeile = _excel.LPosen.Rows(i)
            ' Any exception for a row is swallowed, so that row is neither marked nor listed in
            ' the summary.
            Try
                Dim artikel As String = zeile(ArtIndex).ToString
                alleFehler = CheckArtikel(artikel)
                If alleFehler = "" Then Continue For
                FehlerZeile(zeile("ID").ToString, ArtIndex, ColorFehler, alleFehler)
                ' IDs are appended with a leading space, and the summary call receives the whole
                ' space-separated string.
                fehlerlhaftePos = fehlerlhaftePos & " " & zeile("ID").ToString
            Catch ex As Exception

            End Try

        Next
        If fehlerlhaftePos <> "" Then fehlerListe.Add("Fehler in den Artikeln (PosNr): " & OrdneundZusammenfassenSPos(fehlerlhaftePos), ColorFehler)
    End Sub

    ''' <summary>
    ''' Returns "" when the text is blank or well formed, otherwise a message that the caller shows
    ''' as the cell tooltip.
    ''' </summary>
    Private Function CheckArtikel(Artikel As String) As String

        If Artikel.Trim = "" Then Return ""

        Dim regEx As New Regex("^[A-Za-z0-9]{2,7}$")

        ' The text is split at commas: the first part is the article number, and every later part
        ' must be a feature written as name=value.
        Dim teile = Artikel.Split(","c)
        ' The first part is matched untrimmed and must be 2 to 7 letters or digits with no spaces:
        ' "AB12" passes, while "A" and "AB-12" fail.
        If Not regEx.IsMatch(teile(0)) Then
            Return "Fehler in der ArtikelNummer"
        Else

            For i As Integer = 1 To teile.Length - 1
                ' Empty parts from doubled or trailing commas are ignored, so "AB12,,X=1," is
                ' accepted.
                If teile(i) = "" Then Continue For

                ' Each part needs exactly one "=": "X" and "X=1=2" both fail, and the first
                ' failing part ends the check.
                If teile(i).Split("="c).Length <> 2 Then
                    Return "Fehler in den Merkmalen"
                End If

            Next
            Return "" '"Artikelnummer + alle Merkmale richtig"
        End If

    End Function

    Private Sub CheckSobezLPos(ByRef fehlerListe As Dictionary(Of String, Color))
        ' Both Sobez columns follow the same rules, and a row can be added to the ID list up to
        ' four times, once for each rule it fails.
        Dim indexSobez1 As Integer = _excel.LPosen.Columns.IndexOf("SobezS")
        Dim indexSobez2 As Integer = _excel.LPosen.Columns.IndexOf("SobezZ")

        Dim fehlerhaftePos As String = ""

        For i As Integer = 0 To _excel.LPosen.Rows.Count - 1
            Dim zeile = _excel.LPosen.Rows(i)
            Dim Sobez1 As String = zeile(indexSobez1).ToString
            Dim Sobez2 As String = zeile(indexSobez2).ToString
            'falsche Eingabe bei LPos untersuchen

            If Sobez1.Trim.Length > 12 Then
                ' The limit is 12 characters after trimming; the cell is marked with ColorHinweis,
                ' so this is a hint rather than an error.
                FehlerZeile(zeile("ID").ToString, indexSobez1, ColorHinweis, "Sobez zu lang")
                fehlerhaftePos = fehlerhaftePos & " " & zeile("ID").ToString
            End If
            If Sobez2.Trim.Length > 12 Then
                FehlerZeile(zeile("ID").ToString, indexSobez2, ColorHinweis, "Sobez zu lang")
                fehlerhaftePos = fehlerhaftePos & " " & zeile("ID").ToString
            End If

            ' SPosPridarix is compared untrimmed, so a value made only of spaces counts as present
            ' here.
            If Not (Sobez1.Trim = "") AndAlso zeile("SPosPridarix").ToString = "" Then
                FehlerZeile(zeile("ID").ToString, indexSobez1, ColorHinweis, "Sobez ohne SPos")
                fehlerhaftePos = fehlerhaftePos & " " & zeile("ID").ToString
            End If

            If Not (Sobez2.Trim = "") AndAlso zeile("SPosPridarix").ToString = "" Then
                FehlerZeile(zeile("ID").ToString, indexSobez2, ColorHinweis, "Sobez ohne SPos")
                fehlerhaftePos = fehlerhaftePos & " " & zeile("ID").ToString
            End If


        Next

        If fehlerhaftePos <> "" Then fehlerListe.Add("Fehler bei den Sobez (PosNr): " & OrdneundZusammenfassenSPos(fehlerhaftePos), ColorHinweis)

    End Sub

    Private Sub CheckSobezBezGS(ByRef fehlerListe As Dictionary(Of String, Color))
        Dim alleFehler As String = ""

        For i As Integer = 0 To _excel.GSen.Rows.Count - 1
            Dim zeile = _excel.GSen.Rows(i)
            Dim Sobez As String = zeile("Sobez").ToString

            If Sobez.Trim.Length > 12 Then
                ' A GS row is identified by the value in its first column, which is also the key
                ' Fehlerspalten uses.
                Fehlerspalten(alleFehler, ColorHinweis, zeile(0).ToString, "Sobez zu lang")
            End If
            ' For GS rows a Sobez needs an SSPos made of "A" followed by a number; a blank SSPos
            ' fails IsSPos.
            If Not (Sobez.Trim = "") AndAlso Not IsSPos(zeile("SSPos").ToString, True) Then
                Fehlerspalten(alleFehler, ColorHinweis, zeile(0).ToString, "Sobez ohne SPos")
            End If

            ' SBez is checked untrimmed against 18 characters, while Sobez is trimmed before its
            ' 12-character check.
            If zeile("SBez").ToString.Length > 18 Then
                Fehlerspalten(alleFehler, ColorHinweis, zeile(0).ToString, "Bez zu lang")
            End If
        Next
        If alleFehler <> "" Then fehlerListe.Add("Fehler bei den GS-Sobez ode Bez (PosNr): " & OrdneundZusammenfassenSPos(alleFehler), ColorHinweis)

    End Sub

    Private Sub CheckAnzahlLPos(ByRef fehlerListe As Dictionary(Of String, Color))
        ' AnzS must be backed by a SPosPridarix and AnzZ by an article. Non-numeric values are
        ' errors, while a missing partner is only a hint.
        Dim anzindexS As Integer = _excel.LPosen.Columns.IndexOf("AnzS")
        Dim anzIndexZ As Integer = _excel.LPosen.Columns.IndexOf("AnzZ")


        Dim fehlerhaftePos As String = ""
        'keine leer schlüssel
        Dim bestStk As String = ""


        Dim i As Integer
        For i = 0 To _excel.LPosen.Rows.Count - 1
            Dim zeile = _excel.LPosen.Rows(i)

            Dim Anz1 As String = zeile(anzindexS).ToString
            Dim Anz2 As String = zeile(anzIndexZ).ToString


            ' Blank counts become "0" so that empty cells pass the numeric pattern and trigger no
            ' partner check.
            If Anz1.Trim = "" Then Anz1 = "0"
            If Anz2.Trim = "" Then Anz2 = "0"
            If Not BasicHelper.RegEx4StelligeAnzahl.IsMatch(Anz1) Then
                FehlerZeile(zeile("ID").ToString, anzindexS, ColorFehler, "Nicht numerisch!")
                fehlerhaftePos = fehlerhaftePos & " " & zeile("ID").ToString
            Else
                ' The comparison is on text: only the exact string "0" counts as zero, so any
                ' other accepted value needs a SPosPridarix.
                If Anz1 <> "0" AndAlso zeile("SPosPridarix").ToString = "" Then
                    FehlerZeile(zeile("ID").ToString, anzindexS, ColorHinweis, "Bestellter Schlüssel ohne Schließung")
                    bestStk = bestStk & " " & zeile("ID").ToString
                End If
            End If

            If Not BasicHelper.RegEx4StelligeAnzahl.IsMatch(Anz2) Then
                FehlerZeile(zeile("ID").ToString, anzIndexZ, ColorFehler, "Nicht numerisch!")
                fehlerhaftePos = fehlerhaftePos & " " & zeile("ID").ToString
            Else
                ' In the same way, a nonzero AnzZ needs a non-empty Artikel cell.
                If Anz2 <> "0" AndAlso zeile("Artikel").ToString = "" Then
                    FehlerZeile(zeile("ID").ToString, anzIndexZ, ColorHinweis, "Bestellte Zylinder ohne Artikel")
                    bestStk = bestStk & " " & zeile("ID").ToString
                End If
            End If

        Next

        'Fehlerliste-Meldung: Anzahl>0 ohne Schlüsselposition
        If bestStk <> "" Then fehlerListe.Add("Schlüssel/Zylinder nicht möglich (PosNr): " & OrdneundZusammenfassenSPos(bestStk), ColorHinweis)

        'Fehlerliste-Meldung: falsch eingegebene Anzahl
        If fehlerhaftePos <> "" Then fehlerListe.Add("Nicht-numerische Werte in den Stückzahlen (PosNr): " & OrdneundZusammenfassenSPos(fehlerhaftePos), ColorFehler)

    End Sub

    Private Sub CheckAnzGS(fehlerListe As Dictionary(Of String, Color))
        Dim fehlerhaftePos As String = ""
        Dim bestStk As String = ""
        For i As Integer = 0 To _excel.GSen.Rows.Count - 1
            Dim zeile = _excel.GSen.Rows(i)

            Dim Anz As String = zeile("Anz").ToString


            If Anz.Trim = "" Then Anz = "0"
            ' Because of the ElseIf, a non-numeric count is reported only as an error and never
            ' also as a missing SSPos.
            If Not BasicHelper.RegEx4StelligeAnzahl.IsMatch(Anz) Then
                Fehlerspalten(fehlerhaftePos, ColorFehler, zeile(0).ToString, "Nicht-numerische Stückzahl")
            ElseIf Anz <> "0" AndAlso Not IsSPos(zeile("SSPos").ToString, True) Then
                Fehlerspalten(bestStk, ColorHinweis, zeile(0).ToString, "Keine Schlüssel möglich")
            End If
        Next

        If bestStk <> "" Then fehlerListe.Add(" Keine GS-Schlüssel möglich (PosNr): " & OrdneundZusammenfassenSPos(bestStk), ColorHinweis)
        If fehlerhaftePos <> "" Then fehlerListe.Add(" Nicht-Numerische Werte bei GS-Schlüssel (PosNr): " & OrdneundZusammenfassenSPos(fehlerhaftePos), ColorFehler)
    End Sub

    ''' <summary>
    ''' A row that uses an existing position number (a value in BestSchlNrSPos) must carry, in its
    ''' SPos column, the key that maps to exactly that number. Numbers that are not in the map are
    ''' never flagged.
    ''' </summary>
    Private Sub CheckBestehendeSPosLpos(fehlerListe As Dictionary(Of String, Color))

        Dim indexPridarixSpos As Integer = _excel.LPosen.Columns.IndexOf("SPosPridarix")
        Dim bestandsteilschließung As String = ""
        Dim falscheZuordnung As String = ""


        Dim ikonnr As String
        Dim posnr As String


        For i As Integer = 0 To _excel.LPosen.Rows.Count - 1

            Dim zeile = _excel.LPosen.Rows(i)

            ikonnr = zeile(indexPridarixSpos).ToString
            posnr = zeile("SPos").ToString


            ' Example with BestSchlNrSPos = {"K1" → "5"}: SPosPridarix "5" with SPos "K2" fails
            ' here because "K2" is not a key, and with SPos "K1" the row passes. The ElseIf
            ' indexer runs only after this branch has confirmed that the key exists, so it cannot
            ' throw KeyNotFoundException.
            If BestSchlNrSPos.ContainsValue(ikonnr) AndAlso Not BestSchlNrSPos.ContainsKey(posnr) Then
                'Bestandschließungsteil nur neu zuweisbar
                FehlerZeile(zeile("ID").ToString, indexPridarixSpos, ColorFehler, "Bestehende SPos ohne SchlNr (neu)")
                bestandsteilschließung = bestandsteilschließung & " " & zeile("ID").ToString

            ElseIf BestSchlNrSPos.ContainsValue(ikonnr) AndAlso BestSchlNrSPos(posnr) <> ikonnr Then
                'bestandteilschließung, die wieder einer SPos zugeordnet wird aber an diejenige, die vorher schon zugeordnet wurde.
                FehlerZeile(zeile("ID").ToString, indexPridarixSpos, ColorFehler, "Falsche Zuordnung SPos<-->SchlNr")
                ' Example: with {"K1" → "5", "K2" → "6"}, a row with SPosPridarix "5" and SPos
                ' "K2" reaches this branch because "K2" maps to "6".
                falscheZuordnung = falscheZuordnung & " " & zeile("ID").ToString

            End If

        Next

        'Fehlerliste-Meldung: bestandsteilschließung, die nur neu zugeordnet werden kann.
        If bestandsteilschließung <> "" Then fehlerListe.Add("Bestehende SPos ohne SchlNr (neu) (PosNr): " & OrdneundZusammenfassenSPos(bestandsteilschließung), ColorFehler)
        'Fehlerliste-Meldung: bestandteilschließung, die wieder einer SPos zugeordnet wird aber an diejenige, die vorher schon zugeordnet wurde.
        If falscheZuordnung <> "" Then fehlerListe.Add("Falsche Zuordnung SPos<-->SchlNr (PosNr): " & OrdneundZusammenfassenSPos(falscheZuordnung), ColorFehler)

    End Sub

    Private Sub CheckBestehendeSPosGS(fehlerListe As Dictionary(Of String, Color))
        Dim bestandsteilschließung As String = ""
        Dim falscheZuordnung As String = ""
        Dim SPos As String
        Dim PRIDARIX As String
        For i As Integer = 0 To _excel.GSen.Rows.Count - 1
            Dim zeile = _excel.GSen.Rows(i)
            SPos = zeile("SSPos").ToString
            ' Only GS rows whose SSPos has the "A" form are compared with BestSchlNrSPos; the key
            ' comes from the SchlNr column and the value is the SSPos itself.
            If IsSPos(SPos, True) Then
                'Bestandsschließungen
                PRIDARIX = zeile("SchlNr").ToString

                ' The same two rules apply as for LPosen, and again the indexer below runs only
                ' once the key is known to exist.
                If BestSchlNrSPos.ContainsValue(SPos) AndAlso Not BestSchlNrSPos.ContainsKey(PRIDARIX) Then
                    Fehlerspalten(bestandsteilschließung, ColorFehler, zeile(0).ToString, "Bestehendes GS ohne Schließungsnummer")
                ElseIf BestSchlNrSPos.ContainsValue(SPos) AndAlso BestSchlNrSPos(PRIDARIX) <> SPos Then
                    Fehlerspalten(falscheZuordnung, ColorFehler, zeile(0).ToString, "Falsche Zuordnung SPos<-->SchlNr")
                End If

            End If
        Next

        If bestandsteilschließung <> "" Then fehlerListe.Add("Bestehendes GS ohne Schließungsnummer (PosNr): " & OrdneundZusammenfassenSPos(bestandsteilschließung), ColorFehler)
        If falscheZuordnung <> "" Then fehlerListe.Add("Falsche Zuordnung SPos<-->SchlNr (PosNr): " & OrdneundZusammenfassenSPos(falscheZuordnung), ColorFehler)
    End Sub

    Private Sub CheckKopfdaten(Fehlerliste As Dictionary(Of String, Color))
        ' Assumes Kopf holds at least one row. Only row 0 is checked, each field against its own
        ' maximum length, and each field that is too long adds its own error line.
        If _excel.Kopf.Rows(0)("FuerKunde").ToString.Length > 9 Then Fehlerliste.Add("Kopf: Kundennummer zu lang", ColorFehler)
        If _excel.Kopf.Rows(0)("Kommission").ToString.Length > 18 Then Fehlerliste.Add("Kopf: Kommission zu lang", ColorFehler)
        If _excel.Kopf.Rows(0)("HBN").ToString.Length > 18 Then Fehlerliste.Add("Kopf: HBN zu lang", ColorFehler)
        If _excel.Kopf.Rows(0)("Anlagenart").ToString.Length > 3 Then Fehlerliste.Add("Kopf: Anlagenart zu lang", ColorFehler)
        If _excel.Kopf.Rows(0)("Profausf").ToString.Length > 2 Then Fehlerliste.Add("Kopf: Profilausf zu lang", ColorFehler)
        If _excel.Kopf.Rows(0)("System").ToString.Length > 3 Then Fehlerliste.Add("Kopf: System zu lang", ColorFehler)
        If _excel.Kopf.Rows(0)("AnlNr").ToString.Length > 8 Then Fehlerliste.Add("Kopf: Anlagennummer zu lang", ColorFehler)
    End Sub

    ''' <summary>
    ''' Commits a pending cell edit before new data is entered; it returns True on every path, so
    ''' callers can always go on.
    ''' </summary>
    Private Function aktEingabeSspeichern() As Boolean
        'prüfen, ob ggf. vor Eingabe der neuen Daten aktuelle Eingabe noch gespeichert werden muss
        If Not _celledit Then Return True
        SelectedView.EndEdit()
        Return True

    End Function

    ''' <summary>
    ''' Wandelt die Buchstabe innerhalb der Excel-Liste und übergibt es der normalen Fehleranzeige (DGV)
    ''' </summary>
    Private Sub FehlerZeilen(dictBuchstaben As Dictionary(Of String, String), Buchstaben As List(Of String), colIndex As Integer, farbe As Color, ttt As String)
        ' For each requested letter found in the map, every space-separated ID gets an
        ' "ID,colIndex" mark with the given colour and tooltip; letters missing from the map are
        ' skipped.
        For Each Buchst As String In Buchstaben

            If dictBuchstaben.ContainsKey(Buchst) Then
                For Each ID In dictBuchstaben(Buchst).Split(" "c)
                    If Not ID.Trim = "" Then
                        ' Unlike FehlerZeile, entries are added without merging, so Dictionary.Add
                        ' throws ArgumentException if that cell is already marked.
                        _dictLPosFehler.Add(ID & "," & colIndex.ToString, farbe)
                        _dictLPosTooltipText.Add(ID & "," & colIndex.ToString, ttt)
                    End If


                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks one LPosen cell under the key "RowID,colIndex"; blank IDs are ignored.
    ''' </summary>
    Private Sub FehlerZeile(RowID As String, colIndex As Integer, farbe As Color, ttt As String)
        If RowID.Trim = "" Then Return
        Dim key As String = RowID & "," & colIndex.ToString

        If Not _dictLPosFehler.ContainsKey(key) Then
            _dictLPosFehler.Add(key, farbe)
            _dictLPosTooltipText.Add(key, ttt)
        Else
            'Errorcode kann nich überschrieben werden
            If farbe = ColorFehler Then
                ' An existing mark can only be raised to ColorFehler and is never lowered to a
                ' hint, while every message is appended as a new tooltip line. Example: a hint
                ' "Sobez zu lang" followed by an error on the same cell leaves ColorFehler with
                ' both texts.
                _dictLPosFehler(key) = farbe
                _dictLPosTooltipText(key) &= vbNewLine & ttt
            Else
                _dictLPosTooltipText(key) &= vbNewLine & ttt
            End If

        End If
    End Sub

    Private Sub FarbeLPosenDefault()
        ' Breite der UE-SPalten herausfinden
        Dim ueIndex As String

        Dim isum As Integer
        For isum = 0 To _excel.LPosen.Columns.Count - 1 'Spaltengröße und - header entsprechend umbenennen
            Dim ColumnName As String = _excel.LPosen.Columns(isum).ColumnName
            ' Only columns named "UE" followed by a number are styled: 25 pixels wide and
            ' editable.
            If ColumnName.StartsWith("UE") AndAlso IsNumeric(ColumnName.Substring(2)) Then
                ueIndex = ColumnName.Substring(2)
                ' The header is the SSPos of the GS row at that number minus one. Example: "UE3"
                ' shows the SSPos of GSen row index 2, so GSen must have at least that many rows.
                setColDesign(dgvLPos, ColumnName, 25, _excel.GSen.Rows(CInt(ueIndex) - 1).Item("SSPos").ToString, False)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Spalte is always appended to the caller's ID string, even when that GS row is already
    ''' marked.
    ''' </summary>
    Private Sub Fehlerspalten(ByRef fehlermeldung As String, Color As Color, Spalte As String, TTT As String)
        fehlermeldung &= " " & Spalte

        If Not _dictGSFehler.ContainsKey(Spalte) Then
            _dictGSFehler.Add(Spalte, Color)
            _dictGSTooltipText.Add(Spalte, TTT)
        ElseIf Color = Drawing.Color.Red Then
            ' Only a call with Color.Red changes an existing mark, replacing its colour and
            ' appending the tooltip; calls with other colours leave the first mark unchanged.
            _dictGSFehler(Spalte) = Color
            _dictGSTooltipText(Spalte) &= vbNewLine & TTT
        End If
    End Sub

    ''' <summary>
    ''' Width, header and read-only state are set on each call, and UE columns also get a LightCyan
    ''' background. Sorting is switched off, so clicking a header cannot reorder the rows.
    ''' </summary>
    Private Sub setColDesign(dgv As DataGridView, ColName As String, breite As Integer, HText As String, Optional nurLesen As Boolean = False)
        dgv.Columns(ColName).Width = breite
        dgv.Columns(ColName).HeaderText = HText
        If ColName.StartsWith("UE") Then
            dgv.Columns(ColName).DefaultCellStyle.BackColor = Color.LightCyan
        End If
        dgv.Columns(ColName).ReadOnly = nurLesen
        dgv.Columns(ColName).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

    Private Sub Spaltenalsblenden()

        'alle Spalten anzeigen lassen, die einen Fehler aufweisen oder in denen 
        'eine Eingabe vorhanden ist

        For i As Integer = _anzFesteSpalten To dgvLPos.Columns.Count - 1

            ' Column i is looked up in _dictGSFehler by its 1-based offset after the fixed
            ' columns: with _anzFesteSpalten = 10, column 12 is looked up as "3". Columns with a
            ' GS mark stay visible.
            If _dictGSFehler.ContainsKey((i - _anzFesteSpalten + 1).ToString) Then
                'es gibt Fehler in der Spalte
                dgvLPos.Columns(i).Visible = True
            Else
                'überprüfen, ob in allen Zeilen leere Einträge vorhanden sind, ggf. ausblenden
                Dim leereSpalte As Boolean = False
                ' The flag turns True as soon as any row has a non-empty value, and that True
                ' makes the column visible, so a column that is empty in every row is hidden.
                For Each rr In dgvLPos.Rows
                    If CType(rr, DataGridViewRow).Cells(i).Value.ToString <> "" Then
                        leereSpalte = True
                        Exit For
                    End If
                Next
                dgvLPos.Columns(i).Visible = leereSpalte
            End If

        Next

    End Sub


    ''' <summary>
    ''' A count of zero shows "no changes" and any other count shows the number of changed
    ''' positions, both through the same timed notification.
    ''' </summary>
    Private Sub AnzeigenAend(anz As Integer)
        ' --- Anzeigen der Ergebnisse
        If anz = 0 Then
            lblViewTitel.SetNotificationText("Keine Änderungen", 2000, True)
        Else
            lblViewTitel.SetNotificationText(anz.ToString & " Positionen wurden geändert", 2000, True)
        End If
    End Sub

    Private Sub SchluesselWortVersch()
        'ermitteln, ob es überhaupt noch einen Schlüsselbuchstaben gibt
        Dim Schlst As New List(Of String)
        ' Collects the distinct first three characters of every SPos that is at least three
        ' characters long.
        For Each r As DataRow In _excel.LPosen.Rows
            Dim s As String = r("SPos").ToString
            If s.Length >= 3 Then
                If Not Schlst.Contains(s.Substring(0, 3)) Then Schlst.Add(s.Substring(0, 3))
            End If
        Next

        ' ---Buchstaben als vs. festlegen und dann weiterentwickeln
        Dim BuchstList As New List(Of String)
        ' The 16 candidates are tried in order, and the first one not already used as a prefix is
        ' stored in _zeichenVerschieden. Example: if some SPos starts with "vs.", then "vs-" is
        ' chosen.
        BuchstList.AddRange({"vs.", "vs-", "vs_", "vS.", "Vs.", "VS.", "vS_", "Vs_", "VS_", "vS-", "Vs-", "VS-", "vs*", "vS*", "Vs*", "VS*"})

        ' If all 16 candidates are taken, _zeichenVerschieden keeps its previous value and the
        ' button below is disabled.
        For Each b As String In BuchstList
            If Not Schlst.Contains(b) Then
                _zeichenVerschieden = b
                Exit Sub
            End If
        Next

        'nicht gefunden, daher Kombination mit Leerzeichenlöschung als Ergebnis 'First'
        tsbLeerSchl.Enabled = False
    End Sub

    ''' <summary>
    ''' Gibt zurück, ob der übergebene String von der Struktur als SPos angesehen werden kann. Basiert auf RegEx.
    ''' </summary>
    ''' <param name="FullSpos">Übergebener String</param>
    ''' <param name="GS">Wenn True, dann wird geprüft, ob es eine Gesamtschließungsposition entsprechend der Struktur ist, ansonsten nicht</param>
    Private Function IsSPos(FullSpos As String, GS As Boolean) As Boolean
        ' With GS True the value must start with "A", which is removed before matching; with GS
        ' False an "A" prefix makes the match fail.
        Dim sSPos As String = FullSpos
        If GS AndAlso Not sSPos.StartsWith("A") Then Return False '"Das erste Zeichen bei Gesamtschließung muss ein A sein"

        If GS Then
            sSPos = FullSpos.Substring(1)
        End If

        ' One digit from 1 to 9 followed by up to six digits, so 1 to 9999999 with no leading
        ' zero. "12" passes, and with GS so does "A12"; "012", "0" and "A" fail.
        Dim regEx As New Regex("^[1-9]{1}[0-9]{0,6}$")

        Return regEx.IsMatch(sSPos)
    End Function

    ''' <summary>
    ''' Hinzufügen aller selektierten Zellen in eine Dictionary,
    ''' Format: Key: RowId (String), VALUE: ColIndex (Integer)
    ''' </summary>
    Private Function DictSelectCells() As Dictionary(Of String, Integer)
        ' Returns Nothing whenever the selection spans more than one column, so callers must check
        ' for Nothing before using the result.
        Dim dictSelect As New Dictionary(Of String, Integer)
        For Each cell As DataGridViewCell In SelectedView.SelectedCells
            ' The row is looked up through dgvLPos's DataView at the cell's row index and keyed by
            ' its ID.
            Dim r = CType(dgvLPos.DataSource, DataView)(cell.RowIndex).Row

            ' A second cell in the same row means a second column, so the selection is rejected at
            ' once.
            If dictSelect.ContainsKey(r.Item("ID").ToString) Then Return Nothing 'Zellen dürfen nur in einer Spalte liegen
            dictSelect.Add(r.Item("ID").ToString, cell.ColumnIndex)

        Next

        'Wenn mehr als eine Spalte ausgewählt wurde dann => Fehler
        If dictSelect.Values.Distinct.Count > 1 Then Return Nothing
        Return dictSelect
    End Function
    ''' <summary>
    ''' Maps every row of SelectedView, by its ID cell, to the column of the given cell, whatever is
    ''' currently selected; a repeated ID makes Dictionary.Add throw.
    ''' </summary>
    Private Function DictGanzeSpalte(cell As DataGridViewCell) As Dictionary(Of String, Integer)
        Dim dictSelect As New Dictionary(Of String, Integer)
        For zeilenanzahl As Integer = 0 To SelectedView.Rows.Count - 1
            'kompletten Spaltenbereich auswählen und in Dictionary hinzufügen
            dictSelect.Add(SelectedView.Rows(zeilenanzahl).Cells("ID").Value.ToString, cell.ColumnIndex)
        Next
        Return dictSelect
    End Function

#End Region

End Class
