' Compares two DsAuftrag datasets section by section and appends a German message to the caller's
' list for each difference found. The AuftragsKopf and AnlagenKopf sections compare chosen columns
' of their first rows by index. Each other section is turned into a list of text entries by a
' private builder, mostly one entry per valid row, and CompareListen then checks the two lists
' against each other. List1 and List2 are cleared and reused by each section in turn. Each section
' runs in its own Try block, so a failure is recorded as a message and the later sections still
' run.
Imports System.Collections.Generic
Imports System.Data
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.BasicHelper

Public Class OrdersCompare
    ''' <summary>
    ''' Returns True only when this call added no entry to fehlertext. In messages from
    ''' CompareListen, ds1 is the L1 side and ds2 is the L2 side.
    ''' </summary>
    Public Shared Function CompareOrders(ds1 As DsAuftrag, ds2 As DsAuftrag, fehlertext As List(Of String)) As Boolean
        Dim AnzFehler As Integer
        Dim AkRow1 As DataRow = Nothing
        Dim AkRow2 As DataRow = Nothing
        Dim List1 As New List(Of String)
        Dim List2 As New List(Of String)

        ' Existing entries are counted first, so the result depends only on messages added here
        ' and not on what the caller already put into fehlertext.
        AnzFehler = fehlertext.Count

        ' A null dataset or a different table count is only recorded and the method carries on. A
        ' null dataset then fails inside each later Try block, which adds that section's own error
        ' message.
        If ds1 Is Nothing OrElse ds2 Is Nothing OrElse
            ds1.Tables.Count <> ds2.Tables.Count Then
            fehlertext.Add("Unterschiedlieche Anzahl von Tabelle")
        End If

        'Auftragskopf
        Try
            ' Only the first row of each header table is compared. If a table is empty, the
            ' exception leaves that row Nothing and the message below is added.
            AkRow1 = ds1.AuftragsKopf(0)
            AkRow2 = ds2.AuftragsKopf(0)
        Catch ex As Exception
            fehlertext.Add("Fehler im Auftragskopf")
        End Try

        ' These are column positions in the AuftragsKopf schema, so inserting or reordering
        ' columns there changes which fields are checked.
        Dim headerList As Integer() = New Integer(4) {2, 3, 7, 9, 11}

        For Each i As Integer In headerList
            Dim a As String = ""
            Dim b As String = ""
            ' A missing row or column leaves the value empty instead of failing, so when both rows
            ' are missing every pair reads as equal.
            Try
                a = AkRow1.Item(i).ToString
            Catch ex As Exception
            End Try

            Try
                b = AkRow2.Item(i).ToString
            Catch ex As Exception
            End Try

            If a <> b Then
                ' A difference is ignored when the ds1 value contains AutoBe. Only the ds1 side is
                ' tested, so the same text on the ds2 side alone is still reported.
                If Not a.Contains("AutoBe") Then
                    fehlertext.Add("Auftragskopf " + AkRow1.Table.Columns(i).ColumnName + ":" + a + " -- " + b)
                End If
            End If
        Next

        'Anlagenkopf 
        AkRow1 = Nothing
        AkRow2 = Nothing
        Try
            AkRow1 = ds1.AnlagenKopf(0)
            AkRow2 = ds2.AnlagenKopf(0)
        Catch ex As Exception
            fehlertext.Add("Fehler im Anlagenkopf")
        End Try

        ' These are column positions in the AnlagenKopf schema, read the same way as the header
        ' list above.
        Dim anlagenKopfList As Integer() = New Integer(7) {1, 2, 3, 4, 5, 6, 8, 10}

        For Each i As Integer In anlagenKopfList
            Dim a As String = ""
            Dim b As String = ""
            Try
                a = AkRow1.Item(i).ToString
            Catch ex As Exception
            End Try
            Try
                b = AkRow2.Item(i).ToString
            Catch ex As Exception
            End Try
            ' For columns 4 and 5 an empty value is read as 00. An empty cell on one side and 00
            ' on the other therefore count as equal, while other columns compare the raw text.
            If i = 4 OrElse i = 5 Then
                If a = "" Then a = "00"
                If b = "" Then b = "00"
            End If

            If a <> b Then
                fehlertext.Add("Anlagenkopf " + AkRow1.Table.Columns(i).ColumnName + ":" + a + " -- " + b)
            End If
        Next

        'Merkmale
        List1.Clear()
        List2.Clear()
        Try
            Dim anz1 As Integer = ds1.Merkmale.Select().Count
            Dim anz2 As Integer = ds2.Merkmale.Count

            ' IsSVA of each side's first AnlagenKopf row decides whether _Erstbesteller features
            ' are kept. With no AnlagenKopf row this throws, and the section reports Fehler in den
            ' Merkmalen.
            createListeMerkmale(ds1.Merkmale, List1, ds1.AnlagenKopf(0).IsSVA)
            createListeMerkmale(ds2.Merkmale, List2, ds2.AnlagenKopf(0).IsSVA)
            ' The count check uses the filtered lists, so rows the builder drops are not counted.
            If List1.Count <> List2.Count Then
                fehlertext.Add("MerkmaleAnzahl ist unterschiedlich")
            End If

            CompareListen("Merkmale", List1, List2, fehlertext)
        Catch ex As Exception
            fehlertext.Add("Fehler in den Merkmalen")
        End Try

        'Schließungen 
        List1.Clear()
        List2.Clear()
        Try
            ' This compares counts from Select() over the whole table, while the lists below hold
            ' only rows whose IsValid is true.
            If ds1.Schliessungen.Select().Count <> ds2.Schliessungen.Select().Count Then
                fehlertext.Add("SchließungenAnzahl ist unterschiedlich")
            End If
            CreateListSchließungen(ds1.Schliessungen, List1)
            CreateListSchließungen(ds2.Schliessungen, List2)
            CompareListen("Schließungen", List1, List2, fehlertext)
        Catch ex As Exception
            fehlertext.Add("Fehler in den Schließungen")
        End Try

        'funktionen
        List1.Clear()
        List2.Clear()
        Try
            If ds1.Funktionen.Select().Count <> ds2.Funktionen.Select().Count Then
                fehlertext.Add("FunktionenAnzahl ist unterschiedlich")
            End If

            CreateListFunktionen(ds1.Funktionen, List1)
            CreateListFunktionen(ds2.Funktionen, List2)

            CompareListen("Funktionen", List1, List2, fehlertext)
        Catch ex As Exception
            fehlertext.Add("Fehler in den Funktionen")
        End Try

        'auftragsdaten
        List1.Clear()
        List2.Clear()
        Try
            Dim anz1 As Integer = ds1.AuftragsDaten.Count
            Dim anz2 As Integer = ds2.AuftragsDaten.Count

            CreateListAuftragsdaten(ds1.AuftragsDaten, List1)
            CreateListAuftragsdaten(ds2.AuftragsDaten, List2)

            ' The section name must stay Auftragdaten, without s, because CompareListen matches
            ' that exact text to suppress temp_GSatz entries.
            CompareListen("Auftragdaten", List1, List2, fehlertext)
        Catch ex As Exception
            fehlertext.Add("Fehler in den Auftragsdaten")
        End Try

        'positionen
        List1.Clear()
        List2.Clear()
        Try
            If ds1.Positionen.Select().Count <> ds2.Positionen.Select().Count Then
                fehlertext.Add("PositionenAnzahl ist unterschiedlich")
            End If

            CreateListPositionen(ds1.Positionen, List1)
            CreateListPositionen(ds2.Positionen, List2)

            CompareListen("Positionen", List1, List2, fehlertext)
        Catch ex As Exception
            fehlertext.Add("Fehler in den Positionen")
        End Try

        'ESchließungen-Einrichtungsschliessungen
        List1.Clear()
        List2.Clear()
        Try
            ' Rows with ESchliessungsArt 1 are left out of the count, as the builder also skips
            ' them. Unlike the builder, this count does not filter on IsValid.
            If ds1.ESchliessungen.Where(Function(e) Not e.ESchliessungsArt = 1).Count <>
               ds2.ESchliessungen.Where(Function(e) Not e.ESchliessungsArt = 1).Count Then

                fehlertext.Add("ESchliessungenAnz ist unterschiedlich")


            End If

            CreateLisEschliessungen(ds1.ESchliessungen, List1)
            CreateLisEschliessungen(ds2.ESchliessungen, List2)

            CompareListen("ESchließungen", List1, List2, fehlertext)
        Catch ex As Exception
            fehlertext.Add("Fehler in den ESchließungen")
        End Try

        'EGruppen
        List1.Clear()
        List2.Clear()
        Try
            If ds1.EGruppen.Select().Count <> ds2.EGruppen.Select().Count Then
                fehlertext.Add("EGruppenAnz ist unterschiedlich")
            End If

            CreateListEGruppen(ds1.EGruppen, List1)
            CreateListEGruppen(ds2.EGruppen, List2)
            CompareListen("EGruppen", List1, List2, fehlertext)
        Catch ex As Exception
            fehlertext.Add("Fehler in den EGruppen")
        End Try

        'TechnischeWerte
        List1.Clear()
        List2.Clear()
        Try
            ' The builder drops rows with an empty Wert before the two counts are compared.
            createListeTechWerte(ds1.TechnischenWerte, List1)
            createListeTechWerte(ds2.TechnischenWerte, List2)
            If List1.Count <> List2.Count Then
                fehlertext.Add("Anzahl der techn Werte ist unterschiedlich")
            End If
            CompareListen("TechnischeWerte", List1, List2, fehlertext)
        Catch ex As Exception
            fehlertext.Add("Fehler in den Technischen Werten")
        End Try

        If fehlertext.Count - AnzFehler > 0 Then
            Return False
        Else
            Return True
        End If

    End Function


