' Imports a Excel order template into a dsExcelImport through COM, following the cell addresses
' that an ExcelvorlagenInfo template supplies. ImportOrderMitVorlage starts Excel under the en-US
' culture and reads the Kopf values into one row. It then walks down the sheet to build LPosen
' rows, and after that walks across the sheet to build GSen rows, each of which adds a UE column
' to every LPosen row. MakeSposPridarix then gives every distinct SPos a number. The order
' matters: the column pass reads one cell per existing LPosen row, so LPosen must be complete
' first, and the numbering needs both passes done. Smaller helpers parse article strings, function
' cells and address text into the nested classes.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports System.Drawing
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Klassen
Imports System.Globalization
Imports System.Threading
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports System.IO
Imports PRIDARIX.CyriVik.Common.BasicHelper

Partial Public Class ExcelManager
    Inherits ExcelProxy

#Region "Fields"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Splits on comma or semicolon: the first token becomes ArtikelNr and every later token must
    ''' be a name=value pair, e.g. "A100;K1=rot,K2=5" gives ArtikelNr "A100" and Merkmale {K1: rot,
    ''' K2: 5}. Null or empty input leaves parseTo unchanged; every syntax error throws
    ''' ImportException carrying rowIndex.
    ''' </summary>
    Private Shared Sub ParseArticle(ByVal art As String, ByVal parseTo As Artikel, ByVal rowIndex As Integer)
        If Not String.IsNullOrEmpty(art) Then
            Dim tok As String() = art.Split(New Char() {","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            If tok.Length <> 0 Then
                parseTo.ArtikelNr = tok(0).Trim()
                ' Rejects a first token with "=" after its first character, such as "K1=rot" with
                ' no article number before it.
                If parseTo.ArtikelNr.IndexOf("="c) > 0 Then
                    Throw New ImportException(Resources.Validation_ArticleStringWrongSyntax, 8, rowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor)
                End If
                For i As Integer = 1 To tok.Length - 1
                    ' With empty entries removed, "K1=" gives one part and "K1=a=b" gives three,
                    ' both rejected below; a token that is only "=" gives zero parts and is
                    ' skipped.
                    Dim merkmal As String() = tok(i).Split(New Char() {"="c}, StringSplitOptions.RemoveEmptyEntries)
                    If merkmal.Length > 0 Then
                        If merkmal.Length <> 2 Then
                            Throw New ImportException(Resources.Validation_ArticleStringWrongSyntax, 8, rowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor)
                        End If
                        Dim merkmalName As String = merkmal(0).Trim()
                        Dim merkmalWert As String = merkmal(1).Trim()
                        ' Trimming turns a whitespace-only name or value, as in " =x", into an
                        ' empty string that is rejected.
                        If merkmalName.Length = 0 OrElse merkmalWert.Length = 0 Then
                            Throw New ImportException(Resources.Validation_ArticleStringWrongSyntax, 8, rowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor)
                        End If
                        ' Uses the dictionary's default case-sensitive comparison, so "K1" and
                        ' "k1" count as different names.
                        If parseTo.Merkmale.ContainsKey(merkmalName) Then
                            Throw New ImportException(Resources.Validation_Double_FeatureValue, 8, rowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor)
                        End If
                        parseTo.Merkmale.Add(merkmalName, merkmalWert)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns one function character per matrix column from MatrixStartColumnIndex through
    ''' lastCell.X on row rowIndex; empty, blank, "." and "0" cells leave their slot as Chr(0).
    ''' </summary>
    Private Function ReadRowFunctions(ByVal rowIndex As Integer, ByVal lastCell As Point) As Char()
        Dim anzahl As Integer = lastCell.X - MatrixStartColumnIndex
        If anzahl < 0 Then
            Return New Char() {}
        Else
            ' A VB array bound is the upper index, so this holds anzahl + 1 slots: with start
            ' column 5 and lastCell.X 8, anzahl is 3 and columns 5 to 8 fill slots 0 to 3.
            Dim functions(anzahl) As Char
            For colIndex As Integer = MatrixStartColumnIndex To lastCell.X
                Dim zellWert As String = ExcelProxy.GetValue(_cells, New Point(rowIndex, colIndex))
                ' Any cell longer than one character is rejected at its own column and row, before
                ' the blank and dot checks.
                If zellWert.Length > 1 Then
                    Throw New ImportException(String.Format(Resources.Matrix_FunctionNotPossible, zellWert, String.Empty, String.Empty), colIndex, rowIndex, 1, 1, Nothing)
                End If
                If zellWert = " " Then zellWert = String.Empty
                If zellWert = "." Then zellWert = String.Empty
                If zellWert.Length = 1 Then
                    ' Upper-casing first makes "a" validate and store as "A".
                    Dim func As Char = zellWert.ToUpper()(0)
                    If func <> "0" Then
                        If Not DsAuftrag.FunktionenDataTable.IsFunctionValid(func) Then
                            Throw New ImportException(String.Format(Resources.Matrix_FunctionNotPossible, zellWert, String.Empty, String.Empty), colIndex, rowIndex, 1, 1, Nothing)
                        End If
                        functions(colIndex - MatrixStartColumnIndex) = func
                    End If
                End If
            Next
            Return functions
        End If
    End Function

    ''' <summary>
    ''' Returns an empty array for Nothing, otherwise the characters with duplicates removed.
    ''' </summary>
    Private Shared Function DistinctArray(ByVal source As Char()) As Char()
        Dim result As New List(Of Char)
        If source Is Nothing Then
            Return result.ToArray()
        Else
            Return source.Distinct().ToArray()
        End If
    End Function

    ''' <summary>
    ''' Compares element by element, so the same characters in another order differ ({A,B} against
    ''' {B,A} is False); two Nothing arrays count as equal.
    ''' </summary>
    Private Shared Function ArraysAreEqual(ByVal arr1 As Char(), ByVal arr2 As Char()) As Boolean
        If arr1 Is Nothing AndAlso arr2 Is Nothing Then
            Return True
        ElseIf arr1 Is Nothing OrElse arr2 Is Nothing Then
            Return False
        ElseIf arr1.Length <> arr2.Length Then
            Return False
        Else
            For i As Integer = 0 To arr1.Length - 1
                If arr1(i) <> arr2(i) Then
                    Return False
                End If
            Next
            Return True
        End If
    End Function

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Returns the filled dataset, or Nothing when vorlagenname is empty. A non-empty anlagenNr is
    ''' checked against the sheet's AnlNr, and dictSchlNr feeds the SPos numbering.
    ''' </summary>
    Public Function ImportOrderMitVorlage(ByVal fileName As String, _
                                        ByVal orderType As AuftragsArt, _
                                        ByVal kundenNr As String, _
                                        ByVal user As DataAccessLayer.Database.DsBenutzer, _
                                        ByVal dictSchlNr As Dictionary(Of String, DsAuftrag.SchliessungenRow), _
                                        ByVal vorlagenname As String, _
                                        ByVal anlagenNr As String) As dsExcelImport

#Region "Parameter check"

        ValidationHelper.CheckFileReadyToOpen(fileName)

        ' Any order type other than these two throws before Excel is started.
        If Not (orderType = Common.Enums.AuftragsArt.Auftragskopf Or orderType = Common.Enums.AuftragsArt.Spezifikation) Then
            Throw New InvalidOperationException("The order type " + orderType.ToString() + " is not supported.")
        End If

#End Region

#Region "Excel-Prozess starten und vorbereiten"
        'Pay attention to the call of CloseExcel in the Finally-block

        If "" = vorlagenname Then
            ' The VB string comparison also treats a Nothing vorlagenname as "", so both cases
            ' return Nothing after the file and type checks but before Excel starts.
            Return Nothing
        End If
        Dim vorlageninfo As New ExcelvorlagenInfo(vorlagenname)

        Dim tds As New dsExcelImport
        Dim App As Object = Nothing
        Dim objWorkbook As Object = Nothing
        Dim objWorksheet As Object = Nothing

        'Cache the current culture and change it to en-US so that excel functions work too on systems with another culture
        Dim culture As CultureInfo =
          System.Threading.Thread.CurrentThread.CurrentCulture
        ' The culture is switched before the Try, and the Finally block restores it on every exit
        ' from the Try, including exceptions.
        System.Threading.Thread.CurrentThread.CurrentCulture = _
            New CultureInfo("en-US")


        Try
            'Excel starten
            OnStatusChanged(0, 1, 6)
            App = CreateNewApplication(False)
            OnStatusChanged(0, 2, 6)

            'Open file and get the worksheet of the template
            objWorkbook = OpenFile(App, fileName)
            ' The sheet index comes from the template's SonstTabellenblattWert through
            ' GetTabIndex.
            objWorksheet = GetWorksheet(objWorkbook, ExcelvorlagenInfo.GetTabIndex(vorlageninfo.SonstTabellenblattWert))

            'Read general data from the excel-file
            ReadKopf(tds, objWorksheet, vorlageninfo)
            ' ReadKopf adds exactly one Kopf row, which the Rows(0) accesses below rely on.
            OnStatusChanged(0, 3, 6)
            'Read LPos-table
            Dim oldAnlNr As String = tds.Kopf.Rows(0)("AnlNr").ToString()
            ' The sheet's AnlNr wins only when no anlagenNr is given. With anlagenNr "120": sheet
            ' "130" throws, sheet "" or "0" is overwritten with "120", and sheet "120" stays as it
            ' is.
            If anlagenNr <> "" AndAlso _
                oldAnlNr <> "" AndAlso _
                oldAnlNr <> "0" AndAlso _
                anlagenNr <> tds.Kopf.Rows(0)("AnlNr").ToString Then
                Throw New Exception("AnlagenNummer passt nicht zu angegebenen Nummer: " & anlagenNr & " " & tds.Kopf.Rows(0)("AnlNr").ToString)
            End If
            If anlagenNr <> "" Then
                If oldAnlNr = "" OrElse oldAnlNr = "0" Then
                    tds.Kopf.Rows(0)("AnlNr") = anlagenNr
                End If
            End If

            ' The row estimate only scales the progress percentage; the reader finds the table end
            ' on its own.
            ReadLposTable(tds, objWorksheet, vorlageninfo, 3, 6, AnzZeilenSchaetzung(objWorksheet, vorlageninfo))
            OnStatusChanged(0, 4, 6)
            'Read other data from columns like ute, groups, ...
            ReadAlleSpalten(tds, objWorksheet, vorlageninfo, 4, 6, AnzSpaltenSchaetzung(objWorksheet, vorlageninfo))
            OnStatusChanged(0, 5, 6)
            'Set sposPridarix
            MakeSposPridarix(tds, dictSchlNr)
            OnStatusChanged(0, 6, 6)
        Catch ex As Exception
            ' Rethrowing keeps the original exception; the Finally block still runs first.
            Throw
        Finally
            ' The worksheet and workbook are released before CloseExcel shuts the application.
            ReleaseComObject(objWorksheet)
            ReleaseComObject(objWorkbook)
            CloseExcel(App)

            'Restore the current culture
            System.Threading.Thread.CurrentThread.CurrentCulture = _
               culture
        End Try
#End Region
        Return tds
    End Function

    ''' <summary>
    ''' Reads a row's value from the column spec excelSpaltenFeld. "B+C" joins the cells of B and C
    ''' with verknuepfungszeichen. "D-/1" reads D, splits it on "/" and takes part 1, so "12/34"
    ''' gives "34". A plain spec reads one column, and an empty spec gives "".
    ''' </summary>
    Private Function GetSpaltenZellenWert(ByVal worksheet As Object, ByVal excelSpaltenFeld As String, ByVal rowIndex As Integer, ByVal verknuepfungszeichen As Char) As String
        Dim spaltenWert As String = ""
        If "" = excelSpaltenFeld Then
            Return String.Empty
        Else
            ' "+" is tested before "-", so a spec that contains both is handled as a join.
            If excelSpaltenFeld.Contains("+") Then
                Dim sp() As String
                'Mehrere Spalten Verknüpft
                sp = excelSpaltenFeld.Split("+"c)
                For Each [single] As String In sp
                    spaltenWert = spaltenWert & Me.GetValue(worksheet, [single], rowIndex) & verknuepfungszeichen
                Next
                ' Trim removes separator characters at both ends, so empty first or last cells
                ' leave no stray separator, e.g. "", "x" gives "x" and not ",x".
                spaltenWert = spaltenWert.Trim(verknuepfungszeichen)
            ElseIf excelSpaltenFeld.Contains("-") Then
                Dim tok() As String = excelSpaltenFeld.Split("-"c)
                ' After the "-", the first character is the split character and the second must be
                ' a single digit index; later characters are ignored.
                Dim vorzeichen As Char = CChar(tok(1).Substring(0, 1))
                Dim vorzeichenIndex As Integer = CInt(tok(1).Substring(1, 1))
                Dim zellInhalt As String = tok(0)
                spaltenWert = Me.GetValue(worksheet, zellInhalt, rowIndex)
                ' An index past the last part yields "" rather than an exception.
                If spaltenWert.Split(vorzeichen).Length > vorzeichenIndex Then
                    spaltenWert = spaltenWert.Split(vorzeichen)(vorzeichenIndex)
                Else
                    spaltenWert = ""
                End If
            Else
                'Einzelne Spalte
                spaltenWert = Me.GetValue(worksheet, excelSpaltenFeld, rowIndex)
            End If
            Return spaltenWert
        End If
    End Function

    ''' <summary>
    ''' Mirror of GetSpaltenZellenWert for a fixed column, with row numbers in the spec and the same
    ''' "+" and "-" syntax. The "+" and "-" branches pass the column index and the raw row text to
    ''' GetValue, while a plain row number is first converted with GetRowIndex.
    ''' </summary>
    Private Function GetZeilenZelleWert(ByVal worksheet As Object, ByVal excelRowNumber As String, ByVal colindex As Integer, ByVal trennzeichen As Char) As String
        If "" = excelRowNumber Then
            Return ""
        Else
            Dim zellenZeilenWert As String = ""
            If excelRowNumber.Contains("+") Then
                'Mehrere Zeilennummern
                Dim rows() As String = excelRowNumber.Split("+"c)
                For Each zellZeilenNr As String In rows
                    zellenZeilenWert = zellenZeilenWert & Me.GetValue(worksheet, colindex, zellZeilenNr) & trennzeichen
                Next
                zellenZeilenWert = zellenZeilenWert.Trim(trennzeichen)
            ElseIf excelRowNumber.Contains("-") Then
                'Einzelne Zeile
                Dim tok() As String = excelRowNumber.Split("-"c)
                Dim vorzeichen As Char = CChar(tok(1).Substring(0, 1))
                Dim vorzeichenIndex As Integer = CInt(tok(1).Substring(1, 1))
                Dim zellInhalt As String = tok(0)
                zellenZeilenWert = Me.GetValue(worksheet, colindex, zellInhalt)
                If zellenZeilenWert.Split(vorzeichen).Length > vorzeichenIndex Then
                    zellenZeilenWert = zellenZeilenWert.Split(vorzeichen)(vorzeichenIndex)
                Else
                    zellenZeilenWert = ""
                End If
            Else
                zellenZeilenWert = Me.GetValue(worksheet, ExcelvorlagenInfo.GetRowIndex(excelRowNumber), colindex)
            End If
            Return zellenZeilenWert
        End If
    End Function

#End Region
#Region "Layer 1"
    ''' <summary>
    ''' Fills every Kopf column from the cell that the template maps to the same column name and
    ''' adds the single row.
    ''' </summary>
    Private Sub ReadKopf(ByVal ds As dsExcelImport, ByVal worksheet As Object, ByVal vorlageninfo As ExcelvorlagenInfo)

        Dim dr As DataRow = ds.Kopf.NewRow

        For c As Integer = 0 To ds.Kopf.Columns.Count - 1
            Dim colName As String = ds.Kopf.Columns(c).ColumnName

            dr(c) = Me.GetValue(worksheet, vorlageninfo.VorlagenWert(ds.Kopf.Columns(c).ColumnName))

            ' A Profausf longer than three characters is cut at its first "-": "ABC-12" becomes
            ' "ABC", while "A-1" stays whole.
            If colName = "Profausf" AndAlso dr(c).ToString.Length > 3 AndAlso dr(c).ToString.Contains("-") Then
                dr(c) = dr(c).ToString.Split("-"c)(0)
            End If
        Next
        ds.Kopf.Rows.Add(dr)
    End Sub



    ''' <summary>
    ''' Reads sheet row rowIndex into a new LPosen row, skipping column 0 (ID). Returns False for an
    ''' all-empty row and adds nothing. For a non-empty row it first adds anzLeerzeilen blank rows
    ''' with consecutive IDs, so that LPosen row indexes stay in step with sheet rows; id is
    ''' advanced ByRef for them.
    ''' </summary>
    Private Function ReadLPosRow(ByVal ds As dsExcelImport, ByVal worksheet As Object, ByVal vorlageninfo As ExcelvorlagenInfo, ByVal rowIndex As Integer, ByRef id As Integer, ByVal anzLeerzeilen As Integer) As Boolean
        Dim dr As DataRow = ds.LPosen.NewRow
        For c As Integer = 1 To ds.LPosen.Columns.Count - 1
            Dim colName As String = ds.LPosen.Columns(c).ColumnName
            'Trennzeichen Komma bereitet Probleme bei den Altzeiten z.B. Pos: 1-11 (1. undSlanr2-3), aber bei Bezeichnung
            'die sie auseinanderhalten können (Die Bezeichnung wird erst nach der Pos. gebraucht - aber die Pos. wird später verarbeitet
            'als die Bez.
            Dim trennzeichen As Char = ","c
            ' Columns whose name contains "BEZ" join several cells with "-" instead of ",".
            If colName.ToUpper().Contains("BEZ") Then
                trennzeichen = "-"c
            End If
            dr(c) = GetSpaltenZellenWert(worksheet, vorlageninfo.VorlagenWert(colName), rowIndex, trennzeichen)
        Next
        'Bezeichungen löschen wenn zu lang
        Dim tempBez1 As String = dr("Bez1").ToString
        ' A Bez1 over 18 characters keeps its first 18. The rest goes to Bez1weg when the template
        ' maps a Bez2 column, otherwise into Bez2, e.g. 25 characters without a Bez2 mapping move
        ' 7 characters into Bez2.
        If dr("Bez1").ToString.Length > 18 AndAlso vorlageninfo.VorlagenWert("Bez2") <> "" Then
            dr("Bez1") = tempBez1.Substring(0, 18)
            dr("Bez1weg") = tempBez1.Substring(18)
        ElseIf dr("Bez1").ToString.Length > 18 Then
            dr("Bez1") = tempBez1.Substring(0, 18)
            dr("Bez2") = tempBez1.Substring(18)
        End If

        ' Runs after the Bez1 step, so text moved into Bez2 is also limited to 18 characters, with
        ' its rest going to Bez2weg.
        tempBez1 = dr("Bez2").ToString
        If dr("Bez2").ToString.Length > 18 Then
            dr("Bez2") = tempBez1.Substring(0, 18)
            dr("Bez2weg") = tempBez1.Substring(18)
        End If
        ' Emptiness is judged after the splitting, over every column except ID.
        Dim empty As Boolean = True
        For column As Integer = 1 To ds.LPosen.Columns.Count - 1
            If dr(column).ToString <> "" Then
                empty = False
                Exit For
            End If
        Next

        If Not empty Then
            ' Example: id 4 with two skipped rows adds blank rows 4 and 5 and gives this row ID 6;
            ' the caller then raises id to 7.
            For i As Integer = 1 To anzLeerzeilen
                Dim empRow As DataRow = ds.LPosen.NewRow
                empRow("ID") = id
                ds.LPosen.Rows.Add(empRow)
                id += 1
            Next
            dr("ID") = id
            ' The article text is normalised by PrepareArtikel before the row is stored.
            dr("Artikel") = PrepareArtikel(dr("Artikel").ToString)
            ds.LPosen.Rows.Add(dr)
            Return True
        Else
            Return False
        End If
    End Function


    Private Function ReadSPosZeile(ByVal worksheet As Object, ByVal vorlageninfo As ExcelvorlagenInfo, ByVal rowIndex As Integer) As String
        ' Uses the SPos column spec, so a row counts as used when its SPos cell is non-empty.
        Return GetSpaltenZellenWert(worksheet, vorlageninfo.VorlagenWert("SPos"), rowIndex, ","c)
    End Function

    Private Function ReadSPosSpalte(ByVal worksheet As Object, ByVal vorlageninfo As ExcelvorlagenInfo, ByVal colIndex As Integer) As String
        ' Uses the SSPos row spec, so a column counts as used when its SSPos cells are non-empty.
        Return GetZeilenZelleWert(worksheet, vorlageninfo.VorlagenWert("SSPos"), colIndex, ","c)
    End Function


    ''' <summary>
    ''' Scans down until 51 empty SPos values in a row and returns the span from the first row to
    ''' the last filled one. With firstrow 10 and rows 10 to 19 filled, the loop stops at i = 71,
    ''' and 71 - 51 - 10 = 10.
    ''' </summary>
    Private Function AnzZeilenSchaetzung(ByVal worksheet As Object, ByVal vorlageninfo As ExcelvorlagenInfo) As Integer
        'Anzahl der Zeilen anhand der SPos-Spalte
        Dim firstrow As Integer = ExcelvorlagenInfo.GetRowIndex(vorlageninfo.SpalteErsteZeileWert())
        Dim i As Integer = firstrow
        Dim leerzeilen As Integer = 0
        While leerzeilen <= 50
            If ReadSPosZeile(worksheet, vorlageninfo, i) = "" Then
                leerzeilen += 1
            Else
                leerzeilen = 0
            End If
            i += 1
        End While
        Return i - leerzeilen - firstrow
    End Function

    ''' <summary>
    ''' Column counterpart of the row estimate, stopping after 26 empty SSPos columns; it returns
    ''' the span from the first column to the last filled one.
    ''' </summary>
    Private Function AnzSpaltenSchaetzung(ByVal worksheet As Object, ByVal vorlageninfo As ExcelvorlagenInfo) As Integer
        'Anzahl der Spalten anhand der SPos-Zeile
        Dim firstcol As Integer = ExcelvorlagenInfo.GetColIndex(vorlageninfo.ZeileErsteSpalteWert())
        Dim i As Integer = firstcol
        Dim leerspalten As Integer = 0
        While leerspalten <= 25
            If ReadSPosSpalte(worksheet, vorlageninfo, i) = "" Then
                leerspalten += 1
            Else
                leerspalten = 0
            End If
            i += 1
        End While
        Return i - leerspalten - firstcol
    End Function

    ''' <summary>
    ''' Stops after six empty rows in a row. The current run of empty rows is passed to ReadLPosRow,
    ''' so gaps of up to five rows inside the table become blank LPosen rows, while trailing empty
    ''' rows add nothing.
    ''' </summary>
    Private Sub ReadLposTable(ByVal ds As dsExcelImport, ByVal worksheet As Object, ByVal vorlageninfo As ExcelvorlagenInfo, ByVal steps As Integer, ByVal totalsteps As Integer, ByVal anzZeilen As Integer)
        Dim firstrow As Integer = ExcelvorlagenInfo.GetRowIndex(vorlageninfo.SpalteErsteZeileWert())
        Dim i As Integer = firstrow
        Dim leerzeilen As Integer = 0
        Dim id As Integer = 1
        While leerzeilen <= 5
            If ReadLPosRow(ds, worksheet, vorlageninfo, i, id, leerzeilen) Then
                leerzeilen = 0
                id += 1
            Else
                leerzeilen += 1
            End If
            i += 1
            ' Percentage within the step: with anzZeilen 10 and five rows read, 500 \ 15 = 33.
            OnStatusChanged((100 * (i - firstrow)) \ (anzZeilen + 5), steps, totalsteps)
        End While

    End Sub


    ''' <summary>
    ''' Walks right from the template's first column and stops after six empty columns. Unlike the
    ''' row pass, id is only raised on success, so GSen IDs run without gaps and empty columns leave
    ''' no rows.
    ''' </summary>
    Private Sub ReadAlleSpalten(ByVal ds As dsExcelImport, ByVal worksheet As Object, ByVal vorlageninfo As ExcelvorlagenInfo, ByVal steps As Integer, ByVal totalsteps As Integer, ByVal anzSpalten As Integer)
        Dim firstcol As Integer = ExcelvorlagenInfo.GetColIndex(vorlageninfo.ZeileErsteSpalteWert())
        Dim i As Integer = firstcol
        Dim leerspalten As Integer = 0
        Dim id As Integer = 1
        While leerspalten <= 5
            If ReadSpaltenRows(ds, worksheet, vorlageninfo, i, id) Then
                id += 1
                leerspalten = 0
            Else
                leerspalten += 1
            End If
            i += 1
            OnStatusChanged((100 * (i - firstcol)) \ (anzSpalten + 5), steps, totalsteps)
        End While

    End Sub


    'Returns True if a row was added (if the cell is not empty)
    Private Function ReadSpaltenRows(ByVal ds As dsExcelImport, ByVal worksheet As Object, ByVal vorlageninfo As ExcelvorlagenInfo, ByVal colIndex As Integer, ByVal id As Integer) As Boolean
        ' Builds one GSen row from the template rows of column colIndex; on success, adds to
        ' LPosen a "UE" column named after this row's ID.
        Dim drNew As DataRow = ds.GSen.NewRow

        drNew("ID") = id
        Dim isEmptyZeile As Boolean = True
        For c As Integer = 1 To ds.GSen.Columns.Count - 1
            Dim colName As String = ds.GSen.Columns(c).ColumnName
            'Trennzeichen Komma bereitet Probleme bei den Altzeiten z.B. Pos: 1-11 (1. undSlanr2-3), aber bei Bezeichnung
            'die sie auseinanderhalten können (Die Bezeichnung wird erst nach der Pos. gebraucht - aber die Pos. wird später verarbeitet
            'als die Bez.
            Dim trennzeichen As Char = ","c
            If colName.ToUpper().Contains("BEZ") Then
                trennzeichen = "-"c
            End If
            ' A failing read is passed on to the caller.
            drNew(c) = GetZeilenZelleWert(worksheet, vorlageninfo.VorlagenWert(colName), colIndex, trennzeichen)

            ' Spaces are removed from SSPos, e.g. "1, 2" becomes "1,2".
            If colName = "SSPos" Then drNew(c) = drNew(c).ToString().Replace(" ", "")
            If drNew(c).ToString <> "" Then isEmptyZeile = False
        Next

        ' LPosen row i is matched to sheet row firstrow + i; this holds because ReadLPosRow
        ' inserted blank rows for the gaps.
        Dim rowIndexErsteSpaltenWert As Integer = ExcelvorlagenInfo.GetRowIndex(vorlageninfo.SpalteErsteZeileWert())

        'prüfen ob eine Daten in der Spalte vorhanden sind
        If isEmptyZeile Then
            For i As Integer = 0 To ds.LPosen.Rows.Count - 1
                Dim val As String = Me.GetValue(worksheet, i + rowIndexErsteSpaltenWert, colIndex)
                If val <> "" Then
                    isEmptyZeile = False
                End If
            Next
        End If

        If isEmptyZeile Then
            Return False
        Else
            ds.GSen.Rows.Add(drNew)
            'UteSpalte erzeugen in LPos
            Dim ueColumnName As String = "UE" & drNew("ID").ToString
            ds.LPosen.Columns.Add(ueColumnName)

            For i As Integer = 0 To ds.LPosen.Rows.Count - 1
                ds.LPosen.Rows(i)(ueColumnName) = Me.GetValue(worksheet, i + rowIndexErsteSpaltenWert, colIndex).ToUpper.Trim
            Next
            Return True
        End If
    End Function

    ''' <summary>
    ''' Maps each distinct non-empty SPos text in LPosen to a number and writes it to SPosPridarix.
    ''' Plain numbers keep their value, and an entry in dictNr for the same text overrides it when
    ''' its own SPos is a plain number. Any text still at 0 gets the smallest free positive number
    ''' not used by the map or by any dictSchNr SPos, e.g. keys "5", "A", "B" with an empty
    ''' dictionary give 5, 1, 2.
    ''' </summary>
    Private Shared Sub MakeSposPridarix(ByVal excelImport As dsExcelImport, ByVal dictSchNr As Dictionary(Of String, DsAuftrag.SchliessungenRow))
        If dictSchNr Is Nothing Then dictSchNr = New Dictionary(Of String, DsAuftrag.SchliessungenRow)
        ' Matches 1 to 6 digits without a leading zero: "12" matches, while "012", "0" and "A1"
        ' start at 0 and need a number assigned.
        Dim regexSpos As New System.Text.RegularExpressions.Regex("^[1-9]{1}[0-9]{0,5}$")
        Dim dictSposPRIDARIX As New Dictionary(Of String, Integer)
        For Each row As DataRow In excelImport.LPosen.Rows
            Dim sposName As String = row("SPos").ToString
            If sposName <> "" AndAlso Not dictSposPRIDARIX.ContainsKey(sposName) Then
                If regexSpos.IsMatch(sposName) Then
                    dictSposPRIDARIX.Add(sposName, CInt(sposName))
                Else
                    dictSposPRIDARIX.Add(sposName, 0)
                End If
            End If
        Next
        'mach alle spos eindeutig!
        Dim listSPosKeys As List(Of String) = dictSposPRIDARIX.Keys.ToList
        ' The candidate counter is shared by all keys and only grows, so each assigned number is
        ' larger than the one before.
        Dim iHighestSPosPridarix As Integer = 1
        For Each key As String In listSPosKeys
            If dictSchNr.ContainsKey(key) AndAlso regexSpos.IsMatch(CStr(dictSchNr(key).SPos)) Then
                dictSposPRIDARIX(key) = dictSchNr(key).SPos
            End If
            'if we have no numeric SPos as a Name we asign one
            If dictSposPRIDARIX(key) = 0 Then
                Dim bNotFound As Boolean = False
                ' bNotFound turns True once a free number has been assigned to this key. The upper
                ' bound is one more than the map and dictionary sizes together, which leaves room
                ' for at least one free number.
                Do While iHighestSPosPridarix <= dictSposPRIDARIX.Count + dictSchNr.Count + 1 AndAlso Not bNotFound
                    If Not dictSposPRIDARIX.ContainsValue(iHighestSPosPridarix) Then
                        'teste noch ob die iHighestSposPridarix in den Schliessungen als Nummer vorkommt
                        If dictSchNr.Where(Function(x) x.Value.SPos = iHighestSPosPridarix).Any() = False Then
                            bNotFound = True
                            dictSposPRIDARIX(key) = iHighestSPosPridarix
                        End If
                    End If
                    iHighestSPosPridarix += 1
                Loop
            End If
        Next
        For Each rowLPos As DataRow In excelImport.LPosen.Rows
            Dim sposName As String = rowLPos("SPos").ToString
            If sposName <> "" Then
                ' Rows with an empty SPos keep SPosPridarix unset.
                rowLPos("SPosPridarix") = dictSposPRIDARIX(sposName).ToString
            End If
        Next
    End Sub
#End Region
#Region "Private Classes"
    ''' <summary>
    ''' ID is a new Guid for each instance and cannot be changed afterwards.
    ''' </summary>
    Private Class MatrixColumn
        Public ReadOnly ID As Guid
        Public SPos As SPos
        Public Description As String
        Public SoBez As String
        Public SlaCol As Integer
        Public ClosureType As String
        Public ClosureNumber As String

        Public Sub New()
            Me.ID = Guid.NewGuid()
        End Sub
    End Class

    ''' <summary>
    ''' SchlID starts as Guid.Empty and RowIndex as -1. Each instance owns its own Artikel, which
    ''' ParseArticle can fill in place.
    ''' </summary>
    Private Class MatrixRow
        Public SchlID As Guid
        Public RowIndex As Integer
        Public PosNr As Integer
        Public Description1 As String
        Public Description2 As String
        Public SobezZ As String
        Public SobezS As String
        Public SPos As SPos
        Public SlaS As Integer
        Public SlaZ As Integer
        Public ReadOnly Artikel As New Artikel
        Public Functions() As Char
        Public ClosureType As String
        Public ClosureNumber As String

        Public Sub New()
            Me.SchlID = Guid.Empty
            Me.RowIndex = -1
        End Sub

        Public ReadOnly Property HasClosure As Boolean
            Get
                ' True as soon as either SPos or ClosureNumber is set.
                Return (Me.SPos IsNot Nothing OrElse Me.ClosureNumber IsNot Nothing)
            End Get
        End Property
    End Class

    Private Class Artikel
        Public ArtikelNr As String
        Public ReadOnly Merkmale As New Dictionary(Of String, String)
    End Class

    Private Class Adresse
        Public ReadOnly Name As String = String.Empty
        Public ReadOnly Strasse As String = String.Empty
        Public ReadOnly PLZ As String = String.Empty
        Public ReadOnly Ort As String = String.Empty
        Public ReadOnly Firmenname As String = String.Empty

        ''' <summary>
        ''' Nothing or an empty string leaves every field as String.Empty. Otherwise the text is
        ''' split on CR, LF and comma, with empty pieces dropped, so a CRLF pair does not add an
        ''' empty token.
        ''' </summary>
        Public Sub New(ByVal ala As String)
            If Not String.IsNullOrEmpty(ala) Then
                Dim tok As String() = ala.Split(New String() {vbCr, vbLf, ","}, StringSplitOptions.RemoveEmptyEntries)
                ' With a single token, the last three words become Strasse, PLZ and Ort and the
                ' rest becomes Name, e.g. "N1 N2 S P O" gives Name "N1 N2"; fewer than four words
                ' throw.
                If tok.Length = 1 Then
                    Dim tok2 As String() = ala.Split(" "c)
                    If tok2.Length < 4 Then Throw New System.Exception
                    Me.Name = String.Join(" ", tok2, 0, tok2.Length - 3)
                    Me.Strasse = tok2(tok2.Length - 3)
                    Me.PLZ = tok2(tok2.Length - 2)
                    Me.Ort = tok2(tok2.Length - 1)
                ElseIf tok.Length = 3 Then
                    ' Tokens are not trimmed, so "N, S, 12345 O" gives tok(2) = " 12345 O", which
                    ' splits into three words and throws; the last token must be exactly "PLZ
                    ' Ort".
                    Dim zx As String() = tok(2).Split(" "c)
                    If zx.Length <> 2 Then Throw New System.Exception
                    Me.Name = tok(0)
                    Me.Strasse = tok(1)
                    Me.PLZ = zx(0)
                    Me.Ort = zx(1)
                ElseIf tok.Length = 4 Then
                    ' With four tokens, the second one is Firmenname and the rest follow the
                    ' three-token layout; any other token count throws.
                    Dim zx As String() = tok(3).Split(" "c)
                    If zx.Length <> 2 Then Throw New System.Exception
                    Me.Name = tok(0)
                    Me.Firmenname = tok(1)
                    Me.Strasse = tok(2)
                    Me.PLZ = zx(0)
                    Me.Ort = zx(1)
                Else
                    Throw New System.Exception
                End If
            End If
        End Sub

    End Class
#End Region
End Class
