Imports PRIDARIX.CyriVik.Common

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

#Region "Additional Methods from non Partials"

    ''' <summary>
    ''' Returns a list of distinct zylder-markings used in Einbauorte of the current anlage
    ''' Intuitively, the markings are assigned to the Einbauorte of a anlage (Zylders are planned in context with an Einbauort)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetExistingZylinderMarkings() As System.Collections.Generic.IEnumerable(Of String)

        If (Not Me.Anlage Is Nothing AndAlso AnlagenTyp = Common.AnlagenTyp.Zylinder) Then
            Return (From es In Me.ESchliessungen
                    Where es.IsValid AndAlso Not es.IsSobezNull AndAlso es.ESchliessungsArt = 3
                    Order By es.Sobez
                    Select es.Sobez).Distinct
        ElseIf (Not Me.Anlage Is Nothing AndAlso AnlagenTyp = Common.AnlagenTyp.VdsZylinder) Then
            ' These markings come out in SPos order, not sorted by number.
            Return (From s In Me.Schliessungen
                    Where s.IsValid AndAlso Not s.IsSchliessungsNrNull
                    Order By s.SPos
                    Select s.SchliessungsNr).Distinct
        End If

        ' Without an Anlage, or for other system types, the result is an empty list and never
        ' Nothing.
        Return New List(Of String)

    End Function

    ''' <summary>
    ''' list of distinct zylinder markings used in Einbauorte of the curren anlage and within one kopfgruppe
    ''' Intuitively, the markings are assigned to the Einbauorte of a anlage (Zylders are planned in context with an Einbauort
    ''' </summary>
    ''' <param name="GroupID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetExistingZylinderMarkingsInGroup(GroupID As System.Guid) As System.Collections.Generic.IEnumerable(Of String)

        If IsNothing(Me.Anlage) Then Return New List(Of String)

        If Not {Common.AnlagenTyp.Zylinder, Common.AnlagenTyp.VdsZylinder}.Contains(AnlagenTyp) Then
            Return New List(Of String)
        End If

        If AnlagenTyp = Common.AnlagenTyp.Zylinder Then
            Return (From es In Me.ESchliessungen
                    Where es.IsValid AndAlso Not es.IsSobezNull AndAlso es.ESchliessungsArt = 3 And es.SchliessungenID = GroupID
                    Order By es.ESPos
                    Select es.Sobez).Distinct
        ElseIf AnlagenTyp = Common.AnlagenTyp.VdsZylinder Then
            ' Every ID selected here equals GroupID. The result can hold only the SchliessungsNr
            ' of that Schliessung, and only when it has an E-Schliessung of type 3.
            Dim schliessungenIds = (From es In Me.ESchliessungen
                    Where es.IsValid AndAlso Not es.IsSobezNull AndAlso es.ESchliessungsArt = 3 And es.SchliessungenID = GroupID
                    Select es.SchliessungenID)
            Return (From es In Me.Schliessungen
                    Where es.IsValid AndAlso
                    Not es.IsSchliessungsNrNull AndAlso
                    schliessungenIds.Contains(es.ID)
                    Order By es.SchliessungsNr
                    Select es.SchliessungsNr).Distinct
        End If

        Return New List(Of String)
    End Function


    ''' <summary>
    ''' Löscht alle gültigen Positionen, Funktionen, Technischen Werte, Gruppen und Schließungen sowie
    ''' die Merkmale ohne Anlagenkopf. Bei einer PlusCliq-Anlage bleibt die PlusCliq-Schließung
    ''' mit ihren E-Schließungen erhalten.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PrepareOrderForAeImport()

        ' This stays Nothing unless the system type is PlusCliq, so nothing is kept in other
        ' systems.
        Dim plusCliqSchließung As SchliessungenRow = Nothing

        If Kopf.AnlagenTyp = Common.AnlagenTyp.PlusCliq Then
            plusCliqSchließung = Schliessungen.PlusCliqSchliessung
        End If


        ' ToList takes a snapshot first, because Delete changes the table that would otherwise be
        ' enumerated.
        For Each s In (From r In SikaStrings Where r.IsValid).ToList
            s.Delete()
        Next

        ' Merkmale with an AnlagenKopfId are kept.
        For Each m In (From r In Merkmale Where r.IsValid AndAlso r.IsAnlagenKopfIdNull).ToList
            m.Delete()
        Next

        For Each p In (From r In Positionen Where r.IsValid).ToList
            p.Delete()
        Next

        For Each f In (From r In Funktionen Where r.IsValid).ToList
            f.Delete()
        Next

        For Each tw In (From r In TechnischenWerte Where r.IsValid).ToList
            tw.Delete()
        Next

        For Each f In (From r In EFunktionen Where r.IsValid).ToList
            f.Delete()
        Next

        For Each s In (From r In ESchliessungen Where r.IsValid).ToList
            ' The E-Schliessungen of the PlusCliq Schliessung are kept.
            If Not IsNothing(plusCliqSchließung) AndAlso s.SchliessungenID = plusCliqSchließung.ID Then
                Continue For
            End If
            s.Delete()
        Next

        For Each s In (From r In EGruppen Where r.IsValid).ToList
            s.Delete()
        Next

        For Each s In (From r In Schliessungen Where r.IsValid).ToList
            ' The PlusCliq Schliessung itself is kept.
            If Not IsNothing(plusCliqSchließung) AndAlso s.ID = plusCliqSchließung.ID Then
                Continue For
            End If
            s.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Legt für die überlieferte Positionsliste eine neue Kopfgruppe an. Die
    ''' Kopfgruppe ist, darauf aufbauend, die Grundlage für das Grouping der Positionen.
    ''' Das Kopfelement ist eine neue Position mit der Eigenschaft
    ''' Für jedes Element der überlieferten Positionsliste wird die Kopfgruppe gesetzt, die
    ''' als übergebene Gruppe aus der erst besten Position der Liste "zylinderPositionen" herrührt.
    ''' </summary>
    ''' <param name="zylinderPositionen"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateCylinderGroup(zylinderPositionen As List(Of PositionenRow)) As Boolean

        ' Each early False leaves the DataSet unchanged.
        If Not Me.CheckHatElektronik Then Return False

        If (zylinderPositionen.Count = 0) Then Return False

        ' This query is lazy and runs again each time it is used. Given positions that are not
        ' valid rows of Positionen are ignored.
        Dim pp = Me.Positionen.Where(Function(pos) pos.IsValid AndAlso zylinderPositionen.Contains(pos))

        '' Achtung: die Positionen müssen noch nicht gruuped sein (kann passieren)
        '' 20171020 daher kein "CylinderGroup" comparison
        If pp.Where(Function(ppp) (ppp.ECylinderType = ECylinderType.M Or ppp.ECylinderType = ECylinderType.MM Or ppp.ECylinderType = ECylinderType.None)).Count > 0 Then
            Return False
        End If

        Dim gruppen = (From p In pp Where p.IsValid AndAlso Not IsNothing(p.CylinderGroup) Select p.CylinderGroup).Distinct

        '' Die Positionen der Liste dürfen höchstens einer Kopfgruppe angehören
        If gruppen.Count > 1 Then
            Return False
        End If

        Dim pGroup As PositionenRow = Nothing
        ' At least one given position must be a valid row of Positionen, because Min of an empty
        ' sequence throws.
        Dim mifareZylinderNr = (From p In pp Select p.AuftragsPositionNr).Min
        Dim gruppe As DsAuftrag.EGruppenRow

        If gruppen.Count = 1 Then
            gruppe = gruppen(0)
        Else
            ' Die Kopfgruppe muss angelegt werden.
            gruppe = EGruppen.NewEGruppenRow
            gruppe.ID = Guid.NewGuid()
            ' The new group and its header position belong to the Schliessung of the first
            ' matching position.
            gruppe.SchliessungenRow = pp(0).SchliessungenRow
            EGruppen.AddEGruppenRow(gruppe)

            ' The header position takes the smallest number of the group, so it comes before the
            ' grouped positions.
            pGroup = Positionen.AddNewPositionenRow(Kopf.ID, "CG", PositionenArt.Unknown, mifareZylinderNr)
            pGroup.Bezeichnung1 = "Gruppe"
            pGroup.AnlagenKopfId = Anlage.ID
            pGroup.SchliessungenRow = pp(0).SchliessungenRow
        End If

        For Each z In pp.OrderBy(Function(zz) zz.AuftragsPositionNr)
            ' Every grouped position must have an ESchliessungenRow.
            z.ESchliessungenRow.EGruppenRow = gruppe
        Next

        ' neue Positionsnummern vergeben
        Dim nextOther = mifareZylinderNr + pp.Count + 1
        Dim nextZyl = mifareZylinderNr + 1

        ' Renumbering runs only when a new header position was created. The header keeps the
        ' smallest number and every other valid position is moved behind the group in its old
        ' order. With smallest number 5 and 3 grouped positions, the header stays 5, the group
        ' gets 6, 7 and 8, and all others get 9 onward.
        For Each pos In (From i In Positionen Where i.IsValid).OrderBy(Function(i) i.AuftragsPositionNr).ToList
            If Not IsNothing(pGroup) AndAlso pos.ID <> pGroup.ID Then
                If pp.Contains(pos) Then
                    pos.AuftragsPositionNr = nextZyl
                    nextZyl += 1
                Else
                    pos.AuftragsPositionNr = nextOther
                    nextOther += 1
                End If
            End If
        Next

        Return True
    End Function

#End Region


End Class
