' Fills Excel workbooks from order data and converts them to PDF. ExportOrder creates a workbook
' from the export template and writes the order header, installation header, delivery positions
' and closing matrix to the locking-plan sheet. It then writes the mass determination, the
' group-key list and, if permitted, technical values to further sheets, and saves the workbook.
' The private exporters read the order from _exportOrder and _anlTyp, so ExportOrder sets both
' before calling them. ExportAsPdf and ExportOrder run Excel under the en-US culture and restore
' the caller's culture in their Finally blocks, where the COM objects they hold are also released.
#Region "Imports"

Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Klassen
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.ApplicationContext

#End Region

Partial Public Class ExcelManager
    Inherits ExcelProxy

#Region "Fields"

#End Region

#Region "Properties, Events, Methods"

#Region "Properties"

#End Region


#Region "Private Methods"

    ''' <summary>
    ''' Writes the first order-header row into template cells looked up by key in
    ''' _excelVorlagenInfo. Null fields are skipped, so the template's existing cell content stays
    ''' in place.
    ''' </summary>
    Private Sub ExportAuftragsKopf(ByVal worksheet As Object)
        If _exportOrder.AuftragsKopf.Rows.Count = 0 Then
            Throw New InvalidOperationException("No orders found.")
        End If

        ' Only the first header row is exported, even if the dataset holds more.
        Dim aRow As DsAuftrag.AuftragsKopfRow = _exportOrder.AuftragsKopf(0)

        If Not aRow.IsKundenNrNull Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("FuerKunde"), aRow.KundenNr)
        End If

        ' Uses the same "FuerKunde" cell as the customer number, so a deviating customer number,
        ' when present, replaces the customer number written just above.
        If Not aRow.IsAbweichendeKdNrNull Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("FuerKunde"), aRow.AbweichendeKdNr)
        End If
        If Not aRow.IsKommissionNull Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("Kommission"), aRow.Kommission)
        End If
        If Not aRow.IsHBNNull Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("HBN"), aRow.HBN)
        End If
        If Not aRow.IsHinweisNull Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("Hinweis"), aRow.Hinweis)
        End If
        If Not String.IsNullOrEmpty(aRow.AngebotsNummer) Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("AngebotsNummer"), aRow.AngebotsNummer)
        End If
    End Sub

    ''' <summary>
    ''' Writes the first installation-header row into keyed template cells. It follows the same
    ''' pattern as ExportAuftragsKopf.
    ''' </summary>
    Private Sub ExportAnlagenKopf(ByVal worksheet As Object)
        If _exportOrder.AnlagenKopf.Rows.Count = 0 Then
            Throw New InvalidOperationException("No installations found.")
        End If

        Dim aRow As DsAuftrag.AnlagenKopfRow = _exportOrder.AnlagenKopf(0)
        ' An installation number of "0" is treated like a missing one and left unwritten.
        If Not aRow.IsAnlagenNrNull AndAlso aRow.AnlagenNr <> "0" Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("AnlNr"), aRow.AnlagenNr)
        End If
        If Not aRow.IsAnlagenSystemNull Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("System"), aRow.AnlagenSystem)
        End If
        If Not aRow.IsProfilAusfuehrungNull Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("Profausf"), aRow.ProfilAusfuehrung)
        End If
        If Not aRow.IsAnlagenArtNull Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("Anlagenart"), aRow.AnlagenArt)
        End If
        If Not String.IsNullOrEmpty(aRow.AnlagenkopfMerkmale) Then
            SetValue(worksheet, _excelVorlagenInfo.VorlagenWert("Sonderausfuehrung"), aRow.AnlagenkopfMerkmale)
        End If
    End Sub

    ''' <summary>
    ''' Writes one worksheet row per position in the current view, starting at MatrixStartRowNumber.
    ''' Cell addresses are built as column letter plus row number, e.g. column "A" and start row 20
    ''' give "A20", "A21" and so on. Progress is reported as a percentage within the given step.
    ''' </summary>
    Private Sub ExportLieferpositionen(ByVal posView As PositionView,
                                       ByVal worksheet As Object,
                                       ByVal actualStep As Integer, ByVal numberOfSteps As Integer)
        Dim posDV = posView.CurrentView
        Dim count = posDV.Count
        ' The sheet has room for only MatrixRowCount position rows, so a longer view is rejected
        ' before anything is written.
        If posDV.Count > MatrixRowCount Then
            Throw New UserErrorException(Properties.Resources.TooMuchPositions)
        End If
        For i As Integer = 0 To count - 1
            Dim row = CType(posDV(i).Row, DsAuftrag.PositionenRow)
            SetValue(worksheet, String.Format("{0}{1}", SpaltePos, MatrixStartRowNumber + i), row.AuftragsPositionNr.ToString)

            If Not row.IsBezeichnung1Null Then
                SetValue(worksheet, String.Format("{0}{1}", SpalteBez1, MatrixStartRowNumber + i), row.Bezeichnung1.ReplaceTabsAndReturns())
            End If
            If Not row.IsBezeichnung2Null Then
                SetValue(worksheet, String.Format("{0}{1}", SpalteBez2, MatrixStartRowNumber + i), row.Bezeichnung2.ReplaceTabsAndReturns)
            End If
            ' Joins the two special designations as "Z / S". If only S is set the result is " /
            ' S".
            Dim sob = String.Empty
            If Not row.IsSobezZNull AndAlso Not String.IsNullOrWhiteSpace(row.SobezZ) Then
                sob = row.SobezZ
            End If
            If Not row.IsSobezSNull AndAlso Not String.IsNullOrWhiteSpace(row.SobezS) Then
                sob = sob & " / " & row.SobezS
            End If
            ' Leaves out an empty result. A lone one-character Z designation has length 1 and is
            ' also left out.
            If sob.Length > 1 Then
                SetValue(worksheet, String.Format("{0}{1}", SpalteSobez, MatrixStartRowNumber + i), sob)
            End If

            ' Closing position and closing number are written only for positions linked to a
            ' closing.
            If Not row.IsSchliessungenIDNull Then
                Dim sRow As DsAuftrag.SchliessungenRow = row.SchliessungenRow
                Dim spos As String = sRow.FullSPos

                ' Bei GruppenAnlagen (105) steht die SPos bei den Einzelanlagen (104)
                If row.AnlagenTyp = AnlagenTyp.GA_MMS AndAlso Not IsNothing(row.ESchliessungenRow) AndAlso Not row.ESchliessungenRow.IsSobezNull Then
                    ' For GA_MMS positions the special designation of the linked ESchliessungenRow
                    ' takes the place of the closing's FullSPos.
                    spos = row.ESchliessungenRow.Sobez
                End If
                If Not String.IsNullOrEmpty(spos) Then
                    SetValue(worksheet, String.Format("{0}{1}", SpalteSPos, MatrixStartRowNumber + i), spos)
                End If

                Dim schlnr = String.Empty
                If Not sRow.IsSchliessungsNrNull Then
                    schlnr = sRow.SchliessungsNr
                End If
                If Not String.IsNullOrEmpty(schlnr) Then
                    SetValue(worksheet, String.Format("{0}{1}", SpalteSchlNr, MatrixStartRowNumber + i), schlnr)
                End If
            End If
            SetValue(worksheet, String.Format("{0}{1}", SpalteAnzZ, MatrixStartRowNumber + i), row.AnzahlZ.ToString)
            SetValue(worksheet, String.Format("{0}{1}", SpalteAnzS, MatrixStartRowNumber + i), row.AnzahlS.ToString)
            If Not (row.IsArtikelNrNull()) Then
                Dim artString As String
                ' Alias articles are written with their raw article number. All others get the
                ' composed article string built from the "L" and "OF" parts.
                If row.ArtikelIstAlias Then
                    artString = row.ArtikelNr
                Else
                    artString = row.GetArticleString("L", "OF")
                End If
                SetValue(worksheet, String.Format("{0}{1}", SpalteArtikel, MatrixStartRowNumber + i), artString)
            End If
            SetValue(worksheet, String.Format("{0}{1}", SpalteOF, MatrixStartRowNumber + i), row.Oberflaeche)
            SetValue(worksheet, String.Format("{0}{1}", SpalteLA, MatrixStartRowNumber + i), row.L_A)
            SetValue(worksheet, String.Format("{0}{1}", SpalteLB, MatrixStartRowNumber + i), row.L_B)
            ' Integer percentage of rows done, e.g. with 3 rows: 33, 66, 100. An empty view never
            ' enters the loop, so there is no division by zero.
            OnStatusChanged((i + 1) * 100 \ count, actualStep, numberOfSteps)
        Next
    End Sub

    ''' <summary>
    ''' Writes the closing matrix column by column from MatrixStartColumnIndex. Each column gets key
    ''' count, description, closing position, closing number and the mechanical-function cells. The
    ''' return value tells ExportOrder whether every column fit on the sheet.
    ''' </summary>
    Private Function ExportSchliessungen(ByVal posView As PositionView, ByVal worksheet As Object,
                                         ByVal actualStep As Integer, ByVal numberOfSteps As Integer) As Boolean
        If _exportOrder.AnlagenKopf.Rows.Count = 0 Then
            Throw New InvalidOperationException("No installations found.")
        End If

        ' GA_MMS installations get no matrix and count as fully exported.
        If _anlTyp = AnlagenTyp.GA_MMS Then
            Return True
        End If
        Dim closingsDV = _exportOrder.AnlagenKopf(0).GetSchliessungenForMatrixColumns(False)

        Dim matrixView As New FunctionsMatrix.MatrixView(InfoManager, Nothing, Nothing, False)
        ' The MatrixView pairs the installation's closings with the current positions to produce
        ' the mechanical columns.
        matrixView.DataBind(closingsDV, posView.CurrentView, False)

        Dim columnCount = matrixView.Columns.Count
        ' Columns beyond the sheet's last one are left out, and False raises TooMuchClosures.
        Dim allColumnsFit As Boolean = MatrixStartColumnIndex + columnCount <= MAX_COLUMNS_COUNT
        ' Example: start index 10, limit 256 and 250 columns gives 260 > 256, so only 246 columns
        ' are written. Math.Max keeps the count from going negative.
        If Not allColumnsFit Then columnCount = Math.Max(0, MAX_COLUMNS_COUNT - MatrixStartColumnIndex)

        For i As Integer = 0 To columnCount - 1
            Dim column As FunctionsMatrix.MechanicalColumn = matrixView.Columns(i)
            SetValue(worksheet, KeycountRowIndex, MatrixStartColumnIndex + i, column.SLA)
            SetValue(worksheet, DescriptionRowIndex, MatrixStartColumnIndex + i, column.Description)
            SetValue(worksheet, SposRowIndex, MatrixStartColumnIndex + i, column.SPos)
            SetValue(worksheet, SposRowIndex, MatrixStartColumnIndex + i, column.SPos)
            ' The null-conditional test is True only when a closing row exists and its number is
            ' not null.
            If column.SchliessungenRow?.IsSchliessungsNrNull = False Then
                SetValue(worksheet, SchlNrRowIndex, MatrixStartColumnIndex + i, column.SchliessungenRow.SchliessungsNr)
            End If

            Dim funcChars = column.GetMechanicalFunctions()
            SetFunctionColumneValues(worksheet, MatrixStartRowIndex, MatrixStartColumnIndex + i, funcChars)

            ' Progress uses the possibly reduced column count. A count of 0 skips the loop, so the
            ' division is never reached.
            OnStatusChanged(((i + 1) * 100) \ columnCount, actualStep, numberOfSteps)
        Next
        Return allColumnsFit
    End Function

    ''' <summary>
    ''' Builds the mass determination through OrderManager for the chosen type and writes article
    ''' string, lock count and key count into columns 1 to 3.
    ''' </summary>
    Private Sub ExportMassenermittlung(ByVal posView As PositionView, ByVal worksheet As Object, ByVal massenermittlungsTyp As Integer)
        Dim massDetView = OrderManager.GetMassDetermination(_exportOrder, posView.CurrentView, CyriVikContext.Current.Articles, massenermittlungsTyp).DefaultView

        Dim currentRowIndex = MassenermittlungStartRowIndex
        For i As Integer = 0 To massDetView.Count - 1
            Dim rowView = massDetView(i)
            Dim row = CType(rowView.Row, dsInternalData.MassDeterminationRow)

            ' Sum rows (IsSumRow > 0) are skipped. currentRowIndex advances only for written rows,
            ' so the output has no gaps.
            If row.IsSumRow <= 0 Then
                SetValue(worksheet, currentRowIndex, 1, row.ArticleString)
                SetValue(worksheet, currentRowIndex, 2, row.NumberOfLocks.ToString)
                SetValue(worksheet, currentRowIndex, 3, row.NumberOfKeys.ToString)
                currentRowIndex += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lists the installation's group-key closings, one per row from GSListStartRowIndex. Columns 0
    ''' to 5 hold position, number, designation, special designation, features and key count.
    ''' Nothing is written for GA_MMS installations.
    ''' </summary>
    Private Sub ExportGSListe(ByVal worksheet As Object)
        If _exportOrder.AnlagenKopf.Rows.Count = 0 Then
            Throw New InvalidOperationException("No installations found.")
        End If

        If _anlTyp <> AnlagenTyp.GA_MMS Then
            Dim gsView As DataView = _exportOrder.Schliessungen.GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.Gruppenschluessel,
                                                                                                            _exportOrder.AnlagenKopf(0).ID, False)
            For i As Integer = 0 To gsView.Count - 1
                Dim schliessungsRow As DsAuftrag.SchliessungenRow = CType(gsView(i).Row, DsAuftrag.SchliessungenRow)

                If Not schliessungsRow.IsFullSPosNull Then
                    SetValue(worksheet, GSListStartRowIndex + i, 0, schliessungsRow.FullSPos)
                End If

                If Not schliessungsRow.IsSchliessungsNrNull Then
                    SetValue(worksheet, GSListStartRowIndex + i, 1,
                               schliessungsRow.SchliessungsNr.ToString)
                End If

                If Not schliessungsRow.IsBezeichnungNull Then
                    SetValue(worksheet, GSListStartRowIndex + i, 2,
                               schliessungsRow.Bezeichnung.ToString)
                End If

                If Not schliessungsRow.IsSobezNull Then
                    SetValue(worksheet, GSListStartRowIndex + i, 3,
                               schliessungsRow.Sobez.ToString)
                End If

                SetValue(worksheet, GSListStartRowIndex + i, 5,
                               schliessungsRow.SLA.ToString)

                ' exportiere die GS-Merkmale
                Dim merkmale As New List(Of String)
                ' Only valid features that have a value are kept. They are joined as
                ' "Merkmal=Auspraegung" pairs separated by commas, e.g. "A=1,B=2"; an empty list
                ' writes an empty cell.
                For Each mRow As DsAuftrag.MerkmaleRow In schliessungsRow.Merkmale.Where(Function(m) m.IsValid AndAlso Not m.IsAuspraegungNull)
                    merkmale.Add($"{mRow.Merkmal}={mRow.Auspraegung}")
                Next
                SetValue(worksheet, GSListStartRowIndex + i, 4, String.Join(",", merkmale))

            Next
        End If
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Opens an existing workbook, sets the print area of its locking-plan sheet and saves that
    ''' sheet as PDF. When pdfFile is empty, a name is derived and handed back through the ByRef
    ''' parameter.
    ''' </summary>
    Public Sub ExportAsPdf(excelFile As String, ByRef pdfFile As String)
        ValidationHelper.CheckFileReadyToOpen(excelFile)

        Dim app As Object = Nothing
        Dim excelFileObj As Object = Nothing
        Dim worksheet As Object = Nothing

        ' The caller's culture is saved here and restored in Finally.
        Dim ci As CultureInfo = Thread.CurrentThread.CurrentCulture

        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        ' A four-character extension such as ".xls" lowers the column limit to 256. ".xlsx" has
        ' length 5 and leaves the limit as it was.
        If New FileInfo(excelFile).Extension.Length < 5 Then
            MAX_COLUMNS_COUNT = 256
        End If
        Try
            app = CreateNewApplication(True)
            excelFileObj = OpenFile(app, excelFile)
            worksheet = GetSchliessplansheet(excelFileObj, True)
            If IsNothing(worksheet) Then
                Throw New ImportException("Wrong excel version", 1, 1, 1, 1, Nothing)
            End If
            Dim schliessplanStartColumn As Integer = 1
            ' Any failure of the template check is swallowed. The print area then starts at column
            ' 1.
            Try
                CheckOrderTemplate(worksheet)

                If _excelVorlagenInfo?.VorlagenName.IndexOf("PRIDARIX_Vorlage_Template") > -1 Then
                    schliessplanStartColumn = 2
                End If
            Catch ex As Exception

            End Try
            SetPrintArea(worksheet, schliessplanStartColumn)
            If String.IsNullOrEmpty(pdfFile) Then
                Dim fi As New FileInfo(excelFile)
                ' Example: C:\a\plan.xlsx becomes C:\a\plan.pdf.
                pdfFile = String.Format("{0}\{1}.pdf", fi.DirectoryName, fi.Name.Replace(fi.Extension, ""))
            End If
            SaveWorksheetAsPdf(worksheet, pdfFile)
        Catch ex As Exception
            Throw
        Finally
            ' Excel is closed first, then the worksheet, workbook and application COM references
            ' are released.
            CloseExcel(app)
            ReleaseComObject(worksheet)
            ReleaseComObject(excelFileObj)
            ReleaseComObject(app)

            Thread.CurrentThread.CurrentCulture = ci
        End Try
    End Sub
    ''' <summary>
    ''' Runs the full export in nine reported steps. _excelVorlagenInfo, the indexes, _exportOrder
    ''' and _anlTyp are set first because the private exporters depend on them.
    ''' </summary>
    Public Sub ExportOrder(ByVal ds As DsAuftrag, ByVal posView As PositionView, ByVal fileName As String,
                           ByVal artikel As DsArtikel, ByVal massenermittlungsTyp As Integer)
        ValidationHelper.CheckObjectIsNotNull(ds, "ds")
        ValidationHelper.CheckObjectIsNotNull(posView, "posView")
        ValidationHelper.CheckObjectIsNotNull(artikel, "artikel")
        ValidationHelper.CheckFileReadyToCreate(fileName, True)

        Dim app As Object = Nothing
        Dim excelFileObj As Object = Nothing
        Dim worksheet As Object = Nothing
        Dim massenermittlungsSheet As Object = Nothing
        Dim techWerteWorksheet As Object = Nothing
        Dim gsListeWorksheet As Object = Nothing

        _excelVorlagenInfo = New ExcelvorlagenInfo(New FileInfo(Path.Combine(CyriVikPath.CyriVikTemplatesPath, "PRIDARIX_Vorlage_TemplateV3.xml")))

        SetIndexe()
        _exportOrder = ds
        ' This check runs before the culture switch and before Excel starts, so an empty order
        ' leaves both untouched.
        If ds.AuftragsKopf.Rows.Count = 0 Then
            Throw New InvalidOperationException("No orders found.")
        End If
        Dim ci As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Try
            _anlTyp = ds.AuftragsKopf(0).AnlagenTyp
            OnStatusChanged(0, 1, 9)
            app = CreateNewApplication(False)
            If app Is Nothing Then
                Throw New CyriVikException(Properties.Resources.Exception_MsExcelNotFound)
            End If

            OnStatusChanged(0, 2, 9)
            excelFileObj = CreateNewFile(app, CyriVikPath.CyriVikExcelExportTemplate)
            worksheet = GetSchliessplansheet(excelFileObj, False)
            massenermittlungsSheet = GetMassenermittlungsheet(excelFileObj)
            techWerteWorksheet = GetTechnWertesheet(excelFileObj)
            gsListeWorksheet = GetGSSheet(excelFileObj)

            OnStatusChanged(0, 3, 9)
            CheckOrderTemplate(worksheet)

            OnStatusChanged(0, 4, 9)
            ExportAuftragsKopf(worksheet)

            OnStatusChanged(0, 5, 9)
            ExportAnlagenKopf(worksheet)

            OnStatusChanged(0, 6, 9)
            ExportLieferpositionen(posView, worksheet, 6, 9)

            OnStatusChanged(0, 7, 9)
            Dim closeExportResult As Boolean = ExportSchliessungen(posView, worksheet, 7, 9)

            OnStatusChanged(0, 8, 9)
            ExportMassenermittlung(posView, massenermittlungsSheet, massenermittlungsTyp)
            ExportGSListe(gsListeWorksheet)
            ' Technical values are written only when the current security context allows it.
            If ContextSecurityHelper.MayExportTechVals Then ExportTechValues(posView, techWerteWorksheet)

            OnStatusChanged(0, 9, 9)
            SaveWorkbook(excelFileObj, fileName)
            OnStatusChanged(100, 9, 9)
            ' Raised only after the workbook has been saved, so a matrix with too many closures
            ' still produces a file, with the extra columns left out.
            If Not closeExportResult Then
                Throw New UserInformationException(Properties.Resources.TooMuchClosures)
            End If

        Catch ex As Exception
            Throw
        Finally
            ReleaseComObject(worksheet)
            ReleaseComObject(massenermittlungsSheet)
            ReleaseComObject(techWerteWorksheet)
            ReleaseComObject(gsListeWorksheet)
            ReleaseComObject(excelFileObj)
            CloseExcel(app)
            Thread.CurrentThread.CurrentCulture = ci
        End Try
    End Sub

    ''' <summary>
    ''' Writes an Excel import dataset into a new workbook from a template and saves it. Instead of
    ''' throwing, it returns an empty string on success and an error text otherwise.
    ''' </summary>
    Public Function ExportExcelDsToExcel(ds As dsExcelImport, filename As FileInfo, kdSposInSobez As Boolean) As String
        Dim app As Object = Nothing
        Dim excelFileObj As Object = Nothing
        Dim worksheet As Object = Nothing
        Dim retError As String = ""
        Dim ExcelExportExt = "xlsx"
        Dim TemplateDataExcelExport = CyriVikPath.CyriVikExcelExportTemplate

        ' More than 230 group keys need the alternative template. If that file is missing, the
        ' method returns at once without starting Excel.
        If ds.GSen.Rows.Count > 230 Then
            If Not File.Exists("L:\CyriVik Berechnung\SP_VorlageOpen2.xlsx") Then
                Return "Zuviele Spalten"
            End If
            TemplateDataExcelExport = "L:\CyriVik Berechnung\SP_VorlageOpen2.xlsx"
            ExcelExportExt = "xlsx"
        End If


        ' The extension is appended to the full name, e.g. "plan" becomes "plan.xlsx" and
        ' "plan.xlsx" becomes "plan.xlsx.xlsx".
        Dim exportFilePath = filename.FullName & "." & ExcelExportExt

        Try
            app = CreateNewApplication(False)
            excelFileObj = CreateNewFile(app, TemplateDataExcelExport)
            worksheet = GetWorksheet(excelFileObj, 0)
            ExportKopf(ds, worksheet)
            ExportGS(ds, worksheet)
            ExportLPos(ds, worksheet, kdSposInSobez)
            ' A save failure is turned into the same "Fehler:" message as failures in the writing
            ' steps.
            Try
                SaveWorkbook(excelFileObj, exportFilePath)
            Catch ex As Exception
                retError = "Fehler: " & ex.Message
            End Try

        Catch ex As Exception
            retError = "Fehler: " & ex.Message
        Finally
            ReleaseComObject(worksheet)
            ReleaseComObject(excelFileObj)
            CloseExcel(app)
        End Try
        Return retError
    End Function

#End Region

#End Region

End Class
