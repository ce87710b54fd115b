' Reads the closure columns of the key matrix from the sheet cells and turns each non-blank column
' into a MatrixColumn after checking its SPos, key count and function letters. It then writes the
' collected columns into the DsAuftrag dataset as closure rows, function rows and position rows.
' The first pass fills a dictionary keyed by full SPos. The second pass reuses or creates closure
' rows and returns one ID per sheet column. Progress is reported through OnStatusChanged as two
' consecutive steps.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class ExcelManager
    Inherits ExcelProxy

    ''' <summary>
    ''' Save all for this anlage in first step
    ''' </summary>
    Private Function ImportSchliessungen(ByVal ds As DsAuftrag, ByVal lastCell As Drawing.Point, ByVal actualStep As Integer, ByVal numberOfSteps As Integer) As Guid()
        ' Cylinder plants import no closures, so the caller receives Nothing rather than an array.
        If ds.Anlage.AnlagenTyp = AnlagenTyp.Zylinder Then
            Return Nothing
        End If

        ' Counts the columns from MatrixStartColumnIndex through lastCell.X inclusive; for
        ' example, a start of 5 and X of 9 gives 5.
        Dim number As Integer = lastCell.X - MatrixStartColumnIndex + 1
        If number < 1 Then
            ' No matrix columns returns an empty array, not Nothing, so callers can tell this
            ' apart from the cylinder case.
            Return New Guid(-1) {}
        End If

        ' Read in all cells with spos or Closuredefinition
        Dim matrixColumns As New Dictionary(Of String, MatrixColumn)(number)
        ' One slot per sheet column by offset from the start column; blank columns keep
        ' Guid.Empty.
        Dim columnIds(number - 1) As Guid
        For index As Integer = MatrixStartColumnIndex To lastCell.X


            ' Points here are built with the row index first and the column index second.
            Dim spos As String = GetValue(_cells, New Drawing.Point(SposRowIndex, index))
            Dim description = GetValue(_cells, New Drawing.Point(DescriptionRowIndex, index))
            Dim slaString As String = GetValue(_cells, New Drawing.Point(KeycountRowIndex, index))

            Dim functionsInSpaltenReihenfolge As Char() = ReadColumnFunctionsWithDistinct(index, lastCell)
            Dim vorzugsschliessung = String.Empty

            ' A SobezRowIndex of -1 means the sheet has no such row, so the value stays empty.
            If SobezRowIndex > -1 Then
                vorzugsschliessung = GetValue(_cells, New Drawing.Point(SobezRowIndex, index))
            End If

            ' A column is taken only if at least one of SPos, description, key count or function
            ' letters is present; fully blank columns are skipped but still count toward progress.
            If spos.Length > 0 OrElse description.Length > 0 OrElse slaString.Length > 0 OrElse functionsInSpaltenReihenfolge.Length > 0 Then
                Dim matrixColumn As New MatrixColumn
                ' Records the new column's ID now; the second pass may replace it with an existing
                ' closure row's ID.
                columnIds(index - MatrixStartColumnIndex) = matrixColumn.ID

                If spos.Length = 0 Then
                    ' A main key set column (X) must carry its own SPos, while Z or M columns can
                    ' derive one from GetSPosForZmColumn.
                    If functionsInSpaltenReihenfolge.Contains("X"c) Then
                        Throw New ImportException(Resources.Validation_NoClosureForMainKeySet, Drawing.Color.Empty)

                    ElseIf functionsInSpaltenReihenfolge.Contains("Z"c) Or functionsInSpaltenReihenfolge.Contains("M"c) Then
                        spos = GetSPosForZmColumn(index, lastCell)
                    End If
                End If

                If spos.Length = 0 Then
                    Throw New ImportException(Resources.Matrix_NoSPosSet, index, SposRowIndex)
                End If

                If Not Logging.Helper.SPos.TryParse(spos, matrixColumn.SPos) Then
                    Throw New ImportException(String.Format(Resources.Validation_WrongSPos, spos), index, SposRowIndex)
                End If

                Dim sposToCheck As String = matrixColumn.SPos.FullSPos
                ' Duplicates are detected on FullSPos, the same string later used as the
                ' dictionary key.
                If matrixColumns.ContainsKey(sposToCheck) Then
                    Throw New ImportException(String.Format(Resources.Validation_DoubleSPos, sposToCheck), index, SposRowIndex)
                End If

                'Search for closure number for spos
                Dim schliessung As DsAuftrag.SchliessungenRow = Nothing
                If _sposLookUp IsNot Nothing Then
                    ' The lookup is keyed by the raw cell text rather than FullSPos, and only its
                    ' first match supplies the closure number and type.
                    schliessung = _sposLookUp(spos).FirstOrDefault()
                End If

                If schliessung IsNot Nothing Then
                    matrixColumn.ClosureNumber = schliessung.SchliessungsNr
                    matrixColumn.ClosureType = schliessung.SchliessungsArtID
                End If

                ' An empty key count leaves SlaCol at its default, which later suppresses the
                ' position row.
                If Not String.IsNullOrEmpty(slaString) AndAlso Not Int32.TryParse(slaString, matrixColumn.SlaCol) Then
                    Throw New ImportException(Resources.Validation_NotPositivNumeric, index, KeycountRowIndex)
                End If

                If vorzugsschliessung.Length > 0 Then
                    matrixColumn.SoBez = vorzugsschliessung
                End If

                Dim isGroupKeyClosure As Boolean = matrixColumn.SPos.IsGroupKeyClosure
                For i As Integer = 0 To functionsInSpaltenReihenfolge.Length - 1
                    Dim functionChar As Char = functionsInSpaltenReihenfolge(i)
                    If functionChar <> ControlChars.NullChar Then
                        ' Null characters mean no function in that row. Group key closures allow
                        ' only X, and other closures allow only Z, M or I. The error points to row
                        ' MatrixStartRowIndex + i.
                        If (isGroupKeyClosure AndAlso functionChar <> "X") OrElse (Not isGroupKeyClosure AndAlso functionChar <> "Z" AndAlso functionChar <> "M" AndAlso functionChar <> "I") Then
                            Throw New ImportException(String.Format(Resources.Matrix_FunctionNotPossible, functionChar, String.Empty, String.Empty), index, MatrixStartRowIndex + i)
                        End If
                    End If
                Next

                If isGroupKeyClosure Then
                    matrixColumn.Description = description
                    If Not String.IsNullOrEmpty(description) Then
                        ' The checks run in order, so a later match overrides an earlier one.
                        ' "GHS" yields GHS because the HS check excludes it, while "GFS HS" ends
                        ' as HS.
                        If description.Contains("GFS") Then
                            matrixColumn.ClosureType = "GFS"
                        End If
                        If description.Contains("GHS") Then
                            matrixColumn.ClosureType = "GHS"
                        End If
                        If description.Contains("HS") AndAlso Not description.Contains("GHS") Then
                            matrixColumn.ClosureType = "HS"
                        End If
                    End If

                    ' The type may already come from the lookup above, so GS is only a fallback.
                    If matrixColumn.ClosureType Is Nothing Then
                        matrixColumn.ClosureType = "GS" 'when a positive number of S was set but the description contains none of the closure types, we must still create a position and therefore have to provide a closure type!
                    End If

                ElseIf Array.IndexOf(functionsInSpaltenReihenfolge, "Z"c) >= 0 Then
                    ' Z takes precedence over M when a column carries both.
                    matrixColumn.ClosureType = "Z"
                ElseIf Array.IndexOf(functionsInSpaltenReihenfolge, "M"c) >= 0 Then
                    matrixColumn.ClosureType = "M"

                ElseIf ds.AuftragsKopf(0).AuftragsArt = AuftragsArt.Kontrollstation AndAlso
                        Array.IndexOf(functionsInSpaltenReihenfolge, "I"c) >= 0 Then
                    matrixColumn.ClosureType = "Z"

                Else
                    If Array.IndexOf(functionsInSpaltenReihenfolge, "I"c) >= 0 Then
                        Throw New ImportException(String.Format(Resources.ExcelImport_missingZZ, spos), index, SposRowIndex)
                    Else
                        ' keine Funktionen, also Selbstfunktion?
                        ' Selbstfunktion gibt es nur bei Nebenschliessungen und die
                        ' duerfen keine haben
                        Throw New ImportException(Resources.Matrix_MechanicSelfFunction, index, SposRowIndex)
                    End If

                End If

                matrixColumns.Add(sposToCheck, matrixColumn)
            End If

            ' Integer percent of columns read; for example, the third of five columns gives
            ' 3*100\5 = 60.
            OnStatusChanged((index - MatrixStartColumnIndex + 1) * 100 \ number, actualStep, numberOfSteps)
        Next

        ' create columns
        Dim anlagenKopfId As Guid = ds.AnlagenKopf(0).ID

        Dim columnsCount As Int32 = matrixColumns.Count
        ' The write phase reports as the next step of the caller's sequence.
        actualStep += 1
        Dim actualColumn As Integer = 0
        For Each keyValue As KeyValuePair(Of String, MatrixColumn) In matrixColumns
            Dim matrixColumn As MatrixColumn = keyValue.Value

            ' The prefix and closure number are shaped for their dataset columns before use, so
            ' the match below compares them in stored form.
            Dim keySet As String = Helper.SqlHelper.GetStringForColumnCapacity(matrixColumn.SPos.Prefix, ds.Schliessungen.SposKennzeichenColumn)

            Dim closureNumber As String = Helper.SqlHelper.GetStringForColumnCapacity(matrixColumn.ClosureNumber, ds.Schliessungen.SchliessungsNrColumn)

            ' The default is U. B means a closure number that CheckForKeyWords does not flag.
            ' Otherwise a main part of zero or less gives N.
            Dim schliessungsKz As String = "U"
            If Not String.IsNullOrEmpty(closureNumber) AndAlso Not BasicHelper.CheckForKeyWords(closureNumber) Then
                schliessungsKz = "B"
            Else
                If matrixColumn.SPos.MainPart <= 0 Then
                    schliessungsKz = "N"
                End If
            End If

            ' An existing row is reused only if key set, non-null closure number and type all
            ' match, so rows without a number are never reused.
            Dim closureRow As DsAuftrag.SchliessungenRow = ds.Schliessungen.FirstOrDefault(Function(row) row.SPosKennzeichen = keySet AndAlso Not row.IsSchliessungsNrNull AndAlso row.SchliessungsNr = closureNumber AndAlso row.SchliessungsArtID = matrixColumn.ClosureType)

            If closureRow Is Nothing Then
                ' New key set
                closureRow = ds.Schliessungen.AddNewSchliessungenRow(anlagenKopfId, matrixColumn.SPos.MainPart, keySet, closureNumber, matrixColumn.ClosureType, schliessungsKz)
                ' Giving the new row the column's ID keeps the entry already stored in columnIds
                ' valid.
                closureRow.ID = matrixColumn.ID
                If Not String.IsNullOrEmpty(matrixColumn.Description) Then
                    closureRow.Bezeichnung = Helper.SqlHelper.GetStringForColumnCapacity(matrixColumn.Description, ds.Schliessungen.BezeichnungColumn)
                End If

                If Not matrixColumn.SoBez Is Nothing Then
                    closureRow.Sobez = Helper.SqlHelper.GetStringForColumnCapacity(matrixColumn.SoBez, ds.Schliessungen.SobezColumn)
                End If
                If matrixColumn.ClosureType = "Z" OrElse matrixColumn.ClosureType = "M" Then
                    ' Z and M closures get a function row that points from the closure to itself.
                    ds.Funktionen.AddNewFunktionenRow(closureRow.ID, closureRow.ID, matrixColumn.ClosureType)
                End If
            Else
                ' Column IDs are fresh per MatrixColumn, so IndexOf finds exactly this column's
                ' slot and redirects it to the reused row.
                columnIds(Array.IndexOf(columnIds, matrixColumn.ID)) = closureRow.ID
            End If

            ' Set for new and reused rows alike, so a reused row ends with the key count of the
            ' last column mapped to it.
            closureRow.SLA = matrixColumn.SlaCol

            ' Only group key closures with a nonzero key count produce an order position carrying
            ' that count.
            If ((matrixColumn.ClosureType = "GFS") Or (matrixColumn.ClosureType = "GHS") Or (matrixColumn.ClosureType = "GS") Or (matrixColumn.ClosureType = "HS")) AndAlso matrixColumn.SlaCol <> 0 Then
                Dim positionenRow As DsAuftrag.PositionenRow = ds.Positionen.AddNewPositionenRow(ds.AuftragsKopf(0).ID, "N")
                positionenRow.AnlagenKopfRow = ds.AnlagenKopf(0)
                positionenRow.AnzahlS = matrixColumn.SlaCol
                If Not IsNothing(matrixColumn.Description) Then
                    ' Cuts the description to 18 characters and drops trailing spaces; for
                    ' example, "ABC" pads to 18 and trims back to "ABC".
                    positionenRow.Bezeichnung1 = matrixColumn.Description.PadRight(18, " "c).Substring(0, 18).TrimEnd(" "c)
                End If
                positionenRow.SchliessungenRow = closureRow
                positionenRow.PositionenArt = 1
                positionenRow.ArtikelBU = 0


            End If

            actualColumn += 1
            ' columnsCount is at least one whenever this loop body runs, so the division is safe
            ' from zero.
            OnStatusChanged(actualColumn * 100 \ columnsCount, actualStep, numberOfSteps)
        Next

        ' Slots hold either new closure IDs, reused row IDs or Guid.Empty for blank columns.
        Return columnIds
    End Function

End Class
