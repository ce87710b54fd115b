' Builds the data behind several print outputs and declares the print enums.
' GetFunktionsMatrixForCurrentPage reads the order's closures and functions in three passes: it
' adds one column per qualifying closure, collects the marks in a dictionary keyed by column ID
' and then by row ID, and turns that dictionary into DataTable rows. GetEschlArray flattens an
' order into one ordered mixed list of closure, group and electronic closure rows. CleanString and
' ShortenString prepare text values.
Imports PRIDARIX.CyriVik.DataAccessLayer

Partial Public Class PrintManager

#Region "  Funktionsmatrix Erzeugung zentral durch PrintManager"

    ''' <summary>
    ''' A null or empty sPosRange means no filtering. Any exception, such as a repeated column name
    ''' or a repeated (column, row) pair in Dictionary.Add, makes the whole method return Nothing
    ''' instead of a partial table.
    ''' </summary>
    Private Function GetFunktionsMatrixForCurrentPage(ByVal sPosRange As String()) As DataTable
        Try
            ' When criteria is False, every range check below is skipped and all qualifying
            ' closures and functions are used.
            Dim criteria = sPosRange IsNot Nothing AndAlso sPosRange.Length > 0

            ' Die Matrix aufbauen
            Dim table As New DataTable
            table.Columns.Add("SchlID", GetType(String))
            Dim dic As New Dictionary(Of Guid, Dictionary(Of Guid, String))(64)

            ' Spalten anfügen
            For Each schliessung In Order.Schliessungen.Where(Function(s) s.IsValid AndAlso Not s.IsSchliessungsArtIDNull() AndAlso {"HS", "GS", "GHS", "GFS"}.Contains(s.SchliessungsArtID) AndAlso Not s.IsSPosNull).OrderBy(Function(s) s.SPos)
                ' With a range, a group closure gets a column only if it has a valid X function
                ' whose Y-side closure has its FullSPos in the range.
                If criteria AndAlso Not schliessung.GetXFunctions().Any(Function(f) _
                                                         f.IsValid AndAlso f.SchliessungsArtID = "X" _
                                                         AndAlso sPosRange.Contains(f.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.FullSPos)) Then Continue For
                table.Columns.Add(schliessung.ID.ToString)
                If Not dic.ContainsKey(schliessung.ID) Then
                    dic.Add(schliessung.ID, New Dictionary(Of Guid, String)(128))
                End If
            Next

            For Each schliessung In Order.Schliessungen.Where(Function(s) s.IsValid AndAlso Not s.IsSchliessungsArtIDNull() AndAlso {"Z", "M"}.Contains(s.SchliessungsArtID) AndAlso Not s.IsSPosNull).OrderBy(Function(s) s.SPos)
                If criteria AndAlso Not sPosRange.Contains(schliessung.FullSPos) AndAlso Not schliessung.GetYFunctions().Any(Function(f) _
                                       f.IsValid AndAlso f.SchliessungsArtID = "I" _
                                       AndAlso sPosRange.Contains(f.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.FullSPos)) Then Continue For
                table.Columns.Add(schliessung.ID.ToString)
                If Not dic.ContainsKey(schliessung.ID) Then
                    dic.Add(schliessung.ID, New Dictionary(Of Guid, String)(128))
                End If
            Next

            ' Funktionen hinzufügen
            For Each function1 In Order.Funktionen.Where(Function(f) f.IsValid)
                If function1.SchliessungsArtID = "X" Then
                    ' The function filter matches the range against the Y closure's SPos as text,
                    ' while the column filters above use FullSPos.
                    If criteria AndAlso Not sPosRange.Contains(function1.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.SPos.ToString()) Then Continue For
                    If Not criteria OrElse dic.ContainsKey(function1.XSchlID) Then
                        If dic.ContainsKey(function1.XSchlID) Then
                            ' An X mark goes into column XSchlID and row YSchlID; functions whose
                            ' column was filtered out are dropped.
                            dic(function1.XSchlID).Add(function1.YSchlID, "X")
                        End If
                    End If
                ElseIf function1.SchliessungsArtID = "I" Then
                    If criteria AndAlso Not sPosRange.Contains(function1.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.SPos.ToString()) Then Continue For
                    If dic.ContainsKey(function1.YSchlID) Then
                        dic(function1.YSchlID).Add(function1.XSchlID, "I")
                    End If
                ElseIf function1.SchliessungsArtID = "Z" Or function1.SchliessungsArtID = "M" Then
                    If criteria AndAlso Not sPosRange.Contains(function1.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.SPos.ToString()) Then Continue For
                    If dic.ContainsKey(function1.YSchlID) Then
                        ' Z and M marks land on the diagonal, because the same YSchlID serves as
                        ' both column and row key.
                        dic(function1.YSchlID).Add(function1.YSchlID, function1.SchliessungsArtID)
                    End If
                End If
            Next

            ' Maps each row key to its DataRow, so a key that appears under several columns fills
            ' one shared row.
            Dim rowDic As New Dictionary(Of Guid, DataRow)

            ' Example: column A holds {R1:"X"} and column B holds {R1:"I", R2:"X"}. This yields
            ' row R1 with A="X" and B="I", plus row R2 with B="X". Unset cells stay DBNull, and
            ' rows appear in first-seen order.
            For Each entry In dic
                For Each pair In entry.Value
                    If rowDic.ContainsKey(pair.Key) Then
                        rowDic(pair.Key).Item(entry.Key.ToString()) = pair.Value
                    Else
                        Dim row As DataRow = table.NewRow
                        row.Item("SchlID") = pair.Key
                        row.Item(entry.Key.ToString()) = pair.Value
                        table.Rows.Add(row)
                        rowDic.Add(pair.Key, row)
                    End If
                Next
            Next

            ' Rank is added after the rows are filled, so every row leaves it empty.
            table.Columns.Add("Rank", GetType(String))

            Return table
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region " soritierungsfunktionen "

    ''' <summary>
    ''' Returns an empty list for Nothing. Closures are sorted by SPosKennzeichen descending, then
    ''' by SPos. A closure with column groups is followed by each group and, unless onlyEGroups is
    ''' set, by that group's electronic closures. A closure without groups is added alone, and only
    ''' if its usage is Zylinder or StueckSchliessungen.
    ''' </summary>
    Private Shared Function GetEschlArray(ByVal auftrag As DsAuftrag, Optional ByVal onlyEGroups As Boolean = False, Optional ByVal onlyOrderedPostions As Boolean = False, Optional ByVal onlyNonEmtyGroups As Boolean = False) As ArrayList
        Dim list As New ArrayList

        If IsNothing(auftrag) = False Then
            Dim slist As New ArrayList

            slist.AddRange(DirectCast(auftrag.Schliessungen, DataTable).Select("", "SPosKennzeichen desc, SPos"))

            For Each tRow As DsAuftrag.SchliessungenRow In slist
                Dim groups() As DsAuftrag.EGruppenRow = tRow.GetEGruppenRowsForColumns()
                If groups.Length > 0 Then
                    list.Add(tRow)
                    For Each eg As DsAuftrag.EGruppenRow In groups
                        ' A skipped empty group also drops its children, but the closure row was
                        ' already added even if all of its groups are skipped.
                        If onlyNonEmtyGroups AndAlso eg.NumberOEfKeys = 0 Then Continue For
                        list.Add(eg)
                        If Not onlyEGroups Then
                            For Each eRow As DsAuftrag.ESchliessungenRow In eg.GetESchliessungenRows()
                                If onlyOrderedPostions Then

                                    Dim pr = eRow.ESchluesselAuftragsPosition
                                    ' And binds tighter than OrElse. A row is therefore skipped
                                    ' when it has no position, or when AnzahlS + AnzahlZ = 0 and
                                    ' PositionenArt is not 2. Example: with counts 0 and 0 and
                                    ' PositionenArt 2, the row is kept.
                                    If IsNothing(pr) OrElse pr.AnzahlS + pr.AnzahlZ = 0 And Not pr.PositionenArt = 2 Then Continue For
                                End If

                                list.Add(eRow)
                            Next
                        End If
                    Next
                ElseIf Not tRow.IsSchliessungsArtVerwendungNull AndAlso {SchliessungsArtVerwendung.Zylinder, SchliessungsArtVerwendung.StueckSchliessungen}.Contains(tRow.SchliessungsArtVerwendung) Then
                    list.Add(tRow)
                End If
            Next
        End If

        Return list

    End Function

#End Region

#Region " Aufbereitungsfunktionen "

    ''' <summary>
    ''' Nothing stays Nothing and an empty string is returned as is.
    ''' </summary>
    Private Shared Function CleanString(ByVal sourceString As String) As String
        If IsNothing(sourceString) Then
            Return Nothing
        ElseIf sourceString.Length = 0 Then
            Return sourceString
        End If

        Dim newString As String = sourceString.Replace(vbNewLine, vbLf)
        newString = newString.Replace(";", ",")

        ' Removes every code point 0 to 31, including tabs and the LF produced above. So "a;b" &
        ' vbNewLine & "c" becomes "a,bc".
        For i = 0 To 31
            Dim charString = Char.ConvertFromUtf32(i)
            Dim contains = True
            While contains
                If newString.Contains(charString) Then
                    ' Each pass removes one occurrence, found with an ordinal search, until none
                    ' remain.
                    newString = newString.Remove(newString.IndexOf(charString, StringComparison.Ordinal), 1)
                Else
                    contains = False
                End If
            End While
        Next

        Return newString

    End Function

    ''' <summary>
    ''' A longer string is cut to maxLenght - 3 characters plus "...", so the result is exactly
    ''' maxLenght long. Example: "abcdefghijkl" with a limit of 10 becomes "abcdefg...". A limit
    ''' below 3 with longer input makes Substring throw.
    ''' </summary>
    Private Shared Function ShortenString(ByVal sourceString As String, ByVal maxLenght As Integer) As String
        If String.IsNullOrEmpty(sourceString) Then
            Return sourceString
        ElseIf sourceString.Length <= maxLenght Then
            Return sourceString
        Else
            Return sourceString.Substring(0, maxLenght - 3) & "..."
        End If

    End Function


#End Region

#Region " Enums "

    Public Enum PrintActions As Integer
        Print = 0
        Preview = 1
        Save = 2
        ' The controller's name for printing where the file is only written.
        None = 3
    End Enum

    ''' <summary>
    ''' Values are powers of two, so tasks combine with Or. all = 4629 = 4096 + 512 + 16 + 4 + 1,
    ''' which is errorlist, productsummary, mchart, masterkeylist and orderhead.
    ''' </summary>
    <Flags()>
    Public Enum PrintTasks As Integer
        keine = 0
        all = 4629
        orderhead = 1
        positionlist = 2
        masterkeylist = 4
        ekeys = 8
        mchart = 16
        echart = 32
        egrouplist = 64
        egroupchart = 128
        functionsummary = 256
        productsummary = 512
        productsummarytyp2 = 1024
        keybook = 2048
        errorlist = 4096
        techvalues = 8192
        shippinglist = 16384
        functionchart = 32768
        productionpapers = 65536
        <Obsolete("Nicht mehr benutzt?")>
        checklist = 131072
        deckblatt = 262144
        aktionsprotokoll = 524288
        ' Names the views use for the documents above.
        Order = orderhead
        Ansicht_Positionen = positionlist
        Ansicht_GruppenSchluessel = masterkeylist
        Ansicht_ElektronischeSchluessel = ekeys
        Closures = keybook
        FunctionsMatrix = mchart
        MatrixReport = functionchart
        PrintOrderShort = functionsummary
        PrintSummePositions = productsummary
        PrintSummePositions2 = productsummarytyp2
        ''' <summary>
        ''' Aliases share values, so for example PrintSummePositions2 and PrintSummeSystemPlusMZKeys
        ''' are both 1024 and cannot be told apart; ToString may return any one of the names for
        ''' such a value.
        ''' </summary>
        PrintSummeSystemPlusMZKeys = productsummarytyp2
        Lieferschein = shippinglist
        Technische_Werte = techvalues
        Auftragsbestätigung = productionpapers
        DocumentationPaper = productionpapers
    End Enum

    Public Enum Versandart As Integer
        Fax = 0
        Mail = 1
    End Enum

#End Region

End Class
