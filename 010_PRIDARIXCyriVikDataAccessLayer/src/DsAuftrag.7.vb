' Manages cylinder groups in an order: it forms a group from selected electronic cylinder
' positions, adds positions to a group, inserts new members or empty groups, and deletes a group.
' Each group is shown by a pseudo position that the methods number directly before its members.
' New groups come from EGruppen.CreateCylinderGroup, which hands back that pseudo position by
' reference. The closing row it is given depends on the installation: eCliq takes the first
' Schliessungen row, PlusCliq a shared row, and Verso a new "CG" row. Extension orders can also be
' stripped of technical values and pruned of unused data, after which the header is marked
' compressed.
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Either joins the selection to the single group one of its positions already belongs to, or
    ''' builds a new group whose pseudo position takes the lowest selected number. Every failure
    ''' returns False, but the CheckHatElektronik and CreateCylinderGroup failures leave fehlertext
    ''' untouched here.
    ''' </summary>
    Public Function CreateCylinderGroupFromPositions(zylinderPositionen As List(Of PositionenRow), ByRef fehlertext As String) As Boolean
        If Not CheckHatElektronik() Then
            Return False
        End If
        If zylinderPositionen.Count = 0 Then
            fehlertext = Resources.CylinderGroup_Errors_NoSelection
            Return False
        End If

        ' auswahl is a deferred query over the table, so the Count, Min, OrderBy and Contains
        ' calls below each evaluate it again.
        Dim auswahl = Positionen.Where(Function(pp) zylinderPositionen.Contains(pp))
        If auswahl.Where(Function(pp) pp.ECylinderType = ECylinderType.M Or pp.ECylinderType = ECylinderType.MM Or pp.ECylinderType = ECylinderType.None).Count() > 0 Then
            fehlertext = Resources.CylinderGroup_Errors_NonECylinders
            Return False
        End If

        ' Count() counts grouped positions, not distinct groups, so a selection with more than one
        ' grouped position is rejected even when they share a group.
        Dim gruppen = auswahl.Where(Function(pp) pp.IsValid() AndAlso Not IsNothing(pp.CylinderGroup)).Select(Function(g) g.CylinderGroup)
        If gruppen.Count() > 1 Then
            fehlertext = Resources.CylinderGroup_Errors_PositionsAlreadyInGroups
            Return False
        End If
        ' Verso groups need every selected position to carry the same functions.
        If Anlage.IsVerso AndAlso Not Positionen.CheckForIdenticalFunctions(zylinderPositionen) Then
            fehlertext = Resources.CylinderGroup_Errors_NotIdenticalFunctions
            Return False
        End If

        Dim gruppe As EGruppenRow
        Dim pseudoPosition As PositionenRow = Nothing
        Dim schliessung As SchliessungenRow = Nothing
        ' Example: a selection numbered 3 and 5 gives minPosNr 3, the slot the new pseudo position
        ' takes.
        Dim minPosNr As Integer = auswahl.Select(Function(pp) pp.AuftragsPositionNr).Min()

        ' Joining an existing group creates no pseudo position, so pseudoPosition stays Nothing
        ' and the renumbering loop below changes nothing.
        If gruppen.Count() = 1 Then
            gruppe = gruppen.ElementAtOrDefault(0)
        Else
            ' If no installation kind matches, schliessung stays Nothing when it is passed to
            ' CreateCylinderGroup.
            If Anlage.IseCliq Then
                schliessung = Schliessungen(0)
            ElseIf Anlage.AnlagenTyp = Global.PRIDARIX.CyriVik.Common.AnlagenTyp.PlusCliqElektronik Then
                schliessung = Schliessungen.GetPlusCliqSchliessung()
            ElseIf Anlage.IsVerso Then
                schliessung = Schliessungen.AddNewSchliessungenRow(Anlage.ID, "CG")
                schliessung.ID = Guid.NewGuid()
                schliessung.SPos = Schliessungen.GetNextFreeSpos()
                schliessung.SchliessungsArtID = "E"
                schliessung.AuftragskennzeichenID = "CG"
            End If
            ' pseudoPosition is filled through the ByRef argument, so it is only used after the
            ' Nothing check on the group.
            gruppe = EGruppen.CreateCylinderGroup(schliessung, pseudoPosition)
            If IsNothing(gruppe) Then
                Return False
            End If
            pseudoPosition.AuftragsPositionNr = minPosNr
            If Anlage.IsVerso Then
                ' The new CG closing gets copies of the first selected position's functions, each
                ' repointed through YSchlID, so the group carries the functions the check above
                ' required to be identical.
                For Each funktion As FunktionenRow In zylinderPositionen(0).SchliessungenRow.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId()
                    Dim kopie As FunktionenRow = funktion.Copy(Funktionen)
                    kopie.YSchlID = schliessung.ID
                    Funktionen.AddFunktionenRow(kopie)
                Next
            End If
        End If

        For Each pos As PositionenRow In auswahl.OrderBy(Function(pp) pp.AuftragsPositionNr)
            pos.ESchliessungenRow.EGruppenRow = gruppe
        Next

        ' Trace with selection {3,5}, other positions 4 and 6, pseudo at 3: ordered 3,4,5,6 become
        ' 4, 6, 5, 7, and the pseudo (3) is skipped. The pseudo keeps 3, members get 4–5 and the
        ' rest follow from 6.
        Dim naechsteNr As Integer = minPosNr + auswahl.Count() + 1
        Dim naechsteGruppenNr As Integer = minPosNr + 1
        For Each pos As PositionenRow In Positionen.Where(Function(pp) pp.AuftragsPositionNr >= minPosNr).OrderBy(Function(pp) pp.AuftragsPositionNr).ToList()
            ' The ID test keeps the pseudo position on minPosNr while everything at or after it is
            ' renumbered.
            If Not IsNothing(pseudoPosition) AndAlso pos.ID <> pseudoPosition.ID Then
                If auswahl.Contains(pos) Then
                    pos.AuftragsPositionNr = naechsteGruppenNr
                    naechsteGruppenNr += 1
                Else
                    pos.AuftragsPositionNr = naechsteNr
                    naechsteNr += 1
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Only a group's pseudo position is accepted. Members stay in the order as ungrouped
    ''' positions, while the group row, the Verso CG closing and the pseudo position are deleted.
    ''' </summary>
    Public Function CylinderGroupDeleteGroup(posRow As PositionenRow, ByRef fehlertext As String) As Boolean
        If IsNothing(posRow) OrElse IsNothing(posRow.ESchliessungenRow) OrElse Not posRow.ESchliessungenRow.IsEGruppenPseudoPosition Then
            fehlertext = Resources.CylinderGroup_Errors_PositionNoCylinderGroup
            Return False
        End If
        If posRow.IsReadOnly Then
            fehlertext = Resources.[ReadOnly]
            Return False
        End If

        ' ToList takes a snapshot before the loop changes the rows. The pseudo position's own
        ' ESchliessung and invalid rows are excluded.
        For Each eSchliessung As ESchliessungenRow In ESchliessungen.Where(Function(es) es.IsValid() AndAlso es IsNot posRow.ESchliessungenRow AndAlso es.EGruppenRow Is posRow.ESchliessungenRow.EGruppenRow).ToList()
            eSchliessung.SetEGruppenIDNull()
        Next
        ' Members are detached first, so no remaining row still points at the deleted group.
        posRow.ESchliessungenRow.EGruppenRow.Delete()
        If Anlage.IsVerso Then
            posRow.SchliessungenRow.Delete()
        End If
        posRow.Delete()
        Return True
    End Function

    ''' <summary>
    ''' Inserts anz new member positions right after a group's last member. Both the pseudo position
    ''' and any member identify the group.
    ''' </summary>
    Public Function CylinderGroupNewPositions(posRow As PositionenRow, anz As Integer, ByRef fehlertext As String) As Boolean
        If Not CheckHatElektronik() Then
            Return False
        End If
        If IsNothing(posRow) OrElse IsNothing(posRow.ESchliessungenRow) Then
            fehlertext = Resources.CylinderGroup_Errors_PositionNoCylinderGroup
            Return False
        End If
        If Not posRow.ESchliessungenRow.IsEGruppenPseudoPosition AndAlso Not posRow.IsInCylinderGroup Then
            fehlertext = Resources.CylinderGroup_Errors_PositionNoCylinderGroup
            Return False
        End If

        ' A member is swapped for its group's pseudo position so the insertion point is counted
        ' from the group's start.
        If posRow.IsInCylinderGroup And Not posRow.ESchliessungenRow.IsEGruppenPseudoPosition Then
            posRow = posRow.ESchliessungenRow.EGruppenRow.PseudoPostionForCylinderGroup
        End If
        ' The arithmetic below assumes the members directly follow the pseudo position.
        Positionen.SeriallyNumberAuftragsPositionenNr(0)

        Dim gruppe As EGruppenRow = posRow.ESchliessungenRow.EGruppenRow
        ' Members only: invalid rows and the pseudo position are not counted.
        Dim anzahlInGruppe As Integer = gruppe.GetPositionRows().Where(Function(p) p.IsValid() AndAlso Not p.IsCylinderGroupPseudoposition).Count()

        ' Example: pseudo at 5, two members at 6 and 7, anz 3: positions above 7 move up by 3,
        ' freeing 8–10.
        For Each pos As PositionenRow In Positionen.Where(Function(p) p.AuftragsPositionNr > posRow.AuftragsPositionNr + anzahlInGruppe).ToList()
            pos.AuftragsPositionNr += anz
        Next

        For i As Integer = 0 To anz - 1
            Dim schliessung As SchliessungenRow
            If Anlage.IseCliq Then
                schliessung = Schliessungen(0)
            ElseIf Anlage.AnlagenTyp = Global.PRIDARIX.CyriVik.Common.AnlagenTyp.PlusCliqElektronik Then
                schliessung = Schliessungen.GetPlusCliqSchliessung()
            ElseIf Anlage.IsVerso Then
                ' A Verso member gets a copy of the group's closing with its mechanical functions,
                ' marked as new ("N").
                schliessung = gruppe.SchliessungenRow.CopyWithMechFunctions()
                schliessung.SchliessungsArtID = "E"
                schliessung.AuftragskennzeichenID = "N"
            Else
                fehlertext = Resources.CylinderGroup_Errors_NoElectronic
                Return False
            End If

            ' Each new position gets its own ESchliessung tied to the group through EGruppenID.
            Dim eSchliessung As ESchliessungenRow = ESchliessungen.NewESchliessungenRow()
            eSchliessung.ID = Guid.NewGuid()
            eSchliessung.EGruppenID = gruppe.ID
            eSchliessung.SchliessungenRow = schliessung
            eSchliessung.ZylinderTyp = 4
            eSchliessung.ESchliessungsArt = 3
            ESchliessungen.AddESchliessungenRow(eSchliessung)

            ' Continuing the example, i = 0..2 gives numbers 5+2+0+1 = 8, 9 and 10.
            Dim neuePosition As PositionenRow = Positionen.AddNewPositionenRow(Kopf.ID, "N", PositionenArt.Unknown, posRow.AuftragsPositionNr + anzahlInGruppe + i + 1)
            neuePosition.AnlagenKopfId = Anlage.ID
            neuePosition.SchliessungenRow = schliessung
            neuePosition.ESchliessungenRow = eSchliessung
        Next

        Positionen.SeriallyNumberAuftragsPositionenNr(0)
        Return True
    End Function

    Public Function CreateNewCylinderGroupBevor(posRow As PositionenRow, anz As Integer, ByRef fehlertext As String) As Boolean
        ' startNr is read before the shift because posRow itself moves up by anz.
        Dim startNr As Integer = posRow.AuftragsPositionNr
        ' An installation without electronics takes no group, and then no position moves.
        If Not (Anlage.IseCliq OrElse Anlage.AnlagenTyp.HasFlag(Global.PRIDARIX.CyriVik.Common.AnlagenTyp.PlusCliq) OrElse Anlage.IsVerso) Then
            fehlertext = Resources.CylinderGroup_Errors_NoElectronic
            Return False
        End If

        ' Example: posRow at 4 and anz 2: positions from 4 on move up by 2, and the two new pseudo
        ' positions take 4 and 5.
        For Each pos As PositionenRow In Positionen.Where(Function(p) p.AuftragsPositionNr >= posRow.AuftragsPositionNr).ToList()
            pos.AuftragsPositionNr += anz
        Next

        For i As Integer = 0 To anz - 1
            Dim pseudoPosition As PositionenRow = Nothing
            Dim schliessung As SchliessungenRow
            If Anlage.IseCliq Then
                schliessung = Schliessungen(0)
            ElseIf Anlage.AnlagenTyp.HasFlag(Global.PRIDARIX.CyriVik.Common.AnlagenTyp.PlusCliq) Then
                schliessung = Schliessungen.GetPlusCliqSchliessung()
            ElseIf Anlage.IsVerso Then
                schliessung = Schliessungen.AddNewSchliessungenRow(Anlage.ID, "CG")
                schliessung.ID = Guid.NewGuid()
                schliessung.SPos = Schliessungen.GetNextFreeSpos()
                schliessung.SchliessungsArtID = "E"
                schliessung.AuftragskennzeichenID = "CG"
            Else
                fehlertext = Resources.CylinderGroup_Errors_NoElectronic
                Return False
            End If
            ' Each pass creates a separate empty group, and its pseudo position comes back through
            ' the ByRef argument.
            EGruppen.CreateCylinderGroup(schliessung, pseudoPosition)
            pseudoPosition.AuftragsPositionNr = startNr + i
        Next
        Return True
    End Function

    ''' <summary>
    ''' Appends the selection after the highest-numbered position of an existing group.
    ''' </summary>
    Public Function AddPositionsToCylinderGroup(zylinderPositionen As List(Of PositionenRow), cylinderGroup As EGruppenRow, ByRef fehlertext As String) As Boolean
        If Not CheckHatElektronik() Then
            Return False
        End If
        If IsNothing(cylinderGroup) Then
            Return False
        End If
        If zylinderPositionen.Count = 0 Then
            fehlertext = Resources.CylinderGroup_Errors_NoSelection
            Return False
        End If

        Dim auswahl = Positionen.Where(Function(pp) zylinderPositionen.Contains(pp))
        If auswahl.Where(Function(pp) pp.ECylinderType = ECylinderType.M Or pp.ECylinderType = ECylinderType.MM Or pp.ECylinderType = ECylinderType.None).Count() > 0 Then
            fehlertext = Resources.CylinderGroup_Errors_NonECylinders
            Return False
        End If
        If Anlage.IsVerso AndAlso zylinderPositionen.Count > 1 AndAlso Not Positionen.CheckForIdenticalFunctions(zylinderPositionen) Then
            fehlertext = Resources.CylinderGroup_Errors_NotIdenticalFunctions
            Return False
        End If
        ' The group's closing is compared only with the first selected position. When there is
        ' more than one, the check above has already made the rest match it.
        If Anlage.IsVerso AndAlso Not cylinderGroup.SchliessungenRow.CheckForIdenticalFunctions(zylinderPositionen.First().SchliessungenRow) Then
            fehlertext = Resources.CylinderGroup_Errors_NotIdenticalFunctions
            Return False
        End If

        ' Example: group positions 10–12 and a selection at 3 and 20. Positions above 12 move up
        ' by 2, so 20 becomes 22, and the selection sorted as 3, 22 is numbered 13 and 14.
        Dim maxPosNr As Integer = cylinderGroup.GetPositionRows().Select(Function(pp) pp.AuftragsPositionNr).Max()

        For Each pos As PositionenRow In Positionen.Where(Function(pp) pp.AuftragsPositionNr > maxPosNr).OrderBy(Function(pp) pp.AuftragsPositionNr).ToList()
            pos.AuftragsPositionNr += zylinderPositionen.Count
        Next

        Dim nr As Integer = 1
        For Each pos As PositionenRow In auswahl.OrderBy(Function(pp) pp.AuftragsPositionNr)
            pos.ESchliessungenRow.EGruppenRow = cylinderGroup
            pos.AuftragsPositionNr = maxPosNr + nr
            nr += 1
        Next
        Return True
    End Function

    ''' <summary>
    ''' Empties the TechnischenWerte table and blanks four derived fields on every AnlagenKopf row.
    ''' </summary>
    Public Sub RemoveTechnicalValues()
        TechnischenWerte.Clear()
        For Each kopfZeile As AnlagenKopfRow In AnlagenKopf
            kopfZeile.Grundkerben = Nothing
            kopfZeile.Grundprofil = Nothing
            kopfZeile.Kontrollschluessel = Nothing
            kopfZeile.PlzKomplettFelics = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Runs once per order. Komprimiert is set even when nothing was removed, and the result is
    ''' True only if electronic layers or closings were deleted, since the statics step's result is
    ''' not counted.
    ''' </summary>
    Public Function DeleteUnusedDataInErw() As Boolean
        Dim anzahl As Integer
        If Kopf.Komprimiert Then
            Return False
        End If
        anzahl += DeleteUnusedElectronicLayersInERW()
        anzahl += DeleteUnusedSchliessungenInErw()
        DeleteUnusedStaticsInErw()
        Kopf.Komprimiert = True
        Return anzahl > 0
    End Function

    ''' <summary>
    ''' Only extension orders are pruned. Among unused closings other than types Z and M, electronic
    ''' ones are skipped and the rest are handled from the highest SPos down.
    ''' </summary>
    Public Function DeleteUnusedSchliessungenInErw() As Integer
        Dim anzahl As Integer = 0
        If AuftragsKopf(0).AuftragsArt <> Global.PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Erweiterung Then
            Return anzahl
        End If

        For Each schliessung As SchliessungenRow In Schliessungen.UnusedSchliessungen.Where(Function(s) s.SchliessungsArtID <> "Z" AndAlso s.SchliessungsArtID <> "M").OrderByDescending(Function(s) s.SPos)
            If Not schliessung.IstElektronisch Then
                Dim wirdVerwendet As Boolean = False
                ' A closing is kept if any of its functions leads to a new ("N") closing that
                ' still has positions.
                For Each funktion As FunktionenRow In schliessung.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId()
                    Dim ySchliessung As SchliessungenRow = funktion.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId
                    If ySchliessung.AuftragskennzeichenID = "N" AndAlso ySchliessung.GetPositionenRows().Count() > 0 Then
                        wirdVerwendet = True
                        Exit For
                    End If
                Next
                If Not wirdVerwendet Then
                    schliessung.Delete()
                    anzahl += 1
                End If
            End If
        Next
        Return anzahl
    End Function

End Class
