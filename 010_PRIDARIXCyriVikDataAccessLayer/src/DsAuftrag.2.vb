' Extends the typed order dataset with helpers that add, renumber, copy and mark rows across its
' related tables. Many methods walk DataRelations from a row to its parent or child rows and skip
' rows whose IsValid is false. Both renumbering methods act only for AuftragsArt Einzeln and
' Erweiterung. For Erweiterung they start counting after the highest number held by rows that have
' no Positionen rows, and renumber only rows that do have them. SetVersoSchluesselMarking calls
' CheckVersoSchluesselMarkingIsUnique before it writes a marking and its matching Merkmale row.
Imports System.Runtime.CompilerServices
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Exceptions

Partial Public Class DsAuftrag
    Inherits DataSet

#Region "Public methods"

    ''' <summary>
    ''' Only rows that pass IsValid are deleted; an empty argument list does nothing.
    ''' </summary>
    Public Shared Sub DeleteRows(ParamArray rows As DataRow())
        For Each row In rows.Where(Function(r) r.IsValid())
            row.Delete()
        Next
    End Sub

    Public Function AddNewEGruppenRow(closureRow As SchliessungenRow, description As String) As EGruppenRow
        Dim newRow = Me.EGruppen.NewEGruppenRow

        newRow.ID = Guid.NewGuid
        newRow.SchliessungenID = closureRow.ID
        ' The maximum is taken over the whole EGruppen table, not per closure. Nothing means no
        ' value was found, so the first group gets 1; otherwise, for example, a maximum of 4 gives
        ' 5.
        Dim maxPositionNr = Me.EGruppen.FindMaxValue(Me.EGruppen.PositionNrColumn.Ordinal, -1, Nothing, False)
        If (maxPositionNr Is Nothing) Then
            newRow.PositionNr = 1
        Else
            newRow.PositionNr = CInt(maxPositionNr) + 1
        End If

        ' A null or empty description leaves Bezeichnung at its column default.
        If Not String.IsNullOrEmpty(description) Then
            newRow.Bezeichnung = description
        End If
        Me.EGruppen.AddEGruppenRow(newRow)
        ' The parent AnlagenKopf row is flagged with SetElectronic after the group is added, so
        ' closureRow must have an AnlagenKopfRow.
        closureRow.AnlagenKopfRow.SetElectronic()
        Return newRow
    End Function


    <Obsolete>
    Public Function AddNewPositionenRow(eSchliessung As ESchliessungenRow) As PositionenRow
        Dim posRow As PositionenRow = Me.Positionen.NewPositionenRow

        posRow.ID = Guid.NewGuid
        Dim closureRow = eSchliessung.SchliessungenRow
        ' The first AuftragsKopf_AnlagenKopf link decides the order head. With no link, indexing
        ' (0) throws IndexOutOfRangeException.
        Dim aukRow = closureRow.AnlagenKopfRow.GetAuftragsKopf_AnlagenKopfRows()(0).AuftragsKopfRow
        posRow.AuftragsKopfID = aukRow.ID
        posRow.SchliessungenID = closureRow.ID

        posRow.AuftragsKopfID = aukRow.ID
        posRow.AnlagenKopfId = closureRow.AnlagenKopfID
        posRow.ESchliessungenID = eSchliessung.ID

        ' Fixed values for the new position: AuftragskennzeichenID "N", kind ESchlüssel and
        ' AnzahlS 1.
        posRow.AuftragskennzeichenID = "N"
        posRow.PositionenArt = PositionenArt.ESchlüssel
        posRow.AnzahlS = 1

        Me.Positionen.AddPositionenRow(posRow)
        Return posRow
    End Function

    ''' <summary>
    ''' Keeps valid closures that are not Gruppenschluessel and have neither EGruppen nor
    ''' ESchliessungen child rows. The query is lazy and runs on each enumeration.
    ''' </summary>
    Public Function GetNonElectronicCylinderClosures() As IEnumerable(Of SchliessungenRow)
        Return Me.Schliessungen.Where(
            Function(s) s.IsValid AndAlso Not s.IsGruppenschluessel AndAlso
                        s.GetEGruppenRows().Length = 0 AndAlso s.GetESchliessungenRows().Length = 0)
    End Function

    Public Sub RenumberCylOrgNr()
        ' Any other Art throws CyriVikException before any row is touched.
        Select Case Me.Art
            Case Enums.AuftragsArt.Einzeln, Enums.AuftragsArt.Erweiterung
                ' ok, continue
            Case Else
                Throw New CyriVikException()
        End Select

        ' get next cylinder order number to start at
        Dim cylOrgNr As Integer = 1
        ' For Erweiterung, numbering starts after the highest ESPos among valid cylinder
        ' ESchliessungen without Positionen rows. For example, such rows with ESPos 2 and 5 make
        ' the first renumbered row 6.
        If Me.Art = Enums.AuftragsArt.Erweiterung Then
            Dim newESchl = Me.GetCylinderESchliessungen().Where(
                Function(es) es.IsValid AndAlso es.GetPositionenRows().Length = 0).ToArray()
            If newESchl.Length > 0 Then cylOrgNr = newESchl.Max(Function(es) es.ESPos) + 1
        End If

        ' Renumber cylinder order numbers
        For Each pos In Positionen.Where(
                            Function(p) p.IsValid _
                                        AndAlso Not p.IsESchliessungenIDNull _
                                        AndAlso Not {PositionenArt.ESchlüssel, PositionenArt.Gruppenschluessel}.Contains(CType(p.PositionenArt, PositionenArt))) _
                                .OrderBy(Function(pr) pr.AuftragsPositionNr).ToList()
            ' Qualifying positions are valid, have an ESchliessungenID and are neither ESchlüssel
            ' nor Gruppenschluessel. Taken in AuftragsPositionNr order, each linked ESchliessungen
            ' row gets the next consecutive ESPos. If two positions share one ESchliessungen row,
            ' the later number overwrites the earlier.
            pos.ESchliessungenRow.ESPos = cylOrgNr
            cylOrgNr += 1
        Next
    End Sub

    ''' <summary>
    ''' Returns Nothing when EGruppen is empty or Art is neither Einzeln nor Erweiterung. Otherwise
    ''' it returns, in matrix order, the Schliessungen rows that have EGruppen rows for columns.
    ''' </summary>
    Public Function RenumberEGroups() As SchliessungenRow()

        If Me.EGruppen.Rows.Count = 0 Then
            Return Nothing
        End If

        Dim result As Generic.List(Of SchliessungenRow)

        Select Case Me.Art
            Case Enums.AuftragsArt.Einzeln, Enums.AuftragsArt.Erweiterung
                result = New Generic.List(Of SchliessungenRow)
            Case Else
                Return Nothing
        End Select

        ' The matrix order of the first AnlagenKopf row decides the order in which groups receive
        ' their PositionNr.
        Dim matrixView = Me.AnlagenKopf(0).GetSchliessungenForMatrixColumns(True)
        ' get next cylinder order number to start at
        Dim egOrgNr As Integer = 1
        If Me.Art = Enums.AuftragsArt.Erweiterung Then
            ' The start rule matches RenumberCylOrgNr. Groups holding a valid ESchliessungen row
            ' without Positionen rows keep their numbers, and new numbering starts after their
            ' highest PositionNr.
            Dim newEGroups = Me.EGruppen.Where(
                Function(egr)
                    If egr.IsValid Then
                        Dim esA = egr.GetESchliessungenRows()
                        Return esA.Any(Function(eschl) eschl.IsValid AndAlso eschl.GetPositionenRows().Length = 0)
                    End If
                    Return False
                End Function).ToArray

            If newEGroups.Length > 0 Then
                ' determine max of existing EGroups
                egOrgNr = newEGroups.Max(Function(eg) eg.PositionNr) + 1
            End If
        End If

        ' Records groups that have already been renumbered. A group reached again under a later
        ' matrix Schliessungen keeps the number from its first occurrence.
        Dim nrDict = New Generic.Dictionary(Of Guid, Boolean)
        ' Renumber cylinder order numbers
        For i As Integer = 0 To matrixView.Count - 1
            Dim schl As SchliessungenRow = matrixView(i).Row
            Dim egRows = schl.GetEGruppenRowsForColumns
            If egRows.Length > 0 Then
                ' schl is first occurence of egroup
                For Each egRow In egRows
                    Dim eSchlA = egRow.GetESchliessungenRows()

                    If Not nrDict.ContainsKey(egRow.ID) Then
                        Dim renumberGroup As Boolean = True
                        If Me.Art = Enums.AuftragsArt.Erweiterung Then
                            ' In Erweiterung a group is renumbered only if every one of its
                            ' ESchliessungen rows is valid and has Positionen rows. A group
                            ' without ESchliessungen rows passes All and is renumbered.
                            If Not eSchlA.All(
                                        Function(eSchl) eSchl.IsValid AndAlso eSchl.GetPositionenRows().Length > 0) Then
                                ' egroup includes eSchl for positions in erweiterungsauftrag -> don't renumber
                                renumberGroup = False
                            End If
                        End If
                        If renumberGroup Then
                            egRow.PositionNr = egOrgNr
                            nrDict.Add(egRow.ID, True)
                            egOrgNr += 1
                        End If
                    End If

                    ' renumber eSchlueessel (of this egroup)=Zylinderpositionsnummer
                    Dim esPos As Integer = 1
                    ' ESPos restarts for each group: at 1, or in Erweiterung after the highest
                    ' ESPos of the group's rows without Positionen rows. This block runs on every
                    ' occurrence of a group, but it yields the same numbers each time because rows
                    ' without Positionen keep their ESPos.
                    If Me.Art = Enums.AuftragsArt.Erweiterung Then
                        Dim newESchl = eSchlA.Where(Function(eschl) eschl.IsValid AndAlso eschl.GetPositionenRows().Length = 0).ToArray
                        If newESchl.Length > 0 Then
                            esPos = newESchl.Max(Function(eschl) eschl.ESPos) + 1
                        End If
                    End If

                    ' Only valid rows that have Positionen rows are renumbered; for example, three
                    ' such rows get 1, 2 and 3.
                    For Each eSchlRow In eSchlA.Where(Function(eschl) eschl.IsValid AndAlso eschl.GetPositionenRows().Length > 0)
                        eSchlRow.ESPos = esPos
                        esPos += 1
                    Next
                Next
                ' Each matrix Schliessungen row is added once, however many groups it carries.
                result.Add(schl)
            End If
        Next

        Return result.ToArray()
    End Function

    ''' <summary>
    ''' The filter is lazy, so rows added later show up on the next enumeration.
    ''' </summary>
    Public Function GetCylinderESchliessungen() As IEnumerable(Of ESchliessungenRow)
        Return Me.ESchliessungen().Where(
            Function(es) es.IsValid AndAlso es.Art = ESchliessungsArt.Cylinder)
    End Function


    ''' <summary>
    ''' Replaces entry in Merkmale with "_Schliessplandatum" with date value of AnlagenKopf.KWDDatum
    ''' </summary>
    Public Sub MarkAsSystemBasedExtension()
        ' These rows are collected first but are used only when there is no Anlage.
        Dim merkmaleRows() = Me.Merkmale.Where(Function(mr) mr.IsValid AndAlso mr.Merkmal = "_Schliessplandatum").ToArray()
        Dim anlageRow As AnlagenKopfRow = Me.Anlage
        If anlageRow Is Nothing Then
            ' No anlage: remove markings, if any
            For Each mr In merkmaleRows
                mr.Delete()
            Next
            Exit Sub
        End If

        Dim ts As DateTime
        ' A null KWDDatum falls back to the current local time. ToShortDateString formats the
        ' value with the current culture.
        If anlageRow.IsKWDDatumNull Then
            ts = Now
        Else
            ts = anlageRow.KWDDatum
        End If

        Me.Merkmale.SetUniqueMerkmalForAnlagenKopf(anlageRow, "_Schliessplandatum", ts.ToShortDateString())
    End Sub


    ''' <summary>
    ''' Checks if entry in Merkmale with "_Schliessplandatum" exists
    ''' </summary>
    Public Function IsSystemBasedExtension() As Boolean
        Dim anlageRow As AnlagenKopfRow = Me.Anlage
        If anlageRow Is Nothing Then
            Return False
        End If
        ' Looks only at the Merkmale child rows of the Anlage, whereas the removal branch of
        ' MarkAsSystemBasedExtension scans the whole Merkmale table.
        Dim merkmaleRows() = anlageRow.GetMerkmaleRows()
        Return merkmaleRows.Any(Function(m) m.IsValid AndAlso m.Merkmal = "_Schliessplandatum")
    End Function

    ''' <summary>
    ''' Each copy gets a Schliessungen row, and every position of the set is copied and pointed at
    ''' it. Under Zylinder technology the row of the first linked position is reused; otherwise it
    ''' is copied. For example, 3 positions and 2 copies give 6 new rows. numberOfCopies of 0 or
    ''' less returns an empty array.
    ''' </summary>
    Public Function DuplicateSet(setPositions As IEnumerable(Of PositionenRow), numberOfCopies As Integer, copyFunctions As Boolean) As PositionenRow()
        Dim newPositions As New List(Of PositionenRow)
        Dim setPositionenRows As PositionenRow() = setPositions.ToArray
        Dim newSchliessungsRow As SchliessungenRow

        If setPositionenRows.Length = 0 Then
            Return newPositions.ToArray
        End If

        Dim firstPosition As SchliessungenRow = setPositionenRows.FirstOrDefault(Function(p) Not p.IsSchliessungenIDNull).SchliessungenRow
        Dim technology As Technologie = AuftragsKopf(0).Technology
        ' Function rows are copied only when requested and the technology is not Zylinder, where
        ' the Schliessungen row is shared.
        Dim copyFunctionsOfSet As Boolean = copyFunctions And technology <> Technologie.Zylinder

        For i As Integer = 0 To numberOfCopies - 1

            If technology = Technologie.Zylinder Then
                newSchliessungsRow = firstPosition
            Else
                newSchliessungsRow = firstPosition.Copy
            End If

            If copyFunctionsOfSet AndAlso Not IsNothing(newSchliessungsRow) Then
                ' Valid "X" functions in which the original is the Y side are recreated with the
                ' copy as the Y side. Valid "I" functions in which it is the X side are recreated
                ' with the copy as the X side.
                For Each fRow As FunktionenRow In firstPosition.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId.
                                                                Where(Function(f) f.IsValid AndAlso f.SchliessungsArtID = "X")
                    Me.Funktionen.AddNewFunktionenRow(fRow.XSchlID, newSchliessungsRow.ID, fRow.SchliessungsArtID)
                Next
                For Each fRow As FunktionenRow In firstPosition.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId.
                                                                Where(Function(f) f.IsValid AndAlso f.SchliessungsArtID = "I")
                    Me.Funktionen.AddNewFunktionenRow(newSchliessungsRow.ID, fRow.YSchlID, fRow.SchliessungsArtID)
                Next
            End If

            For Each setPos In setPositionenRows

                Dim newPos As PositionenRow = setPos.Copy

                ' A copied position without a SchliessungenID keeps whatever Copy gave it.
                If Not setPos.IsSchliessungenIDNull Then newPos.SchliessungenID = newSchliessungsRow.ID

                newPositions.Add(newPos)

                ' Each copy is passed to SetOrderlineNumber as soon as it is collected, in
                ' copy-then-position order.
                Me.Positionen.SetOrderlineNumber(newPos, -1)
            Next

        Next

        Return newPositions.ToArray
    End Function

    ''' <summary>
    ''' Visits unused Schliessungen in SPos order and follows the functions in which each one is the
    ''' X side. It returns how many "B" positions it created, at most one per Schliessungen.
    ''' </summary>
    Public Function CreatePositionenForNotVisibleISchliessungenInErw() As Integer
        Dim count As Integer = 0
        For Each Schliessung In Me.Schliessungen.UnusedSchliessungen.OrderBy(Function(s) s.SPos)
            For Each newFunction In Schliessung.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId

                Dim neIschliessungInNewAnlage As SchliessungenRow = newFunction.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId

                ' The Y-side Schliessungen must have AuftragskennzeichenID "N" and at least one
                ' Positionen row; otherwise the next function is tried.
                If neIschliessungInNewAnlage.AuftragskennzeichenID <> "N" OrElse
                    neIschliessungInNewAnlage.GetPositionenRows().Count = 0 Then

                    Continue For
                Else
                    ' The new position is tied to the first AuftragsKopf and AnlagenKopf rows and
                    ' to the unused Schliessungen, not to the Y side.
                    Dim newPosition As PositionenRow = Me.Positionen.AddNewPositionenRow(Me.AuftragsKopf(0).ID, "B")
                    newPosition.AnlagenKopfId = Me.AnlagenKopf(0).ID
                    newPosition.SchliessungenID = Schliessung.ID
                    count += 1

                    ' Only one new amount is enough here during no new positions are created in the Ui
                    Exit For
                End If

            Next
        Next
        Return count
    End Function

    ''' <summary>
    ''' Checks if parameter marking is different from the one of current row
    ''' and if so, checks marking against all markings in all anlagen in DB.
    ''' </summary>
    ''' <param name="row">row to be modified.</param>
    ''' <param name="columnName">columnnbs.</param>
    ''' <param name="anlagenKopfRow">anlage related to the set.</param>
    ''' <param name="marking">new markking.</param>
    ''' <returns>True, if check was succesfull or marking did not change, false if marking already exists.</returns>
    Public Function CheckVersoSchluesselMarkingIsUnique(row As DataRow, columnName As String, anlagenKopfRow As AnlagenKopfRow, marking As String) As Boolean
        ' After trimming, a null, empty or whitespace-only marking returns True without any
        ' lookup.
        If marking IsNot Nothing Then
            marking = marking.Trim()
        End If

        ' Empty marking is OK, e.g. when updating defaults without altering row.
        If String.IsNullOrEmpty(marking) Then
            Return True
        End If

        ' Single quotes are doubled here, and that doubled text is what both comparisons below
        ' use.
        marking = marking.Replace("'", "''")

        ' check, if marking changed at all (e.g. User may change other values on same row)
        If row(columnName).Equals(DBNull.Value) AndAlso String.IsNullOrEmpty(marking) OrElse
            Not row(columnName).Equals(DBNull.Value) AndAlso row(columnName).ToString = marking Then

            ' An unchanged cell value counts as unique, so editing other columns of the same row
            ' passes.
            Return True
        End If

        ' The search covers only Merkmale rows held in this dataset. A conflict is a valid row
        ' with key _VersoSchluesselMarking and an equal Auspraegung that belongs to a valid
        ' AnlagenKopf other than the given one. Rows of the same Anlage or without an Anlage never
        ' conflict.
        Return Not Me.Merkmale.GetValidRows().Any(
                        Function(mr)
                            If mr.IsMerkmalNull OrElse Not mr.Merkmal = "_VersoSchluesselMarking" Then Return False
                            If mr.IsAuspraegungNull OrElse Not mr.Auspraegung = marking Then Return False
                            Dim anlage As AnlagenKopfRow = mr.AnlagenKopfRow
                            Return Not anlage Is Nothing AndAlso anlage.IsValid AndAlso Not anlage Is anlagenKopfRow
                        End Function)
    End Function

    Public Sub SetVersoSchluesselMarking(row As DataRow, columnName As String, anlagenKopfRow As AnlagenKopfRow, marking As String)
        If marking IsNot Nothing Then marking = marking.Trim()
        Dim newMarking As String = marking
        ' When the check fails, the method returns without changing anything or raising an error.
        If Me.CheckVersoSchluesselMarkingIsUnique(row, columnName, anlagenKopfRow, newMarking) Then

            ' The Verso check runs only after uniqueness passes and throws ApplicationException
            ' for any other AnlagenTyp.
            If anlagenKopfRow.AnlagenTyp <> AnlagenTyp.Verso Then
                Throw New ApplicationException($"DsAuftrag.SetVersoSchluesselMarking: Anlage '{anlagenKopfRow.ID}' ist keine Verso-Anlage")
            End If

            Dim oldMarking As String = row(columnName).ToString
            ' The old cell text is removed from the Anlage first; a DBNull or empty cell converts
            ' to an empty string and skips the removal.
            If oldMarking <> String.Empty Then anlagenKopfRow.RemoveVersoKeyMarking(oldMarking)

            ' An empty marking clears the cell to DBNull and adds no Merkmale row.
            If String.IsNullOrEmpty(newMarking) Then
                row(columnName) = DBNull.Value
            Else
                row(columnName) = newMarking

                Dim versoMarkingDefaults = anlagenKopfRow.GetMerkmale("_VersoSchluesselMarking")
                ' A Merkmale default is added only when no _VersoSchluesselMarking of this Anlage
                ' already has the same Auspraegung, so repeated calls add no duplicates.
                If versoMarkingDefaults.All(
                                    Function(versoSchluesselMarking)
                                        Return versoSchluesselMarking.IsAuspraegungNull OrElse
                                            Not versoSchluesselMarking.Auspraegung = marking
                                    End Function) Then
                    Me.Merkmale.AddMerkmal(anlagenKopfRow, "_VersoSchluesselMarking", newMarking)
                End If

            End If
        End If
    End Sub

#End Region


End Class
