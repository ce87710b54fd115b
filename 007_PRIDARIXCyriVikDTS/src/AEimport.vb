' Reads a semicolon-separated AE text file and turns it into rows of an order dataset. ImportAE
' reads the file line by line and wraps each line in the private AeLine structure, whose
' properties split the line again on every access. For each non-empty line it adds one Positionen
' row with its description, article, features and quantity. Depending on AnlagenTyp it then finds
' or creates the Schliessungen row for the position, adds an ESchliessungen row for electronic
' positions and fills the Sobez fields. Old data is prepared and an Anlage head is ensured before
' the first line is read, because every new row carries that head's ID.
Imports System.IO
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager

<Obsolete("Klasse in Vertriebsmatrix benutzen!")>
Public Class AEimport
    'Aufbau AE Datei
    '0 - K = Kons / Z = Zuh/ C= Imp/ V= MSA oder P=Proto (nur in Anlage 96)
    '1 - laufende Zeilennr (wird nicht importiert)
    '2 - Schliessungsnummer
    '3 - Nummer DNr für Tag am Schlüssel
    '4 - Zylinderartikel
    '5 - Merkmale der Schliessung
    '6 - Stellung A
    '7 - Stellung B
    '8 - Oberfläche
    '9 - Anzahl aus KO
    '10 - KO Bezeichnung

    ''' <summary>
    ''' Importiert eine AE Datei in die Anlage
    ''' </summary>
    ''' <param name="order">Anlage, die erweitert werden soll</param>
    ''' <param name="dateiname">Dateiname der AE Datei</param>
    ''' <returns>Gibt True im Erfolgsfall zurück</returns>
    Public Shared Function ImportAE(ByRef order As DsAuftrag, dateiname As String, Optional deleteOldData As Boolean = False) As Boolean
        ' Counts the non-empty lines handled; the return value depends only on this count.
        Dim AEZeileCounter = 0

        If deleteOldData Then
            ' Runs only on request, and before any new row is added.
            order.PrepareOrderForAeImport()
        End If

        If IsNothing(order.Anlage) Then
            ' A head row with number "0" is added when none exists, because every Positionen and
            ' Schliessungen row created below is tied to the head's ID.
            order.AnlagenKopf.AddNewAnlagenKopfRow("0")
        End If

        Dim AeKopfId = order.Anlage.ID

        ' File.ReadLines streams the file lazily in the system default encoding; each raw line
        ' becomes an AeLine that keeps the text and parses fields only when one is read.
        For Each AeLine In File.ReadLines(dateiname, System.Text.Encoding.Default).Select(Function(row) New AeLine(row))
            ' Empty lines are skipped and not counted, so a file of only blank lines returns
            ' False.
            If Not String.IsNullOrEmpty(AeLine.Line) Then
                Dim positionsRow = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "U")
                ' Field 0 equal to "P" marks a prototype; prototypes use Marking (field 3) instead
                ' of SchlNr further down.
                Dim isPrototyp = AeLine.Line.Split(";")(0) = "P"

                With positionsRow
                    .AnlagenKopfId = AeKopfId

                    ' The description is split at the column length: with MaxLength 40, a
                    ' 55-character text puts the first 40 characters in Bezeichnung1 and the
                    ' remaining 15 in Bezeichnung2, which gets the rest without a cut of its own.
                    If AeLine.Bezeichnung.Length <= order.Positionen.Bezeichnung1Column.MaxLength Then
                        .Bezeichnung1 = AeLine.Bezeichnung
                    Else
                        .Bezeichnung1 = AeLine.Bezeichnung.Substring(0, order.Positionen.Bezeichnung1Column.MaxLength)
                        .Bezeichnung2 = AeLine.Bezeichnung.Substring(order.Positionen.Bezeichnung1Column.MaxLength)
                    End If

                    ' ArtikelString joins field 4 and field 5 with a comma and trims outer commas,
                    ' so element 0 is the article number only when field 4 is filled: fields ""
                    ' and "A,B" give "A,B", and "A" ends up in ArtikelNr.
                    Dim AeMerkmaleArray = AeLine.ArtikelString.Split(",")

                    ' If both fields are empty the array holds one empty string, ArtikelNr stays
                    ' untouched and the feature loop below does not run.
                    If AeMerkmaleArray(0) <> "" Then .ArtikelNr = AeMerkmaleArray(0)

                    ' Laenge joins fields 6 and 7: "30" and "35" give "30/35", an empty field 6
                    ' gives "35", and both empty give an empty value.
                    .SetMerkmalUnique("L", AeLine.Laenge)
                    .SetMerkmalUnique("OF", AeLine.Oberflaeche)

                    ' Field 9 goes through CInt, so a non-numeric quantity throws and ends the
                    ' whole import.
                    .AnzahlZ = AeLine.Anzahl
                    For i As Integer = 1 To AeMerkmaleArray.Length - 1
                        Dim Merkmal As String = AeMerkmaleArray(i)
                        ' A token without "=" is looked up in the autocorrection list under "MM";
                        ' a token that already contains "=" is used as it is.
                        If Not Merkmal.Contains("=") Then
                            Merkmal = InfoManager.Current.ArticleManager.FindAutokorrekturWert("MM", Merkmal)
                        End If
                        If Not IsNothing(Merkmal) AndAlso Not String.IsNullOrEmpty(Merkmal) Then
                            ' Only the parts before the first and second "=" count, so "A=B=C"
                            ' sets feature A to B.
                            positionsRow.SetMerkmalUnique(Merkmal.Split("=")(0), Merkmal.Split("=")(1))
                            Continue For
                        End If
                        ' Reached only when the autocorrection yields nothing; the original token
                        ' is then translated, and an empty result aborts the import with an
                        ' ImportException naming the token and the file.
                        Merkmal = ArticleManager.GetMerkmalsStringForVerso(AeMerkmaleArray(i), False)


                        If Merkmal = String.Empty Then Throw New Common.Exceptions.ImportException(
                            String.Format("Merkmal {0} in {1} konnte nicht übersetzt werden.", AeMerkmaleArray(i),
                                          dateiname))

                        If Merkmal <> "" Then
                            positionsRow.SetMerkmalUnique(Merkmal.Split("=")(0), Merkmal.Split("=")(1))
                        End If
                    Next

                End With

                ' The matching Schliessungen row depends on AnlagenTyp; for any type not listed it
                ' stays Nothing and the position is left unlinked.
                Dim schliessung As DsAuftrag.SchliessungenRow = Nothing

                Select Case order.AnlagenTyp
                    Case Common.AnlagenTyp.EMT3000
                        ' GeteCliqSchl takes no line data, so the choice for EMT3000 does not
                        ' depend on the line's fields.
                        schliessung = order.Schliessungen.GeteCliqSchl
                    Case Common.AnlagenTyp.SQ66
                        ' K lines search the mechanical rows and C lines the electronic ones by
                        ' SchlNr; other line types search only when they are prototypes.
                        If AeLine.ESchliessungsArt = ESchliessungsArt.ePin Then
                            schliessung = order.Schliessungen.FindBySchlNr(AeLine.SchlNr,
                                                                           SchliessungsArtVerwendung.
                                                                               Electronical)
                        ElseIf AeLine.ESchliessungsArt = ESchliessungsArt.eStandardHauptschlüssel Then
                            schliessung = order.Schliessungen.FindBySchlNr(AeLine.SchlNr,
                                                                           SchliessungsArtVerwendung.
                                                                               Mechanical)
                        End If
                        ' For a prototype, a lookup by Marking replaces the result of the search
                        ' above.
                        If isPrototyp Then schliessung = order.Schliessungen.FindBySchlNr(AeLine.Marking)
                        If IsNothing(schliessung) Then
                            ' A new row of kind "B" gets the next free SPos and SchlNr, or Marking
                            ' for prototypes; "GS" marks K lines and "E" every other line.
                            schliessung = order.Schliessungen.AddNewSchliessungenRow(AeKopfId, "B")
                            schliessung.SchliessungsNr = AeLine.SchlNr
                            schliessung.SPos = order.Schliessungen.GetNextFreeSpos
                            If isPrototyp Then schliessung.SchliessungsNr = AeLine.Marking
                            schliessung.SchliessungsArtID = CStr(IIf(AeLine.ESchliessungsArt = ESchliessungsArt.eStandardHauptschlüssel, "GS", "E"))
                        End If
                    Case Common.AnlagenTyp.MMP75, Common.AnlagenTyp.FMP1500
                        ' MMP75 and FMP1500 match by SchlNr only; a new row gets "GS" for K lines
                        ' and "Z" otherwise.
                        schliessung = order.Schliessungen.GetSchliessungBySchlNr(AeLine.SchlNr)
                        If IsNothing(schliessung) Then
                            schliessung = order.Schliessungen.AddNewSchliessungenRow(AeKopfId, "B")
                            schliessung.SchliessungsNr = AeLine.SchlNr
                            schliessung.SchliessungsArtID = CStr(IIf(AeLine.ESchliessungsArt = ESchliessungsArt.eStandardHauptschlüssel, "GS", "Z"))
                        End If
                        ' These overrides also change rows that were found rather than created: C
                        ' lines force "Z", and a prototype then forces "E".
                        If AeLine.ESchliessungsArt = ESchliessungsArt.ePin Then schliessung.SchliessungsArtID = "Z"
                        If isPrototyp Then schliessung.SchliessungsArtID = "E"
                End Select

                If Not schliessung Is Nothing Then

                    ' The head ID is written to found rows as well as to new ones.
                    schliessung.AnlagenKopfID = AeKopfId
                    positionsRow.SchliessungenRow = schliessung
                End If

                ' Electronic positions get their own ESchliessungen row with a fresh Guid, linked
                ' to both the Schliessungen row and the position; its kind comes from field 0,
                ' where K maps to eStandardHauptschlüssel, C to ePin and anything else to
                ' eHauptschlüsselLoesch.
                If Not schliessung Is Nothing AndAlso positionsRow.IsElectronic Then
                    Dim eSchliessung = order.ESchliessungen.NewESchliessungenRow
                    eSchliessung.ID = Guid.NewGuid
                    eSchliessung.SchliessungenRow = schliessung
                    eSchliessung.ESchliessungsArt = CInt(AeLine.ESchliessungsArt)
                    order.ESchliessungen.AddESchliessungenRow(eSchliessung)

                    positionsRow.ESchliessungenRow = eSchliessung

                    If AeLine.ESchliessungsArt = ESchliessungsArt.eStandardHauptschlüssel Then
                        positionsRow.PositionenArt = 2 ' Electroic Gleichschliessen
                        eSchliessung.ESchliessungsArt = 2
                        ' The ESchliessungen description takes only the part that fits
                        ' Bezeichnung1's length; the remainder is not stored on this row.
                        If AeLine.Bezeichnung.Length <= order.Positionen.Bezeichnung1Column.MaxLength Then
                            eSchliessung.Bezeichnung = AeLine.Bezeichnung
                        Else
                            eSchliessung.Bezeichnung =
                                AeLine.Bezeichnung.Substring(0, order.Positionen.Bezeichnung1Column.MaxLength)
                        End If
                        ' SetESPos takes the next number counted for eStandardHauptschlüssel; ePin
                        ' lines get their own sequence below.
                        eSchliessung.SetESPos(order.ESchliessungen.GetNextESPos(ESchliessungsArt.eStandardHauptschlüssel))

                        ' A group with an empty name is added only when the row has no valid
                        ' electronic group, so later K lines for the same Schliessungen row reuse
                        ' the first valid group.
                        If Not schliessung.GetEGruppenRows.Any(Function(row) row.IsValid) Then schliessung.AddElectronicGroup("")
                        eSchliessung.EGruppenRow = schliessung.GetEGruppenRows.FirstOrDefault(Function(row) row.IsValid)
                    ElseIf AeLine.ESchliessungsArt = ESchliessungsArt.ePin Then
                        ' The cylinder type is converted from feature "V", as set by the feature
                        ' loop above.
                        positionsRow.ESchliessungenRow.ZylinderTyp = CInt(ECylinderTypeConverter.ConvertFrom(positionsRow.GetMerkmalsWertByMerkmal("V")))
                        eSchliessung.SetESPos(order.ESchliessungen.GetNextESPos(ESchliessungsArt.ePin))
                    End If
                End If

                ' Positions with an ESchliessungen row get their marking on that row's Sobez; the
                ' others get it on the position's SobezZ.
                If Not positionsRow.IsESchliessungenIDNull Then
                    Select Case order.AnlagenTyp
                        Case Common.AnlagenTyp.EMT3000
                            ' On EMT3000, K lines take Marking; C lines take SchlNr on the
                            ' ESchliessungen row and keep Marking in the position's SobezZ.
                            Select Case positionsRow.ESchliessungenRow.Art
                                Case ESchliessungsArt.eStandardHauptschlüssel
                                    positionsRow.ESchliessungenRow.Sobez = AeLine.Marking
                                Case ESchliessungsArt.ePin
                                    positionsRow.ESchliessungenRow.Sobez = AeLine.SchlNr
                                    positionsRow.SobezZ = AeLine.Marking
                            End Select

                        Case Common.AnlagenTyp.FMP1500
                            positionsRow.ESchliessungenRow.Sobez = AeLine.Marking
                        Case Common.AnlagenTyp.SQ66
                            Select Case positionsRow.ESchliessungenRow.Art
                                Case ESchliessungsArt.eStandardHauptschlüssel
                                    positionsRow.ESchliessungenRow.Sobez = AeLine.Marking
                                Case ESchliessungsArt.ePin
                                    positionsRow.ESchliessungenRow.Sobez = AeLine.SchlNr
                            End Select
                    End Select
                Else
                    Select Case order.AnlagenTyp
                        ' FMP1500 positions without an ESchliessungen row get no Sobez value.
                        Case Common.AnlagenTyp.FMP1500
                        Case Common.AnlagenTyp.EMT3000
                            positionsRow.SobezZ = AeLine.Marking
                            ' On EMT3000, SchlNr replaces Marking for positions that are not
                            ' electronic.
                            If Not positionsRow.IsElectronic Then positionsRow.SobezZ = AeLine.SchlNr
                        Case Common.AnlagenTyp.SQ66
                            positionsRow.SobezZ = AeLine.Marking
                    End Select
                End If

                ' Runs after the AnlagenTyp-specific choice, so a prototype's ESchliessungen row
                ' always ends up with Marking.
                If isPrototyp AndAlso positionsRow.ESchliessungenRow IsNot Nothing Then positionsRow.ESchliessungenRow.Sobez = AeLine.Marking

                AEZeileCounter += 1
            End If
        Next

        ' The import source is set even when no line was imported.
        order.Kopf.ImportSource = DsAuftrag.ImportSources.AE_Datei

        Return AEZeileCounter > 0
    End Function

    ''' <summary>
    ''' Each property splits the stored line on ";" again and picks one field by index, so a line
    ''' with fewer than eleven fields throws IndexOutOfRangeException when a missing field is read.
    ''' </summary>
    Private Structure AeLine
        Public Sub New(lineText As String)
            Me.Line = lineText
        End Sub
        Friend Property Line As String
        Public ReadOnly Property ESchliessungsArt As ESchliessungsArt
            Get
                Select Case Me.Line.Split(";")(0)
                    Case "K"
                        Return ESchliessungsArt.eStandardHauptschlüssel
                    Case "C"
                        Return ESchliessungsArt.ePin
                End Select
                Return ESchliessungsArt.eHauptschlüsselLoesch
            End Get
        End Property
        Public ReadOnly Property SchlNr As String
            Get
                Return Line.Split(";")(2)
            End Get
        End Property
        Public ReadOnly Property Marking As String
            Get
                Return Line.Split(";")(3)
            End Get
        End Property
        Private ReadOnly Property ArtikelNr As String
            Get
                Return Line.Split(";")(4)
            End Get
        End Property
        Private ReadOnly Property Merkmale As String
            Get
                Return Line.Split(";")(5)
            End Get
        End Property
        Public ReadOnly Property ArtikelString As String
            Get
                Return (Me.ArtikelNr & "," & Me.Merkmale).Trim(","c)
            End Get
        End Property
        Private ReadOnly Property LaengeA As String
            Get
                Return Line.Split(";")(6)
            End Get
        End Property
        Private ReadOnly Property LaengeB As String
            Get
                Return Line.Split(";")(7)
            End Get
        End Property
        Public ReadOnly Property Laenge As String
            Get
                Return $"{LaengeA}/{LaengeB}".Trim("/"c)
            End Get
        End Property
        Public ReadOnly Property Oberflaeche As String
            Get
                Return Line.Split(";")(8)
            End Get
        End Property
        Public ReadOnly Property Anzahl As Integer
            Get
                Return CInt(Line.Split(";")(9))
            End Get
        End Property
        Public ReadOnly Property Bezeichnung As String
            Get
                Return Line.Split(";")(10)
            End Get
        End Property
    End Structure
End Class
