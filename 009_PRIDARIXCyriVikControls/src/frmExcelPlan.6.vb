' Builds an order dataset (_auftrag) from a spreadsheet plan loaded into _excel, and can write
' that spreadsheet data back out to a file. toMatrix rebuilds the order from scratch: first the
' header, then closures in three passes (plan keys from BestSchlNrSPos, single keys from LPosen,
' group keys from GSen), then functions read from the matrix cells, then one position per LPosen
' row. A shared list of SPos strings keeps the closure passes from creating a closure twice. The
' function step looks closures up by FullSPos, so it must run after all three closure passes. Both
' toMatrix and ToExcel report their outcome through Result.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.ApplicationContext
Imports System.IO

Partial Public Class frmExcelPlan
  Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

#Region "To Matrix"

  ''' <summary>
  ''' Reads only row 0 of _excel.Kopf and uses AnlagenKopf(0) and AuftragsKopf(0) throughout, so all
  ''' order tables are emptied first to make index 0 the head created here.
  ''' </summary>
  Private Sub toMatrix()

    '---clear the current order---
    _auftrag.Positionen.Clear()
    _auftrag.Funktionen.Clear()
    _auftrag.Schliessungen.Clear()
    _auftrag.AuftragsKopf_AnlagenKopf.Clear()
    _auftrag.AnlagenKopf.Clear()
    ' The head tables are cleared last, after the positions, functions and closures that point to
    ' them.
    _auftrag.AuftragsKopf.Clear()

    '---Create an order head and a standard system head---
    Dim auftragsArt As Enums.AuftragsArt = Enums.AuftragsArt.Neu
    Dim newAKopf As DsAuftrag.AuftragsKopfRow
    ' IsErweiterung switches the order kind from Neu to Erweiterung; the same flag is also passed
    ' to every position created below.
    If IsErweiterung Then
      auftragsArt = Enums.AuftragsArt.Erweiterung
    End If
    newAKopf = _auftrag.AuftragsKopf.AddNewAuftragsKopfRow(auftragsArt, _
                                                            "n", _
                                                            CyriVikContext.Current.CurrentUser.KundenNr, _
                                                            CyriVikContext.Current.CurrentUser.InstallationsId, _
                                                            CyriVikContext.Current.CurrentUser.AnmeldeName)
    ' The customer number from the current user, given at creation, is replaced by _kdNr.
    newAKopf.KundenNr = _kdNr

    Dim newAnlagenKopf As DsAuftrag.AnlagenKopfRow = _auftrag.AnlagenKopf.AddNewAnlagenKopfRow

    newAKopf.Hinweis = _excel.Kopf.Rows(0)("Hinweis").ToString
    newAKopf.HBN = _excel.Kopf.Rows(0)("HBN").ToString
    ' Any non-empty SVA text marks the system as SVA; an empty cell leaves the default.
    If Not _excel.Kopf.Rows(0)("SVA").ToString = "" Then
      newAnlagenKopf.IsSVA = True
    End If
    newAKopf.AbweichendeKdNr = _excel.Kopf.Rows(0)("FuerKunde").ToString
    newAKopf.Kommission = _excel.Kopf.Rows(0)("Kommission").ToString
    newAnlagenKopf.AnlagenArt = _excel.Kopf.Rows(0)("Anlagenart").ToString
    newAnlagenKopf.ProfilAusfuehrung = _excel.Kopf.Rows(0)("Profausf").ToString
    newAnlagenKopf.AnlagenSystem = _excel.Kopf.Rows(0)("System").ToString
    newAnlagenKopf.AnlagenNr = _excel.Kopf.Rows(0)("AnlNr").ToString
    ' An empty system number is stored as "0"; ToExcel applies the same rule for its file name.
    If newAnlagenKopf.AnlagenNr = "" Then
      newAnlagenKopf.AnlagenNr = "0"
    End If

    ' Holds the SPos strings that already have a closure and is shared by all three passes;
    ' matching is by exact text.
    Dim allreadyExistingSPos As New List(Of String)
    '---SPos der Schließplananlage an die Kundensystemnummern zuweisen---
    For Each schlKey As String In BestSchlNrSPos.Keys 'Schlüsselnr der Anlage(SPos:SSpos)
      Dim schlnr As Int32 = 0
      Dim mz As String = Nothing
      ' A value such as "A12" gives mz "A" and number 12, while "7" gives no mz and number 7;
      ' non-numeric text makes CType throw.
      If BestSchlNrSPos(schlKey).StartsWith("A") Then
        mz = "A"
        schlnr = CType(BestSchlNrSPos(schlKey).Substring(1), Int32)
      Else
        schlnr = CType(BestSchlNrSPos(schlKey), Int32)
      End If
      ' The plan's closure keeps its own kind, which the wizard gives by closure number (BestSchlArt).
      Dim schl As DsAuftrag.SchliessungenRow = _auftrag.Schliessungen.AddSchliessungenRow(Guid.NewGuid, _
                                                                          _auftrag.AnlagenKopf(0), _
                                                                          _auftrag.SchliessungsArt.First(Function(s) s.ID = BestSchlArt(schlKey)), _
                                                                          schlnr, _
                                                                          mz,
                                                                          schlKey, "", "", _
                                                                          _auftrag.Auftragskennzeichen.First(Function(k) k.ID = "B"), _
                                                                          0, Nothing, Nothing)
      ' An empty SposKennzeichen is stored as a database null instead of an empty string.
      If schl.SposKennzeichen = "" Then
        schl.SetSposKennzeichenNull()
      End If
      ' The value (the SPos), not the dictionary key, is recorded, because the later passes check
      ' by SPos.
      allreadyExistingSPos.Add(BestSchlNrSPos(schlKey))
    Next
    '---END SPos der Schließplananlage an die Kundensystemnummern zuweisen---

    '---SPos for LPositions---
    For Each exRow As DataRow In _excel.LPosen.Rows
      Dim schlSposPridarix As String = exRow("SPosPridarix").ToString
      ' Only the first row with a given SPosPridarix creates a kind "E" closure; later rows with
      ' the same value reuse it.
      If Not allreadyExistingSPos.Contains(schlSposPridarix) AndAlso schlSposPridarix <> "" Then

        Dim schlNr As Int32 = CType(schlSposPridarix, Int32)
        Dim sPos As String = ""
        ' With the toolbar option checked, the sheet's SPos column is copied into the closure; the
        ' same option is also passed to the export.
        If tsbKDSposToSobez.Checked Then
          sPos = exRow("SPos").ToString
        End If
        Dim schl As DsAuftrag.SchliessungenRow = _auftrag.Schliessungen.AddSchliessungenRow(Guid.NewGuid, _
                                                                              _auftrag.AnlagenKopf(0), _
                                                                              _auftrag.SchliessungsArt.First(Function(s) s.ID = "E"), _
                                                                              schlNr, _
                                                                              Nothing, _
                                                                              "", "", _
                                                                              sPos, _
                                                                              _auftrag.Auftragskennzeichen.First(Function(k) k.ID = "N"), _
                                                                              0, Nothing, Nothing)
        If schl.SposKennzeichen = "" Then
          schl.SetSposKennzeichenNull()
        End If

        ' The parsed number's text is recorded, so "007" is stored as "7".
        allreadyExistingSPos.Add(schlNr.ToString)
      End If
    Next
    '---END SPos for LPos---

    '-----Create Schliessungen for GS Positions---
    For Each exRow As DataRow In _excel.GSen.Rows
      Dim sSPos As String = exRow("SSPos").ToString

      ' Only group positions that pass IsSPos and are not yet known get a key. A group key of the plan
      ' has its closure (the plan's, made above) and gets its count (SLA) and its order line there.
      Dim ausPlan As Boolean = BestSchlNrSPos.ContainsValue(sSPos)
      ' A plan key bypasses the duplicate check, since the first pass already put it in the list;
      ' all keys still have to pass IsSPos.
      If (ausPlan OrElse Not allreadyExistingSPos.Contains(sSPos)) AndAlso IsSPos(sSPos, True) Then
        Dim bez As String = exRow("SBez").ToString.Trim
        ' Name and special label are cut to 18 and 12 characters.
        If bez.Length > 18 Then bez = bez.Substring(0, 18)
        Dim sPos As String = exRow("Sobez").ToString.Trim
        If sPos.Length > 12 Then sPos = sPos.Substring(0, 12)
        Dim anz As Int32 = 0
        ' An empty Anz means 0; non-numeric text makes CInt throw.
        If exRow("Anz").ToString <> "" Then anz = CInt(exRow("Anz"))
        ' A plan key reuses its existing closure, and First throws if no FullSPos matches. A new
        ' group closure takes its number from the text after the first character, so "A5" gives 5
        ' with mz "A".
        Dim schl As DsAuftrag.SchliessungenRow = If(ausPlan, _auftrag.Schliessungen.First(Function(s) s.FullSPos = sSPos), _auftrag.Schliessungen.AddSchliessungenRow(Guid.NewGuid, _
                                                                              _auftrag.AnlagenKopf(0), _
                                                                              _auftrag.SchliessungsArt.First(Function(s) s.ID = "GS"), _
                                                                              CType(sSPos.Substring(1), Int32), _
                                                                              "A", _
                                                                              "", bez, sPos, _
                                                                              _auftrag.Auftragskennzeichen.First(Function(k) k.ID = "N"), _
                                                                              anz, Nothing, Nothing))
        allreadyExistingSPos.Add(sSPos)
        ' SLA is set in both cases, because plan closures were created with a count of 0.
        schl.SLA = anz

        ' A zero count keeps the closure but creates no order position for it.
        If anz = 0 Then Continue For

        ' The group-key position is tied to the single system head, and ArtikelBU is set to 0.
        Dim gsPosition As DsAuftrag.PositionenRow = _auftrag.Positionen.AddNewPositionenRow(_auftrag.AuftragsKopf(0).ID, "N", PositionenArt.Schliessung)

        gsPosition.AnlagenKopfRow = _auftrag.AnlagenKopf(0)
        gsPosition.AnzahlS = anz
        If Not IsNothing(bez) Then
          gsPosition.Bezeichnung1 = bez
        End If
        gsPosition.SchliessungenRow = schl
        If Not IsNothing(sPos) Then
          gsPosition.SobezS = sPos
        End If
        gsPosition.ArtikelBU = 0

      End If
    Next
    '-----END Create Schliessungen for GS Positions---

    '###### ZUORDNUNG FUNKTION ###########
    Dim dSos As Dictionary(Of String, DsAuftrag.SchliessungenRow) = _
            _auftrag.Schliessungen.ToDictionary(Function(s) s.FullSPos, Function(s) s)

    ' dSos, built just above from all closures, throws if two closures share a FullSPos and on any
    ' lookup of a missing one. funkZuordnungen makes only the first row of each SPosPridarix add
    ' functions.
    Dim funkZuordnungen As New List(Of String)
    For Each exrow As DataRow In _excel.LPosen.Rows
      Dim sPos As String = exrow("SPosPridarix").ToString
      If sPos <> "" AndAlso Not funkZuordnungen.Contains(sPos) Then

        funkZuordnungen.Add(sPos)
        ' Matrix columns start at _anzFesteSpalten, and column c belongs to GSen row c -
        ' _anzFesteSpalten; for example, with 10 fixed columns, column 12 is group row 2.
        For kopfspos As Int32 = _anzFesteSpalten To _excel.LPosen.Columns.Count - 1
          Dim cellValue As String = exrow(kopfspos).ToString
          If Not cellValue = "" Then
            Select Case cellValue
              ' X adds a function from the group closure (first) to this row's closure (second).
              Case "X"
                _auftrag.Funktionen.AddFunktionenRow(Guid.NewGuid, _
                                                           _auftrag.SchliessungsArt.First(Function(a As DsAuftrag.SchliessungsArtRow) a.ID = "X"),
                                                           dSos(_excel.GSen.Rows(kopfspos - _anzFesteSpalten)("SSPos").ToString), dSos(sPos), _
                                                           Nothing, Nothing)
              Case "I"
                If dSos(sPos).SchliessungsArtID = "E" Then dSos(sPos).SchliessungsArtID = "I"
                _auftrag.Funktionen.AddFunktionenRow(Guid.NewGuid, _
                                                           _auftrag.SchliessungsArt.First(Function(a As DsAuftrag.SchliessungsArtRow) a.ID = "I"), _
                                                           dSos(sPos), dSos(_excel.GSen.Rows(kopfspos - _anzFesteSpalten)("SSPos").ToString), _
                                                           Nothing, Nothing)
              ' M and Z overwrite the closure's kind with the cell value and add a function that
              ' points from the closure to itself; cell values other than X, I, M and Z are
              ' ignored.
              Case "M", "Z"
                dSos(sPos).SchliessungsArtID = cellValue
                _auftrag.Funktionen.AddFunktionenRow(Guid.NewGuid, _
                                                           _auftrag.SchliessungsArt.First(Function(a As DsAuftrag.SchliessungsArtRow) a.ID = cellValue), _
                                                           dSos(sPos), dSos(sPos), _
                                                           Nothing, Nothing)
            End Select
          End If
        Next
      End If
    Next
    '###### END ZUORDNUNG FUNKTION ###########

    '-----Create Positions----
    Dim zeile As Int32 = 0
    ' One position is made for every row, including rows without a closure (schl stays Nothing)
    ' and rows that repeat an SPos.
    For Each Row As DataRow In _excel.LPosen.Rows
      ' zeile counts from 1 and is passed in two argument slots of the new position.
      zeile += 1
      Dim schl As DsAuftrag.SchliessungenRow = Nothing
      If dSos.ContainsKey(Row("SPosPridarix").ToString) Then schl = dSos(Row("SPosPridarix").ToString)
      Dim art As String = Row("Artikel").ToString
      Dim anzZ As Int32 = 0
      Dim anzS As Int32 = 0
      ' TryParse leaves 0 when the cell is empty or not a number.
      Int32.TryParse(Row("AnzZ").ToString, anzZ)
      Int32.TryParse(Row("AnzS").ToString, anzS)

      ' Only the text before the first comma is the article, so "ART1,OF=W,K" gives article
      ' "ART1".
      Dim newPos As DsAuftrag.PositionenRow = _
       _auftrag.Positionen.AddPositionenRow(Guid.NewGuid, _
                                              newAKopf, _
                                              newAnlagenKopf, _
                                              schl, _
                                              Nothing, _
                                              Nothing, _
                                              _auftrag.Auftragskennzeichen.First(Function(a) a.ID = "N"), _
                                              "", _
                                              "", _
                                              art.Split(CType(",", Char))(0), _
                                              1, _
                                              False, _
                                              0, _
                                              zeile, _
                                              0, _
                                              System.DateTime.Now, _
                                              "", _
                                              Row("Bez1").ToString, _
                                              Row("Bez2").ToString, _
                                              "", _
                                              Row("SobezZ").ToString, _
                                              Row("SobezS").ToString, _
                                              anzZ, anzS, IsErweiterung, _
                                              "", zeile, Nothing, Nothing)

      Dim ofBez As String = Row("OF").ToString
      Dim LABez As String = Row("LA").ToString
      Dim LBBez As String = Row("LB").ToString

      If ofBez <> "" Then
        _auftrag.Merkmale.AddMerkmal(newPos, "OF", ofBez)
      End If
      ' Both L values give "LA/LB", and a single one is stored alone; two empty values add no L
      ' feature.
      If LABez <> "" AndAlso LBBez <> "" Then
        _auftrag.Merkmale.AddMerkmal(newPos, "L", LABez & "/" & LBBez)
      ElseIf LABez & LBBez <> "" Then
        _auftrag.Merkmale.AddMerkmal(newPos, "L", LABez & LBBez)
      End If

      ' Parts after the first comma are features: "OF=W" adds key OF with value W, and "K" adds
      ' key K with an empty value. "a=b=c" splits into three parts and is therefore added whole as
      ' a plain feature.
      For artFeature As Int32 = 1 To art.Split(CType(",", Char)).Length - 1
        Dim feature As String = art.Split(CType(",", Char))(artFeature)

        '--- cast if tuple ----
        If feature.Split(CType("=", Char)).Length = 2 Then
          ' A key=value pair is added only when CheckIllegalFeatures returns False for it.
          If Not BasicHelper.CheckIllegalFeatures(feature.Split(CType("=", Char))(0), feature.Split(CType("=", Char))(1)) Then
            _auftrag.Merkmale.AddMerkmal(newPos, feature.Split(CType("=", Char))(0), feature.Split(CType("=", Char))(1))
          End If
          ' --- cast as normal feature ---
        Else
          _auftrag.Merkmale.AddMerkmal(newPos, feature, "")
        End If
      Next

    Next

    ' An empty Result marks a completed conversion.
    Result = ""

  End Sub

