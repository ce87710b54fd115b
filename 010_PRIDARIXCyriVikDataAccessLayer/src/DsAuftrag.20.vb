' Extends the generated EGruppen row of the DsAuftrag typed dataset with logic for an electronic
' group and its keys. Group settings such as factory index, group type and order marker are stored
' as Merkmale rows keyed by name. They are read through GetMerkmalsWertByMerkmal and written
' through SetGruppenMerkmaleUnique, which replaces an existing entry. The other members walk the
' group's ESchliessungen rows and their Positionen rows to count keys, collect order position
' numbers, append keys with a new position, copy the group or remove it.
Option Explicit On
Option Strict On

Imports PRIDARIX.CyriVik.Common

Partial Class DsAuftrag
    Partial Public Class EGruppenRow
        Private _IsCylinderGroup As Integer = -2
        Private _IsLegacyGroup As Integer = -2

        Public ReadOnly Property MyDataSet As DsAuftrag
            Get
                ' Casts the owning table's DataSet so members can reach sibling tables such as
                ' ESchliessungen, Positionen, Merkmale and Kopf.
                Return CType(Me.tableEGruppen.DataSet, DsAuftrag)
            End Get
        End Property

        Public ReadOnly Property HasSpecialEKeys As Boolean
            Get
                ' A "Dynamic" group counts as having special keys without looking at them;
                ' otherwise only valid keys flagged special count.
                If Me.FactoryEgroupType <> "Dynamic" Then
                    Return Me.GetESchliessungenRows().Any(Function(eSchliessung As ESchliessungenRow) eSchliessung.IsValid() AndAlso eSchliessung.IsSpecialEKey)
                End If
                Return True
            End Get
        End Property

        Public ReadOnly Property HasOnlyOrNoSpecialEKeys As Boolean
            Get
                ' With no special keys the result is True; otherwise hasSpecial is True, so All
                ' requires every key row, valid or not, to be special. A Dynamic group with no key
                ' rows also gives True.
                Dim hasSpecial As Boolean = Me.HasSpecialEKeys
                If Not hasSpecial Then
                    Return True
                Else
                    Return Me.GetESchliessungenRows().All(Function(eSchliessung As ESchliessungenRow) eSchliessung.IsSpecialEKey = hasSpecial)
                End If
            End Get
        End Property

        Public ReadOnly Property NumberOEfKeys As Integer
            Get
                ' In read-only mode each key row counts once; otherwise quantities are summed,
                ' e.g. two keys with positions (AnzahlS 1, AnzahlZ 0) and (2, 1) give 4. Neither
                ' branch filters out invalid rows.
                If Me.MyDataSet.Kopf.IsReadOnlySpl Then
                    Return Me.GetESchliessungenRows().Length
                Else
                    Dim keyCount As Integer = 0
                    For Each eSchl As ESchliessungenRow In Me.GetESchliessungenRows()
                        For Each pos As PositionenRow In eSchl.GetPositionenRows()
                            keyCount += pos.AnzahlS + pos.AnzahlZ
                        Next
                    Next
                    Return keyCount
                End If
            End Get
        End Property

        Public Property FactoryIndex As String
            Get
                ' Returns an empty string when the characteristic is missing.
                Return Me.GetMerkmalsWertByMerkmal("FactoryIndex")
            End Get
            Set(value As String)
                ' Setting an empty string removes the entry, because SetGruppenMerkmaleUnique
                ' deletes the old row and then adds nothing.
                Me.SetGruppenMerkmaleUnique("FactoryIndex", value.ToString())
            End Set
        End Property

        Public Property FactoryEgroupType As String
            Get
                Return Me.GetMerkmalsWertByMerkmal("FactoryEgroupType")
            End Get
            Set(value As String)
                Me.SetGruppenMerkmaleUnique("FactoryEgroupType", value.ToString())
            End Set
        End Property

        Public Property AuftragsKennzeichenID As String
            Get
                Dim kennzeichen As String = Me.GetMerkmalsWertByMerkmal("Auftragskennzeichen")
                ' A missing or empty marker reads as "U".
                If String.IsNullOrEmpty(kennzeichen) Then
                    Return "U"
                Else
                    Return kennzeichen
                End If
            End Get
            Set(value As String)
                Me.SetGruppenMerkmaleUnique("Auftragskennzeichen", value.ToString())
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                ' A stored factory index such as "7" gives 7 and takes precedence over PositionNr.
                ' CInt throws on text that is not numeric.
                If Not String.IsNullOrEmpty(Me.FactoryIndex) Then
                    Return CInt(Me.FactoryIndex)
                Else
                    Return Me.PositionNr
                End If
            End Get
        End Property

        ''' <summary>
        ''' Remove this Egroup and the related E-Keys.
        ''' </summary>
        ''' <remarks>Related objects like positions or E-Funktions/E-Gruppen which are used by
        '''other E-Keys will be deleted by the database constraints.</remarks>
        Public Sub Remove()
            ' The system head is read before the group row is deleted, so it is still at hand for
            ' SetElectronic afterwards.
            Dim anlage As AnlagenKopfRow = Me.SchliessungenRow.AnlagenKopfRow
            For Each eSchl As ESchliessungenRow In Me.GetESchliessungenRows
                eSchl.Remove()
            Next
            Me.SaveDelete()
            anlage.SetElectronic()
        End Sub

        ''' <summary>
        ''' Add a new E-Schliessung to this EGruppe. Important: Saving must be done later by the caller!
        ''' </summary>
        ''' <returns>A pointer to the new object.</returns>
        Public Function AddKey() As ESchliessungenRow
            ' The ByRef position is only a placeholder, so the new position row is not passed back
            ' to this caller.
            Dim position As PositionenRow = Nothing
            Return Me.AddKey(position)
        End Function

        ''' <summary>
        ''' Add a new E-Schliessung to this EGruppe. Important: Saving must be done later by the caller!
        ''' </summary>
        ''' <returns>A pointer to the new object.</returns>
        Public Function AddKey(ByRef position As PositionenRow) As ESchliessungenRow
            ' The key name comes from the group's Bezeichnung and is shortened in stages only
            ' while it exceeds the column limit: first trimmed, then double spaces replaced in one
            ' pass (four spaces become two), and finally cut to MaxLength.
            Dim eSchlTrimmedBez As String = Bezeichnung
            Dim maxLength As Integer = Me.MyDataSet.ESchliessungen.BezeichnungColumn.MaxLength
            If eSchlTrimmedBez.Length > maxLength Then
                eSchlTrimmedBez = eSchlTrimmedBez.Trim()
            End If
            If eSchlTrimmedBez.Length > maxLength Then
                eSchlTrimmedBez = eSchlTrimmedBez.Replace("  ", " ")
            End If
            If eSchlTrimmedBez.Length > maxLength Then
                eSchlTrimmedBez = eSchlTrimmedBez.Substring(0, maxLength)
            End If

            Dim newKey As ESchliessungenRow = Me.MyDataSet.ESchliessungen.AddNewESchliessungenRow(Me.SchliessungenRow, Nothing, ESchliessungsArt.Key, ECylinderType.None, eSchlTrimmedBez)
            ' Each new key gets its own position row with AnzahlS 1, and that row is handed back
            ' through the ByRef argument.
            position = Me.AddNewPositionenRow(newKey)
            Dim filterObject As String = "'" + Me.ID.ToString() + "'"
            ' Looks up the largest ESPos among key rows filtered by this group's quoted ID. The
            ' new key is not assigned to the group until later, so it is not counted. For example,
            ' existing positions 1, 2 and 3 give 4, and no match gives 1.
            Dim maxESkeyPosResult As Object = Me.MyDataSet.ESchliessungen.FindMaxValue(Me.MyDataSet.ESchliessungen.ESPosColumn.Ordinal, Me.MyDataSet.ESchliessungen.EGruppenIDColumn.Ordinal, filterObject, False)
            If maxESkeyPosResult Is Nothing Then
                newKey.ESPos = 1
            Else
                newKey.ESPos = CInt(maxESkeyPosResult) + 1
            End If
            newKey.EGruppenID = Me.ID
            Return newKey
        End Function

        ''' <summary>
        ''' Creates a copy of the EGruppe to be added to the EGruppe table
        ''' </summary>
        ''' <param name="eGruppenTable">E-Gruppe table</param>
        Public Function Copy(ByVal eGruppenTable As EGruppenDataTable) As EGruppenRow
            ' NewEGruppenRow returns a detached row, so the caller must add the copy to the table.
            Dim copyEgruppe As EGruppenRow = eGruppenTable.NewEGruppenRow
            copyEgruppe.ItemArray = Me.ItemArray
            copyEgruppe.ID = Guid.NewGuid()
            ' Stores the original ID in Masters under the copy's new ID, linking the copy back to
            ' its source.
            Masters(copyEgruppe.ID) = ID
            Return copyEgruppe
        End Function

        Public Function SetGruppenMerkmaleUnique(ByVal schluessel As String, ByVal wert As String) As Boolean
            ' Only the first valid entry whose name matches, ignoring case, is deleted. A
            ' non-empty value is then added, so at most one entry is replaced. The result is
            ' always True.
            For Each row As MerkmaleRow In Me.GetMerkmaleValidRows
                If row.Merkmal.ToUpper() = schluessel.ToUpper() Then
                    row.Delete()
                    Exit For
                End If
            Next

            If Not IsNothing(wert) AndAlso wert.Length <> 0 Then
                Me.MyDataSet.Merkmale.AddMerkmal(Me, schluessel, wert)
            End If

            Return True
        End Function

        ''' <summary>
        ''' Joins distinct position numbers with single spaces, in order of first appearance.
        ''' </summary>
        Public Function GetPosNoByEGroup() As String
            Dim numberList As New List(Of String)
            Me.FillPosNoListByEGroup(numberList)
            Return String.Join(" ", numberList.ToArray())
        End Function

        Public Function FillPosNoListByEGroup(ByVal posNoList As List(Of String)) As Dictionary(Of String, Integer)
            Dim numberOccurences = New Dictionary(Of String, Integer)
            ' Only valid functions that lock outside or inside count. Each one leads to its Y key,
            ' and from there to that key's valid positions.
            For Each f As EFunktionenRow In Me.GetEFunktionenRows().Where(Function(ef As EFunktionenRow) ef.IsValid() AndAlso (ef.SchliesstAussen OrElse ef.SchliesstInnen))
                For Each p As PositionenRow In f.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.GetPositionenRows().Where(Function(r As PositionenRow) r.IsValid())
                    Dim pNo As String = p.AuftragsPositionNr.ToString()
                    ' Entries already in posNoList are kept and are never duplicated. The
                    ' dictionary counts every occurrence, so positions 10, 10 and 20 add "10" and
                    ' "20" to the list and give counts 10→2 and 20→1.
                    If Not posNoList.Contains(pNo) Then
                        posNoList.Add(pNo)
                    End If
                    If numberOccurences.ContainsKey(pNo) Then
                        numberOccurences(pNo) += 1
                    Else
                        numberOccurences.Add(pNo, 1)
                    End If
                Next
            Next

            Return numberOccurences
        End Function

        Public Function GetMerkmaleValidRows() As IEnumerable(Of MerkmaleRow)
            ' Sorting by name makes the first match returned by GetMerkmalsWertByMerkmal
            ' deterministic.
            Return Me.GetMerkmaleRows().Where(Function(m As MerkmaleRow) m.IsValid()).OrderBy(Function(m) m.Merkmal)
        End Function

        Public Function GetMerkmalsWertByMerkmal(ByVal merkmal As String) As String
            ' The match here is exact and case-sensitive, unlike the case-insensitive match used
            ' when replacing an entry.
            Dim merkmaleWerte = GetMerkmaleValidRows().Where(Function(m As MerkmaleRow) m.Merkmal.Equals(merkmal)).ToList()
            If Not merkmaleWerte.Any Then
                Return String.Empty
            End If

            Return merkmaleWerte.First.Auspraegung
        End Function

        Private Function AddNewPositionenRow(ByVal eSchliessung As ESchliessungenRow) As PositionenRow
            Dim schliessung As SchliessungenRow = eSchliessung.SchliessungenRow
            ' Requires at least one AuftragsKopf_AnlagenKopf link for the system head; the first
            ' link supplies the order head.
            Dim auftragsKopfRow As AuftragsKopfRow = schliessung.AnlagenKopfRow.GetAuftragsKopf_AnlagenKopfRows()(0).AuftragsKopfRow
            Dim newPosition As PositionenRow = Me.MyDataSet.Positionen.AddNewPositionenRow(auftragsKopfRow.ID, "N", PositionenArt.ESchlüssel)
            newPosition.SchliessungenID = schliessung.ID
            newPosition.AnlagenKopfId = schliessung.AnlagenKopfID
            newPosition.ESchliessungenID = eSchliessung.ID
            newPosition.AnzahlS = 1
            Return newPosition
        End Function

        Public Function GetLastKey() As ESchliessungenRow
            ' Returns Nothing when the group has no key rows. Otherwise it returns the row with
            ' the highest ESPos, including invalid rows.
            If (Not Me.GetESchliessungenRows().Any()) Then
                Return Nothing
            End If

            Return Me.GetESchliessungenRows().OrderBy(Function(ekey As ESchliessungenRow) ekey.ESPos).LastOrDefault()
        End Function

    End Class
End Class
