' Moves locking-plan data between order datasets and Excel worksheets. The worksheets are
' late-bound objects read and written through the base proxy's GetValue and SetValue. The export
' methods write a technical-values sheet, header cells, matrix header columns and
' delivery-position rows, each at fixed row and column indexes. ImportOrder controls the import:
' it opens the workbook, stores the locking-plan sheet in _schliessplanSheet, checks the template
' and measures the table, then fills order header, installation header and ALA address before the
' matrix imports. ImportAuftragsKopf, ImportAnlagenKopf and ImportAla read _schliessplanSheet, so
' they work only after ImportOrder has set it; the culture is switched to en-US for the whole
' import and restored afterwards.
Imports System.IO
Imports System.Drawing
Imports System.Globalization
Imports System.Threading

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class ExcelManager
    Inherits ExcelProxy

#Region "Import Spl"

    ''' <summary>
    ''' Export the technical values based on a grouped view of different technical values for printout.
    ''' </summary>
    Private Sub ExportTechValues(ByVal posView As InformationManager.PositionView, ByVal worksheet As Object)
        ' The security check comes first, so a user without the right gets an untouched worksheet
        ' and no error.
        If Not ContextSecurityHelper.MayExportTechVals Then Return

        ' With no technical values on the order, not even the header row is written.
        If _exportOrder Is Nothing _
           OrElse _exportOrder.TechnischenWerte Is Nothing _
           OrElse _exportOrder.TechnischenWerte.Count = 0 Then Return

        If IsNothing(worksheet) Then Return

        ' The table is filtered to the SPos and closure number of the given position view.
        Dim dataTableTechVals As DataTable = _exportOrder.Schliessungen.GetTechnicalValuesForPrint(posView.Filter.SPos, posView.Filter.ClosureNr)
        If IsNothing(dataTableTechVals) Then Return

        ' The header columns 0, 1, 2, 10, 11, 13, 21 and 22 match the start columns the loop below
        ' uses for each column group.
        SetValue(worksheet, 0, 0, Resources.Drucken_SPos)
        SetValue(worksheet, 0, 1, Resources.Drucken_SchlNr)
        SetValue(worksheet, 0, 2, Resources.Drucken_Cuttings)

        SetValue(worksheet, 0, 10, Resources.Drucken_Profil)
        SetValue(worksheet, 0, 11, Resources.Drucken_Sobez)
        SetValue(worksheet, 0, 13, Resources.Drucken_Fillings)

        SetValue(worksheet, 0, 21, Resources.Drucken_SAT)
        SetValue(worksheet, 0, 22, Resources.Drucken_Silca)

        ' Worksheet row i + 1 holds data row i, because row 0 is the header.
        For i As Integer = 0 To dataTableTechVals.Rows.Count - 1 Step 1
            Dim dr As DataRow = dataTableTechVals.Rows(i)

            SetValue(worksheet, i + 1, 0, dr.Item(_exportOrder.Schliessungen.SPosColumn.ColumnName).ToString)
            SetValue(worksheet, i + 1, 1, dr.Item(_exportOrder.Schliessungen.SchliessungsNrColumn.ColumnName).ToString)

            SetValue(worksheet, i + 1, 11, dr.Item(_exportOrder.Schliessungen.SobezColumn.ColumnName).ToString)

            ' k is a running target column across this row's columns. Each prefix group resets it
            ' at its first column (":1" or ":Name"), and later columns of that group land in the
            ' following cells. For example, KEY_4:1, KEY_4:2 and KEY_4:3 go to columns 2, 3 and 4.
            ' This depends on the table listing each group's first column before its others.
            Dim k As Integer = 0
            For Each col As DataColumn In dataTableTechVals.Columns

                ' SPos and closure number were already written to columns 0 and 1.
                If col.ColumnName = _exportOrder.Schliessungen.SPosColumn.ColumnName _
                 OrElse col.ColumnName = _exportOrder.Schliessungen.SchliessungsNrColumn.ColumnName Then Continue For

                If col.ColumnName.StartsWith("KEY_4") Then
                    If col.ColumnName = "KEY_4:1" Then k = 2
                    SetValue(worksheet, i + 1, k, dr.Item(col.ColumnName).ToString)
                    k += 1
                ElseIf col.ColumnName.StartsWith("KEY_6") Then
                    If col.ColumnName = "KEY_6:1" Then k = 2
                    SetValue(worksheet, i + 1, k, dr.Item(col.ColumnName).ToString)
                    k += 1
                ElseIf col.ColumnName.StartsWith("KEY_5") Then
                    ' k is not advanced here, so another KEY_5 column written before the next
                    ' reset goes to the same cell at column 10.
                    If col.ColumnName = "KEY_5:Name" Then k = 10
                    SetValue(worksheet, i + 1, k, dr.Item(col.ColumnName).ToString)
                ElseIf col.ColumnName.StartsWith("ZYL_4") Then
                    If col.ColumnName = "ZYL_4:1" Then k = 13
                    SetValue(worksheet, i + 1, k, dr.Item(col.ColumnName).ToString)
                    k += 1
                ElseIf col.ColumnName.StartsWith("ZYL_6") Then
                    If col.ColumnName = "ZYL_6:1" Then k = 13
                    SetValue(worksheet, i + 1, k, dr.Item(col.ColumnName).ToString)
                    k += 1

                ElseIf col.ColumnName.StartsWith("KEY_7") Then
                    ' KEY_7 starts at column 10, the same start column as the KEY_5 profile group.
                    If col.ColumnName = "KEY_7:1" Then k = 10
                    SetValue(worksheet, i + 1, k, dr.Item(col.ColumnName).ToString)
                    k += 1
                ElseIf col.ColumnName.StartsWith("ZYL_7") Then
                    If col.ColumnName = "ZYL_7:1" Then k = 13
                    SetValue(worksheet, i + 1, k, dr.Item(col.ColumnName).ToString)
                    k += 1

                ElseIf col.ColumnName.StartsWith("KEY_9") Then
                    ' KEY_9 starts at column 21 under the SAT header. A second KEY_9 column goes
                    ' to 22, which the cuttings value written after the loop then replaces.
                    If col.ColumnName = "KEY_9:Name" Then k = 21
                    SetValue(worksheet, i + 1, k, dr.Item(col.ColumnName).ToString)
                    k += 1
                End If
            Next


            ' The closure row is looked up by its closure number text, and its ID selects the
            ' cuttings written to the Silca column 22.
            Dim spo As DsAuftrag.SchliessungenRow = _exportOrder.Schliessungen.FindBySchlNr(dr.Item(_exportOrder.Schliessungen.SchliessungsNrColumn.ColumnName).ToString)
            SetValue(worksheet, i + 1, 22, DTS.Silca.KeyData.GetCuttings(_exportOrder, spo.ID))
        Next

    End Sub

    ''' <summary>
    ''' Reads only the first Kopf row, so the dataset must hold at least one. Column 6 on the left
    ''' takes rows 1, 3, 4 and 6, and column 35 on the right takes rows 1, 2, 3 and 5.
    ''' </summary>
    Private Sub ExportKopf(ByVal ds As dsExcelImport, ByVal worksheet As Object)
        Dim sH As String = ds.Kopf.Rows(0)("Hinweis").ToString
        Dim sH2 As String = ds.Kopf.Rows(0)("HBN").ToString
        Dim sh3 As String = ds.Kopf.Rows(0)("SVA").ToString

        ' Any non-empty SVA value appends the marker to the note text written to cell (6, 6).
        If sh3 <> "" Then sH &= " SVA-Anlage!!!"

        Dim strFuerKunde As String = ds.Kopf.Rows(0)("FuerKunde").ToString
        Dim strKommission As String = ds.Kopf.Rows(0)("Kommission").ToString
        Dim strAnlagenArt As String = ds.Kopf.Rows(0)("Anlagenart").ToString
        Dim strProfilausfuehrung As String = ds.Kopf.Rows(0)("Profausf").ToString
        Dim strSystem As String = ds.Kopf.Rows(0)("System").ToString
        Dim strAnlNr As String = ds.Kopf.Rows(0)("AnlNr").ToString

        SetValue(worksheet, 6, 6, sH)
        SetValue(worksheet, 3, 6, strFuerKunde)
        SetValue(worksheet, 6, 6, sH)

        SetValue(worksheet, 1, 6, strAnlNr)
        SetValue(worksheet, 1, 35, strSystem)
        SetValue(worksheet, 2, 35, strProfilausfuehrung)
        SetValue(worksheet, 3, 35, strAnlagenArt)
        SetValue(worksheet, 4, 6, strKommission)
        SetValue(worksheet, 5, 35, sH2)

    End Sub

    ''' <summary>
    ''' GS row i fills matrix column MatrixStartColumnIndex + i, with count, Sobez, name and SPos in
    ''' fixed rows 9, 14, 15 and 16. ExportLPos writes its UE values from the same start column.
    ''' </summary>
    Private Sub ExportGS(ByVal ds As dsExcelImport, ByVal worksheet As Object)
        Dim i As Integer
        For i = 0 To ds.GSen.Rows.Count - 1
            Dim dr As DataRow = ds.GSen.Rows(i)
            Dim GSBez As String = dr("SBez").ToString
            Dim GSSPos As String = dr("SSPos").ToString
            Dim sobez As String = dr("Sobez").ToString
            Dim anzahl As String = dr("Anz").ToString

            SetValue(worksheet, 9, MatrixStartColumnIndex + i, anzahl)
            SetValue(worksheet, 14, MatrixStartColumnIndex + i, sobez)
            SetValue(worksheet, 15, MatrixStartColumnIndex + i, GSBez)
            SetValue(worksheet, 16, MatrixStartColumnIndex + i, GSSPos)

        Next

    End Sub

    ''' <summary>
    ''' Delivery position i goes to worksheet row MatrixStartRowIndex + i: fixed columns 3 to 12
    ''' first, then its UE columns in the matrix area.
    ''' </summary>
    Private Sub ExportLPos(ByVal ds As dsExcelImport, ByVal worksheet As Object, ByVal kdSposInSobez As Boolean)
        For i As Integer = 0 To ds.LPosen.Rows.Count - 1
            Dim dr As DataRow = ds.LPosen.Rows(i)

            'Arbeitstext
            SetValue(worksheet, MatrixStartRowIndex + i, 3, dr("Bez1").ToString())
            SetValue(worksheet, MatrixStartRowIndex + i, 4, dr("Bez2").ToString())

            'Sobez
            Dim sObez As String = dr("SobezZ").ToString & "/" & dr("SobezS").ToString
            ' With kdSposInSobez, the Sobez cell shows SPos/SPos and the customer SPos cell
            ' shows only SPosPridarix.
            If kdSposInSobez Then

                ' For example, SPos "12" gives "12/12" instead of SobezZ/SobezS.
                sObez = dr("SPos").ToString & "/" & dr("SPos").ToString
            End If
            ' When both parts are empty the text is just "/", and the Sobez cell is left
            ' unwritten.
            If sObez.Trim <> "/" Then
                SetValue(worksheet, MatrixStartRowIndex + i, 5, sObez)
            End If

            'Kd.Spos
            Dim kdspos As String = dr("SPosPridarix").ToString & "-" & dr("SPos").ToString
            ' For example, SPosPridarix "P1" and SPos "7" give "P1-7" normally, or "P1" with
            ' kdSposInSobez.
            If kdSposInSobez Then
                kdspos = dr("SPosPridarix").ToString
            End If
            ' Skips the cell when both parts were empty ("-") or when SPosPridarix alone is blank.
            If kdspos.Trim <> "-" AndAlso kdspos.Trim <> "" AndAlso kdspos IsNot Nothing Then
                SetValue(worksheet, MatrixStartRowIndex + i, 6, kdspos)
            End If

            'AnzZ
            SetValue(worksheet, MatrixStartRowIndex + i, 7, dr("AnzZ").ToString())
            'AnzS
            SetValue(worksheet, MatrixStartRowIndex + i, 8, dr("AnzS").ToString())
            'Artikel
            SetValue(worksheet, MatrixStartRowIndex + i, 9, dr("Artikel").ToString())
            'OF
            SetValue(worksheet, MatrixStartRowIndex + i, 10, dr("OF").ToString())
            'LA
            SetValue(worksheet, MatrixStartRowIndex + i, 11, dr("LA").ToString())
            'LB
            SetValue(worksheet, MatrixStartRowIndex + i, 12, dr("LB").ToString())
            ' Only columns whose names start with "UE" are copied, in table column order, into
            ' consecutive matrix columns. For example, the columns Bez1, UE1, X, UE2 put UE1 at
            ' MatrixStartColumnIndex and UE2 at the next column.
            Dim k As Integer = 0
            For j As Integer = 0 To ds.LPosen.Columns.Count - 1
                If ds.LPosen.Columns(j).ColumnName.StartsWith("UE") Then
                    SetValue(worksheet, MatrixStartRowIndex + i, MatrixStartColumnIndex + k, dr(j).ToString)
                    k += 1
                End If
            Next

        Next

    End Sub




#End Region

    ''' <summary>
    ''' Fills ds from the workbook at fileName. The file must be ready to open and ds must not be
    ''' null.
    ''' </summary>
    Public Sub ImportOrder(ByVal ds As DsAuftrag, ByVal fileName As String, ByVal orderType As AuftragsArt, ByVal kundenNr As String, ByVal user As DsBenutzer.BenutzerRow, ByVal underlyingSpl As DsAuftrag)
        ValidationHelper.CheckObjectIsNotNull(ds, "ds")
        ValidationHelper.CheckFileReadyToOpen(fileName)

        ' Only locking plans and purchase orders can be imported; the import wizard hands them
        ' on as the new order and the extension it offers.
        If Not {AuftragsArt.Schliessplan, AuftragsArt.Neuanlage, AuftragsArt.Bestellung, AuftragsArt.Erweiterung}.Contains(orderType) Then
            Throw New InvalidOperationException($"The order type {orderType.ToString} is not supported.")
        End If

        Dim app As Object = Nothing
        Dim workbook As Object = Nothing

        ' The caller's culture is saved here and restored in Finally, so conversions during the
        ' import use en-US formats whatever the user's locale.
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture

        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

        Try
            ' The second argument counts the steps up to 11. The first is 0 at each step start, 50
            ' at one midpoint and 100 at the end.
            OnStatusChanged(0, 1, 11)

            ' For an order or extension with an underlying plan, that plan becomes Spl. Unless the
            ' extension is system-based, ds is replaced by a copy made from it. Because ds is
            ' ByVal, the caller's reference does not see that replacement.
            If {AuftragsArt.Bestellung, AuftragsArt.Erweiterung}.Contains(orderType) AndAlso Not IsNothing(underlyingSpl) Then
                Spl = underlyingSpl

                If Not ds.IsSystemBasedExtension Then
                    ds = Spl.CopyToNewOrder(ds)
                End If
            Else
                ' Otherwise the header rows are created when missing, because the header imports
                ' below read row 0 of AuftragsKopf and AnlagenKopf.
                If ds.Kopf Is Nothing Then
                    InfoManager.OrderManager.AddNewAuftragsKopfRow(ds, orderType, "n", CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)
                End If

                If ds.Anlage Is Nothing Then
                    ds.AnlagenKopf.AddNewAnlagenKopfRow()
                End If
            End If

            ' app and workbook are kept in locals declared outside Try, so Finally can release
            ' whatever was already opened.
            app = CreateNewApplication(False)

            OnStatusChanged(0, 2, 11)

            workbook = OpenFile(app, fileName)

            ' An extension of fewer than five characters, such as ".xls", sets the 256-column
            ' limit of the old file format.
            If New FileInfo(fileName).Extension.Length < 5 Then
                MAX_COLUMNS_COUNT = 256
            End If

            OnStatusChanged(0, 3, 11)

            ' The later header imports read this field, so it must be set before them.
            _schliessplanSheet = GetSchliessplansheet(workbook, False)

            OnStatusChanged(0, 4, 11)

            CheckOrderTemplate(_schliessplanSheet)

            ' The search covers rows from MatrixStartRowIndex and columns from 3, up to row 65535
            ' and column MAX_COLUMNS_COUNT - 1. An empty point means no matrix data, and the three
            ' matrix imports are skipped.
            Dim tableExtent As Point = FindLastCellAddress(_schliessplanSheet, MatrixStartRowIndex, 3, 65535, MAX_COLUMNS_COUNT - 1, _cells)

            OnStatusChanged(0, 5, 11)

            ImportAuftragsKopf(ds, kundenNr, user)

            OnStatusChanged(0, 6, 11)

            ImportAnlagenKopf(ds)

            OnStatusChanged(50, 5, 11)

            ImportAla(ds)

            If Not tableExtent.IsEmpty Then
                OnStatusChanged(0, 7, 11)

                ' The closure result and the delivery-position result both feed ImportFunctions,
                ' so the order closures, then positions, then functions is required. Each call
                ' also gets its own progress step range.
                Dim klstChangeKeyCut As Guid() = ImportSchliessungen(ds, tableExtent, 7, 11)

                OnStatusChanged(0, 9, 11)

                Dim lposChangeKeyCut As Dictionary(Of String, MatrixRow) = ImportLieferpositionen(ds, tableExtent, orderType, 9, 11)

                OnStatusChanged(0, 11, 11)

                ImportFunctions(ds, klstChangeKeyCut, lposChangeKeyCut, 11, 11)
            End If
            OnStatusChanged(100, 11, 11)
        Catch ex As Exception
            ' Any failure rolls back all changes in ds. The bare Throw then rethrows the original
            ' exception with its stack trace.
            ds.RejectChanges()

            Throw
        Finally
            ' Runs on every path: it releases the sheet and workbook, closes Excel and restores
            ' the caller's culture.
            ReleaseComObject(_schliessplanSheet)
            ReleaseComObject(workbook)
            CloseExcel(app)

            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub


    ''' <summary>
    ''' Each cell is read through the template's key-to-cell map. An empty cell leaves the existing
    ''' value, and long texts are cut to the column's capacity. Row 0 of AuftragsKopf must exist.
    ''' </summary>
    Private Sub ImportAuftragsKopf(ByVal ds As DsAuftrag, ByVal kundenNr As String, ByVal user As DsBenutzer.BenutzerRow)
        Dim row As DsAuftrag.AuftragsKopfRow = ds.AuftragsKopf(0)

        Dim kommission As String = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("Kommission"))
        If Not String.IsNullOrEmpty(kommission) Then
            row.Kommission = SqlHelper.GetStringForColumnCapacity(kommission, ds.AuftragsKopf.KommissionColumn)
        End If

        ' A passed customer number takes priority over the row's value. Only a blank result falls
        ' back to the user's number, and any exception from that fallback is ignored, leaving
        ' KundenNr as it was.
        If Not kundenNr Is Nothing Then
            row.KundenNr = kundenNr.Trim()
        End If

        Try
            If String.IsNullOrEmpty(row.KundenNr) Then
                row.KundenNr = user.KundenNr
            End If
        Catch ex As Exception

        End Try


        Dim tmp As String = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("FuerKunde"))
        ' A different customer is stored only when the cell is filled, differs from kundenNr, the
        ' user may create orders for others and the text is numeric. For example, kundenNr "1000"
        ' and cell "2000" store "2000", while cell "ABC" is ignored.
        If Not String.IsNullOrEmpty(tmp) AndAlso
                Not ValidationHelper.StringsAreEqual(kundenNr, tmp) AndAlso
                ContextSecurityHelper.MayCreateOrdersForOthers AndAlso
                IsNumeric(tmp) Then
            row.AbweichendeKdNr = SqlHelper.GetStringForColumnCapacity(tmp, ds.AuftragsKopf.AbweichendeKdNrColumn)
        End If

        tmp = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("Hinweis"))
        If Not String.IsNullOrEmpty(tmp) Then
            row.Hinweis = SqlHelper.GetStringForColumnCapacity(tmp, ds.AuftragsKopf.HinweisColumn)
        End If

        tmp = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("HBN"))
        If Not String.IsNullOrEmpty(tmp) Then
            row.HBN = SqlHelper.GetStringForColumnCapacity(tmp, ds.AuftragsKopf.HBNColumn)
        End If

        tmp = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("AngebotsNummer"))
        If Not String.IsNullOrEmpty(tmp) Then
            row.AngebotsNummer = tmp
        End If

    End Sub

    Private Sub ImportAnlagenKopf(ByVal ds As DsAuftrag)
        Dim row As DsAuftrag.AnlagenKopfRow = ds.AnlagenKopf(0)

        Dim anlnr As String = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("AnlNr"))

        ' For an order, an installation number already present and not "0" must match the sheet.
        ' For example, row "4711" and sheet "4712" throw, while row "0" accepts any sheet value.
        If ds.Kopf.AuftragsArt = AuftragsArt.Bestellung AndAlso
      anlnr <> row.AnlagenNr AndAlso
      row.AnlagenNr <> "0" Then

            Throw New ImportException(Resources.InstallationValidation_InstallationNumberMismatch)

        Else

            ' The number is replaced when it is null or "0", or when ErhalteAnlNrBeiDatenImport is
            ' not True (a null counts as False). An empty cell or one containing "NEU" in any case
            ' stores "0", the value the checks above treat as unset.
            If row.IsAnlagenNrNull OrElse row.AnlagenNr = "0" OrElse Not ds.Kopf.ErhalteAnlNrBeiDatenImport.GetValueOrDefault Then
                If String.IsNullOrEmpty(anlnr) OrElse anlnr.ToUpper.Contains("NEU") Then
                    row.AnlagenNr = "0"
                Else
                    ' Any exception from the assignment is reported as a wrong installation
                    ' number.
                    Try
                        row.AnlagenNr = anlnr
                    Catch ex As Exception
                        Throw New ImportException(Resources.InstallationValidation_WrongInstallationNumber)
                    End Try

                End If
            End If
        End If

        ' The three header texts are translated to article IDs before they are compared with the
        ' row.
        Dim sysID As String = InfoManager.ArticleManager.FindId(GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("System")), InformationManager.ArticleTables.AnlagenSystem)
        Dim profausfueID As String = InfoManager.ArticleManager.FindId(GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("Profausf")), InformationManager.ArticleTables.ProfilAusfuehrungen)
        Dim anlartID As String = InfoManager.ArticleManager.FindId(GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("Anlagenart")), InformationManager.ArticleTables.AnlagenArt)

        ' A found ID that conflicts with an existing value throws, with the template cell's
        ' coordinates for the message. Otherwise a found ID is stored, and a missing ID leaves the
        ' row unchanged. The same rule applies to the profile design and installation type below.
        If Not String.IsNullOrEmpty(sysID) AndAlso
            Not row.IsAnlagenSystemNull AndAlso
            sysID <> row.AnlagenSystem Then
            Dim point As Point = Common.Klassen.ExcelvorlagenInfo.GetKoordiantesForCell(_excelVorlagenInfo.VorlagenWert("System"))
            Throw New ImportException(String.Format(Resources.ExcelImport_InconsistentHeader, $"{sysID} <> {row.AnlagenSystem}"), point.X, point.Y, 1, 1, Nothing)
        Else
            If Not String.IsNullOrEmpty(sysID) Then row.AnlagenSystem = sysID
        End If

        If Not String.IsNullOrEmpty(profausfueID) AndAlso
            Not row.IsProfilAusfuehrungNull AndAlso
            profausfueID <> row.ProfilAusfuehrung Then
            Dim point As Point = Common.Klassen.ExcelvorlagenInfo.GetKoordiantesForCell(_excelVorlagenInfo.VorlagenWert("Profausf"))
            Throw New ImportException(String.Format(Resources.ExcelImport_InconsistentHeader, $"{profausfueID} <> {row.ProfilAusfuehrung}"), point.X, point.Y, 1, 1, Nothing)
        Else
            If Not String.IsNullOrEmpty(profausfueID) Then row.ProfilAusfuehrung = profausfueID
        End If

        If Not String.IsNullOrEmpty(anlartID) AndAlso
            Not row.IsAnlagenArtNull AndAlso
            anlartID <> row.AnlagenArt Then
            Dim point As Point = Common.Klassen.ExcelvorlagenInfo.GetKoordiantesForCell(_excelVorlagenInfo.VorlagenWert("Anlagenart"))
            Throw New ImportException(String.Format(Resources.ExcelImport_InconsistentHeader, $"{anlartID} <> {row.AnlagenArt}"), point.X, point.Y, 1, 1, Nothing)
        Else
            If Not String.IsNullOrEmpty(anlartID) Then row.AnlagenArt = anlartID
        End If

        Dim sva As String = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("SVA"))

        ' A filled SVA cell only ever sets the flag; an empty cell never clears it.
        If Not String.IsNullOrEmpty(sva) Then
            row.IsSVA = True
        End If

        ' Errors while reading the special-design cell are ignored, so the import continues
        ' without it.
        Try
            Dim special As String = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("Sonderausfuehrung"))

            If Not String.IsNullOrEmpty(special) Then
                row.AnlagenkopfMerkmale = special
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the ALA cell is empty. After a parsed address, or after an error, the
    ''' result is False.
    ''' </summary>
    Private Function ImportAla(ByVal ds As DsAuftrag) As Boolean
        Dim alaDone As Boolean

        Dim alaRow As DsAuftrag.AuftragsAdressenRow = Nothing

        Try
            Dim val As String = GetValue(_schliessplanSheet, _excelVorlagenInfo.VorlagenWert("ALA"))

            If String.IsNullOrEmpty(val) Then
                alaDone = True
                ' We're finished. No errors, just empty ALA.
                Exit Try
            End If

            Dim adresse As New Adresse(val)

            ' The row is added before its fields are set, so the Catch below can remove a
            ' half-filled row.
            alaRow = ds.AuftragsAdressen.AddNewAuftragsAdressenRow(False)

            With alaRow
                .BenutzerNachname = SqlHelper.GetStringForColumnCapacity(adresse.Name, ds.AuftragsAdressen.BenutzerNachnameColumn)
                .BenutzerStrasse = SqlHelper.GetStringForColumnCapacity(adresse.Strasse, ds.AuftragsAdressen.BenutzerStrasseColumn)
                .BenutzerPLZ = SqlHelper.GetStringForColumnCapacity(adresse.PLZ, ds.AuftragsAdressen.BenutzerPLZColumn)
                .BenutzerOrt = SqlHelper.GetStringForColumnCapacity(adresse.Ort, ds.AuftragsAdressen.BenutzerOrtColumn)
                .BenutzerFirmenname1 = SqlHelper.GetStringForColumnCapacity(adresse.Firmenname, ds.AuftragsAdressen.BenutzerFirmenname1Column)
            End With

            ' Links the order header to the new address row by its ID.
            ds.AuftragsKopf(0).ALAAdressenID = alaRow.ID
        Catch ex As Exception
            If IsErrorEnabled Then Log.Error("Unknown error while parsing ALA.", ex)

            ' The error is logged but not rethrown, so the import goes on without an ALA. Deleting
            ' a row still in the Added state removes it from the table entirely.
            If Not alaRow Is Nothing AndAlso alaRow.RowState = DataRowState.Added Then
                alaRow.Delete()
            End If
        End Try

        Return alaDone
    End Function

End Class