#End Region

#Region "Export as Excel"

  ''' <summary>
  ''' Writes only to the fixed folder; if that folder is missing, a notice is shown and nothing is
  ''' exported, with Result unchanged.
  ''' </summary>
  Private Sub ToExcel()
    If Not Directory.Exists("L:\ExcelSchließpläne") Then
      Common.ExceptionHandler.ShowInformation("Vorerst nicht moglich", "", Nothing, MessageBoxButtons.OK, "")
      Exit Sub
    End If
    Dim kommission As String = CleanInput(_excel.Kopf(0)("Kommission").ToString).Trim
    Dim anlage As String = CleanInput(_excel.Kopf(0)("AnlNr").ToString).Trim
    If anlage = "" Then anlage = "0"
    Dim userName As String = CyriVikContext.Current.CurrentUser.Nachname
    ' Name pattern is yyyyMMdd_surname_commission_system, using the cleaned header values; no
    ' extension is appended here.
    Dim filename As String = System.DateTime.Now.ToString("yyyyMMdd") & "_" & userName & "_" & kommission & "_" & anlage
    Dim ExcelFile As New System.IO.FileInfo("L:\ExcelSchließpläne\" & filename)

    Dim d As New ExcelManager

    Try
      ' The SPos option is passed so the export follows the same setting as toMatrix.
      d.ExportExcelDsToExcel(_excel, ExcelFile, tsbKDSposToSobez.Checked)
      Common.ExceptionHandler.ShowInformation("Datei gespeichert: " & ExcelFile.FullName, "", Nothing, MessageBoxButtons.OK, "")
      ' The form is closed on success before Result is set.
      Me.Close()
    Catch ex As Exception
      ' On failure the error is shown, the form stays open and Result keeps its previous value.
      Common.ExceptionHandler.ShowError("Export abgebrochen: " & ex.Message, ex)
      Return
    End Try

    Result = "Anlage nach Excel exportiert"

  End Sub

#End Region

#Region "---Check/utility---"

  ''' <summary>
  ''' Nothing gives "". Any other text is split at each single space and passed to the array
  ''' overload, so consecutive spaces produce empty entries.
  ''' </summary>
  Private Shared Function OrdneundZusammenfassenSPos(ByVal sPosen As String) As String
    If sPosen Is Nothing Then Return ""
    Return OrdneundZusammenfassenSPos(sPosen.Split(CType(" ", Char)))
  End Function

#End Region

End Class
