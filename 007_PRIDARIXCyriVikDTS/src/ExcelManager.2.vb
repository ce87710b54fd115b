' Validates an Excel locking-plan workbook against the order template and marks the cells it finds
' fault with. CheckExcelPlan opens the file in a hidden Excel instance and finds the plan sheet.
' It checks the template, the general header fields, every matrix row and every matrix column, and
' collects ImportException entries instead of stopping at the first problem. Each entry carries a
' message, a cell position and a colour. OpenFileAndMarkRange opens the file in a visible
' instance, clears earlier markings and highlights such a list of entries. Both methods switch the
' thread culture to en-US and restore it, and release their COM objects, in Finally.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.IO
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Klassen
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager

Partial Public Class ExcelManager
    Inherits ExcelProxy

    ''' <summary>
    ''' Checks that the header row has an accepted label in each of the seven template columns for
    ''' SPos, AnzZ, AnzS, Artikel, OF, LA and LB. Each cell address is the template column letter
    ''' plus the row number. The first label missing from its name collection throws the
    ''' wrong-format ImportException, so later columns are not checked.
    ''' </summary>
    Private Sub CheckColumnNames(worksheet As Object)
        'Den Ersten Spaltenkopfinhalt aus der Bestimmten Zeile aus der XLS Vorlage holen.
        Dim zeile As Integer = CInt(_excelVorlagenInfo.SpalteErsteZeileWert()) - 1

        If Not SposColumnNames.Contains(GetValue(worksheet, $"{_excelVorlagenInfo.VorlagenWert("SPos")}{zeile}")) Then
            Throw New ImportException(Resources.ExcelImport_Error_WrongExcelFormat)
        End If

        If Not ZyaColumnNames.Contains(GetValue(worksheet, $"{_excelVorlagenInfo.VorlagenWert("AnzZ")}{zeile}")) Then
            Throw New ImportException(Resources.ExcelImport_Error_WrongExcelFormat)
        End If

        If Not SlaColumnNames.Contains(GetValue(worksheet, $"{_excelVorlagenInfo.VorlagenWert("AnzS")}{zeile}")) Then
            Throw New ImportException(Resources.ExcelImport_Error_WrongExcelFormat)
        End If

        If Not ArtikelNoColumnNames.Contains(GetValue(worksheet, $"{_excelVorlagenInfo.VorlagenWert("Artikel")}{zeile}")) Then
            Throw New ImportException(Resources.ExcelImport_Error_WrongExcelFormat)
        End If

        If Not ObFColumnNames.Contains(GetValue(worksheet, $"{_excelVorlagenInfo.VorlagenWert("OF")}{zeile}")) Then
            Throw New ImportException(Resources.ExcelImport_Error_WrongExcelFormat)
        End If

        If Not LaColumnNames.Contains(GetValue(worksheet, $"{_excelVorlagenInfo.VorlagenWert("LA")}{zeile}")) Then
            Throw New ImportException(Resources.ExcelImport_Error_WrongExcelFormat)
        End If

        If Not LbColumnNames.Contains(GetValue(worksheet, $"{_excelVorlagenInfo.VorlagenWert("LB")}{zeile}")) Then
            Throw New ImportException(Resources.ExcelImport_Error_WrongExcelFormat)
        End If
    End Sub

    Public Function CheckExcelPlan(filename As String, openLockchart As Boolean) As List(Of ImportException)
        Dim app As Object = Nothing
        Dim workbook As Object = Nothing

        ' The IsNumeric checks below follow the thread culture; en-US makes decimal separators
        ' behave the same on every machine until Finally restores the caller's culture.
        Dim oldCulture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")

        Dim constructionYear As String
        Dim systemId As String
        Dim architectId As String
        Dim lastCoordinate As Point
        Dim sposList As Dictionary(Of String, Char())

        ' Every finding is appended here and validation carries on, so one call reports all
        ' problems; Hinweisbackgroundcolor entries are warnings, Errorbackgroundcolor entries are
        ' errors.
        Dim checkingErrors As New List(Of ImportException)
        ' The dataset is used only to read the MaxLength of the SobezS column for the Sobez length
        ' checks.
        Dim ds As New DsAuftrag

        Try

            ' Progress is reported as step n of 11; this method reports steps 1 to 4.
            OnStatusChanged(0, 1, 11)
            app = CreateNewApplication(False)

            OnStatusChanged(0, 2, 11)
            workbook = OpenFile(app, filename)

            ' An extension shorter than five characters, such as ".xls", means the older format
            ' with at most 256 columns; ".xlsx" keeps the default limit.
            If New FileInfo(filename).Extension.Length < 5 Then
                MAX_COLUMNS_COUNT = 256
            End If

            OnStatusChanged(0, 3, 11)
            ' Kept in the field _schliessplanSheet so that the Finally block can release it on
            ' every exit path.
            _schliessplanSheet = GetSchliessplansheet(workbook, True)

            ' Without the plan sheet nothing else can be checked; this Return still runs Finally,
            ' so Excel is closed and the culture restored.
            If IsNothing(_schliessplanSheet) Then
                checkingErrors.Add(New ImportException(Resources.ExcelImport_Error_WrongExcelVersion, 1, 1, 1, 1, PositionLineColors.Errorbackgroundcolor))
                Return checkingErrors
            End If

            OnStatusChanged(0, 4, 11)
            ' A failing template check becomes a single error at cell 1,1 and ends validation.
            Try
                CheckOrderTemplate(_schliessplanSheet)
            Catch ex As Exception
                checkingErrors.Add(New ImportException(ex.Message, 1, 1, 1, 1, PositionLineColors.Errorbackgroundcolor))
                Return checkingErrors
            End Try

            'Tests Allgemeine Daten
            ' Für Kunde
            constructionYear = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("FuerKunde"))
            ' An empty value is allowed; only a filled non-numeric value is flagged, as a warning
            ' at the cell the template names.
            If Not String.IsNullOrEmpty(constructionYear) AndAlso Not IsNumeric(constructionYear) Then
                Dim cellPoint = ExcelvorlagenInfo.GetKoordiantesForCell(_excelVorlagenInfo.VorlagenWert("FuerKunde"))
                checkingErrors.Add(New ImportException(Resources.Validation_NotNumeric, cellPoint.X, cellPoint.Y, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
            End If

            architectId = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("ALA"))
            ' The Adresse constructor serves only as a parser: if it throws, the ALA value is
            ' reported as a warning, and the parsed object is discarded.
            Try
                Dim parsedAdresse As New Adresse(architectId)
            Catch
                Dim cellPoint = ExcelvorlagenInfo.GetKoordiantesForCell(_excelVorlagenInfo.VorlagenWert("ALA"))
                checkingErrors.Add(New ImportException(Resources.CheckOrder_ALA_NotCorrect, cellPoint.X, cellPoint.Y, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
            End Try

            ' The three lookups turn cell text into article IDs; an empty ID means no entry
            ' matched, and the checks below report that as a warning at the cell concerned.
            systemId = InfoManager.ArticleManager.FindId(GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("System")), ArticleTables.AnlagenSystem)
            Dim profausf = InfoManager.ArticleManager.FindId(GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("Profausf")), ArticleTables.ProfilAusfuehrungen)

            Dim anlagenartMwert As String = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("Anlagenart"))
            Dim anlagenart = InfoManager.ArticleManager.FindId(anlagenartMwert, ArticleTables.AnlagenArt)

            If String.IsNullOrEmpty(systemId) Then
                Dim cellPoint = ExcelvorlagenInfo.GetKoordiantesForCell(_excelVorlagenInfo.VorlagenWert("System"))
                checkingErrors.Add(New ImportException(Resources.CheckOrder_SysIsNotSet, cellPoint.X, cellPoint.Y, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
            End If

            If String.IsNullOrEmpty(profausf) Then
                Dim cellPoint = ExcelvorlagenInfo.GetKoordiantesForCell(_excelVorlagenInfo.VorlagenWert("Profausf"))
                checkingErrors.Add(New ImportException(Resources.CheckOrder_PAIsNotSet, cellPoint.X, cellPoint.Y, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
            End If

            If String.IsNullOrEmpty(anlagenart) Then
                Dim cellPoint = ExcelvorlagenInfo.GetKoordiantesForCell(_excelVorlagenInfo.VorlagenWert("Anlagenart"))
                checkingErrors.Add(New ImportException(Resources.CheckOrder_AAIsNotSet, cellPoint.X, cellPoint.Y, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
            End If

            'Tests Positionen 
            lastCoordinate = FindLastCellAddress(_schliessplanSheet, MatrixStartRowIndex, 3, 65535, MAX_COLUMNS_COUNT - 1, _cells)

            'hier müssen wir über alle Positionen loopen und für jede Position die Spalten testen. 'Jede Position = 1 row
            sposList = New Dictionary(Of String, Char())

            ' Each matrix row is one position, from the first matrix row to the last row found for
            ' the matrix area.
            For rowIndex As Integer = MatrixStartRowIndex To lastCoordinate.Y
                Dim sobez1, sobez2, sobez, spos, anz, ants, artikel, [of], la, lb As String

                ' Cells in _cells are addressed as Point(row, column), while ImportException
                ' receives the column first and the row second.
                sobez1 = GetValue(_cells, New Point(rowIndex, IndexSpalteBez1))
                sobez2 = GetValue(_cells, New Point(rowIndex, IndexSpalteBez2))
                sobez = GetValue(_cells, New Point(rowIndex, IndexSpalteSobez))
                spos = GetValue(_cells, New Point(rowIndex, IndexSpalteSPos))
                anz = GetValue(_cells, New Point(rowIndex, IndexSpalteAnzZ))
                ants = GetValue(_cells, New Point(rowIndex, IndexSpalteAnzS))
                artikel = GetValue(_cells, New Point(rowIndex, IndexSpalteArtikel)).ToUpper
                [of] = GetValue(_cells, New Point(rowIndex, IndexSpalteOF)).ToUpper
                la = GetValue(_cells, New Point(rowIndex, IndexSpalteLA))
                lb = GetValue(_cells, New Point(rowIndex, IndexSpalteLB))


                ' Bez1 and Bez2 are checked for returns and tabs even when empty; Sobez is checked
                ' only when it is filled.
                If (sobez1.ContainsReturns() Or sobez1.ContainsTabs()) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_StringContainsReturnsOrTabs, IndexSpalteBez1, rowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                End If
                If (sobez2.ContainsReturns() Or sobez2.ContainsTabs()) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_StringContainsReturnsOrTabs, IndexSpalteBez2, rowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                End If
                ' Sobez may hold both designations, split by "/" or "\". One part is checked as a
                ' whole against the SobezS MaxLength, two parts are each checked against it, and
                ' three or more parts are a format error. For example, "AB/CD" is checked as two
                ' parts, while "AB/CD\EF" gives three and is rejected.
                If Not String.IsNullOrEmpty(sobez) Then
                    If (sobez.ContainsReturns() Or sobez.ContainsTabs()) Then
                        checkingErrors.Add(New ImportException(Resources.Validation_StringContainsReturnsOrTabs, IndexSpalteSobez, rowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                    End If
                    If (sobez.ContainsSpecialChars()) Then
                        checkingErrors.Add(New ImportException(Resources.Validation_StringContainsSpecialCharacters, IndexSpalteSobez, rowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                    End If

                    ' Überprüfung der Länge des Sobez1/2, wenn es keinen Trenner "/" oder "\" gibt
                    If (sobez.Split("/"c, "\"c).Count = 1 AndAlso sobez.Length > ds.Positionen.SobezSColumn.MaxLength) Then
                        checkingErrors.Add(New ImportException(Resources.StringTooLong, IndexSpalteSobez, rowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                    End If

                    ' Länge Sobez1
                    If (sobez.Split("/"c, "\"c).Count = 2 AndAlso sobez.Split("/"c, "\"c)(0).Length > ds.Positionen.SobezSColumn.MaxLength) Then
                        checkingErrors.Add(New ImportException(Resources.StringTooLong, IndexSpalteSobez, rowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                    End If
                    ' Länge Sobez2
                    If (sobez.Split("/"c, "\"c).Count = 2 AndAlso sobez.Split("/"c, "\"c)(1).Length > ds.Positionen.SobezSColumn.MaxLength) Then
                        checkingErrors.Add(New ImportException(Resources.StringTooLong, IndexSpalteSobez, rowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                    End If
                    If (sobez.Split("/"c, "\"c).Count > 2) Then
                        checkingErrors.Add(New ImportException(Resources.Validation_WrongSobezFormat, IndexSpalteSobez, rowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                    End If
                End If

                ' Überprüfung der Länge des Sobez1,
                If (sobez1.Length > 18) Then
                    ' The separate Bez columns use a fixed limit of 18 characters, not the dataset
                    ' MaxLength used for Sobez.
                    checkingErrors.Add(New ImportException(Resources.StringTooLong, IndexSpalteBez1, rowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                End If
                ' Überprüfung der Länge des Sobez2,
                If (sobez2.Length > 18) Then
                    checkingErrors.Add(New ImportException(Resources.StringTooLong, IndexSpalteBez2, rowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                End If

                ' A new MatrixRow for each row holds the parsed article and the function
                ' characters used by the checks below.
                Dim matrixR As New MatrixRow
                'Artikel
                Try
                    ' Only an ImportException from parsing is collected and the row continues; any
                    ' other exception reaches the outer Catch and ends the whole check.
                    ParseArticle(artikel, matrixR.Artikel, rowIndex)
                Catch ex As ImportException
                    checkingErrors.Add(ex)
                End Try

                ' A feature set both in the article code and in its own column is reported as set
                ' twice. For OF this happens when the OF column is filled; for L only when both LA
                ' and LB are filled, so one empty length column avoids the warning.
                If matrixR.Artikel.Merkmale.ContainsKey("OF") AndAlso Not String.IsNullOrEmpty([of]) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_Double_FeatureValue, IndexSpalteArtikel, rowIndex, 4, 1, PositionLineColors.Hinweisbackgroundcolor))
                End If

                If matrixR.Artikel.Merkmale.ContainsKey("L") AndAlso Not (String.IsNullOrEmpty(la) Or String.IsNullOrEmpty(lb)) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_Double_FeatureValue, IndexSpalteArtikel, rowIndex, 4, 1, PositionLineColors.Hinweisbackgroundcolor))
                End If

                ' Length and count columns may be blank; a filled value that is not numeric after
                ' trimming is an error.
                If Not String.IsNullOrEmpty(la.Trim()) AndAlso Not IsNumeric(la.Trim()) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_NotNumeric, IndexSpalteLA, rowIndex, 2, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                If Not String.IsNullOrEmpty(lb.Trim()) AndAlso Not IsNumeric(lb.Trim()) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_NotNumeric, IndexSpalteLB, rowIndex, 2, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                If Not String.IsNullOrEmpty(anz.Trim()) AndAlso Not IsNumeric(anz.Trim()) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_NotNumeric, IndexSpalteAnzZ, rowIndex, 2, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                If Not String.IsNullOrEmpty(ants.Trim()) AndAlso Not IsNumeric(ants.Trim()) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_NotNumeric, IndexSpalteAnzS, rowIndex, 2, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                ' These are the row's function characters across the matrix columns; vbNullChar
                ' counts as no function in the empty-SPos test below.
                matrixR.Functions = ReadRowFunctions(rowIndex, lastCoordinate)

                ' The first row for each SPos, including the empty SPos, sets the reference
                ' functions; later rows with the same SPos are compared against it, and the first
                ' row matches itself.
                If Not sposList.ContainsKey(spos) Then
                    sposList.Add(spos, matrixR.Functions)
                End If

                ' A row without an SPos is allowed only if none of its function characters is set.
                If String.IsNullOrEmpty(spos) Then
                    If matrixR.Functions.Where(Function(c As Char) c <> vbNullChar).Count > 0 Then
                        checkingErrors.Add(New ImportException(Resources.Matrix_NoSPosSet, IndexSpalteSPos, rowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                    End If
                End If

                ' For example, two rows with SPos "100" whose functions differ in one column
                ' produce this error on the second row.
                If sposList(spos) <> matrixR.Functions Then
                    checkingErrors.Add(New ImportException(Resources.Validation_AllSPosMustHaveTheSameFunctions, IndexSpalteSPos, rowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                ' Short SPos values must be numeric, and values of eight or more characters skip
                ' this test: "12A" is an error, while "ABCDEFGH" is accepted.
                If Not String.IsNullOrEmpty(spos) Then
                    If spos.Length < 8 AndAlso Not IsNumeric(spos) Then
                        checkingErrors.Add(New ImportException(String.Format(Resources.Validation_WrongSPos, spos), IndexSpalteSPos, rowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                    End If

                End If

            Next

            ' Records the SPos of each key column that has a key count, so that a second column
            ' with the same SPos can be found.
            Dim sposReihe As New Dictionary(Of String, Char())

            ' Each matrix column is a key column. Its SPos is read from SposRowIndex, its key
            ' count from KeycountRowIndex, and its function characters from the whole column with
            ' duplicates removed.
            For columnIndex As Integer = MatrixStartColumnIndex To lastCoordinate.X
                Dim spos As String = GetValue(_cells, New Point(SposRowIndex, columnIndex))
                Dim keycount As String = GetValue(_cells, New Point(KeycountRowIndex, columnIndex))
                Dim functionsL As Char() = ReadColumnFunctionsWithDistinct(columnIndex, lastCoordinate)


                ' A column containing "X" needs an SPos starting with "A". An X column with no
                ' SPos, or with an SPos not starting with "A", is an error.
                If spos.Length = 0 AndAlso functionsL.Contains("X"c) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_NoClosureForMainKeySet, columnIndex, SposRowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                If spos.Length <> 0 AndAlso functionsL.Contains("X"c) AndAlso Not spos.StartsWith("A") Then
                    checkingErrors.Add(New ImportException(Resources.Validation_SPOSGroupKey_WrongFormat, columnIndex, SposRowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                ' A numeric key count in a column without any "X" is only a warning; a non-numeric
                ' key count is an error.
                If Not String.IsNullOrEmpty(keycount.Trim()) AndAlso IsNumeric(keycount.Trim()) AndAlso Not functionsL.Contains("X"c) Then
                    checkingErrors.Add(New ImportException(Resources.CheckOrder_GSWithoutFunctions, columnIndex, KeycountRowIndex, 1, 1, PositionLineColors.Hinweisbackgroundcolor))
                End If

                If Not String.IsNullOrEmpty(keycount.Trim()) AndAlso Not IsNumeric(keycount.Trim()) Then
                    checkingErrors.Add(New ImportException(Resources.Validation_NotNumeric, columnIndex, KeycountRowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                ' "I" needs "Z" or "M" in the same column, and the next check rejects "X" combined
                ' with any of Z, M or I.
                If functionsL.Contains("I"c) AndAlso Not (functionsL.Contains("Z"c) Or functionsL.Contains("M"c)) Then
                    checkingErrors.Add(New ImportException(Resources.ExcelImport_missingZZ, columnIndex, SposRowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                End If


                If functionsL.Contains("X"c) AndAlso (functionsL.Contains("Z"c) Or functionsL.Contains("M"c) Or functionsL.Contains("I"c)) Then
                    checkingErrors.Add(New ImportException(Resources.Matrix_FunctionNotPossible, columnIndex, SposRowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                ' Both the duplicate test and the recording depend on a non-blank key count. The
                ' first such column for an SPos is recorded, and each later one is flagged.
                ' Columns with a blank key count are neither recorded nor compared.
                If Not String.IsNullOrEmpty(keycount.Trim()) AndAlso sposReihe.ContainsKey(spos) Then
                    checkingErrors.Add(New ImportException(String.Format(Resources.Validation_DoubleSPos, spos), columnIndex, SposRowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                End If

                If Not String.IsNullOrEmpty(keycount.Trim()) AndAlso Not sposReihe.ContainsKey(spos) Then
                    sposReihe.Add(spos, functionsL)
                End If

                If spos.Length <> 0 Then
                    ' Replace removes every "A", not just a leading one. "A12" becomes "12" and
                    ' passes, "1A2" becomes "12" and also passes, and "AB1" becomes "B1" and
                    ' fails.
                    If Not IsNumeric(spos.Replace("A", "").Trim()) Then
                        checkingErrors.Add(New ImportException(String.Format(Resources.Validation_WrongSPos, spos), columnIndex, SposRowIndex, 1, 1, PositionLineColors.Errorbackgroundcolor))
                    End If
                End If

            Next

        Catch ex As Exception
            ' An unexpected exception becomes a final entry at 1,1 with no colour, and the list
            ' gathered so far is returned.
            checkingErrors.Add(New ImportException(ex.Message, 1, 1, 1, 1, Nothing))
            Return checkingErrors
        Finally
            ' Runs on every exit, including the early Returns: it releases the sheet and the
            ' workbook, closes the hidden instance with CloseExcel and restores the culture.
            ReleaseComObject(_schliessplanSheet)
            ReleaseComObject(workbook)
            CloseExcel(app)
            Threading.Thread.CurrentThread.CurrentCulture = oldCulture
        End Try
        Return checkingErrors

    End Function

    ''' <summary>
    ''' Opens the workbook in a visible Excel instance and highlights the given findings on the plan
    ''' sheet. Old markings are cleared first, so repeated calls show only the current list. If the
    ''' plan sheet is missing, nothing is marked. A failing template check throws to the caller.
    ''' </summary>
    Public Sub OpenFileAndMarkRange(fileName As String, fehler As List(Of ImportException))
        ' Checked before any Excel instance is started.
        ValidationHelper.CheckFileReadyToOpen(fileName)

        Dim excelApplication As Object = Nothing
        Dim workbook As Object = Nothing
        Dim worksheet As Object = Nothing

        Dim oldCulture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")

        Try
            ' True here where CheckExcelPlan passes False.
            excelApplication = CreateNewApplication(True)
            workbook = OpenFile(excelApplication, fileName)

            'Create Schliessplansheet
            worksheet = GetSchliessplansheet(workbook, True)

            If Not IsNothing(worksheet) Then
                'Check Ordnervorlage and throw exeption with words if the user entered wrong words
                CheckOrderTemplate(worksheet)

                'Delete color and font marking in all Rows
                RemoveErrorMarkings(worksheet)

                'Mark cell and add commands
                MarkRangeAsError(worksheet, fehler)
            End If

        Catch

            ' Rethrows the original exception unchanged; Finally still releases the objects and
            ' restores the culture as it propagates.
            Throw

        Finally
            ReleaseComObject(worksheet)
            ReleaseComObject(workbook)
            ' Unlike in CheckExcelPlan, the application is only released and is not passed to
            ' CloseExcel.
            ReleaseComObject(excelApplication)
            Threading.Thread.CurrentThread.CurrentCulture = oldCulture
        End Try
    End Sub

End Class