#Region "private methods"
    ''' <summary>
    ''' Builds one entry per valid feature row as prefix,Merkmal=Auspraegung. The prefix shows what
    ''' the row is attached to: ANLN for AnlagenKopfId, APOS for a position, and SPOS plus FullSPos
    ''' for a closure. Several parents give a concatenated prefix. Example: a row with only
    ''' AnlagenKopfId set, Merkmal Farbe and Auspraegung rot gives ANLN,Farbe=rot.
    ''' </summary>
    Private Shared Sub createListeMerkmale(merkmale As DsAuftrag.MerkmaleDataTable, ByRef list As List(Of String), sva As Boolean)
        For Each m As DsAuftrag.MerkmaleRow In merkmale.Where(Function(x) x.IsValid)

            Try
                Dim a As String = ""
                If Not m.IsAnlagenKopfIdNull Then
                    If m.AnlagenKopfId.ToString <> "" Then
                        a += "ANLN"
                    End If
                End If
                If Not m.IsAuftragsPositionenIDNull Then
                    If m.AuftragsPositionenID.ToString <> "" Then
                        ' Position-bound _TDBId and _SeiteZeile rows are skipped, so these two
                        ' keys never cause a difference on positions.
                        If m.Merkmal = "_TDBId" Then Continue For
                        If m.Merkmal = "_SeiteZeile" Then Continue For
                        a += "APOS"
                    End If
                End If
                If Not m.IsSchliessungenIDNull Then
                    If m.SchliessungenID.ToString <> "" Then
                        a += "SPOS " & m.SchliessungenRow.FullSPos
                    End If
                End If
                Dim Key As String = m.Merkmal
                Dim Auspraegung As String = m.Auspraegung

                ' _Erstbesteller is kept only when sva is true. LabyKZ is dropped only when the
                ' prefix is exactly ANLN.
                If Key = "_Erstbesteller" AndAlso sva = False Then
                    Continue For
                End If
                If Key = "LabyKZ" AndAlso a = "ANLN" Then
                    Continue For
                End If
                list.Add(a + "," + Key + "=" + Auspraegung)
            Catch
                ' A read failure adds a text made unique by a new GUID. It can never match the
                ' other list, so CompareListen reports it as missing from the other side.
                list.Add("Merkmallesefehler" + Guid.NewGuid.ToString)
            End Try

        Next


    End Sub

    ''' <summary>
    ''' Builds FullSPos,TYP,Merkmal,Wert for each valid row with a non-empty Wert. There is no Try
    ''' here, so one failing row aborts the whole list and the caller records Fehler in den
    ''' Technischen Werten.
    ''' </summary>
    Private Shared Sub createListeTechWerte(TechWerte As DsAuftrag.TechnischenWerteDataTable, ByRef List As List(Of String))
        For Each tw As DsAuftrag.TechnischenWerteRow In TechWerte.Where(Function(x) x.IsValid)
            Dim StromPos As String = tw.SchliessungenRow.FullSPos
            Dim Typ As String = tw.TYP
            Dim Merkmal As String = tw.Merkmal
            Dim Wert As String = ""
            If Not tw.IsWertNull Then Wert = tw.Wert
            If Wert <> "" Then
                List.Add(StromPos + "," + Typ + "," + Merkmal + "," + Wert)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Builds one comma-separated entry per valid row, starting with SposKennzeichen joined
    ''' directly to SPos. Null optional fields become empty text, so null and empty compare as
    ''' equal.
    ''' </summary>
    Private Shared Sub CreateListSchließungen(Schlen As DsAuftrag.SchliessungenDataTable, ByRef list As List(Of String))
        For Each s As DsAuftrag.SchliessungenRow In Schlen.Where(Function(x) x.IsValid)
            Try
                Dim SposKennzeichen As String = ""
                If Not s.IsSposKennzeichenNull Then SposKennzeichen = s.SposKennzeichen
                Dim SPos As String = s.SPos.ToString
                Dim SchliessungsArtID As String = s.SchliessungsArtID
                Dim SchliessungsNr As String = ""
                If Not s.IsSchliessungsNrNull Then SchliessungsNr = s.SchliessungsNr
                Dim Bezeichnung As String = ""
                If Not s.IsBezeichnungNull Then Bezeichnung = s.Bezeichnung
                Dim Sobez As String = ""
                If Not s.IsSobezNull Then Sobez = s.Sobez
                Dim SLA As String = GetValue(s, Schlen.SLAColumn.ColumnName)
                Dim AuftragskennzeichenID As String = s.AuftragskennzeichenID
                Dim SobezKennzeichenTDBSchl As String = s.SobezKennzeichenTDBSchl
                Dim SobezKennzeichenTDBZyl As String = s.SobezKennzeichenTDBZyl
                list.Add(SposKennzeichen + SPos + "," + SchliessungsArtID + "," + SchliessungsNr + "," + Sobez + "," + SobezKennzeichenTDBSchl + "," + SLA + "," + SobezKennzeichenTDBZyl + "," + AuftragskennzeichenID)
            Catch ex As Exception
                list.Add("SchliessungenLesefehler" + Guid.NewGuid.ToString)
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Each valid row becomes SchliessungsArtID,X,Y, where X and Y are the FullSPos of the closures
    ''' reached through the X and Y foreign keys. Functions are therefore matched by closure
    ''' position, not by row id.
    ''' </summary>
    Private Shared Sub CreateListFunktionen(Funktionen As DsAuftrag.FunktionenDataTable, ByRef list As List(Of String))
        For Each f As DsAuftrag.FunktionenRow In Funktionen.Where(Function(x) x.IsValid)
            Try
                Dim SchliessungsArtID As String = f.SchliessungsArtID
                Dim SPosX As String = f.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.FullSPos
                Dim SPosY As String = f.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.FullSPos
                list.Add(SchliessungsArtID + "," + SPosX + "," + SPosY)
            Catch ex As Exception
                list.Add("FunktionenLesefehler" + Guid.NewGuid.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Each valid row becomes Schluessel=Wert. A null Wert gives Schluessel=, so null and empty
    ''' compare as equal.
    ''' </summary>
    Private Shared Sub CreateListAuftragsdaten(Auftragsdaten As DsAuftrag.AuftragsDatenDataTable, ByRef list As List(Of String))
        For Each ad As DsAuftrag.AuftragsDatenRow In Auftragsdaten.Where(Function(x) x.IsValid)
            Try
                Dim Schluessel As String = ad.Schluessel
                Dim Wert As String = ""
                If Not ad.IsWertNull Then Wert = ad.Wert
                list.Add(Schluessel + "=" + Wert)
            Catch ex As Exception
                list.Add("AuftragsDatenLesefehler" + Guid.NewGuid.ToString)
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Rows are taken in AuftragsPositionNr order. A position that has a closure, AnzahlS above 0
    ''' and AnzahlZ equal to 0 is not listed on its own; instead its AnzahlS is summed per FullSPos
    ''' and written after the loop. Example: two such rows for one FullSPos with AnzahlS 2 and 3
    ''' give the single entry Schluessel FullSPos: 5, so splitting a quantity over rows is not
    ''' reported.
    ''' </summary>
    Private Shared Sub CreateListPositionen(Positionen As DsAuftrag.PositionenDataTable, ByRef list As List(Of String))
        Dim Count As Integer = 1
        Dim HashsumCount As New Dictionary(Of String, Integer)
        For Each p As DsAuftrag.PositionenRow In Positionen.OrderBy(Function(x) x.AuftragsPositionNr).
                                                            Where(Function(x) x.IsValid)
            Try

                'anzahl der schließungen zählen, falls vorhandene vorhandene nach, finden
                Dim a As String = ""
                If Not p.IsSchliessungenIDNull Then a = p.SchliessungenRow.FullSPos
                If a <> "" AndAlso p.AnzahlS > 0 AndAlso p.AnzahlZ = 0 Then
                    'und mitzählen und summieren und am erde ausgeben (wenn es Anlagen ohne Vorstufe sind!)
                    If HashsumCount.ContainsKey(p.SchliessungenRow.FullSPos) Then
                        HashsumCount(p.SchliessungenRow.FullSPos) += p.AnzahlS
                    Else
                        HashsumCount.Add(p.SchliessungenRow.FullSPos, p.AnzahlS)
                    End If
                    Continue For
                ElseIf a <> "" AndAlso p.SchliessungenRow.IsSposKennzeichenNull = False AndAlso p.SchliessungenRow.SposKennzeichen = "A" Then
                    Continue For
                End If


                ' GetValue reads each field by column name, and the fields below are joined with
                ' semicolons into one entry.
                Dim AuftragsKennZeichen As String = GetValue(p, Positionen.AuftragskennzeichenIDColumn.ColumnName).ToString
                Dim KennzSID As String = GetValue(p, Positionen.SobezKennzahlSIDColumn.ColumnName).ToString
                Dim KennzZID As String = GetValue(p, Positionen.SobezKennzahlZIDColumn.ColumnName).ToString
                Dim ArtikelNr As String = GetValue(p, Positionen.ArtikelNrColumn.ColumnName).ToString
                Dim ArtikelBU As String = GetValue(p, Positionen.ArtikelBUColumn.ColumnName).ToString
                Dim Positionenart As String = GetValue(p, Positionen.PositionenArtColumn.ColumnName).ToString
                Count.ToString()
                Dim PridarixAuftrags As String = GetValue(p, Positionen.PRIDARIXAuftragsNrColumn.ColumnName).ToString
                Dim Year As String
                If Not p.IsPRIDARIXAuftragsDatumNull Then
                    Dim d As DateTime = p.PRIDARIXAuftragsDatum
                    Year = d.ToString("yyyy")
                End If

                Dim SeiteZeile As String = GetValue(p, Positionen.SeiteZeileColumn.ColumnName).ToString
                ' In the descriptions & becomes u and hyphens are removed, and hyphens are also
                ' removed from SobezS and SobezZ. Differences in only these characters are
                ' therefore not reported.
                Dim Bezeichnung1 As String = GetValue(p, Positionen.Bezeichnung1Column.ColumnName).ToString.Replace("&", "u").Replace("-", "")
                Dim Bezeichnung2 As String = GetValue(p, Positionen.Bezeichnung2Column.ColumnName).ToString.Replace("&", "u").Replace("-", "")
                Dim Kommission As String = GetValue(p, Positionen.KommissionColumn.ColumnName).ToString
                Dim SobezS As String = GetValue(p, Positionen.SobezSColumn.ColumnName).ToString.Replace("-", "")
                Dim SobezZ As String = GetValue(p, Positionen.SobezZColumn.ColumnName).ToString.Replace("-", "")
                Dim AnzZ As String = p.AnzahlZ.ToString
                Dim AnzS As String = p.AnzahlS.ToString
                Dim Reihenfolge As String = GetValue(p, Positionen.ReihenfolgeColumn.ColumnName).ToString
                ' Article features other than _SeiteZeile and _TDBId are sorted by name before
                ' joining, so their stored order does not matter.
                Dim merkmale As String = String.Join(",", (From m In p.ArtikelMerkmale
                               Where Not m.Merkmal = "_SeiteZeile" AndAlso Not m.Merkmal = "_TDBId"
                               Order By m.Merkmal
                               Select m.Merkmal & "=" & m.Auspraegung).ToList())

                Dim ToListe As New List(Of String)(New String() {a, AuftragsKennZeichen, KennzSID, KennzZID, ArtikelNr, ArtikelBU, Positionenart, PridarixAuftrags, Bezeichnung1, Bezeichnung2, Kommission,
                                                                 SobezS, SobezZ, AnzZ, AnzS, Reihenfolge, merkmale})

                list.Add(String.Join(";", ToListe))
                Count += 1
            Catch ex As Exception
                list.Add("LPositionenLesefehler" + Guid.NewGuid.ToString)
            End Try

        Next
        ' The summed quantities are appended after all single positions. Their order does not
        ' matter, because CompareListen tests membership only.
        For Each Key As String In HashsumCount.Keys
            list.Add("Schluessel " + Key + ": " + HashsumCount(Key).ToString())
        Next
    End Sub
    ''' <summary>
    ''' Skips rows with ESchliessungsArt 1, as the caller's count does. Each remaining valid row
    ''' becomes a semicolon-separated entry holding the closure's FullSPos, the PositionNr of its
    ''' EGruppe and the other fields, with null optional fields as empty text.
    ''' </summary>
    Private Shared Sub CreateLisEschliessungen(Eschlen As DsAuftrag.ESchliessungenDataTable, ByRef list As List(Of String))
        For Each es As DsAuftrag.ESchliessungenRow In Eschlen.Where(Function(x) x.IsValid)
            If es.ESchliessungsArt <> 1 Then
                Try
                    Dim SchlSPos As String = es.SchliessungenRow.FullSPos
                    Dim EGruppe As String = ""
                    Dim SchliessungsNr As String = ""
                    Dim Sobez As String = ""
                    Dim ESPos As String = ""
                    Dim KennzeichenE As String = ""
                    Dim Bezeichnung As String = ""
                    Dim ZylTyp As String = ""
                    Dim ESchlArt As String = ""
                    If Not es.IsEGruppenIDNull Then EGruppe = es.EGruppenRow.PositionNr.ToString
                    If Not es.IsSchliessungsNrNull Then SchliessungsNr = es.SchliessungsNr
                    If Not es.IsSobezNull Then Sobez = es.Sobez
                    If Not es.IsESPosNull Then ESPos = es.ESPos.ToString
                    If Not es.IsESPosKennzeichenNull Then KennzeichenE = es.ESPosKennzeichen
                    If Not es.IsBezeichnungNull Then Bezeichnung = es.Bezeichnung
                    ZylTyp = es.ZylinderTyp.ToString
                    ESchlArt = es.ESchliessungsArt.ToString

                    Dim ToListe As New List(Of String)(New String() {SchlSPos, EGruppe, Sobez, ESPos, KennzeichenE, Bezeichnung, ZylTyp, ESchlArt})

                    list.Add(String.Join(";", ToListe))
                Catch ex As Exception
                    list.Add("LPosOrderLesefehler" + Guid.NewGuid.ToString)
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each valid group becomes FullSPos;Bezeichnung;PositionNr, so groups are keyed by closure
    ''' position rather than by row id.
    ''' </summary>
    Private Shared Sub CreateListEGruppen(EGruppen As DsAuftrag.EGruppenDataTable, ByRef list As List(Of String))
        For Each eg As DsAuftrag.EGruppenRow In EGruppen.Where(Function(x) x.IsValid)
            Try
                Dim SchlSPos As String = eg.SchliessungenRow.FullSPos
                Dim Bezeichnung As String = ""
                If Not eg.IsBezeichnungNull Then Bezeichnung = eg.Bezeichnung
                Dim EGNr As String = eg.PositionNr.ToString

                Dim ToListe As New List(Of String)(New String() {SchlSPos, Bezeichnung, EGNr})

                list.Add(String.Join(";", ToListe))
            Catch ex As Exception
                list.Add("LPosOrderLesefehler" + Guid.NewGuid.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Returns Val when bedingung is true and sonstVal otherwise.
    ''' </summary>
    Private Shared Function Wert(bedingung As Boolean, Val As String, sonstVal As String) As String
        If bedingung Then
            Return Val
        Else
            Return sonstVal
        End If

    End Function

    ''' <summary>
    ''' Reports entries of Liste1 missing from Liste2 as in L2 fehlt, and the reverse as in L1
    ''' fehlt. Because the test uses Contains, the lists are compared as sets: an entry present
    ''' twice on one side and once on the other is not reported here. Such a case shows up only
    ''' where CompareOrders also compares counts.
    ''' </summary>
    Private Shared Sub CompareListen(Tabellenname As String, Liste1 As List(Of String), Liste2 As List(Of String), ByRef fehler As List(Of String))
        For Each s As String In Liste1
            If Not Liste2.Contains(s) Then

                fehler.Add(Tabellenname + " in L2 fehlt: " + s)

            End If
        Next

        For Each s As String In Liste2
            If Not Liste1.Contains(s) Then
                ' An entry missing from Liste1 is suppressed only under the Auftragdaten section
                ' name when its text begins with temp_GSatz. The same entry missing from Liste2 is
                ' still reported.
                If Not (Tabellenname + " in L1 fehlt: " + s).Contains("Auftragdaten in L1 fehlt: temp_GSatz") Then ' ++ fehlerausgabe unterdrücken ++; siehe auch "Auftr. Unterdrücken" DS Datum ++
                    fehler.Add(Tabellenname + " in L1 fehlt: " + s)
                End If ' ++ fehlerausgabe unterdrücken ++
            End If
        Next
    End Sub
#End Region


End Class
