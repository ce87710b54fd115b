' Imports the delivery positions of an order from a spreadsheet matrix into a DsAuftrag and then
' adds the function entries between closures. ImportLieferpositionen reads each matrix row from
' _cells into a MatrixRow and validates it. It then writes Positionen rows and finds or creates
' Schliessungen rows, storing each row's closure ID in SchlID. It returns the rows keyed by
' S-position. ImportFunctions needs that dictionary and the column closure GUIDs, so it must run
' afterwards. The two column helpers scan a single matrix column, and progress goes out through
' OnStatusChanged.
Option Infer On
Option Explicit On
Option Strict On

Imports System.Drawing
Imports TORROFEN.TaldetraLib.Enumerables
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class ExcelManager
    Inherits ExcelProxy

#Region "Members"

#End Region


#Region "Import"

    ''' <summary>
    ''' Works in two passes: the first parses and validates every sheet row before anything is
    ''' written, so a bad row throws an ImportException with its column and row and adds no rows to
    ''' ds. The second pass adds the Positionen and Schliessungen rows.
    ''' </summary>
    Private Function ImportLieferpositionen(ds As DsAuftrag, lastCell As Point, orderType As Common.Enums.AuftragsArt,
                                            actualStep As Integer, numberOfSteps As Integer) _
            As Dictionary(Of String, MatrixRow)

        ' The capacity is the exact number of sheet rows scanned, e.g. rows 10 to 59 give 50, and
        ' it later serves as the progress denominator.
        Dim matrixRows = New List(Of MatrixRow)(lastCell.Y - MatrixStartRowIndex + 1)
        Dim rows As Dictionary(Of String, MatrixRow)
        ' For a closure change, every existing closure's S-position is pre-seeded with a Nothing
        ' value, so a sheet row with that key fills the slot instead of being a new entry.
        If orderType = Common.Enums.AuftragsArt.Schliessungsaenderung Then
            rows = New Dictionary(Of String, MatrixRow)(matrixRows.Capacity + ds.Schliessungen.Count)
            For Each closureRow In ds.Schliessungen
                rows.Add(closureRow.FullSPos, Nothing)
            Next
        Else
            rows = New Dictionary(Of String, MatrixRow)(matrixRows.Capacity)
        End If
        Dim posNr = 0


        For i = MatrixStartRowIndex To lastCell.Y
            Dim _sPos As String
            Dim strDescription1 As String = GetValue(_cells, New Point(i, IndexSpalteBez1)).ReplaceTabsAndReturns
            Dim strDescription2 As String = GetValue(_cells, New Point(i, IndexSpalteBez2)).ReplaceTabsAndReturns
            _sPos = GetValue(_cells, New Point(i, IndexSpalteSPos)).ReplaceTabsAndReturns
            Dim strSlaZ As String = GetValue(_cells, New Point(i, IndexSpalteAnzZ)).ReplaceTabsAndReturns
            Dim strSlaS As String = GetValue(_cells, New Point(i, IndexSpalteAnzS)).ReplaceTabsAndReturns
            ' Article number and OF value are upper-cased before they are used as feature values.
            Dim strArticleNr As String = GetValue(_cells, New Point(i, IndexSpalteArtikel)).ToUpper.ReplaceTabsAndReturns
            Dim strOF As String = GetValue(_cells, New Point(i, IndexSpalteOF)).ToUpper.ReplaceTabsAndReturns
            Dim strLengthA As String = GetValue(_cells, New Point(i, IndexSpalteLA)).ReplaceTabsAndReturns
            Dim strLengthB As String = GetValue(_cells, New Point(i, IndexSpalteLB)).ReplaceTabsAndReturns
            Dim strSobez As String = String.Empty
            ' A negative index means the sheet has no Sobez column, so strSobez stays empty.
            If IndexSpalteSobez > -1 Then
                strSobez = GetValue(_cells, New Point(i, IndexSpalteSobez)).ReplaceTabsAndReturns
            End If
            ' A length of "0" is treated as no length, so it adds nothing to the L feature.
            If strLengthA = "0" Then strLengthA = ""
            If strLengthB = "0" Then strLengthB = ""

            Dim currentRow = New MatrixRow()
            currentRow.RowIndex = i
            ' PosNr counts every scanned row, including rows without an S-position, starting at 1.
            currentRow.PosNr = posNr + 1

            If Not String.IsNullOrEmpty(strDescription1) Then currentRow.Description1 = strDescription1
            If Not String.IsNullOrEmpty(strDescription2) Then currentRow.Description2 = strDescription2

            If Not String.IsNullOrEmpty(strSobez) Then
                ' Either slash separates the two parts, e.g. "12/34" gives SobezZ "12" and SobezS
                ' "34", while "1/2/3" has three parts and throws.
                Dim strSplitter() As Char = {CChar("/"), CChar("\")}
                Dim strArray As String() = strSobez.Split(strSplitter)
                If strArray.Length > 2 Then
                    Throw New ImportException(Resources.Validation_WrongSobezFormat, IndexSpalteSobez, i)
                End If
                If strArray.Length > 0 Then
                    currentRow.SobezZ = strArray(0).Trim
                    If strArray.Length > 1 Then
                        currentRow.SobezS = strArray(1).Trim
                    End If
                End If
            End If

            ' sposKey stays Nothing when the row cannot be tied to an S-position, and such a row
            ' may not carry functions.
            Dim sposKey As String = Nothing
            If Not String.IsNullOrEmpty(_sPos) Then
                ' For a reorder the text must parse as an SPos that is not a group-key closure,
                ' otherwise the row is rejected.
                If orderType = Common.Enums.AuftragsArt.Nachbestellung Then
                    If Not Logging.Helper.SPos.TryParse(_sPos, currentRow.SPos) Then
                        Throw New ImportException(String.Format(Resources.Validation_WrongSPos, _sPos),
                                                  IndexSpalteSPos, i)
                    End If
                    If currentRow.SPos.IsGroupKeyClosure Then
                        Throw New ImportException(String.Format(Resources.Validation_WrongSPos, _sPos),
                                                  IndexSpalteSPos, i)
                    End If
                    sposKey = currentRow.SPos.FullSPos
                Else
                    ' For other order types a plain integer becomes an SPos. Any other text is
                    ' kept as a closure number.
                    Dim tmpint As Integer = 0
                    If Integer.TryParse(_sPos, tmpint) Then
                        currentRow.SPos = New Logging.Helper.SPos(tmpint)
                        sposKey = currentRow.SPos.FullSPos
                    Else
                        currentRow.ClosureNumber = _sPos
                        ' With a lookup, the closure number is resolved to the first matching
                        ' closure's SPos and prefix. If it is not found, sposKey stays Nothing.
                        If _snrLookUp IsNot Nothing Then
                            Dim closure = _snrLookUp(_sPos).FirstOrDefault()
                            If closure IsNot Nothing Then
                                currentRow.SPos = New Logging.Helper.SPos(closure.SPos) With {.Prefix = closure.SposKennzeichen}
                                sposKey = currentRow.SPos.FullSPos
                            End If
                        Else
                            ' Without a lookup, the raw closure-number text itself is the
                            ' dictionary key.
                            sposKey = _sPos
                        End If
                    End If
                End If
            End If

            ' Empty counts leave SlaZ and SlaS at their current values. Non-integer text throws.
            If Not String.IsNullOrEmpty(strSlaZ) Then
                If Not Integer.TryParse(strSlaZ, currentRow.SlaZ) Then
                    Throw New ImportException(Resources.Validation_NotPositivNumeric, IndexSpalteAnzZ, i)
                End If
            End If

            If Not String.IsNullOrEmpty(strSlaS) Then
                If Not Integer.TryParse(strSlaS, currentRow.SlaS) Then
                    Throw New ImportException(Resources.Validation_NotPositivNumeric, IndexSpalteAnzS, i)
                End If
            End If

            ParseArticle(strArticleNr, currentRow.Artikel, i)

            Try
                ' Adding a feature key that is already present raises ArgumentException, which is
                ' reported as a duplicate feature value on the article column.
                If Not String.IsNullOrEmpty(strOF) Then currentRow.Artikel.Merkmale.Add("OF", strOF)
            Catch ex As ArgumentException
                Throw New ImportException(Resources.Validation_Double_FeatureValue, IndexSpalteArtikel, i)
            End Try


            ' The lengths are joined into one L feature, e.g. A "120" and B "80" give "120/80". If
            ' only B is "80", the value is just "80".
            Dim tmp As String = Nothing
            If Not String.IsNullOrEmpty(strLengthA) Then
                If Not Helper.ValidationHelper.IsNummeric(strLengthA) Then
                    Throw New ImportException(Resources.Validation_NotPositivNumeric, IndexSpalteLA, i)
                End If
                tmp = strLengthA
            End If
            If Not String.IsNullOrEmpty(strLengthB) Then
                If Not Helper.ValidationHelper.IsNummeric(strLengthB) Then
                    Throw New ImportException(Resources.Validation_NotPositivNumeric, IndexSpalteLB, i)
                End If
                If tmp IsNot Nothing Then tmp = tmp & "/"
                tmp = tmp & strLengthB
            End If
            Try
                If tmp IsNot Nothing Then currentRow.Artikel.Merkmale.Add("L", tmp)
            Catch ex As ArgumentException
                Throw New ImportException(Resources.Validation_Double_FeatureValue, IndexSpalteArtikel, i)
            End Try


            currentRow.Functions = ReadRowFunctions(i, lastCell)

            ' tmpFktn holds the row's distinct function characters other than the null character.
            Dim tmpFktn As Char() =
                    (From c In DistinctArray(currentRow.Functions) Where c.ToString() <> Char.MinValue.ToString).ToArray()

            If String.IsNullOrEmpty(sposKey) Then
                If tmpFktn.Length > 0 Then
                    Throw New ImportException(Resources.Matrix_NoSPosSet, IndexSpalteSPos, i)
                End If
            Else

                ' For systems "E" and "R12" an S-position may appear only once. A key already in
                ' rows, including a pre-seeded closure, or an existing closure whose FullSPos
                ' equals the raw text, is a duplicate.
                If New String() {"E", "R12"}.Contains(ds.Anlage.AnlagenSystem) Then
                    If rows.ContainsKey(sposKey) Then
                        Throw New ImportException(String.Format(Resources.Validation_DoubleSPos, _sPos), IndexSpalteSPos,
                                                  i)
                    End If

                    If ds.Schliessungen.Any(Function(s) s.FullSPos = _sPos) Then
                        Throw New ImportException(String.Format(Resources.Validation_DoubleSPos, _sPos), IndexSpalteSPos,
                                                  i)
                    End If

                End If
                ' Elsewhere, repeated S-positions are merged: a pre-seeded slot takes the first
                ' row, and later rows with the same key must carry identical function arrays.
                If rows.ContainsKey(sposKey) Then
                    If rows(sposKey) Is Nothing Then
                        rows(sposKey) = currentRow
                    Else
                        If Not ArraysAreEqual(currentRow.Functions, rows(sposKey).Functions) Then
                            Throw New ImportException(Resources.Validation_AllSPosMustHaveTheSameFunctions,
                                                      IndexSpalteSPos, i)
                        End If
                    End If
                Else
                    rows.Add(sposKey, currentRow)
                End If

                ' Art des Eintrags in der Schliessungstabelle festlegen
                If tmpFktn.Length = 0 Then
                    currentRow.ClosureType = "E"
                ElseIf Array.IndexOf(tmpFktn, "Z"c) >= 0 Then
                    currentRow.ClosureType = "Z"
                ElseIf Array.IndexOf(tmpFktn, "M"c) >= 0 Then
                    currentRow.ClosureType = "M"
                ElseIf Array.IndexOf(tmpFktn, "I"c) >= 0 Then
                    currentRow.ClosureType = "I"
                End If
            End If

            'Alles OK, now take it maybe
            matrixRows.Add(currentRow)

            ' Progress for the parse pass, e.g. the 10th of 50 rows reports 10*100\50 = 20
            ' percent.
            OnStatusChanged((posNr + 1)*100\matrixRows.Capacity, actualStep, numberOfSteps)
            posNr += 1

        Next

        ' The first order header and plant header rows must exist, otherwise indexing row 0 fails.
        Dim auftragGuid = ds.AuftragsKopf(0).ID
        Dim anlagenGuid = ds.AnlagenKopf(0).ID
        Dim capacity = matrixRows.Count
        ' The write pass reports as the next step. actualStep is a ByVal copy, so the caller's
        ' value does not change.
        actualStep += 1
        For i As Integer = 0 To matrixRows.Count - 1
            Dim currentRow = matrixRows(i)
            ' Each parsed row becomes a new delivery position marked "N" with its PosNr from the
            ' first pass.
            Dim newRow =
                    ds.Positionen.AddNewPositionenRow _
                        (auftragGuid, "N", PositionenArt.Lieferposition,
                         currentRow.PosNr)
            Dim schlRow As SchliessungenRow
            If currentRow.HasClosure Then
                schlRow = Nothing
                Dim schlNr As Nullable(Of Integer) = Nothing
                ' For R12 every row with a closure gets a freshly created closure with the next
                ' free S-position. A closure number from the sheet then overwrites SchliessungsNr.
                If New String() {"R12"}.Contains(ds.Anlage.AnlagenSystem) Then
                    ' R12 works with W-numbers... allway is a S-Pos needed
                    schlRow = ds.Schliessungen.AddNewSchliessungenRow(
                        anlagenGuid, ds.Schliessungen.GetNextFreeSpos, Nothing, schlNr.ToString, "E",
                        "N")
                    If Not IsNothing(currentRow.ClosureNumber) Then
                        schlRow.SchliessungsNr = currentRow.ClosureNumber
                    End If
                ElseIf New String() {"E"}.Contains(ds.Anlage.AnlagenSystem) Then
                    ' For system "E" all positions share the closure returned by GeteCliqSchl.
                    schlRow = ds.Schliessungen.GeteCliqSchl
                Else
                    ' Otherwise an existing closure is matched by SPos, or else by closure number.
                    ' schlNr carries the main part for a possible new closure.
                    If currentRow.SPos IsNot Nothing Then
                        schlRow = ds.Schliessungen.FirstOrDefault(Function(s) s.SchliessungsNrSPos = currentRow.SPos)
                        schlNr = currentRow.SPos.MainPart ' We have already checket this to be not a "closure"
                    ElseIf currentRow.ClosureNumber IsNot Nothing Then
                        schlRow = ds.Schliessungen.FirstOrDefault(Function(s) s.SchliessungsNr = currentRow.ClosureNumber)
                    End If
                End If
                ' A row with Z or M refers to a closure that must already exist, so a missing
                ' closure throws, naming schlNr or else the closure number. Other types create a
                ' new closure.
                If schlRow Is Nothing Then
                    ' Neue Schliessung!
                    ' Sind wir eine geführte Schliessung?
                    If currentRow.ClosureType = "Z" OrElse
                       currentRow.ClosureType = "M" Then
                        Dim desc As String
                        If schlNr.HasValue Then
                            desc = schlNr.Value.ToString
                        Else
                            desc = currentRow.ClosureNumber
                        End If
                        Throw New ImportException(
                            String.Format(Resources.Matrix_NoClosureInColumnsFound, desc),
                            IndexSpalteSPos, currentRow.RowIndex)
                    End If
                    ' The prefix and closure number are cut to the width of their Schliessungen
                    ' columns before they are stored.
                    Dim strSPosKeyWord As String = String.Empty
                    Dim strSchlNrKeyWord As String = String.Empty
                    If Not IsNothing(currentRow.SPos) Then
                        strSPosKeyWord = SqlHelper.GetStringForColumnCapacity(currentRow.SPos.Prefix,
                                                                              ds.Schliessungen.SposKennzeichenColumn)
                    End If

                    If Not IsNothing(currentRow.ClosureNumber) Then
                        strSchlNrKeyWord = SqlHelper.GetStringForColumnCapacity(currentRow.ClosureNumber,
                                                                                ds.Schliessungen.SchliessungsNrColumn)

                    End If

                    ' The flag defaults to "U". It becomes "B" when a closure number is given and
                    ' CheckForKeyWords returns False for it, and otherwise "N" when the SPos main
                    ' part is zero or negative.
                    Dim continueSosollposMerkmal As String = "U"

                    If Not String.IsNullOrEmpty(strSchlNrKeyWord) AndAlso
                       Not BasicHelper.CheckForKeyWords(strSchlNrKeyWord) Then
                        continueSosollposMerkmal = "B"
                    Else
                        If currentRow.SPos IsNot Nothing AndAlso currentRow.SPos.MainPart <= 0 Then
                            continueSosollposMerkmal = "N"
                        End If
                    End If

                    schlRow = ds.Schliessungen.AddNewSchliessungenRow _
                        (anlagenGuid,
                         schlNr,
                         strSPosKeyWord,
                         strSchlNrKeyWord,
                         currentRow.ClosureType,
                         continueSosollposMerkmal
                            )
                End If
                ' SchlID is stored on the MatrixRow so that ImportFunctions can link function rows
                ' to this closure.
                newRow.SchliessungenID = schlRow.ID
                currentRow.SchlID = schlRow.ID
            End If

            newRow.AnlagenKopfId = anlagenGuid
            newRow.AnzahlS = currentRow.SlaS
            newRow.AnzahlZ = currentRow.SlaZ
            newRow.ArtikelBU = 1
            newRow.ArtikelIstAlias = False
            If currentRow.Artikel.ArtikelNr IsNot Nothing Then
                newRow.ArtikelNr = SqlHelper.GetStringForColumnCapacity(currentRow.Artikel.ArtikelNr,
                                                                        ds.Positionen.ArtikelNrColumn)
            End If
            ' Each article feature is written through SetMerkmalUnique with key and value cut to
            ' the Merkmale column widths.
            For Each kvp In currentRow.Artikel.Merkmale
                Dim merkmal As String = SqlHelper.GetStringForColumnCapacity(kvp.Key,
                                                                             ds.Merkmale.MerkmalColumn)
                Dim auspraegung As String = SqlHelper.GetStringForColumnCapacity(kvp.Value,
                                                                                 ds.Merkmale.AuspraegungColumn)
                newRow.SetMerkmalUnique(merkmal, auspraegung)

                ' Check on elektroniktype: if first matrix line does not contain li (only contains b or e), the footer for the
                ' lieferpositionen is also missing (emark) -> now generated in if block via setElektronictype
                If merkmal = "V" And
                   (auspraegung.Contains("E") Or auspraegung.Contains("B") Or auspraegung.Contains("G")) And
                   currentRow.HasClosure Then
                    ' if elektroniksch. is set, the corresponding schliessung also must be set
                    Dim CylinderType = ECylinderTypeConverter.ConvertFrom(auspraegung)
                    ' A V feature containing E, B or G on a row with a closure sets the electronic
                    ' cylinder type converted from that value on the position.
                    InfoManager.OrderManager.SetElektronicType(newRow, CylinderType, Nothing)

                    ' For system "E" the electronic closure row also receives the SPos text as its
                    ' Sobez.
                    If New String() {"E"} _
                        .Contains(ds.Anlage.AnlagenSystem) _
                            AndAlso newRow.ESchliessungenRow IsNot Nothing AndAlso currentRow.SPos IsNot Nothing Then _
                        newRow.ESchliessungenRow.Sobez = currentRow.SPos.ToString

                End If
            Next

            If currentRow.Description1 IsNot Nothing Then
                newRow.Bezeichnung1 = SqlHelper.GetStringForColumnCapacity(currentRow.Description1,
                                                                           ds.Positionen.Bezeichnung1Column)
            End If
            If currentRow.Description2 IsNot Nothing Then
                newRow.Bezeichnung2 = SqlHelper.GetStringForColumnCapacity(currentRow.Description2,
                                                                           ds.Positionen.Bezeichnung2Column)
            End If

            newRow.PositionenArt = (PositionenArt.Lieferposition)
            If currentRow.SobezS IsNot Nothing Then
                newRow.SobezS = SqlHelper.GetStringForColumnCapacity(currentRow.SobezS, ds.Positionen.SobezSColumn)
            End If
            If currentRow.SobezZ IsNot Nothing Then
                newRow.SobezZ = SqlHelper.GetStringForColumnCapacity(currentRow.SobezZ, ds.Positionen.SobezZColumn)
            End If
            ' Progress for the write pass uses the number of parsed rows as denominator.
            OnStatusChanged((i + 1)*100\capacity, actualStep, numberOfSteps)
        Next i

        ' The returned dictionary may still hold Nothing values for pre-seeded closures that no
        ' sheet row used.
        Return rows
    End Function


    ''' <summary>
    ''' Adds Funktionen rows for the matrix cells of each imported row. columns(f) is the GUID of
    ''' the closure in matrix column f, matching index f of each row's Functions array.
    ''' </summary>
    Private Sub ImportFunctions(ds As DsAuftrag, columns As Guid(), rows As Dictionary(Of String, MatrixRow),
                                actualStep As Integer, numberOfSteps As Integer)

        ' Nothing is done without column closures, without rows, or for an E_Matrix plant.
        If columns Is Nothing OrElse columns.Length = 0 Then Return
        If rows.Count = 0 Then Return
        If ds.Anlage.AnlagenTyp = Common.AnlagenTyp.E_Matrix Then Return

        Dim s As Integer = 0
        Dim p As Integer = rows.Count
        Try
            ' Pre-seeded entries that no sheet row filled are skipped.
            For Each row In rows.Where(Function(k) k.Value IsNot Nothing)
                Dim currentRow = row.Value
                ' Only when the row's SPos already belongs to a closure is an existing function
                ' row looked up, to avoid adding it twice.
                Dim hasSchlNr As Boolean =
                        ds.Schliessungen.Any(Function(schl) schl.SchliessungsNrSPos = currentRow.SPos)

                Dim fctCount = currentRow.Functions.Length - 1
                For f As Integer = 0 To fctCount
                    Select Case currentRow.Functions(f)
                        ' Z and M cells add no function row here.
                        Case "M"c,
                             "Z"c
                        ' X is stored with the column closure as X and the row closure as Y.
                        Case "X"c
                            If hasSchlNr Then
                                If ds.Funktionen.Any(
                                    Function(fct) fct.YSchlID = currentRow.SchlID _
                                                  AndAlso fct.XSchlID = columns(f)) Then
                                    ' Continue For skips just this function cell and goes on with
                                    ' the next column of the same row.
                                    Continue For
                                End If
                            End If
                            ' Wenn es keine Schliessung gibt, oder keine Funktion gefunden, zwei Datensätze eintragen
                            ds.Funktionen.AddNewFunktionenRow(columns(f), currentRow.SchlID,
                                                              "X")

                        Case "I"c
                            If hasSchlNr Then
                                If ds.Funktionen.Any(
                                    Function(fct) fct.YSchlID = columns(f) _
                                                  AndAlso fct.XSchlID = currentRow.SchlID) Then
                                    Continue For
                                End If
                            End If
                            ds.Funktionen.AddNewFunktionenRow(currentRow.SchlID, columns(f),
                                                              "I")
                            ' Ist die Schliessung in einer X*xx8-Order anders zu behandeln?
                            If ds.Schliessungen.FindByID(currentRow.SchlID).SchliessungsArtID = "E" Then _
                                ds.Schliessungen.FindByID(currentRow.SchlID).SchliessungsArtID =
                                "I"
                        Case Else
                    End Select
                Next
                s += 1
                OnStatusChanged(s*100\p, actualStep, numberOfSteps)
            Next
        Catch ex As Exception
            ' Any failure while adding functions is rethrown as one ImportException, with the
            ' original as inner exception.
            Throw New ImportException(Resources.Matrix_GenericFunctionError, ex)
        End Try

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Returns the trimmed S-position text of the first row whose cell in this column is Z or M,
    ''' case-insensitive, or Nothing when the column has neither.
    ''' </summary>
    Private Function GetSPosForZmColumn(columnIndex As Integer, lastCell As Point) As String
        For i = MatrixStartRowIndex To lastCell.Y
            Dim strValue As String = GetValue(_cells, New Point(i, columnIndex))
            If strValue.Length > 1 Then
                Throw New ImportException(String.Format(Resources.Matrix_FunctionNotPossible, strValue, String.Empty, String.Empty),
                                          columnIndex, i)
            End If
            ' A single space or a dot counts as an empty cell. Any cell longer than one character
            ' was already rejected.
            If strValue = " " Then strValue = String.Empty
            If strValue = "." Then strValue = String.Empty

            If strValue.Length = 1 AndAlso (strValue.ToUpper = "Z" Or strValue.ToUpper = "M") Then
                Dim strSPos As String = GetValue(_cells, New Point(i, IndexSpalteSPos)).Trim
                If String.IsNullOrEmpty(strSPos) Then
                    ' A Z or M cell on a row without an S-position stops the import.
                    Throw New ImportException(Resources.Matrix_NoSPosSet, i, SposRowIndex)
                End If
                Return strSPos
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Collects the distinct valid function characters of one column, upper-cased, e.g. cells "x",
    ''' "X", "." and "i" give X and I.
    ''' </summary>
    Private Function ReadColumnFunctionsWithDistinct(columnIndex As Integer, lastCell As Point) As Char()
        Dim capacity As Integer = lastCell.Y - MatrixStartRowIndex
        Dim functions = New Dictionary(Of Char, Char)(capacity)
        For i = MatrixStartRowIndex To lastCell.Y
            Dim strValue As String = GetValue(_cells, New Point(i, columnIndex))
            If strValue.Length > 1 Then
                Throw New ImportException(String.Format(Resources.Matrix_FunctionNotPossible, strValue, String.Empty, String.Empty),
                                          columnIndex, i)
            End If
            If strValue = " " Then strValue = String.Empty
            If strValue = "." Then strValue = String.Empty

            If strValue.Length = 1 Then
                ' Only the first character is used, and the length check above ensures there is
                ' only one.
                Dim fct As Char = strValue.ToUpper()(0)
                ' "0" is ignored like an empty cell. Each new character must pass IsFunctionValid,
                ' otherwise the import stops at that cell.
                If Not functions.ContainsKey(fct) AndAlso fct <> "0" Then
                    If Not FunktionenDataTable.IsFunctionValid(fct) Then
                        Throw New ImportException(String.Format(Resources.Matrix_FunctionNotPossible, strValue, String.Empty, String.Empty),
                                                  columnIndex, i)
                    End If
                    functions.Add(fct, fct)
                End If
            End If
        Next
        ' The array is sized to the number of distinct functions found, and is empty when the
        ' column holds none.
        Dim result(functions.Values.Count - 1) As Char
        functions.Keys.CopyTo(result, 0)
        Return result
    End Function

#End Region

End Class
