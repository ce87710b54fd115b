' Compares two order datasets and appends German-language difference messages to a caller-supplied
' list. CompareTwoOrders first checks that each order has exactly one order head and compares the
' row counts of the tables. It then compares the head rows. Next it walks the installation heads,
' positions and closures of the first order. Each row is paired with a row of the second order by
' a set of key columns, and the paired rows are compared column by column. For closures the walk
' continues into their features, functions, E-groups, E-closures and E-functions. The key columns
' come from the Index properties, which read the module-level _rowComparison, so that mode must be
' set before any pairing. Every lookup goes from the first order into the second, so a row that
' exists only in the second order is never named itself, only reflected in a count message.
Imports PRIDARIX.CyriVik.DataAbstractionLayer

''' <summary>
''' Stellt Methoden zum Vergleich zweier Auftragsobjekte zur Verfügung
''' </summary>
Public Module OrderComparer

    ''' <summary>
    ''' Empty dataset used only as a source of column definitions; GetAccordingRow reads nothing but
    ''' the column names, so these columns can address rows of any DsAuftrag instance.
    ''' </summary>
    Private ReadOnly Order As New DsAuftrag()

    ''' <summary>
    ''' Module-wide matching mode shared by all Index properties; it keeps its last value between
    ''' calls and starts as VirtualIndex, the enum's zero member.
    ''' </summary>
    Private _rowComparison As RowComparison

    ''' <summary>
    ''' VirtualIndex pairs rows by content columns, ID pairs them only by their ID column.
    ''' </summary>
    Public Enum RowComparison
        VirtualIndex
        ID
    End Enum

    ''' <summary>
    ''' Gibt die virtuellen Indexfelder für die Anlagenköpfe zurück
    ''' </summary>
    Private ReadOnly Property IndexAnl() As DataColumn()
        Get
            ' Case Else is reached only if a value outside the enum was cast in and passed to
            ' CompareTwoOrders.
            Select Case _rowComparison
                Case RowComparison.VirtualIndex
                    ' Two installation heads pair only if all four columns agree as text.
                    Return New DataColumn() {Order.AnlagenKopf.AnlagenNrColumn, Order.AnlagenKopf.AnlagenSystemColumn, Order.AnlagenKopf.ProfilAusfuehrungColumn, Order.AnlagenKopf.AnlagenArtColumn}
                Case RowComparison.ID
                    Return New DataColumn() {Order.AnlagenKopf.IDColumn}
                Case Else
                    Throw New ArgumentOutOfRangeException()
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Gibt die virtuellen Indexfelder für die Positionen zurück
    ''' </summary>
    Private ReadOnly Property IndexPos() As DataColumn()
        Get
            Select Case _rowComparison
                Case RowComparison.VirtualIndex
                    ' Positions pair by type, order position number and article number together.
                    Return New DataColumn() {Order.Positionen.PositionenArtColumn, Order.Positionen.AuftragsPositionNrColumn, Order.Positionen.ArtikelNrColumn}
                Case RowComparison.ID
                    Return New DataColumn() {Order.Positionen.IDColumn}
                Case Else
                    Throw New ArgumentOutOfRangeException()
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Gibt die virtuellen Indexfelder für die Merkmale zurück
    ''' </summary>
    Private ReadOnly Property IndexMerkmal() As DataColumn()
        Get
            Select Case _rowComparison
                Case RowComparison.VirtualIndex
                    ' Features pair by their name column; if one owner has two features with the
                    ' same name, both pair with the first such feature on the other side.
                    Return New DataColumn() {Order.Merkmale.MerkmalColumn}
                Case RowComparison.ID
                    Return New DataColumn() {Order.Merkmale.MerkmalIDColumn}
                Case Else
                    Throw New ArgumentOutOfRangeException()
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Gibt die virtuellen Indexfelder für die Schliessungen zurück
    ''' </summary>
    Private ReadOnly Property IndexSchliessung() As DataColumn()
        Get
            Select Case _rowComparison
                Case RowComparison.VirtualIndex
                    ' Closures pair by marker, closure position and closure number.
                    Return New DataColumn() {Order.Schliessungen.SposKennzeichenColumn, Order.Schliessungen.SPosColumn, Order.Schliessungen.SchliessungsNrColumn}
                Case RowComparison.ID
                    Return New DataColumn() {Order.Schliessungen.IDColumn}
                Case Else
                    Throw New ArgumentOutOfRangeException()
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Gibt die virtuellen Indexfelder für die EGruppen zurück
    ''' </summary>
    Private ReadOnly Property IndexEgruppen() As DataColumn()
        Get
            Select Case _rowComparison
                Case RowComparison.VirtualIndex
                    ' Only the position number is used here, but the lookup is limited to the
                    ' groups of one matched closure, so the number need only be unique within a
                    ' closure.
                    Return New DataColumn() {Order.EGruppen.PositionNrColumn}
                Case RowComparison.ID
                    Return New DataColumn() {Order.EGruppen.IDColumn}
                Case Else
                    Throw New ArgumentOutOfRangeException()
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Gibt die virtuellen Indexfelder für die EGruppen - ESchliessungen zurück
    ''' </summary>
    Private ReadOnly Property IndexEschliessung() As DataColumn()
        Get
            Select Case _rowComparison
                Case RowComparison.VirtualIndex
                    ' E-closures pair by four columns; they serve both for the E-closure rows and
                    ' for the Y side of E-functions.
                    Return New DataColumn() {Order.ESchliessungen.ESPosColumn, Order.ESchliessungen.SchliessungsNrColumn, Order.ESchliessungen.ESchliessungsArtColumn, Order.ESchliessungen.SobezColumn}
                Case RowComparison.ID
                    Return New DataColumn() {Order.ESchliessungen.IDColumn}
                Case Else
                    Throw New ArgumentOutOfRangeException()
            End Select
        End Get
    End Property

    ''' <summary>
    ''' diffList is ByRef: if it is Nothing a new list is created and handed back, otherwise
    ''' messages are appended after its existing entries.
    ''' </summary>
    Public Sub CompareTwoOrders(ByVal newOrder1 As DsAuftrag, ByVal newOrder2 As DsAuftrag, ByVal rowComparison As RowComparison, ByRef diffList As List(Of String))

        ' Missing orders end the call silently, before the mode is set and before a Nothing
        ' diffList gets a list.
        If newOrder1 Is Nothing OrElse newOrder2 Is Nothing Then
            Return
        End If

        ' Set before any Index property is read, and before the head checks, so the mode changes
        ' even if one of those checks then throws.
        _rowComparison = rowComparison

        ' An order with zero heads or with several heads throws before any message is added.
        If newOrder1.AuftragsKopf.Count <> 1 Then
            Throw New ArgumentOutOfRangeException("newOrder1", "Nur Aufträge mit einem Auftragskopf können verglichen werden")
        End If

        If newOrder2.AuftragsKopf.Count <> 1 Then
            Throw New ArgumentOutOfRangeException("newOrder2", "Nur Aufträge mit einem Auftragskopf können verglichen werden")
        End If

        ' Created only after both validations, so a throwing call leaves a Nothing diffList as
        ' Nothing.
        If diffList Is Nothing Then
            diffList = New List(Of String)
        End If

        ' Anzahl der Tabellen vergleichen
        If newOrder1.Tables.Count <> newOrder2.Tables.Count Then
            ' Count mismatches only add a message; the row-by-row comparison still runs.
            diffList.Add("Die Anzahl der Tabellen unterscheidet sich")
        End If

        ' Anzahl der AuftragsKöpfe
        If newOrder1.AuftragsKopf.Count <> newOrder2.AuftragsKopf.Count Then
            diffList.Add("Die Anzahl der Auftragsköpfe unterscheidet sich")
        End If

        ' Anzahl der Anlagenköpfe
        If newOrder1.AnlagenKopf.Count <> newOrder2.AnlagenKopf.Count Then
            diffList.Add("Die Anzahl der Anlagenköpfe unterscheidet sich")
        End If

        ' Anzahl der Positionen
        If newOrder1.Positionen.Count <> newOrder2.Positionen.Count Then
            diffList.Add("Die Anzahl der Positionen unterscheidet sich")
        End If

        ' Anzahl der Schliessungen
        If newOrder1.Schliessungen.Count <> newOrder2.Schliessungen.Count Then
            diffList.Add("Die Anzahl der Schliessungen unterscheidet sich")
        End If

        ' Anzahl der EGruppen
        If newOrder1.EGruppen.Count <> newOrder2.EGruppen.Count Then
            diffList.Add("Die Anzahl der EGruppen unterscheidet sich")
        End If

        ' Anzahl der ESchliessungen
        If newOrder1.ESchliessungen.Count <> newOrder2.ESchliessungen.Count Then
            diffList.Add("Die Anzahl der ESchliessungen unterscheidet sich")
        End If

        ' Anzahl der Funktionen
        If newOrder1.Funktionen.Count <> newOrder2.Funktionen.Count Then
            diffList.Add("Die Anzahl der Funktionen unterscheidet sich")
        End If

        ' Anzahl der EFunktionen
        If newOrder1.EFunktionen.Count <> newOrder2.EFunktionen.Count Then
            diffList.Add("Die Anzahl der EFunktionen unterscheidet sich")
        End If

        ' Anzahl der Merkmale
        If newOrder1.Merkmale.Count <> newOrder2.Merkmale.Count Then
            diffList.Add("Die Anzahl der Merkmale unterscheidet sich")
        End If

        ' Kopf vergleichen
        diffList.AddRange(CompareRows(newOrder1.Kopf, newOrder2.Kopf))

        With newOrder1

            ' An installation head with no partner produces one "no matching row" message, and its
            ' features are then skipped.
            For Each anlageRowOrder1 In .AnlagenKopf
                ' Dazupassende Zeile in newOrder2 suchen
                Dim anlageRowOrder2 As DsAuftrag.AnlagenKopfRow = GetAccordingRow(IndexAnl, anlageRowOrder1, newOrder2.AnlagenKopf.ToArray)

                'Anlagen vergleichen
                diffList.AddRange(CompareRows(anlageRowOrder1, anlageRowOrder2))
                'Merkmale der Anlange vergleichen
                If anlageRowOrder2 IsNot Nothing Then
                    ' Each feature of the first head is keyed to the full feature array of the
                    ' paired head; CompareFeatures looks for the partner within that array.
                    diffList.AddRange(CompareFeatures(IndexMerkmal, anlageRowOrder1.GetMerkmaleRows.ToDictionary(Function(m) m, Function(m) anlageRowOrder2.GetMerkmaleRows)))
                End If

            Next

            For Each posRowOrder1 As DsAuftrag.PositionenRow In .Positionen
                ' Dazupassende Zeile in newOrder2 suchen
                Dim posRowOrder2 As DsAuftrag.PositionenRow = GetAccordingRow(IndexPos, posRowOrder1, newOrder2.Positionen.ToArray)

                ' Positionen vergleichen
                diffList.AddRange(CompareRows(posRowOrder1, posRowOrder2))

                'Merkmale der Position vergleichen
                If posRowOrder2 IsNot Nothing Then
                    diffList.AddRange(CompareFeatures(IndexMerkmal, posRowOrder1.GetMerkmaleRows.ToDictionary(Function(m) m, Function(m) posRowOrder2.GetMerkmaleRows)))
                End If
            Next

            ' Most of the comparison hangs off the closures: their functions, E-groups and
            ' E-closures are compared only when a partner closure was found.
            For Each SchliessungRowOrder1 As DsAuftrag.SchliessungenRow In .Schliessungen
                ' Dazupassende Zeile in newOrder2 suchen
                Dim SchliessungRowOrder2 As DsAuftrag.SchliessungenRow = GetAccordingRow(IndexSchliessung, SchliessungRowOrder1, newOrder2.Schliessungen.ToArray)

                ' Schliessung vergleichen
                diffList.AddRange(CompareRows(SchliessungRowOrder1, SchliessungRowOrder2))

                If SchliessungRowOrder2 IsNot Nothing Then

                    'Merkmale der Schliessung vergleichen
                    diffList.AddRange(CompareFeatures(IndexMerkmal, SchliessungRowOrder1.GetMerkmaleValidRows.ToDictionary(Function(m) m, Function(m) SchliessungRowOrder2.GetMerkmaleValidRows.ToArray)))

                    'Funktionen der Schliessung vergleichen
                    For Each fktRow As DsAuftrag.FunktionenRow In SchliessungRowOrder1.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId
                        ' Dazupassende Y-Schliessung der Funktion in newOrder2 suchen
                        Dim yFktRow As DsAuftrag.SchliessungenRow = GetAccordingRow(IndexSchliessung, fktRow.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId, newOrder2.Schliessungen.ToArray)
                        ' If the Y closure has no partner, the lambda guard returns Nothing for
                        ' every candidate, and CompareRows reports the function as unmatched.
                        Dim y2FktRow As DsAuftrag.FunktionenRow = SchliessungRowOrder2.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId.FirstOrDefault(Function(fktRow2) yFktRow IsNot Nothing AndAlso fktRow2.YSchlID = yFktRow.ID)

                        diffList.AddRange(CompareRows(fktRow, y2FktRow))
                    Next

                    'EGruppen vergleichen
                    For Each egRowOrder1 As DsAuftrag.EGruppenRow In SchliessungRowOrder1.GetEGruppenRows

                        ' Dazupassende Zeile in newOrder2 suchen
                        Dim egRowOrder2 As DsAuftrag.EGruppenRow = GetAccordingRow(IndexEgruppen, egRowOrder1, SchliessungRowOrder2.GetEGruppenRows)

                        'EGruppen vergleichen
                        diffList.AddRange(CompareRows(egRowOrder1, egRowOrder2))

                        If egRowOrder2 IsNot Nothing Then
                            ' Merkmale der EGruppe vergleichen
                            diffList.AddRange(CompareFeatures(IndexMerkmal, egRowOrder1.GetMerkmaleRows.ToDictionary(Function(m) m, Function(m) egRowOrder2.GetMerkmaleRows)))

                            ' Efunktionen der EGruppe vergleichen
                            For Each eFRowOrder1 In egRowOrder1.GetEFunktionenRows

                                ' The Y E-closure of an E-function is looked up only among the
                                ' paired group's E-closures.
                                Dim y2EsRow As DsAuftrag.ESchliessungenRow = GetAccordingRow(IndexEschliessung, eFRowOrder1.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID, egRowOrder2.GetESchliessungenRows)
                                ' The E-function partner must point to that mapped Y E-closure; if
                                ' none was found the result is Nothing and a "no matching row"
                                ' message follows.
                                Dim eFRowOrder2 As DsAuftrag.EFunktionenRow = egRowOrder2.GetEFunktionenRows.FirstOrDefault(Function(efktRow) y2EsRow IsNot Nothing AndAlso efktRow.YESchliessungenID = y2EsRow.ID)

                                diffList.AddRange(CompareRows(eFRowOrder1, eFRowOrder2))
                            Next
                        End If

                    Next

                    'ESchliessungen vergleichen
                    For Each EsRowOrder1 As DsAuftrag.ESchliessungenRow In SchliessungRowOrder1.GetESchliessungenRows

                        ' Dazupassende Zeile in newOrder2 suchen
                        Dim EsRowOrder2 As DsAuftrag.ESchliessungenRow = GetAccordingRow(IndexEschliessung, EsRowOrder1, SchliessungRowOrder2.GetESchliessungenRows)

                        'ESchliessungen vergleichen
                        diffList.AddRange(CompareRows(EsRowOrder1, EsRowOrder2))

                        If EsRowOrder2 IsNot Nothing Then
                            'Merkmale der ESchliessung vergleichen
                            diffList.AddRange(CompareFeatures(IndexMerkmal, EsRowOrder1.GetMerkmaleRows.ToDictionary(Function(m) m, Function(m) EsRowOrder2.GetMerkmaleRows)))

                            'Efunktionen der ESchliessung vergleichen
                            For Each eFRowOrder1 In EsRowOrder1.GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID

                                ' Unlike the E-group loop above, the Y E-closure is looked up
                                ' among all E-closures of the paired closure.
                                Dim y2EsRow As DsAuftrag.ESchliessungenRow = GetAccordingRow(IndexEschliessung, eFRowOrder1.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID, SchliessungRowOrder2.GetESchliessungenRows)
                                Dim eFRowOrder2 As DsAuftrag.EFunktionenRow = EsRowOrder2.GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID.FirstOrDefault(Function(efktRow) y2EsRow IsNot Nothing AndAlso efktRow.YESchliessungenID = y2EsRow.ID)

                                diffList.AddRange(CompareRows(eFRowOrder1, eFRowOrder2))
                            Next
                        End If
                    Next
                End If

            Next

        End With

    End Sub

    ''' <summary>
    ''' Sucht die korrespondierende Zeile von Tabelle 2
    ''' </summary>
    Private Function GetAccordingRow(ByVal virtualIndex As DataColumn(), ByVal row1 As DataRow, ByVal table2Rows As DataRow()) As DataRow

        ' Linear search that returns the first row whose key columns all match as text. For
        ' example, 5 and "5" count as equal, and so do DBNull and an empty string, since both turn
        ' into an empty string. If the key list is empty, All is true and the first row is
        ' returned. If there are no candidate rows, Nothing is returned. Each column is looked up
        ' by name, so both tables need columns with those names.
        Return table2Rows.FirstOrDefault(Function(row2) virtualIndex.All(Function(col) row1(col.ColumnName).ToString.Equals(row2(col.ColumnName).ToString)))

    End Function

#Region "Compare Rows"

    ''' <summary>
    ''' Compares all columns of row1's table except Guid and DateTime columns. Its null check runs
    ''' as soon as it is called, whereas the iterator overload checks only when it is enumerated.
    ''' </summary>
    Public Function CompareRows(ByVal row1 As DataRow, ByVal row2 As DataRow) As IEnumerable(Of String)

        If row1 Is Nothing Then
            Throw New ArgumentNullException("row1")
        End If

        Return CompareRows(row1, row2, row1.Table.Columns.Cast(Of DataColumn).
                           Where(Function(c) c.DataType IsNot GetType(Guid) AndAlso c.DataType IsNot GetType(DateTime)).ToArray)

    End Function

    ''' <summary>
    ''' Vergleicht Merkmale zweier Zeilen denen die Funktions CompareRows zu grunde liegt
    ''' </summary>
    ''' <param name="virtualIdx">Merkmalsfelder ohne ID's</param>
    ''' <param name="dicMerk">Mermale von Zeile 1 und Merkmale von der korrespondierenden Zeile aus Tabelle 2</param>
    Private Iterator Function CompareFeatures(ByVal virtualIdx As DataColumn(), ByVal dicMerk As Dictionary(Of DsAuftrag.MerkmaleRow, DsAuftrag.MerkmaleRow())) As IEnumerable(Of String)

        ' Each feature of the first row is paired inside its own candidate array; a feature with
        ' no partner yields a "no matching row" message.
        For Each mRow In dicMerk
            Dim row2 As DataRow = GetAccordingRow(virtualIdx, mRow.Key, mRow.Value)
            For Each item In CompareRows(mRow.Key, row2)
                Yield item
            Next
        Next

    End Function

    ''' <summary>
    ''' Lazy iterator: nothing runs, including the null check, until AddRange or another consumer
    ''' enumerates it. Only columns of row1's table that are also in columns are compared; Contains
    ''' checks for the same DataColumn object, so columns from another table never match.
    ''' </summary>
    Public Iterator Function CompareRows(ByVal row1 As DataRow, ByVal row2 As DataRow, ByVal ParamArray columns As DataColumn()) As IEnumerable(Of String)

        If row1 Is Nothing Then
            Throw New ArgumentNullException("row1")
        End If

        If row2 Is Nothing Then

            ' Lists every column of the unmatched row, Guid and DateTime included. With columns Nr
            ' = 3 and Art = X the text is " Nr: 3 Art: X", starting with a space because the seed
            ' is empty.
            Dim rowString As String = row1.Table.Columns.Cast(Of DataColumn).Aggregate(String.Empty, Function(cur, col) String.Format("{0} {1}: {2}", cur, col.ColumnName, row1(col)))

            Yield String.Format("Keine passende Zeile gefunden{0}Tabelle{1}{2}{3}", vbTab, row1.Table.TableName, vbTab, rowString)

        Else
            ' Values are compared as text and read from row2 by column name, so a column missing
            ' from row2's table throws while the sequence is being enumerated.
            For Each col As DataColumn In row1.Table.Columns.Cast(Of DataColumn).Where(Function(c) columns.Contains(c) AndAlso row1(c.ColumnName).ToString <> row2(c.ColumnName).ToString)
                ' One message per differing column, naming the table and column followed by the
                ' value from row1 and the value from row2.
                Yield String.Format("Unterschiedliche Inhalte{0}Tabelle:{1}{2}Spalte: {3}: {4} <> {5}", vbTab, row1.Table.TableName, vbTab, col.ColumnName, row1.Item(col.ColumnName), row2.Item(col.ColumnName))
            Next
        End If

    End Function

#End Region


End Module
