' Adds operations to the typed order DataSet, most of which act on its single order header and the
' tables hanging off it. SwitchSpLtoPpReorder turns a confirmed plan order into a reorder in
' place: it rewrites the header, keeps planned positions, deletes the rest and clears creator
' fields across the dependent tables. CheckAnlagenStruktur validates closure counts per
' installation type for PB orders, and it first reclassifies some external closures as internal,
' which changes the data. The other methods check for planned positions, reuse or add an
' installation header, and clear closure numbers.
Option Strict On
Option Explicit On

Imports PRIDARIX.CyriVik.Common.Exceptions

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

#Region "Public procedures"

    ''' <summary>
    ''' Nach Eingang der Bestätigung sind die ursprünglichen Planpositionen ungültig.
    ''' Diese müssen durch Kopieren in Bestellpositionen überführt werden.
    ''' </summary>
    Public Function SwitchSpLtoPpReorder() As DsAuftrag
        ' Exactly one header row is required; an empty or multi-header DataSet raises
        ' ArgumentOutOfRangeException.
        If AuftragsKopf.Rows.Count <> 1 Then Throw New ArgumentOutOfRangeException
        ' Only a header flagged IsReadOnlySpl may be converted; any other header raises
        ' CyriVikException before any row is changed.
        If Not AuftragsKopf(0).IsReadOnlySpl Then Throw New CyriVikException
        'Planauftrag wird in Bestellauftrag umgewandelt
        Dim auftkopf As DsAuftrag.AuftragsKopfRow = AuftragsKopf(0)
        ' The header becomes a PP order dated today, not done, with customer status Neu.
        auftkopf.AuftragsArt = Common.Enums.AuftragsArt.PP
        auftkopf.AuftragsDatum = Date.Today
        auftkopf.Erledigt = False
        auftkopf.CustomerStatus = TableValues.KundenAuftragsStatus.Neu
        ' The number, status date and creator are cleared so the converted order carries none of
        ' the previous values.
        auftkopf.SetPRIDARIXAuftragsNrNull()
        auftkopf.SetPridarixStatusDatumNull()
        auftkopf.SetCreateUserNull()

        auftkopf.Hinweis = Localisation.Properties.Resources.AbrufVonPlanpositionen

        ' Every valid closure loses its creator and has SLA reset to 0.
        For Each schl As SchliessungenRow In Schliessungen.ValidRows
            schl.SetCreateUserNull()
            schl.SLA = 0
        Next

        'Planpositionen in "Abruf von Planposition" überführen, Bestellpositionen löschen
        Dim LöschPosRows As New ArrayList
        For Each Pos As PositionenRow In Positionen.ValidRows
            ' Planned positions stay, with their order date and number cleared and their flag set
            ' to "A". Every other valid position is queued for deletion.
            If Pos.IsPlannedPosition Then
                'Planposition
                Pos.SetPRIDARIXAuftragsDatumNull()
                Pos.SetPRIDARIXAuftragsNrNull()
                Pos.AuftragskennzeichenID = "A"

                'for electronic locks new lock structure
                If Me.AnlagenTyp = Common.AnlagenTyp.EE AndAlso Pos.SchliessungenRow IsNot Nothing Then
                    Pos.SchliessungenRow.AuftragskennzeichenID = "N"
                End If
            Else
                'Bestellpositionen Löschen
                LöschPosRows.Add(Pos)
            End If
        Next

        ' Deletion is done after the scan so that rows are not removed from the collection while
        ' it is being enumerated.
        For Each Pos As PositionenRow In LöschPosRows
            'Bestellposition löschen
            Pos.Delete()
        Next

        ' The creator is cleared on valid rows of each dependent table, matching what was done for
        ' the header and closures.
        For Each auftkopf_h As AuftragsKopf_AnlagenKopfRow In AuftragsKopf_AnlagenKopf.Where(Function(r) r.IsValid)
            auftkopf_h.SetCreateUserNull()
        Next
        For Each func As EFunktionenRow In EFunktionen.Where(Function(r) r.IsValid)
            func.SetCreateUserNull()
        Next
        For Each func As EGruppenRow In EGruppen.Where(Function(r) r.IsValid)
            func.SetCreateUserNull()
        Next
        For Each func As ESchliessungenRow In ESchliessungen.Where(Function(r) r.IsValid)
            func.SetCreateUserNull()
        Next
        For Each func As FunktionenRow In Funktionen.Where(Function(r) r.IsValid)
            func.SetCreateUserNull()
        Next
        For Each func As SikaStringsRow In SikaStrings.Where(Function(r) r.IsValid)
            func.SetCreateUserNull()
        Next
        For Each func As MerkmaleRow In Merkmale.Where(Function(r) r.IsValid)
            func.SetCreateUserNull()
        Next

        ' The same instance is returned, modified in place.
        Return Me
    End Function

    Public Function CheckForPlannedPositions() As Boolean
        ' ist das falsche Dataset?
        If AuftragsKopf.Rows.Count <> 1 Then Throw New ArgumentOutOfRangeException()

        ' A missing or empty Positionen table gives False without scanning.
        If Me.Positionen Is Nothing OrElse Me.Positionen.Rows.Count = 0 Then Return False

        ' True as soon as any valid position is a planned position.
        Return Me.Positionen.ValidRows().Any(Function(ByVal drPos As PositionenRow) drPos.IsPlannedPosition)
    End Function

    Public Function AddNewAnlageByOldAnlagenkopf(ak As DsAuftrag.AnlagenKopfRow) As DsAuftrag.AnlagenKopfRow
        ' Unlike the other methods, this one only needs at least one header row.
        If AuftragsKopf.Rows.Count < 1 Then Throw New ArgumentOutOfRangeException()

        ' A null source row yields Nothing rather than an error.
        If IsNothing(ak) Then
            Return Nothing
        End If
        ' An installation with the same AnlagenNr is reused, so repeated calls with the same
        ' source add no duplicate header.
        Dim newak As AnlagenKopfRow = AnlagenKopf.FindInstallation(ak.AnlagenNr)
        If IsNothing(newak) Then
            newak = AnlagenKopf.AddNewAnlagenKopfRow(ak) 'Sika Anlagenbestellung
        End If
        Return newak
    End Function

    Public Function CheckAnlagenStruktur() As Boolean

        ' Without an installation, or for any order type other than PB, or for profile variants
        ' "40" and "41", the check passes.
        If Anlage Is Nothing Then Return True

        If Not {Common.Enums.AuftragsArt.PB}.Contains(Kopf.AuftragsArt) Then
            Return True
        End If

        If {"41", "40"}.Contains(Anlage.ProfilAusfuehrung) Then
            Return True
        End If

        Dim schliessungenCount, externalSchliessungenCount As Integer

        'Fall EPS Schließverlängerung ESG -> ISG bei Fremdschließungen
        For Each schli As SchliessungenRow In (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtID = "E").ToList()
            ' An external closure that has any valid X function of type "I" becomes internal. This
            ' change stays in the DataSet and feeds the counts below.
            Dim interneFunktion = From f In schli.GetXFunctions() Where f.IsValid And f.SchliessungsArtID = "I"
            If interneFunktion.Count > 0 Then
                schli.SchliessungsArtID = "I"
            End If
        Next

        'Schliessungen count, ohne externe Schließungen, die wegen EPS zu internen werden
        Dim sdtAllInternal As SchliessungenRow() = (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtID = "I").ToArray()

        schliessungenCount = sdtAllInternal.Length
        ' Counts the internal closures that have at least one Funktionen row through the YSchlId
        ' relation.
        externalSchliessungenCount = sdtAllInternal.Count(Function(schl) schl.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId().Length > 0)

        '  Regeln für Anzahl der Schlüssel je Beschlaggruppe/Anlagen Prüfen

        Select Case Anlage.AnlagenArt
            Case "ZUE"
                'Zutriittsbeschläge
                If Not (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtID = "Z").Any() Then
                    Return False
                End If
                If Not (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtVerwendung = 1).Any() Then
                    Return False
                End If
                ' At most half of the internal closures may be counted this way. For example, 2 of
                ' 4 gives 0.5 and passes, while 3 of 4 gives 0.75 and fails. With no internal
                ' closures the check fails.
                Return schliessungenCount <> 0 AndAlso externalSchliessungenCount / schliessungenCount <= 0.5
            Case "KHZ"
                'Hebezug und Gerätehebezug,Sperre und Rohrrahmen
                If Not (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtID = "Z").Any() Then
                    Return False
                End If

                If Not (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtVerwendung = 1).Any() Then
                    Return False
                End If

                ' Twice the uncounted internal closures must not exceed external plus internal
                ' closures. For example, 5 internal with 1 counted gives 8, and 2 external plus 5
                ' internal is only 7, so the check fails.
                Dim maxFikschl As Integer = (schliessungenCount - externalSchliessungenCount) * 2

                Return maxFikschl <= ((From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtID = "E").ToArray.Length + schliessungenCount)
            Case "GH"
                'Gerätehebezug
                Dim maxFikschl As Integer = (schliessungenCount - externalSchliessungenCount) * 2
                Return maxFikschl <= ((From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtID = "E").ToArray.Length + schliessungenCount)
            Case "H"
                Dim anzFunktionsSchl As Integer = (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtVerwendung = 1).Count
                ' The closure count with usage 1 must be between one and three.
                If anzFunktionsSchl > 3 Then
                    Return False
                End If
                If Not (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtVerwendung = 1).Any Then
                    Return False
                End If
                'Fall XY-Schließverlängerung XYG (RZ) -> XYI (LZ) bei Fremdschließungen
                Dim maxFikschl As Integer = (schliessungenCount - externalSchliessungenCount) * 2
                Return maxFikschl <= (((From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtID = "E").ToArray.Length) + schliessungenCount)
            Case "Z"
                ' Type Z must have no usage-1 closure and at least one "Z" closure.
                If (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtVerwendung = 1).Any Then
                    Return False
                End If
                If Not (From s As SchliessungenRow In Schliessungen Where s.IsValid AndAlso s.SchliessungsArtID = "Z").Any Then
                    Return False
                End If
        End Select

        ' Installation types not listed above pass.
        Return True

    End Function

    Public Function ResetToPriorCalculation() As Boolean
        ' Non-PB orders are left untouched and report False.
        If Not {Common.Enums.AuftragsArt.PB}.Contains(Kopf.AuftragsArt) Then
            Return False
        End If

        ' Every valid closure loses its number. True reports that the reset was applied.
        For Each d As SchliessungenRow In Schliessungen.Rows
            If d.IsValid Then d.SetSchliessungsNrNull()
        Next

        Return True
    End Function

#End Region

End Class
