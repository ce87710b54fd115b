' Cleans up, filters and checks the two plan tables held in _excel. LPosen rows carry SPos
' numbers, free Artikel text and, from column _anzFesteSpalten on, one function column per entry.
' The k-th GSen row is paired with the k-th function column. Repair routines move OF and length
' values out of the comma-separated Artikel text into their own columns, and renumber SPos values
' consecutively. Filters are built as DataView RowFilter strings on the grid of the selected tab
' and mirrored in Me(-1) for the clear-filter button. Pruefe clears the shared error dictionaries
' and runs the checks in a fixed order, because later checks read what earlier ones store.
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.Common

Partial Public Class frmExcelPlan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renumbers SPos values so they follow on from LastExistSpos, either in LPosen (numeric
    ''' SPosPridarix) or, with GS set, in GSen (SSPos values written with an "A" prefix); rows whose
    ''' displayed SPos/SchlNr is a key of BestSchlNrSPos keep their value.
    ''' </summary>
    Private Sub SPosneu(Optional GS As Boolean = False)
        Dim _dt As DataTable = _excel.LPosen
        If GS Then
            _dt = _excel.GSen
        End If
        Dim colname As String = "SPosPridarix"
        Dim Coldisp As String = "SPos"
        If GS Then
            colname = "SSPos"
            Coldisp = "SchlNr"
        End If
        ' Maps each old number to its new one in order of first appearance, so rows that shared an
        ' old number share the new one.
        Dim dictSPosPridarix As New Dictionary(Of Integer, Integer)
        ' Example: with LastExistSpos = 10 and old values 7, 3, 7 down the table, the rows become
        ' 11, 12, 11.
        Dim li As Integer = LastExistSpos(GS) + 1
        For index = 0 To _dt.Rows.Count - 1
            Dim row As DataRow = _dt.Rows(index)
            ' In GS mode only "A"-prefixed SSPos values are renumbered; in LPos mode every row is
            ' considered.
            If (GS = False) OrElse (GS AndAlso (row(colname).ToString.StartsWith("A"))) Then
                ' Empty values are skipped and do not consume a number.
                If row(colname).ToString <> "" AndAlso Not BestSchlNrSPos.ContainsKey(row(Coldisp).ToString) Then
                    Dim suchart As Integer
                    If GS Then
                        ' Strips the "A" prefix before converting, so "A7" is looked up as 7.
                        suchart = CInt(row(colname).ToString.Substring(1))
                    Else
                        suchart = CInt(row(colname).ToString)
                    End If
                    If dictSPosPridarix.ContainsKey(suchart) Then
                        If GS Then
                            row(colname) = "A" + dictSPosPridarix(suchart).ToString
                        Else
                            row(colname) = dictSPosPridarix(suchart)
                        End If
                    Else
                        dictSPosPridarix.Add(suchart, li)
                        If GS Then
                            row(colname) = "A" + li.ToString
                        Else
                            row(colname) = li
                        End If
                        li += 1
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each LPosen row with Artikel text but no OF, moves the first comma-separated part that
    ''' is one of MG/MC/MP/MV, or written as "OF=value", into the OF column and removes it from
    ''' Artikel; returns how many rows were changed.
    ''' </summary>
    Private Function ReparierenOF() As Integer
        Dim ii As Integer = 0
        Dim [of] As New List(Of String)(New String() {"MG", "MC", "MP", "MV"})
        For Each row As DataRow In _excel.LPosen.Rows
            Dim inhalt As String = row("Artikel").ToString
            Dim ofinhalt As String = row("OF").ToString
            If inhalt <> "" AndAlso ofinhalt = "" Then
                Dim posOF As Integer = -1
                ' Parts are trimmed only for matching; the loop stops at the first match, so later
                ' OF-like parts stay in Artikel.
                For i = 0 To inhalt.Split(",").Length - 1
                    Dim part As String = inhalt.Split(",")(i).Trim
                    If [of].Contains(part) Then
                        row("OF") = part
                        posOF = i
                    ElseIf part.Split("=").Length = 2 AndAlso part.Split("=")(0) = "OF" Then
                        row("OF") = part.Split("=")(1)
                        posOF = i
                    End If
                    If posOF > -1 Then
                        Exit For
                    End If
                Next
                If posOF >= 0 Then
                    Dim inhaltRepariert As String = ""
                    ' The remaining parts are rejoined untrimmed, e.g. "X, MG, Y" gives OF = "MG"
                    ' and Artikel = "X, Y".
                    For i0 As Integer = 0 To inhalt.Split(",").Length - 1
                        If i0 <> posOF Then
                            inhaltRepariert &= inhalt.Split(",")(i0) & ","
                        End If
                    Next
                    ' Removes the trailing comma added by the loop, and a leading one if the first
                    ' part was empty.
                    inhaltRepariert = inhaltRepariert.Trim(",")
                    row("Artikel") = inhaltRepariert
                    ii += 1
                End If
            End If
        Next
        Return ii
    End Function

    ''' <summary>
    ''' Moves length values out of Artikel into LA/LB in two passes. The first fills both LA and LB
    ''' when both are empty. The second fills LA alone where it is still empty. The return value
    ''' counts every part moved.
    ''' </summary>
    Private Function ReparierenLaenge() As Integer
        Dim ii As Integer = 0
        For Each row As DataRow In _excel.LPosen.Rows
            Dim inhalt As String = row("Artikel").ToString
            Dim inhaltLA As String = row("LA").ToString
            Dim inhaltLB As String = row("LB").ToString
            ' Matches two numbers of 2 or 3 digits without a leading zero, separated by "/", e.g.
            ' "120/80" but not "5/80" or "1000/80".
            Dim lexp1 As New Regex("^[1-9]{1}[0-9]{1,2}/[1-9]{1}[0-9]{1,2}$")
            ' LA and LB are concatenated, so this pass only runs when both are empty.
            If inhalt <> "" AndAlso inhaltLA + inhaltLB = "" Then
                Dim posOF As Integer = -1
                For i = 0 To inhalt.Split(",").Length - 1
                    Dim part As String = inhalt.Split(",")(i).Trim
                    If lexp1.IsMatch(part) Then
                        row("LA") = part.Split("/")(0)
                        row("LB") = part.Split("/")(1)
                        posOF = i
                    ElseIf part.Split("=").Length = 2 AndAlso part.Split("=")(0) = "L" AndAlso part.Split("=")(1).Split("/").Length = 2 Then
                        row("LA") = part.Split("=")(1).Split("/")(0)
                        row("LB") = part.Split("=")(1).Split("/")(1)
                        posOF = i
                    End If
                    If posOF > -1 Then
                        Exit For
                    End If
                Next
                If posOF >= 0 Then
                    Dim inhaltRepariert As String = ""
                    For i0 As Integer = 0 To inhalt.Split(",").Length - 1
                        If i0 <> posOF Then
                            inhaltRepariert &= inhalt.Split(",")(i0) & ","
                        End If
                    Next
                    inhaltRepariert = inhaltRepariert.Trim(",")
                    row("Artikel") = inhaltRepariert
                    ii += 1
                End If
            End If
        Next
        ' Runs after the first pass, so rows that just received LA from a pair are skipped here.
        For Each row As DataRow In _excel.LPosen.Rows
            Dim inhalt As String = row("Artikel").ToString
            Dim inhaltLA As String = row("LA").ToString
            ' A single 2- or 3-digit number, or "L=value" without a slash, is taken as LA only.
            Dim lexp1 As New Regex("^[1-9]{1}[0-9]{1,2}$")
            If inhalt <> "" AndAlso inhaltLA = "" Then
                Dim posOF As Integer = -1
                For i = 0 To inhalt.Split(",").Length - 1
                    Dim part As String = inhalt.Split(",")(i).Trim
                    If lexp1.IsMatch(part) Then
                        row("LA") = part
                        posOF = i
                    ElseIf part.Split("=").Length = 2 AndAlso part.Split("=")(0) = "L" AndAlso part.Split("=")(1).Split("/").Length = 1 Then
                        row("LA") = part.Split("=")(1).Split("/")(0)
                        posOF = i
                    End If
                    If posOF > -1 Then
                        Exit For
                    End If
                Next
                If posOF >= 0 Then
                    Dim inhaltRepariert As String = ""
                    For i0 As Integer = 0 To inhalt.Split(",").Length - 1
                        If i0 <> posOF Then
                            inhaltRepariert &= inhalt.Split(",")(i0) & ","
                        End If
                    Next
                    inhaltRepariert = inhaltRepariert.Trim(",")
                    row("Artikel") = inhaltRepariert
                    ii += 1
                End If
            End If
        Next
        Return ii
    End Function

    ''' <summary>
    ''' Clears length entries equal to "10"; LA and LB are read before any change, so both tests use
    ''' the original values.
    ''' </summary>
    Private Function RepariereHZLaenge() As Integer
        Dim ii As Integer = 0
        For Each row As DataRow In _excel.LPosen.Rows
            Dim inhaltLA As String = row("LA").ToString
            Dim inhaltLB As String = row("LB").ToString
            ' Example: LA = "10", LB = "25" becomes LA = "25", LB = ""; LA = LB = "10" leaves both
            ' empty.
            If inhaltLA = "10" Then
                row("LA") = If(inhaltLB = "10", "", inhaltLB)
                row("LB") = ""
                ' Shifting LB into LA adds nothing to the count; only rows whose original LB was
                ' "10" are counted.
                ii += 0
            End If
            If inhaltLB = "10" Then
                row("LB") = ""
                ii += 1
            End If
        Next
        Return ii
    End Function

    ''' <summary>
    ''' For the selected cells of the SPos column on the LPos or GS tab, replaces an SPos that
    ''' appears as a value in BestSchlNrSPos with the key it is stored under, then reports how many
    ''' rows changed.
    ''' </summary>
    Private Sub BestehendSetzen()
        Dim quelleView As DataGridView
        Dim dt As DataTable
        Dim Anz As Integer = 0
        Dim gsflag As Boolean
        If tabAlles.SelectedIndex = 0 Then
            quelleView = dgvLPos
            dt = _excel.LPosen
            gsflag = False
        ElseIf tabAlles.SelectedIndex = 1 Then
            quelleView = dgvGS
            dt = _excel.GSen
            gsflag = True
        Else
            'Keine Änderungen vornehmen
            lblViewTitel.SetNotificationText("Keine Änderungen", 2000, True)
            Return
        End If
        ' Maps each selected row's ID to the column index of its selected cell; Nothing means the
        ' selection spans more than one column.
        Dim targetClm As Dictionary(Of String, Integer) = DictSelectCells()
        If targetClm Is Nothing Then
            'Fehler ausgeben
            lblViewTitel.SetNotificationText("Nur in gleiche Spalten möglich ", 4000, True)
            Return
        End If
        ' Walks the whole table behind the current grid and acts only on rows whose ID is in the
        ' selection.
        For Each row As DataRow In CType(SelectedView.DataSource, DataView).Table.Rows
            Dim k As String = row("ID").ToString
            If targetClm.ContainsKey(k) Then
                Dim i As Integer = targetClm(k)
                Dim eintrag As String = row(i).ToString
                ' The grid column index i is used both for the grid column name and for the
                ' DataRow cell, so grid and table columns must be in the same order.
                If quelleView.Columns(i).Name = ColSpos(gsflag) AndAlso BestSchlNrSPos.ContainsValue(eintrag) Then
                    Dim bestehendeSchlNr As String = BestSchlNrSPos.First(Function(x) x.Value = eintrag).Key
                    ' On the GS tab the found key goes into SchlNr and SSPos is kept; on the LPos
                    ' tab ColSchlNr and ColSpos both name "SPos", so the cell ends up holding the
                    ' key.
                    If gsflag Then
                        row(ColSchlNr(gsflag)) = bestehendeSchlNr
                    Else
                        row(ColSchlNr(gsflag)) = eintrag
                        row(ColSpos(gsflag)) = bestehendeSchlNr
                    End If
                    Anz += 1
                End If
            End If
        Next
        AnzeigenAend(Anz)
    End Sub

    ''' <summary>
    ''' Adds one condition to the current grid's RowFilter, joined with AND so earlier filters stay
    ''' in force; unscharf switches from equality to a contains match.
    ''' </summary>
    Private Sub SetFilter(colName As String, Wert As String, Optional unscharf As Boolean = False)
        Dim View As DataView = CType(SelectedView.DataSource, DataView)
        Dim filter As String
        filter = View.RowFilter
        If filter <> "" Then
            filter &= " AND "
        End If

        If unscharf = False Then
            ' Single quotes are doubled as RowFilter string literals require, e.g. Wert "x'y"
            ' gives colName = 'x''y'.
            filter &= colName & " = '" & Replace(Wert, "'", "''") & "'"
        Else
            filter &= colName & " LIKE '%" & Replace(Wert, "'", "''") & "%'"
        End If
        View.RowFilter = filter
        ' The active filter string is also kept in Me(-1), which EnableFilterLoschen reads to
        ' enable the clear-filter button.
        Me(-1) = filter
        EnableFilterLoschen()
        Spaltenalsblenden()
    End Sub

    ''' <summary>
    ''' Like SetFilter, but adds a condition that excludes rows equal to Wert.
    ''' </summary>
    Private Sub SetFilterAuswahlweg(colName As String, Wert As String)
        Dim View As DataView = CType(SelectedView.DataSource, DataView)
        Dim filter As String
        filter = View.RowFilter
        If filter <> "" Then
            filter &= " AND "
        End If
        filter &= "NOT " & colName & " = '" & Replace(Wert, "'", "''") & "'"
        View.RowFilter = filter
        Me(-1) = filter
        EnableFilterLoschen()
        Spaltenalsblenden()
    End Sub

    ''' <summary>
    ''' Removes every row filter from the current grid and resets the stored filter; with no grid
    ''' for the tab nothing changes.
    ''' </summary>
    Private Sub LoescheFilter()
        Dim View As DataGridView = SelectedView()
        If View IsNot Nothing Then
            CType(View.DataSource, DataView).RowFilter = ""
            Me(-1) = ""
            tsbFilterweg.Enabled = False
            Spaltenalsblenden()
        End If
    End Sub
    ''' <summary>
    ''' The clear-filter button is enabled exactly when a filter string is stored in Me(-1).
    ''' </summary>
    Private Sub EnableFilterLoschen()
        tsbFilterweg.Enabled = Not CStr(Me(-1)) = ""
    End Sub

    ''' <summary>
    ''' Shows only LPos rows that have errors and/or hints, depending on the two toolbar toggles;
    ''' with both off, it just clears the filter.
    ''' </summary>
    Private Sub setPosFilter()
        LoescheFilter()
        If tsbFehlerZeigen.Checked OrElse tsbHinweiseZeigen.Checked Then
            ' Runs the full check first so _dictLPosFehler reflects the current data.
            Pruefe()
            Dim filterList As New List(Of String)
            Dim dv As DataView = CType(dgvLPos.DataSource, DataView)
            For Each key As String In _dictLPosFehler.Keys
                ' Keys have the form "PosNr,columnIndex"; only the part before the comma is used,
                ' and the list holds each value once.
                Dim posID = key.Split(",")(0)
                Dim filtereintrag As String = String.Format("'{0}'", posID)
                If tsbFehlerZeigen.Checked Then
                    If _dictLPosFehler(key) = Me.ColorFehler Then
                        If Not filterList.Contains(filtereintrag) Then
                            filterList.Add(filtereintrag)
                        End If
                    End If
                End If

                If tsbHinweiseZeigen.Checked Then
                    If _dictLPosFehler(key) = Me.ColorHinweis Then
                        If Not filterList.Contains(filtereintrag) Then
                            filterList.Add(filtereintrag)
                        End If
                    End If
                End If
            Next
            ' Keeps the IN list non-empty so the expression stays valid; it then matches no row
            ' unless an ID equals "LEER".
            If filterList.Count = 0 Then
                filterList.Add("'LEER'")
            End If
            dv.RowFilter = "ID IN (" & String.Join(",", filterList) & ")"
            Me(-1) = dv.RowFilter
            EnableFilterLoschen()
            Spaltenalsblenden()
        End If
    End Sub


    ''' <summary>
    ''' Name of the SPos column for GSen or LPosen.
    ''' </summary>
    Private Function ColSpos(Optional GS As Boolean = False) As String
        Dim _res As String
        If GS Then
            _res = "SSPos"
        Else
            _res = "SPos"
        End If
        Return _res
    End Function
    ''' <summary>
    ''' Name of the column that receives the key in BestehendSetzen; for LPosen it is the same
    ''' column as ColSpos.
    ''' </summary>
    Private Function ColSchlNr(Optional GS As Boolean = False) As String
        Dim _res As String
        If GS Then
            _res = "SchlNr"
        Else
            _res = "SPos"
        End If
        Return _res
    End Function

    ''' <summary>
    ''' Maps the tab index to its grid; any other tab gives Nothing.
    ''' </summary>
    Private Function SelectedView() As DataGridView
        If tabAlles.SelectedIndex = 0 Then
            Return dgvLPos
        ElseIf tabAlles.SelectedIndex = 1 Then
            Return dgvGS
        ElseIf tabAlles.SelectedIndex = 2 Then
            Return dgvKopf
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds all check results from scratch: every shared error, tooltip and column-type
    ''' dictionary is cleared before the checks run.
    ''' </summary>
    Public Sub Pruefe()
        ' sicher, dass beim Prüfen nicht aktive Inhalte fehlen.
        aktEingabeSspeichern()
        _fehlerListe.Clear()
        _dictGSFehler.Clear()
        _dictGSTooltipText.Clear()
        _dictLPosFehler.Clear()
        _dictLPosTooltipText.Clear()
        _dictSpaltenArt.Clear()

        ' Order matters: CheckFunctionsZeichen fills _dictSpaltenArt, which MakeSPosForZZ reads to
        ' write SSPos values into GSen before the later checks run.
        CheckFunctionsZeichen(_fehlerListe)
        MakeSPosForZZ(_fehlerListe)
        CheckFunktionen(_fehlerListe)
        CheckFortlaufendeSPos(_fehlerListe)
        CheckAlleArtikel(_fehlerListe)
        CheckSobezLPos(_fehlerListe)
        CheckSobezBezGS(_fehlerListe)
        CheckAnzGS(_fehlerListe)
        CheckAnzahlLPos(_fehlerListe)
        CheckBestehendeSPosGS(_fehlerListe)
        CheckBestehendeSPosLpos(_fehlerListe)
        CheckKopfdaten(_fehlerListe)
        RefreshView(False)
        tsbFehlerListe.Enabled = _fehlerListe.Count > 0
        ' Export to the matrix is allowed only when no message carries the error colour; hints
        ' alone do not block it.
        tsbToMatrix.Enabled = Not _fehlerListe.Any(Function(KeyValue) KeyValue.Value = ColorFehler)
    End Sub
    ''' <summary>
    ''' Classifies each function column by its letters. Only X, I, Z and M are allowed. A valid
    ''' column is recorded in _dictSpaltenArt under its 1-based number, either as "0" (only X) or as
    ''' the SPos of its single M/Z. Faulty cells and columns are marked in the LPos dictionaries,
    ''' and one summary message per fault kind is added to fehlerListe.
    ''' </summary>
    Private Sub CheckFunctionsZeichen(ByRef fehlerListe As Dictionary(Of String, Color))
        Dim CorrectChars As New List(Of String)({"X", "I", "Z", "M"})
        Dim FalscheChars As String = ""
        Dim falscheBuchstabenKombi As String = ""
        Dim unterschiedlicheSpos As String = ""
        Dim fehlendeIs As String = ""
        Dim spaltenOhneInhalt As String = ""

        ' A negative count of fixed columns means there are no function columns to check.
        If _anzFesteSpalten < 0 Then
            Return
        End If
        For i As Integer = _anzFesteSpalten To _excel.LPosen.Columns.Count - 1
            Dim liste = New List(Of String)
            Dim errOnSpalte As Boolean = False
            ' Maps each bare character to the space-separated PosNrs that use it, so FehlerZeilen
            ' can mark the affected rows.
            Dim prüfSet As New Dictionary(Of String, String)
            ' The display number is 1-based, e.g. the first column after the fixed ones is "1".
            Dim diNr As Integer = i - _anzFesteSpalten + 1
            Dim dispNr As String = diNr.ToString
            For j As Integer = 0 To _excel.LPosen.Rows.Count - 1
                ' The PosNr is taken from the first table column.
                Dim PosNr As String = _excel.LPosen.Rows(j)(0).ToString
                Dim prüfItem As String = _excel.LPosen.Rows(j)(i).ToString
                If prüfItem <> "" Then
                    If prüfSet.ContainsKey(prüfItem) Then
                        prüfSet(prüfItem) &= " " & PosNr
                    Else
                        prüfSet.Add(prüfItem, PosNr)
                    End If
                    If Not CorrectChars.Contains(prüfItem) Then
                        _dictLPosFehler.Add(PosNr + "," + i.ToString, Me.ColorFehler)
                        _dictLPosTooltipText.Add(PosNr + "," + i.ToString, "Falsches Zeichen")
                        Fehlerspalten(FalscheChars, Me.ColorFehler, dispNr, "Falsche Zeichen")
                        errOnSpalte = True
                    End If
                    ' M and Z get their row's SPosPridarix appended, so "M12" and "M13" count as
                    ' different entries. prüfSet was filled before this, so it still holds the
                    ' bare character.
                    If prüfItem = "M" OrElse prüfItem = "Z" Then
                        prüfItem += _excel.LPosen.Rows(j)("SPosPridarix").ToString
                    End If
                    If Not liste.Contains(prüfItem) Then
                        liste.Add(prüfItem)
                    End If
                End If
            Next
            'fehlerliste erstellen
            If Not errOnSpalte Then
                If liste.Count = 0 Then
                    Fehlerspalten(spaltenOhneInhalt, Me.ColorHinweis, dispNr, "Ohne Funktion ")

                ElseIf liste.Contains("X") AndAlso liste.Count > 1 Then
                    Fehlerspalten(falscheBuchstabenKombi, Me.ColorFehler, dispNr, "Falsche Buchstabenkombi in der Spalte")
                    FehlerZeilen(prüfSet, prüfSet.Keys.ToList, i, ColorFehler, "Falsche Buchstabenkombi in der Spalte")
                ElseIf liste.Contains("X") Then
                    ' A column holding only X is stored as type "0", which MakeSPosForZZ treats as
                    ' needing its own SSPos in GSen.
                    _dictSpaltenArt.Add(dispNr, "0")
                Else
                    'ZM
                    If liste.Any(Function(s) s.StartsWith("Z")) Then
                        If liste.Any(Function(s) s.StartsWith("M")) Then
                            Fehlerspalten(falscheBuchstabenKombi, Me.ColorFehler, dispNr, "Z und M in einer Spalte")
                            FehlerZeilen(prüfSet, New List(Of String)({"M", "Z"}), i, ColorFehler, "Z und M in einer Spalte")
                            ' Stops checking this column so it gets no type entry.
                            Continue For
                        End If
                    End If

                    If Not liste.Contains("I") AndAlso liste.Count = 1 Then
                        Fehlerspalten(fehlendeIs, Me.ColorHinweis, dispNr, "M/Z ohne I")
                        _dictSpaltenArt.Add(dispNr, liste(0).Substring(1))
                        FehlerZeilen(prüfSet, New List(Of String)({"M", "Z"}), i, ColorHinweis, "M/Z ohne I")
                    ElseIf Not liste.Contains("I") Then
                        Fehlerspalten(unterschiedlicheSpos, Me.ColorFehler, dispNr, "Unterschiedl. SPos für Z oder M")
                        FehlerZeilen(prüfSet, New List(Of String)({"M", "Z"}), i, ColorFehler, "Unterschiedl. SPos für Z oder M")

                    ElseIf liste.Contains("I") AndAlso liste.Count = 2 Then
                        liste.Sort()
                        _dictSpaltenArt.Add(dispNr, liste(1).Substring(1))
                    ElseIf liste.Contains("I") AndAlso liste.Count = 1 Then
                        Fehlerspalten(falscheBuchstabenKombi, Me.ColorFehler, dispNr, "I ohne Z oder M")
                        FehlerZeilen(prüfSet, New List(Of String)({"I"}), i, ColorFehler, "I ohne Z oder M")
                    ElseIf liste.Count > 0 Then
                        Fehlerspalten(unterschiedlicheSpos, Me.ColorFehler, dispNr, "Unterschiedl. SPos für Z oder M")
                        FehlerZeilen(prüfSet, New List(Of String)({"M", "Z"}), i, ColorFehler, "Unterschiedl. SPos für Z oder M")
                    End If
                End If
            End If
        Next
        ' Each fault kind yields at most one summary message listing the affected column numbers.
        If FalscheChars.Trim <> "" Then
            fehlerListe.Add("Falsche Zeichen in den Spalten (PosNr): " + OrdneundZusammenfassenSPos(FalscheChars), Me.ColorFehler)
        End If
        If falscheBuchstabenKombi.Trim <> "" Then
            fehlerListe.Add("Falsche Kombinationen von Buchstaben in den Spalten (PosNr): " + OrdneundZusammenfassenSPos(falscheBuchstabenKombi), Me.ColorFehler)
        End If
        If unterschiedlicheSpos.Trim <> "" Then
            fehlerListe.Add("Unterschiedlichen  in den Spalten (PosNr): " + OrdneundZusammenfassenSPos(unterschiedlicheSpos), Me.ColorFehler)
        End If
        If fehlendeIs.Trim <> "" Then
            fehlerListe.Add("Z oder M ohne I in Spalte (PosNr): " + OrdneundZusammenfassenSPos(fehlendeIs), Me.ColorHinweis)
        End If
        If spaltenOhneInhalt.Trim <> "" Then
            fehlerListe.Add("Spalten Ohne Funktion " + OrdneundZusammenfassenSPos(spaltenOhneInhalt), Me.ColorHinweis)
        End If
    End Sub
    ''' <summary>
    ''' Requires rows with the same SPos to have the same pattern across the function columns. It
    ''' reports function cells without an SPos, SPos values without any function cell, and SPos
    ''' values whose rows differ.
    ''' </summary>
    Private Sub CheckFunktionen(fehlerListe As Dictionary(Of String, Color))

        Dim FehlendeFkt As String = ""
        Dim unterschiedlicheSpos As String = ""
        Dim unterschiedlicheFkt As String = ""
        Dim dictSPosFunktion As New Dictionary(Of String, String)

        Dim SPosPridaRixSpalte As Integer = _excel.LPosen.Columns.IndexOf("SPosPridarix")
        For i As Integer = 0 To _excel.LPosen.Rows.Count - 1
            Dim row As DataRow = _excel.LPosen.Rows(i)
            Dim spos As String = row("SPosPridarix").ToString
            Dim strFunktion As String = ""
            ' Empty cells become a space so the pattern keeps positions, e.g. "X", "", "I" gives
            ' "X I".
            For j As Integer = _anzFesteSpalten To _excel.LPosen.Columns.Count - 1
                Dim item As String = row(j).ToString
                If item = "" Then
                    item = " "
                End If
                strFunktion &= item
            Next
            ' Rows with neither functions nor SPos are ignored.
            If strFunktion.Trim = "" AndAlso spos = "" Then
                Continue For
            End If
            If spos = "" AndAlso strFunktion <> "" Then
                FehlerZeile(row(0).ToString, SPosPridaRixSpalte, Me.ColorFehler, "Funktionen Ohne SPos ")
                FehlendeFkt &= " " & row("ID").ToString
            ElseIf spos <> "" AndAlso strFunktion.Trim = "" Then
                FehlerZeile(row(0).ToString, SPosPridaRixSpalte, Me.ColorHinweis, "Spos ohne Funktion")
                unterschiedlicheSpos &= " " & spos
            ElseIf spos <> "" AndAlso strFunktion <> "" AndAlso Not dictSPosFunktion.ContainsKey(spos) Then
                dictSPosFunktion.Add(spos, strFunktion)
            ElseIf spos <> "" AndAlso strFunktion <> "" AndAlso dictSPosFunktion(spos) <> strFunktion Then
                unterschiedlicheFkt &= " " & spos
            End If
        Next

        ' Second pass marks every row of a conflicting SPos, including the row that set the
        ' reference pattern.
        Dim ungleicheSPosListe As List(Of String) = GetZerlegungSpos(unterschiedlicheFkt)
        For i As Integer = 0 To _excel.LPosen.Rows.Count - 1
            Dim row As DataRow = _excel.LPosen.Rows(i)
            Dim spos As String = row("SPosPridarix").ToString
            If ungleicheSPosListe.Contains(spos) Then
                FehlerZeile(row(0).ToString, SPosPridaRixSpalte, Me.ColorFehler, "Ungleiche Funktion")
            End If
        Next

        If FehlendeFkt <> "" Then
            fehlerListe.Add("Funktionen ohne Spos (PosNr): " & OrdneundZusammenfassenSPos(FehlendeFkt), ColorFehler)
        End If
        If unterschiedlicheSpos <> "" Then
            fehlerListe.Add("SPos ohne Funktion  (SPos): " & OrdneundZusammenfassenSPos(unterschiedlicheSpos), ColorHinweis)
        End If
        If unterschiedlicheFkt <> "" Then
            fehlerListe.Add("Ungleiche Funktion (SPos): " + OrdneundZusammenfassenSPos(unterschiedlicheFkt), Me.ColorFehler)
        End If
    End Sub
    ''' <summary>
    ''' Uses the column types from CheckFunctionsZeichen to fill or check the SSPos of the GSen row
    ''' paired with each function column. Columns without a type whose GS row still has a valid SPos
    ''' are reported as hints.
    ''' </summary>
    Private Sub MakeSPosForZZ(fehlerliste As Dictionary(Of String, Color))
        Dim istGSFehlerText As String = ""
        For i As Integer = _anzFesteSpalten To dgvLPos.Columns.Count - 1
            Dim gPosNr = (i - _anzFesteSpalten + 1).ToString
            If _dictSpaltenArt.ContainsKey(gPosNr) Then
                ' An X-only column needs its own valid SSPos in the paired GSen row, otherwise an
                ' error is recorded.
                If _dictSpaltenArt(gPosNr) = "0" AndAlso Not IsSPos(_excel.GSen.Rows(i - _anzFesteSpalten)("SSPos").ToString, True) Then
                    Fehlerspalten(istGSFehlerText, Me.ColorFehler, gPosNr, "Keine UebergeordnetenSPos")
                    fehlerliste.Add("Falsche SPosbezeichnung bei GS-PosNr: " + gPosNr, Me.ColorFehler)
                ElseIf _dictSpaltenArt(gPosNr) <> "0" Then
                    ' Example: column 3 typed "12" writes "12" into SSPos of GSen row 2.
                    _excel.GSen.Rows(i - _anzFesteSpalten)("SSPos") = _dictSpaltenArt(gPosNr)
                End If
            Else
                ' Columns without a type are those left empty or rejected by
                ' CheckFunctionsZeichen.
                If IsSPos(_excel.GSen.Rows(i - _anzFesteSpalten)("SSPos").ToString, True) Then
                    Dim fehlerText As String = "GS ohne Funktion"
                    ' An Anz other than empty or "0" marks the GS entry as ordered, and the
                    ' message says so.
                    If _excel.GSen.Rows(i - _anzFesteSpalten)("Anz").ToString <> "" AndAlso _excel.GSen.Rows(i - _anzFesteSpalten)("Anz").ToString <> "0" Then
                        fehlerText = "Bestellter " & fehlerText
                    End If
                    Fehlerspalten(istGSFehlerText, Me.ColorHinweis, gPosNr, fehlerText)
                    fehlerliste.Add(fehlerText & ": " & gPosNr, Me.ColorHinweis)

                End If
            End If
        Next
    End Sub
End Class
