' Builds summaries, checks and position edits for order datasets (DsAuftrag) in the order manager.
' GetSummary turns the locks referenced by a view of positions into a matrix, with one Char column
' per group-key and ZM closure, and GenerateFunctionVector fills each row in the same column
' order. IsSiKaOrderCompliant and GetSikaByPosition match parsed SiKa strings against the order,
' and FindValidInstallation picks the best-rated installation header for an installation number.
' AddDeliveryItem creates positions that several other methods reuse, and DeleteDeliveryItem and
' DeletePosition take them apart again in a fixed order. FindMaxValue and Confirm are small
' helpers that stand apart from this flow.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class OrderManager
    Inherits ManagerBase

    ''' <summary>
    ''' Returns a view sorted by ID in which each row stands for one distinct function vector.
    ''' Closures referenced by positions that have the same vector share a row, and their keys are
    ''' joined into column 1 and into SearchString.
    ''' </summary>
    Public Shared Function GetSummary(ByVal positionenView As DataView, ByVal exceptionList As StringCollection) As DataView

        ' A missing position view gives Nothing rather than an empty table.
        If positionenView Is Nothing Then
            Return Nothing
        End If

        ' DirectCast throws InvalidCastException if the view's table does not belong to a
        ' DsAuftrag dataset.
        Dim dsOrder As DsAuftrag = DirectCast(positionenView.Table.DataSet, DsAuftrag)

        ' Type flags are read only when the order has exactly one installation header;
        ' otherwise the type stays Unbekannt.
        Dim anlageTyp As AnlagenTyp = AnlagenTyp.Unbekannt
        If (dsOrder.AnlagenKopf.Rows.Count = 1) Then
            anlageTyp = dsOrder.AnlagenKopf(0).AnlagenTyp
        End If

        ' The flag is tested with a bitwise And, so any installation type that contains the
        ' Individualschluessel bit counts as individual. That choice decides between SPos-based
        ' and number-based captions and keys.
        Dim isIndividual As Boolean = (anlageTyp And AnlagenTyp.Individualschluessel) = AnlagenTyp.Individualschluessel

        Dim schliessungenView = dsOrder.Schliessungen.GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.Gruppenschluessel, Nothing, False)
        Dim zmSchliessungenView = dsOrder.Schliessungen.GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.ZM_Schliessung, Nothing, False)

        If Not exceptionList Is Nothing AndAlso exceptionList.Count > 0 Then
            ' The exclusions are appended to both filters before any column is built, so excluded
            ' closures get neither a column nor a vector slot.
            Dim exceptions = " AND NOT " & dsOrder.Schliessungen.FullSPosColumn.ColumnName & " IN (" & exceptionList.ToSqlString() & ")"
            schliessungenView.RowFilter &= exceptions
            zmSchliessungenView.RowFilter &= exceptions
        End If

        'RowNo#1
        Dim resultTable As New DataTable
        ' ID is the primary key so that Rows.Find can merge closures whose vectors give the same
        ' ID.
        Dim colID As New DataColumn("ID", GetType(String))
        resultTable.Columns.Add(colID)
        If isIndividual Then
            resultTable.Columns.Add("SPos", GetType(String))
        Else
            resultTable.Columns.Add("Marking", GetType(String))
        End If
        resultTable.PrimaryKey = New DataColumn() {colID}

        For Each view In {schliessungenView, zmSchliessungenView}
            For x As Integer = 0 To view.Count - 1
                Dim schliessung = DirectCast(view(x).Row, DsAuftrag.SchliessungenRow)

                Dim columnCaption As String = String.Empty
                If isIndividual Then
                    If Not schliessung.IsSposKennzeichenNull Then
                        columnCaption = schliessung.SposKennzeichen
                    End If
                    If Not schliessung.IsSPosNull Then
                        columnCaption &= schliessung.SPos
                    End If
                Else
                    If Not schliessung.IsSchliessungsNrNull Then
                        columnCaption = schliessung.SchliessungsNr
                    End If
                End If

                ' The caption becomes the column name. Two closures with the same caption would
                ' make Add throw a DuplicateNameException.
                resultTable.Columns.Add(columnCaption, GetType(Char))
            Next
        Next

        ' The count is taken before SearchString is added, so it is that column's index. With 3
        ' group closures and 2 ZM closures the layout is ID 0, key 1, columns 2–4 and 5–6, and
        ' SearchString 7.
        Dim searchStringIndex As Integer = resultTable.Columns.Count
        resultTable.Columns.Add("SearchString")

        'RowNo.#2
        Dim groupKeySchliessungen As New List(Of DsAuftrag.SchliessungenRow)
        ' Collects each distinct closure in the order of the positions view. Positions without a
        ' closure are skipped.
        For x As Integer = 0 To positionenView.Count - 1
            Dim pos = DirectCast(positionenView(x).Row, DsAuftrag.PositionenRow)
            If Not pos.IsSchliessungenIDNull Then
                Dim schliessung = pos.SchliessungenRow
                If Not groupKeySchliessungen.Contains(schliessung) Then
                    groupKeySchliessungen.Add(schliessung)
                End If
            End If
        Next

        For a As Integer = 0 To groupKeySchliessungen.Count - 1
            Dim groupKey = groupKeySchliessungen(a)
            Dim vector = GenerateFunctionVector(groupKey, schliessungenView, zmSchliessungenView)
            ' Equal vectors give equal IDs, which is what merges rows in the lookup below.
            Dim id = vector.GenerateIdForSummary()

            Dim row = resultTable.Rows.Find(id)
            If row Is Nothing Then
                row = resultTable.NewRow
                row(0) = id

                ' The offset of 2 skips the ID column and the key column. Blank characters are not
                ' written, so those cells stay DBNull.
                For s = 0 To vector.Part1.Length - 1
                    Dim c As Char = vector.Part1(s)
                    If Not Char.IsWhiteSpace(c) Then
                        row(s + 2) = c
                    End If
                Next

                ' Part1.Length equals the group view's count, so the ZM characters start right
                ' after the group columns. With 3 group closures they start at column 5.
                Dim offset As Integer = vector.Part1.Length + 2
                For s = 0 To vector.Part2.Length - 1
                    Dim c As Char = vector.Part2(s)
                    If Not Char.IsWhiteSpace(c) Then
                        row(s + offset) = c
                    End If
                Next

                resultTable.Rows.Add(row)
            End If

            Dim keyPart As String = String.Empty
            Dim keyPartForSearch As String = String.Empty
            ' Individual keys use the SPos number as it is. Other keys use SchliessungsNr and are
            ' single-quoted for the search string. A null key adds an empty part but still adds a
            ' separator.
            If isIndividual Then
                If Not groupKey.IsSPosNull Then
                    keyPart = groupKey.SPos.ToString
                    keyPartForSearch = keyPart
                End If
            Else
                If Not groupKey.IsSchliessungsNrNull Then
                    keyPart = groupKey.SchliessungsNr
                    keyPartForSearch = "'" & keyPart & "'"
                End If
            End If


            ' The row may already hold keys from earlier closures with the same vector. For
            ' example, SPos 5 and then 7 give "5, 7" in column 1 and "5 7" in SearchString.
            Dim group As String = row(1).ToString
            Dim searchString As String = row(searchStringIndex).ToString

            'Called once per group key for each SiKa
            If group.Length > 0 Then
                group &= ", "
            End If
            If searchString.Length > 0 Then
                searchString &= " "
            End If

            row(1) = group & keyPart
            row(searchStringIndex) = searchString & keyPartForSearch
        Next

        ' Sorting on ID puts rows with equal vector patterns next to each other in a fixed order.
        resultTable.DefaultView.Sort = resultTable.Columns(0).ColumnName
        Return resultTable.DefaultView
    End Function

    ''' <summary>
    ''' Part1 holds "X" for each group closure found among this closure's functions and a space
    ''' otherwise. Part2 holds the first character of each matching constant value. Index i follows
    ''' the row order of the view that is passed in.
    ''' </summary>
    Private Shared Function GenerateFunctionVector(ByVal schliessung As DsAuftrag.SchliessungenRow, ByVal groupKeySchliessungen As DataView, ByVal zmSchliessungen As DataView) As FunctionVector
        If schliessung Is Nothing OrElse groupKeySchliessungen Is Nothing OrElse zmSchliessungen Is Nothing Then
            ' A null closure or view gives an empty vector, so the caller writes no matrix cells
            ' for it.
            Return New FunctionVector(0, 0)
        End If

        Dim vector As New FunctionVector(groupKeySchliessungen.Count, zmSchliessungen.Count)

        Dim functionsPart As Dictionary(Of Guid, String) = schliessung.GetAllFunctions(False)
        For i As Integer = 0 To groupKeySchliessungen.Count - 1
            Dim otherSchliessung = DirectCast(groupKeySchliessungen(i).Row, DsAuftrag.SchliessungenRow)
            If functionsPart.ContainsKey(otherSchliessung.ID) Then
                vector.Part1(i) = "X"c
            Else
                vector.Part1(i) = " "c
            End If
        Next

        Dim konstantenPart As Dictionary(Of Guid, String) = schliessung.GetAllFunctions(True)
        For i As Integer = 0 To zmSchliessungen.Count - 1
            Dim otherSchliessung = DirectCast(zmSchliessungen(i).Row, DsAuftrag.SchliessungenRow)
            If konstantenPart.ContainsKey(otherSchliessung.ID) Then
                Dim konstanteValue = konstantenPart.Item(otherSchliessung.ID)
                If konstanteValue.Length > 0 Then
                    ' Only the first character is kept, so a value "K3" shows as 'K'. An empty
                    ' value is shown the same way as a missing one.
                    vector.Part2(i) = CChar(konstanteValue.Substring(0, 1))
                Else
                    vector.Part2(i) = " "c
                End If
            Else
                vector.Part2(i) = " "c
            End If

        Next

        Return vector
    End Function

    ''' <summary>
    ''' Performs a split of an input string into two parts: [A-Z]+[0-9]+
    ''' e.g. "A123" will by split into "A" and "123"
    ''' </summary>
    ''' <param name="fullSpos">The full individual marking to split</param>
    ''' <param name="spos">The receiving variable for the numeric part of the input string</param>
    ''' <param name="sposKennzeichen">The receiving variable for the marking</param>
    ''' <returns>TRUE if a valid string could be split, FALSE otherwise</returns>
    Private Shared Function ParseFullSpos(ByVal fullSpos As String, ByRef spos As Integer, ByRef sposKennzeichen As String) As Boolean

        ' Both outputs are reset first, so a null or empty input leaves -1 and Nothing. TryParse
        ' writes 0 into spos when the number fails to parse, for example on overflow.
        spos = -1
        sposKennzeichen = Nothing

        If String.IsNullOrEmpty(fullSpos) Then
            Return False
        End If


        Dim kennzeichenBuilder As New System.Text.StringBuilder
        Dim sposBuilder As New System.Text.StringBuilder
        Dim numberPart As Boolean = False

        ' Upper-casing happens first, so "a12" becomes "A12" and splits into "A" and 12. Once a
        ' digit is seen, every later character goes into the number part: "A1B" collects "1B", and
        ' TryParse then fails.
        For Each ch As Char In fullSpos.ToUpper.ToCharArray
            If numberPart Then
                sposBuilder.Append(ch)
            Else
                If Char.IsDigit(ch) Then
                    numberPart = True
                    sposBuilder.Append(ch)
                ElseIf Char.IsLetter(ch) Then
                    kennzeichenBuilder.Append(ch)
                Else
                    'Invalid character
                    Return False
                End If
            End If
        Next

        'In theory the user can enter any string here, we need to observe some 
        'restrictions:
        ' - The alpha marking must be at most 5 characters long.
        ' - At least one alpha marking character must be there.
        ' - The number must not be negative.

        If kennzeichenBuilder.Length < 1 OrElse kennzeichenBuilder.Length > 5 Then
            Return False
        End If

        ' Digits only ever enter the number part, so a sign cannot reach TryParse, because '-'
        ' before the digits is rejected as an invalid character.
        If Not Integer.TryParse(sposBuilder.ToString, spos) OrElse spos < 0 Then
            Return False
        End If

        sposKennzeichen = kennzeichenBuilder.ToString

        'Nur das standard A ist am Verso einer Schliesung erlaubt.
        If Not sposKennzeichen.Equals("A") Then
            ' Only the marking "A" passes, so "AB1" fails here even though its length is valid. In
            ' that case the outputs stay filled with the parsed values.
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The checks run in order, and the first one that fails appends its localized message to ftext
    ''' and returns False. Because the message is appended rather than assigned, a caller can
    ''' collect text from several calls.
    ''' </summary>
    Public Shared Function IsSiKaOrderCompliant(sk As Sika, order As DsAuftrag.AuftragsKopfRow, ByRef ftext As String) As Boolean
        If sk Is Nothing Then
            Throw New ArgumentNullException("sk")
        End If

        If order Is Nothing Then
            Throw New ArgumentNullException("order")
        End If

        If AuftragsArtExtensions.IsBuObjekt(order.AuftragsArt) AndAlso sk.BU <> ArtikelBu.Zylinder Then
            ftext &= Resources.SiKa_Error_SikaForIndividLocking
            Return False
        End If

        If order.AuftragsArt = AuftragsArt.Anlagenbestellung AndAlso sk.BU <> ArtikelBu.Fertigung Then
            ftext &= Resources.SiKa_Error_InstallationNotSuitable
            Return False
        End If

        If AuftragsArtExtensions.HasSingleAnlagenkopf(order.AuftragsArt) AndAlso Not order.Anlage Is Nothing Then
            ' The number is compared only when the installation number is longer than one
            ' character, and the comparison ignores case.
            If Not order.Anlage.IsAnlagenNrNull AndAlso order.Anlage.AnlagenNr.Length > 1 AndAlso Not sk.AnlagenNummer.Equals(order.Anlage.AnlagenNr, StringComparison.OrdinalIgnoreCase) Then
                ftext &= Resources.SiKa_Error_MKSmismatch
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no order or no SiKa string. Only standard orders use the
    ''' position; every other order type uses the first SiKa string.
    ''' </summary>
    Public Shared Function GetSikaByPosition(order As DsAuftrag, position As DsAuftrag.PositionenRow) As Sika
        If IsNothing(order) Then
            Return Nothing
        ElseIf order.SikaStrings.Rows.Count = 0 Then
            Return Nothing
        End If


        ' Reading AuftragsKopf(0) requires at least one order header row.
        If AuftragsArtExtensions.IsStdOrder(order.AuftragsKopf(0).AuftragsArt) Then
            'Bestellung
            If IsNothing(position) Then
                Return Nothing
            End If

            If IsNothing(position.AnlagenKopfRow) Then
                Return Nothing
            End If

            If IsNothing(position.SchliessungenRow) Then
                Return Nothing
            End If

            ' SiKa rows are tried in table order. A row wins if its installation number equals
            ' either the position's installation number or its closure number, whichever is
            ' checked first.
            For Each ssRow As DsAuftrag.SikaStringsRow In order.SikaStrings.Rows
                Dim sKa As Sika = New Sika(ssRow.SiKaString)

                If Not position.AnlagenKopfRow.IsAnlagenNrNull AndAlso position.AnlagenKopfRow.AnlagenNr = sKa.AnlagenNummer Then
                    Return sKa
                ElseIf Not position.SchliessungenRow.IsSchliessungsNrNull AndAlso position.SchliessungenRow.SchliessungsNr = sKa.AnlagenNummer Then
                    Return sKa
                End If
            Next
            Return Nothing
        End If

        'Änderung / Reklamation / Kundendienstauftrag / Vorgabeauftrag
        Return New Sika(order.SikaStrings(0).SiKaString)
    End Function

    ''' <summary>
    ''' Ranks the headers that share the installation number. A card installation rates 4, and any
    ''' other header gets one point for each of ProfilAusfuehrung, AnlagenArt and AnlagenSystem that
    ''' is set. It then rejects a winner whose business unit does not suit the order type.
    ''' </summary>
    Public Function FindValidInstallation(orderType As AuftragsArt, installationNumber As String, ByVal hersteller As Hersteller) As DsAuftrag.AnlagenKopfRow

        Dim anlage As DsAuftrag.AnlagenKopfRow = Nothing
        Dim rating As Integer = 0
        For Each anlageDr As DsAuftrag.AnlagenKopfRow In GetAnlagenKopfByAnlagenNr(installationNumber)
            Dim localRating As Integer = 0

            If anlageDr.AnlageMitKarte Then
                'Höchste Priorität
                localRating = 4
            Else
                If Not anlageDr.IsProfilAusfuehrungNull Then
                    localRating += 1
                End If
                If Not anlageDr.IsAnlagenArtNull Then
                    localRating += 1
                End If
                If Not anlageDr.IsAnlagenSystemNull Then
                    localRating += 1
                End If
            End If

            ' The comparison is strict, so among equal ratings the first header wins, and headers
            ' rated 0 are never chosen. For ratings 2, 3, 3 the second header is picked.
            If localRating > rating Then
                rating = localRating
                anlage = anlageDr
            End If

            ' A rating of 4 cannot be beaten, so the search stops there.
            If rating = 4 Then
                Exit For
            End If
        Next

        If Not anlage Is Nothing Then
            Dim anlBu As ArtikelBu = GetArticleBuByProfile(anlage, hersteller)

            ' Bestellung and Vorgabe reject Fertigung installations, and Anlagenbestellung rejects
            ' Zylinder installations. All other order types accept the winner whatever its
            ' business unit.
            Select Case orderType
                Case AuftragsArt.Bestellung, AuftragsArt.Vorgabe
                    If anlBu = ArtikelBu.Fertigung Then
                        Return Nothing
                    End If

                Case AuftragsArt.Anlagenbestellung
                    If anlBu = ArtikelBu.Zylinder Then
                        Return Nothing
                    End If

            End Select
        End If

        Return anlage
    End Function

    Public Function AddDeliveryItem(ByVal dsOrder As DsAuftrag, _
                            ByVal auftragsKopf As DsAuftrag.AuftragsKopfRow, _
                            ByVal anlage As DsAuftrag.AnlagenKopfRow, _
                            ByVal dv As DataView, _
                            ByVal copyFromRowView As DataRowView, _
                            ByVal referenceRowView As DataRowView, _
                            ByVal where As ItemAddPosition, _
                            ByVal how As ItemAddType) As DsAuftrag.PositionenRow

        ' A fresh map is passed in, so this call shares no SPos mapping with any other call.
        Return AddDeliveryItem(dsOrder, auftragsKopf, anlage, dv, copyFromRowView, referenceRowView, where, how, New Dictionary(Of Integer, Integer))

    End Function

    ''' <summary>
    ''' gleichSchließend maps an old SPos to the new SPos across a batch of copies. This lets copies
    ''' of positions that shared one closure share one new closure too.
    ''' </summary>
    Public Function AddDeliveryItem(ByVal dsOrder As DsAuftrag, _
                            ByVal auftragsKopf As DsAuftrag.AuftragsKopfRow, _
                            ByVal anlage As DsAuftrag.AnlagenKopfRow, _
                            ByVal dv As DataView, _
                            ByVal copyFromRowView As DataRowView, _
                            ByVal referenceRowView As DataRowView, _
                            ByVal where As ItemAddPosition, _
                            ByVal how As ItemAddType, ByRef gleichSchließend As Dictionary(Of Integer, Integer)) As DsAuftrag.PositionenRow

        ' dv may be Nothing only for PlainGroupKey. When it is given, its table must be a
        ' Positionen table.
        If (how <> ItemAddType.PlainGroupKey AndAlso dv Is Nothing) Then
            Throw New ArgumentNullException("dv")
        End If
        If Not dv Is Nothing AndAlso Not TypeOf dv.Table Is DsAuftrag.PositionenDataTable Then
            Throw New ArgumentException(String.Format(Resources.ArgumentValidation_WrongType, "dv"), "dv", Nothing)
        End If

        Dim copyFromLineItem As DsAuftrag.PositionenRow = Nothing
        Dim referenceLineItem As DsAuftrag.PositionenRow = Nothing
        If Not copyFromRowView Is Nothing Then
            ' TryCast yields Nothing when the row is not a position row, and later steps treat
            ' that the same as no source given.
            copyFromLineItem = TryCast(copyFromRowView.Row, DsAuftrag.PositionenRow)
        End If
        If Not referenceRowView Is Nothing Then
            referenceLineItem = TryCast(referenceRowView.Row, DsAuftrag.PositionenRow)
        End If

        ' The new row is a key for PlainGroupKey and a lock otherwise. It gets the reference
        ' position's number only when inserting after a selection, and -1 is passed otherwise.
        Dim newPos As DsAuftrag.PositionenRow = dsOrder.Positionen.AddNewPositionenRow(auftragsKopf.ID, _
                                            "N", _
                                            If(how = ItemAddType.PlainGroupKey, PositionenArt.Key, PositionenArt.Lock), _
                                            If(Not referenceLineItem Is Nothing AndAlso where = ItemAddPosition.AfterSelection, referenceLineItem.AuftragsPositionNr, -1))

        Dim manufacturer As Hersteller = dsOrder.Kopf.Hersteller(False)
        'Anlage kann eine Anlage aus einem Fremdsystem sein, die über "PRIDARIX" hinaus gehen für andere auftrags arten 
        If Not anlage Is Nothing Then
            ChangeInstallationForPosition(newPos, anlage, newPos.AuftragsKopfRow.AuftragsArt, manufacturer)
        ElseIf Not copyFromLineItem Is Nothing AndAlso Not copyFromLineItem.AnlagenKopfRow Is Nothing Then
            ChangeInstallationForPosition(newPos, copyFromLineItem.AnlagenKopfRow, newPos.AuftragsKopfRow.AuftragsArt, manufacturer)
        ElseIf newPos.AuftragsKopfRow.AuftragsArt = AuftragsArt.Nachbestellung AndAlso dsOrder.AnlagenKopf.Rows.Count = 1 Then
            ChangeInstallationForPosition(newPos, dsOrder.AnlagenKopf(0), newPos.AuftragsKopfRow.AuftragsArt, manufacturer)
        End If

        Select Case how

            ' CopyAll, CopyWithNewSPos and PlainWithNewSPos all read copyFromLineItem, so they
            ' need a source position that is a Positionen row.
            Case ItemAddType.CopyAll
                copyFromLineItem.CopyTo(newPos)
                ChangeSchliessungForPosition(newPos, copyFromLineItem.SchliessungenRow, Nothing)

                If Not copyFromLineItem.IsESchliessungenIDNull Then
                    newPos.ESchliessungenRow = CopyESchliessungenRow(copyFromLineItem.ESchliessungenRow, dsOrder)
                End If

            Case ItemAddType.CopyWithNewSPos

                copyFromLineItem.CopyTo(newPos)
                If Not copyFromLineItem.SchliessungenRow Is Nothing Then

                    ' The order header's installation type decides the closure. Zylinderanlage
                    ' reuses the source closure, Systemanlage gets a copied closure, and
                    ' Vereinzelt with an E closure gets the shared PlusCliq closure. Any other
                    ' case gets a closure with a new SPos.
                    Dim anlageTyp As AnlagenTyp = newPos.AuftragsKopfRow.AnlagenTyp

                    If anlageTyp = AnlagenTyp.Zylinderanlage Then
                        newPos.SchliessungenRow = copyFromLineItem.SchliessungenRow

                    ElseIf anlageTyp = AnlagenTyp.Systemanlage Then 'Systemanlage

                        newPos.SchliessungenRow = dsOrder.Schliessungen.AddNewSchliessungenRow(copyFromLineItem.AnlagenKopfRow.ID, "N")
                        CopySchliessungenRow(copyFromLineItem.SchliessungenRow, newPos.SchliessungenRow, dsOrder, True)

                    ElseIf anlageTyp = AnlagenTyp.Vereinzelt AndAlso Not copyFromLineItem.IsESchliessungenIDNull Then

                        newPos.SchliessungenRow = dsOrder.Schliessungen.GetPlusCliqSchliessung()

                    Else
                        ' default behavior   
                        Dim SposFound As Integer = 0
                        Dim NewSPOS As Integer = 0

                        If Not copyFromLineItem.SchliessungenRow.IsSPosNull Then
                            SposFound = copyFromLineItem.SchliessungenRow.SPos
                        End If

                        ' This is the reuse path. Copying two positions with SPos 5 first creates
                        ' a closure with, say, SPos 12 and records 5→12. The second copy then
                        ' looks up SPos "12" and links to that closure.
                        If Not copyFromLineItem.SchliessungenRow.IsSPosNull AndAlso gleichSchließend.ContainsKey(SposFound) Then
                            ' reuse the already created schließung
                            Dim neueId As String = CStr(gleichSchließend(SposFound))
                            Dim Schließung As DsAuftrag.SchliessungenRow = dsOrder.Schliessungen.GetSchliessungBySPos(neueId)
                            newPos.SchliessungenRow = Schließung
                            If Not Schließung.IsSPosNull Then
                                NewSPOS = Schließung.SPos
                            End If

                        Else
                            'add a new Schließung
                            newPos.SchliessungenRow = dsOrder.Schliessungen.AddNewSchliessungenRow(copyFromLineItem.AnlagenKopfRow.ID, "N")

                            CopySchliessungenRow(copyFromLineItem.SchliessungenRow, newPos.SchliessungenRow, dsOrder, True)

                            ' The copied closure drops its number and gets identifier "N", so it
                            ' is not taken as the source closure again.
                            newPos.SchliessungenRow.SetSchliessungsNrNull()
                            newPos.SchliessungenRow.AuftragskennzeichenID = "N"
                        End If

                        ' A zero here means no reused SPos was found, so the next free one is
                        ' taken.
                        If NewSPOS = 0 Then
                            NewSPOS = dsOrder.Schliessungen.GetNextFreeSpos()
                        End If
                        newPos.SchliessungenRow.SPos = NewSPOS


                        ' A source SPos of 0 or null is never recorded, so such copies never share
                        ' a closure.
                        If SposFound <> 0 AndAlso Not gleichSchließend.ContainsKey(SposFound) Then
                            gleichSchließend.Add(SposFound, NewSPOS)
                        End If

                    End If

                    If Not copyFromLineItem.ESchliessungenRow Is Nothing Then

                        newPos.ESchliessungenRow = CopyESchliessungenRow(copyFromLineItem.ESchliessungenRow, dsOrder)

                        ' VB cases do not fall through, so Vereinzelt matches and changes no
                        ' marking. Zylinderanlage counts the A5 marking forward from Sobez, and
                        ' Systemanlage counts the verso marking forward from SchliessungsNr.
                        Select Case newPos.AuftragsKopfRow.AnlagenTyp

                            Case AnlagenTyp.Vereinzelt
                            Case AnlagenTyp.Zylinderanlage

                                SetUniqueA5Marking(newPos, newPos.ESchliessungenRow.Sobez.CountForward)

                            Case AnlagenTyp.Systemanlage
                                SetUniqueVersoMarking(newPos, newPos.SchliessungenRow.SchliessungsNr.CountForward)

                        End Select

                    End If

                End If


            ' Only the installation and a copy of the closure with a fresh SPos are taken over.
            ' Unlike the Copy cases, the position's own fields are not copied.
            Case ItemAddType.PlainWithNewSPos

                If Not copyFromLineItem.AnlagenKopfRow Is Nothing Then
                    newPos.AnlagenKopfId = copyFromLineItem.AnlagenKopfRow.ID

                    If Not copyFromLineItem.SchliessungenRow Is Nothing Then
                        newPos.SchliessungenRow = dsOrder.Schliessungen.AddNewSchliessungenRow(copyFromLineItem.AnlagenKopfRow.ID, "N")

                        CopySchliessungenRow(copyFromLineItem.SchliessungenRow, newPos.SchliessungenRow, dsOrder, True)

                        newPos.SchliessungenRow.AuftragskennzeichenID = "N"

                        newPos.SchliessungenRow.SetSchliessungsNrNull()

                        newPos.SchliessungenRow.SPos = dsOrder.Schliessungen.GetNextFreeSpos()
                    End If
                End If

            Case ItemAddType.PlainGroupKey
                newPos.PositionenArt = PositionenArt.Key
                ' IndividualGS installations get one key and no cylinders.
                ' AddGroupKeyPositionBySchliessung later adds AnzahlS to the closure's SLA.
                If Not anlage Is Nothing AndAlso (anlage.AnlagenTyp And AnlagenTyp.IndividualGS) = AnlagenTyp.IndividualGS Then
                    newPos.AnzahlS = 1
                    newPos.AnzahlZ = 0
                End If
        End Select


        ' EndEdit commits the pending edits on the new row before it is returned.
        newPos.EndEdit()

        Return newPos
    End Function

    ''' <summary>
    ''' Returns the existing key position for a group-key closure, or creates one. A closure with a
    ''' null or different usage is rejected first.
    ''' </summary>
    Public Function AddOrGetGroupKeyPositionBySchliessung(ByVal schliessung As DsAuftrag.SchliessungenRow) As DsAuftrag.PositionenRow
        ValidationHelper.CheckObjectIsNotNull(schliessung, "schliessung")

        If schliessung.IsSchliessungsArtVerwendungNull OrElse schliessung.SchliessungsArtVerwendung <> SchliessungsArtVerwendung.Gruppenschluessel Then
            Throw New ArgumentOutOfRangeException("schliessung", "Schliessung muss von der Verwendungsart Gruppenschluessel sein.")
        End If

        Dim pos As DsAuftrag.PositionenRow = schliessung.GetGroupKeyPositionBySchliessung()

        If Not pos Is Nothing Then
            Return pos
        Else
            Return AddGroupKeyPositionBySchliessung(schliessung)
        End If
    End Function

    ''' <summary>
    ''' Does no usage check of its own, and AddOrGetGroupKeyPositionBySchliessung performs that
    ''' check first. The new key is appended to the end of the list under the first order header,
    ''' with the closure's installation.
    ''' </summary>
    Public Function AddGroupKeyPositionBySchliessung(ByVal schliessung As DsAuftrag.SchliessungenRow) As DsAuftrag.PositionenRow

        Dim order As DsAuftrag = CType(schliessung.Table.DataSet, DsAuftrag)
        Dim deliveryItem As DsAuftrag.PositionenRow = AddDeliveryItem(order, _
                                                               order.AuftragsKopf(0), _
                                                               schliessung.AnlagenKopfRow, _
                                                               Nothing, Nothing, Nothing, _
                                                               ItemAddPosition.EndOfList, _
                                                               ItemAddType.PlainGroupKey)

        deliveryItem.SchliessungenRow = schliessung
        ' SLA grows by the new position's key count, which DeleteDeliveryItem later resets to 0.
        deliveryItem.SchliessungenRow.SLA += deliveryItem.AnzahlS
        Return deliveryItem
    End Function

    ''' <summary>
    ''' Refuses rows that are already deleted, detached or read-only. Otherwise it removes the
    ''' address, features and SLA before deleting the position, and optionally renumbers the
    ''' remaining positions.
    ''' </summary>
    Public Function DeleteDeliveryItem(ByVal item As DsAuftrag.PositionenRow, ByVal bridgeGap As Boolean) As ItemDeleteResult

        ValidationHelper.CheckObjectIsNotNull(item, "deliveryItem")

        If item.RowState = DataRowState.Deleted OrElse item.RowState = DataRowState.Detached Then
            Return ItemDeleteResult.NotDeleted_WrongRowState
        End If

        If item.IsReadOnly Then
            Return ItemDeleteResult.NotDeleted_WrongItemState
        End If

        If Not item.IsAdressenIDNull AndAlso Not item.AuftragsAdressenRow.AdresseMerken Then
            Dim adding As DsAuftrag.AuftragsAdressenRow = item.AuftragsAdressenRow
            ' The reference is cleared before the address row is deleted, so the position no
            ' longer points at it. Addresses marked AdresseMerken are kept.
            item.SetAdressenIDNull()
            adding.Delete()
        End If

        item.DeleteAlleMerkmale()

        If Not item.IsSchliessungenIDNull Then
            ' SLA is set to 0 rather than reduced by this position's count.
            item.SchliessungenRow.SLA = 0
        End If

        DeletePosition(item)

        If bridgeGap Then
            DirectCast(item.Table, DsAuftrag.PositionenDataTable).SeriallyNumberAuftragsPositionenNr(0)
        End If

        Return ItemDeleteResult.Deleted
    End Function

    Public Sub DeletePosition(ByVal pos As DsAuftrag.PositionenRow)
        If Not pos Is Nothing Then
            ' Electronic data is removed first, while the position still exists to be read.
            MakePositionNonElectronic(pos, Nothing)
            Dim anlageKopfRow As DsAuftrag.AnlagenKopfRow = pos.AnlagenKopfRow
            If Not anlageKopfRow Is Nothing AndAlso anlageKopfRow.AnlagenTyp = AnlagenTyp.Systemanlage Then
                Dim ds As DsAuftrag = pos.MyDataSet
                ' Closures without positions are cleared while this position still exists, so its
                ' own closure is not counted as orphaned.
                ds.Schliessungen.DeleteSchliessungenWithoutPosition()
                If pos.PositionenArt = PositionenArt.Key AndAlso Not pos.IsSobezZNull() Then
                    ' In this case we have to remove the marking from the centery
                    anlageKopfRow.RemoveVersoKeyMarking(pos.SobezZ)
                End If
            End If
            DeleteRows(New DataRow() {pos})
        End If
    End Sub

    ''' <summary>
    ''' Swaps the two position numbers, and passing the same row twice leaves it unchanged.
    ''' </summary>
    Public Shared Sub SwitchAuftragsEGruppenNr(ByVal row1 As DsAuftrag.EGruppenRow, ByVal row2 As DsAuftrag.EGruppenRow)

        ValidationHelper.CheckObjectIsNotNull(row1, "row1")
        ValidationHelper.CheckObjectIsNotNull(row2, "row2")

        Dim nr As Integer = row1.PositionNr
        row1.PositionNr = row2.PositionNr
        row2.PositionNr = nr

    End Sub

    ''' <summary>
    ''' Builds a DataTable.Compute expression such as "MAX(Nr)" with the filter "(Typ = 3)". The
    ''' filter value is inserted verbatim, so strings need quotes and a list needs comma-separated
    ''' items. A null filter value skips both the filter and the check on its index.
    ''' </summary>
    Public Function FindMaxValue(table As DataTable, columnIndex As Integer, filterColumnIndex As Integer, filterColumnValue As Object, filterIsList As Boolean) As Object
        ValidationHelper.CheckObjectIsNotNull(table, "table")

        If columnIndex < 0 OrElse columnIndex > table.Columns.Count - 1 Then
            Throw New IndexOutOfRangeException("columnIndex")
        End If

        Dim filter As String = Nothing
        If Not filterColumnValue Is Nothing Then
            If filterColumnIndex < 0 OrElse filterColumnIndex > table.Columns.Count - 1 Then
                Throw New IndexOutOfRangeException("filterColumnIndex")
            End If

            Dim filterPart As String

            If filterIsList Then
                filterPart = "({0} IN ({1}))"
            Else
                filterPart = "({0} = {1})"
            End If

            filter = String.Format(filterPart, table.Columns(filterColumnIndex).ColumnName, filterColumnValue)
        End If

        Dim computeExpression As String = String.Format("MAX({0})", table.Columns(columnIndex).ColumnName)

        Dim maxValueResult As Object = table.Compute(computeExpression, filter)
        ' Compute gives DBNull when no row matches, and the method turns that into Nothing.
        If TypeOf (maxValueResult) Is DBNull Then
            Return Nothing
        End If

        Return maxValueResult
    End Function


    ''' <summary>
    ''' With no delegate the answer is always yes. Otherwise the delegate runs synchronously, and
    ''' the result is True unless the delegate set Cancel.
    ''' </summary>
    Private Function Confirm(ByVal confirmation As ConformationDelegate, ByVal message As String) As Boolean
        If confirmation Is Nothing Then
            Return True
        Else
            Dim cont As New ConformationEventArg(message)
            confirmation(Me, cont)
            Return Not cont.Cancel
        End If
    End Function
End Class
