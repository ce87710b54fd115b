Imports PRIDARIX.CyriVik.Common.Enums

' Members of the DsAuftrag rows and tables that their callers use and no piece holds.
Partial Public Class DsAuftrag

    Partial Public Class EFunktionenRow

        ''' <summary>
        ''' True for a valid function of the key <paramref name="eKey"/> on the lock <paramref name="eLock"/>.
        ''' </summary>
        Public Function AreRelatedTo(ByVal eKey As ESchliessungenRow, ByVal eLock As ESchliessungenRow) As Boolean
            Return Me.IsValid() AndAlso Not IsXESchlissungenIDNull() AndAlso XESchlissungenID = eKey.ID AndAlso YESchliessungenID = eLock.ID
        End Function

        ''' <summary>
        ''' True for a valid function of the group <paramref name="eGroup"/> on the lock <paramref name="eLock"/>.
        ''' </summary>
        Public Function AreRelatedTo(ByVal eGroup As EGruppenRow, ByVal eLock As ESchliessungenRow) As Boolean
            Return Me.IsValid() AndAlso Not IsXEGruppenIDNull() AndAlso XEGruppenID = eGroup.ID AndAlso YESchliessungenID = eLock.ID
        End Function

    End Class

    Partial Public Class EGruppenRow

        ''' <summary>
        ''' True when a valid function ties this group to the lock <paramref name="eLock"/>.
        ''' </summary>
        Public Function AreRelatedTo(ByVal eLock As ESchliessungenRow) As Boolean
            Return Me.IsValid() AndAlso CType(Me.Table.DataSet, DsAuftrag).EFunktionen.Any(Function(f) f.AreRelatedTo(Me, eLock))
        End Function

    End Class

    Partial Public Class MerkmaleRow

        Public Function IsMerkmalNull() As Boolean
            Return Me.IsNull(Me.Table.Columns("Merkmal"))
        End Function

    End Class

    Partial Public Class PositionenDataTable

        ''' <summary>
        ''' Adds a new position of the order with the given order mark and kind, numbered by
        ''' SetOrderlineNumber with <paramref name="auftragsPositionNr"/>.
        ''' </summary>
        Public Function AddNewPositionenRow(ByVal auftragsKopfId As Guid, ByVal auftragskennzeichenId As String,
                                           Optional ByVal positionenArt As PositionenArt = PositionenArt.Unknown,
                                           Optional ByVal auftragsPositionNr As Integer = -1) As PositionenRow
            Dim row As PositionenRow = Me.NewPositionenRow()
            row.ID = Guid.NewGuid()
            row.AuftragsKopfID = auftragsKopfId
            row.AuftragskennzeichenID = auftragskennzeichenId
            row.PositionenArt = positionenArt
            Me.AddPositionenRow(row)
            SetOrderlineNumber(row, auftragsPositionNr)
            Return row
        End Function

        ''' <summary>
        ''' Gives the position the number <paramref name="auftragsPositionNr"/> its caller means it to have (one
        ''' read from a file, or one the caller made room for or renumbers after); when another position has
        ''' that number, it and the later ones move one down. With 0 the lowest number no other position has,
        ''' with -1 the number after the highest one.
        ''' </summary>
        Public Sub SetOrderlineNumber(ByVal row As PositionenRow, ByVal auftragsPositionNr As Integer)
            Dim others = Me.Where(Function(p) p.IsValid() AndAlso p IsNot row).ToList()
            If auftragsPositionNr = -1 Then
                row.AuftragsPositionNr = If(others.Any(), others.Max(Function(p) p.AuftragsPositionNr), 0) + 1
            ElseIf auftragsPositionNr = 0 Then
                row.AuftragsPositionNr = Enumerable.Range(1, others.Count + 1).First(Function(nr) Not others.Any(Function(o) o.AuftragsPositionNr = nr))
            Else
                If others.Any(Function(o) o.AuftragsPositionNr = auftragsPositionNr) Then
                    For Each p As PositionenRow In others.Where(Function(o) o.AuftragsPositionNr >= auftragsPositionNr)
                        p.AuftragsPositionNr += 1
                    Next
                End If
                row.AuftragsPositionNr = auftragsPositionNr
            End If
        End Sub

        ''' <summary>
        ''' Numbers the valid positions in their order one after the other, starting after <paramref name="start"/>.
        ''' </summary>
        Public Sub SeriallyNumberAuftragsPositionenNr(ByVal start As Integer)
            Dim nr As Integer = start
            For Each p As PositionenRow In Me.Where(Function(r) r.IsValid()).OrderBy(Function(r) r.AuftragsPositionNr).ToList()
                nr += 1
                If p.AuftragsPositionNr <> nr Then p.AuftragsPositionNr = nr
            Next
        End Sub

        ''' <summary>
        ''' True when the closures of the positions all have the same functions (see
        ''' SchliessungenDataTable.CheckForIdenticalFunctions).
        ''' </summary>
        Public Function CheckForIdenticalFunctions(ByVal positionen As IEnumerable(Of PositionenRow)) As Boolean
            Dim ids As List(Of Guid) = positionen.Where(Function(p) p.IsValid() AndAlso Not p.IsSchliessungenIDNull()).Select(Function(p) p.SchliessungenID).Distinct().ToList()
            Dim closures = CType(Me.DataSet, DsAuftrag).Schliessungen.AsEnumerable().Where(Function(s) ids.Contains(s.ID))
            Return SchliessungenDataTable.CheckForIdenticalFunctions(closures)
        End Function

    End Class

End Class
