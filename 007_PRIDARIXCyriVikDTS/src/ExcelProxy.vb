Imports PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper, PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Klassen
Imports PRIDARIX.CyriVik.ApplicationContext
Imports System.Drawing

''' <summary>
''' Holds the Excel helpers shared by the import and export classes. Cell indexes passed to
''' these methods are zero-based unless noted otherwise.
''' </summary>
Public Class ExcelProxy
    Inherits LogBase

#Region " Konstanten "

    ''' <summary>
    ''' The maximal supported number of columns.
    ''' </summary>
    ''' <value>The columns count.</value>
    Friend Shared Property MAX_COLUMNS_COUNT As Integer = 2000

    ''' <summary>
    ''' The maximal supported number of rows.
    ''' </summary>
    Friend Const MAX_ROWS_COUNT As Integer = 65536

    ''' <summary>
    ''' The <see cref="Microsoft.Office.Interop.Excel.XlSearchOrder"/> algorithm: By Rows
    ''' </summary>
    Private Const XlByRows As Integer = 1

    ''' <summary>
    ''' The <see cref="Microsoft.Office.Interop.Excel.XlSearchOrder"/> algorithm: By Columns
    ''' </summary>
    Private Const XlByColumns As Integer = 2

    ''' <summary>
    ''' The <see cref="Microsoft.Office.Interop.Excel.XlSearchDirection"/> to look for the crop back
    ''' </summary>
    Private Const XlPrevious As Integer = 2

    ''' <summary>
    ''' The <see cref="Microsoft.Office.Interop.Excel.XlSearchDirection"/> to look for the next cell
    ''' </summary>
    Private Const xlNext As Integer = 1

#End Region

    Friend Shared Property SHEET_PASSWORD As String = "<SHEET_PASSWORD>"

#Region " Public Methods "

    ''' <summary>
    ''' Creates a new instance of Microsofts Excel Application
    ''' </summary>
    ''' <param name="visible">true/false</param>
    ''' <returns>The Excel application that was created.</returns>
    Protected Function CreateNewApplication(ByVal visible As Boolean) As Object
        Try
            ' Late binding on a ProgID, so no compile-time reference to a specific Excel
            ' interop version is needed.
            Dim excel As Object = CreateObject("Excel.Application")
            excel.Visible = visible
            ' A hidden instance also runs without screen redraws and without workbook events;
            ' CloseExcel turns both back on.
            excel.ScreenUpdating = visible
            excel.EnableEvents = visible
            Return excel
        Catch ex As Exception
            If IsErrorEnabled Then
                Log.[Error]("Error while creating a new instance of excel.", ex)
            End If
            ' Callers must check for Nothing, because the creation error is only logged.
            Return Nothing
        End Try
    End Function

#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' Closes all excel workbooks and then Microsoft Excel Application itself.
    ''' </summary>
    ''' <param name="excel">The excel instance to testclose.</param>
    Protected Sub CloseExcel(ByRef excel As Object)
        If excel IsNot Nothing Then
            Dim workbooks As Object = excel.Workbooks

            Try
                ' The count is read once, and Item(1) is always taken because each Close
                ' removes that workbook from the collection. Example: three workbooks are
                ' closed in three passes, each time at position 1.
                For i As Integer = 0 To workbooks.Count - 1
                    Dim wb As Object = workbooks.Item(1)
                    Try
                        ' False discards unsaved changes without a prompt.
                        wb.Close(False)
                    Catch ex As Exception
                        If IsErrorEnabled Then
                            Log.[Error]("Error while closing a Workbook.", ex)
                        End If
                    Finally
                        ReleaseComObject(wb)
                    End Try
                Next

                ' Restores the settings a hidden instance from CreateNewApplication turned
                ' off, before Quit.
                excel.ScreenUpdating = True
                excel.EnableEvents = True
                excel.Quit()
            Finally
                ReleaseComObject(workbooks)
                ReleaseComObject(excel)
            End Try
        End If
    End Sub

    Protected Sub SaveWorkbook(ByRef workbook As Object, ByVal file As String)
        If workbook IsNot Nothing Then
            Dim application As Object = workbook.Application

            Try
                'Try to avoid unwanted dialogs.
                Dim displayAlerts As Boolean = application.DisplayAlerts
                ' With alerts off, SaveAs overwrites an existing file without asking.
                application.DisplayAlerts = False

                workbook.SaveAs(Filename:=file)

                application.DisplayAlerts = displayAlerts
            Finally
                'Release COM references.
                ReleaseComObject(application)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Releases the COM reference risp. decrements the reference count by one an set the COM object to null,
    ''' see also <see cref="Runtime.InteropServices.Marshal.ReleaseComObject"/>.
    ''' </summary>
    ''' <param name="obj">The COM object to release.</param>
    Protected Sub ReleaseComObject(ByRef obj As Object)
        If obj IsNot Nothing Then
            Try
                System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            Catch ex As Exception
                If IsErrorEnabled Then
                    Log.[Error]("Error while releasing a COM object.", ex)
                End If
            End Try
            ' ByRef clears the caller's variable, so a second release in a Finally block is a
            ' no-op. Release errors are logged, not rethrown.
            obj = Nothing
        End If
    End Sub

#Region " Excel File Handling "

    ''' <summary>
    ''' Creates a new Excel file
    ''' </summary>
    ''' <param name="excel">the excel instanace</param>
    ''' <param name="template">the name of the file, if a template is used</param>
    ''' <returns>the new created file instanace.</returns>
    Protected Function CreateNewFile(ByVal excel As Object, ByVal template As String) As Object
        CheckObjectIsNotNull(excel, "excel")

        If Not String.IsNullOrEmpty(template) Then
            ' A template is only checked when one is given.
            CheckFileReadyToOpen(template)
        End If

        Dim workbooks As Object = excel.Workbooks

        Try
            Return workbooks.Add(template)
        Finally
            ReleaseComObject(workbooks)
        End Try
    End Function

    ''' <summary>
    ''' Opens a file with the given excel application instance.
    ''' </summary>
    ''' <param name="excel">the excel Instance.</param>
    ''' <param name="fileName">the filename to open</param>
    ''' <returns>to opened workbook instance.</returns>
    Protected Function OpenFile(ByVal excel As Object, ByVal fileName As String) As Object
        CheckObjectIsNotNull(excel, "excel")
        CheckFileReadyToOpen(fileName)

        Dim workbooks As Object = excel.Workbooks

        Try
            Return workbooks.Open(fileName)
        Finally
            ReleaseComObject(workbooks)
        End Try
    End Function

#End Region

#Region " Excel Worksheet Handling "

    ''' <summary>
    ''' Returns a worksheet based on the given index.
    ''' </summary>
    ''' <param name="workbook">The workbook the worksheet belongs to.</param>
    ''' <param name="index">Selects the worksheet by index. Attention: Starts in Excel with 1! The first worksheet has the index 0.</param>
    ''' <returns>The worksheet or null in case of an error.</returns>
    Protected Function GetWorksheet(ByVal workbook As Object, ByVal index As Integer) As Object
        CheckObjectIsNotNull(workbook, "workbook")

        Dim worksheets As Object = workbook.Worksheets
        Try
            ' Index is zero-based here and shifted to Excel's one-based collection. Values
            ' outside 0 to Count-1 throw IndexOutOfRangeException.
            If index < 0 OrElse index > (worksheets.Count - 1) Then
                Throw New IndexOutOfRangeException("Index is out of range.")
            End If

            Return worksheets.Item(index + 1)
        Finally
            ReleaseComObject(worksheets)
        End Try
    End Function

    Protected Function GetWorksheetsCount(ByVal workbook As Object) As Integer
        If workbook Is Nothing Then
            ' A missing workbook counts as zero sheets, so the sheet lookup loops run zero
            ' times and return Nothing.
            Return 0
        End If

        Dim worksheets As Object = Nothing

        Try
            worksheets = workbook.Worksheets
            Return worksheets.Count
        Finally
            ReleaseComObject(worksheets)
        End Try
    End Function

#Region " Get "

    ''' <summary>
    ''' Gets the value of the cell, given a row- and column index.
    ''' </summary>
    ''' <param name="worksheet">The workseet to get the value from.</param>
    ''' <param name="rowIndex">The row index, starting a 0.</param>
    ''' <param name="columnIndex">The column index, starting a 0.</param>
    ''' <returns>The value of the cell or String.Empty if empty.</returns>
    Protected Function GetValue(ByVal worksheet As Object, ByVal rowIndex As Integer, ByVal columnIndex As Integer) As String
        CheckObjectIsNotNull(worksheet, "worksheet")

        Dim cells As Object = Nothing
        Dim c As Object = Nothing

        Try
            cells = worksheet.Cells
            c = cells.Item(rowIndex + 1, columnIndex + 1)
            Dim value = c.Value
            If value Is Nothing Then
                'Ignore.
                Return [String].Empty
            Else
                ' Non-empty values are returned trimmed, so leading and trailing spaces in a
                ' cell are lost.
                Return value.ToString().Trim()
            End If
        Finally
            ReleaseComObject(c)
            ReleaseComObject(cells)
        End Try
    End Function

    Protected Shared Function GetValue(ByRef cells As Object, ByVal cell As Point) As String
        CheckObjectIsNotNull(cells, "cells")

        ' Unlike the other overloads, X is the zero-based row and Y the zero-based column.
        Dim o = cells(cell.X + 1, cell.Y + 1)
        If o Is Nothing Then
            Return String.Empty
        Else
            Return o.ToString().Trim()
        End If
    End Function

    ''' <summary>
    ''' Gets the value of the cell, given a name in format like A1, etc.... (ex. $C$2)
    ''' </summary>
    ''' <param name="worksheet">The worksheet to get the value from.</param>
    ''' <param name="name">The name of the cell.</param>
    ''' <returns>the value or string.empty if empty.</returns>
    Protected Function GetValue(ByVal worksheet As Object, ByVal name As String) As String
        CheckObjectIsNotNull(worksheet, "worksheet")
        If name = "" Then Return ""
        Dim s1 As String = ""
        Dim search As Boolean = True
        While search
            ' Leading non-digit characters form the column part and the rest the row part.
            ' Example: "AB12" gives "AB" and "12". A name with no digit returns "".
            If Not IsNumeric(name.Substring(0, 1)) Then
                s1 += name.Substring(0, 1)
                name = name.Substring(1)
            Else
                search = False
            End If
            If name.Length = 0 Then
                Return ""
            End If
        End While
        Dim colIndex As Integer = ExcelvorlagenInfo.GetColIndex(s1)
        Dim rowIndex As Integer = ExcelvorlagenInfo.GetRowIndex(name)
        Return GetValue(worksheet, rowIndex, colIndex)
    End Function

    ''' <summary>
    ''' Gets the value of the cell, given a column name and a row index.
    ''' </summary>
    ''' <param name="worksheet">The workseet to get the value from.</param>
    ''' <param name="spaltenName">The column name, such as A,B, AB, AA...</param>
    ''' <param name="rowIndex">The row index, starting a 0.</param>
    ''' <returns>The value of the cell or String.Empty if empty.</returns>
    Protected Function GetValue(ByVal worksheet As Object, ByVal spaltenName As String, ByVal rowIndex As Integer) As String
        CheckObjectIsNotNull(worksheet, "worksheet")

        Dim colIndex As Integer = ExcelvorlagenInfo.GetColIndex(spaltenName)
        Return GetValue(worksheet, rowIndex, colIndex)
    End Function

    ''' <summary>
    ''' Gets the value of the cell, given a row index and a column index.
    ''' </summary>
    ''' <param name="worksheet">The workseet to get the value from.</param>
    ''' <param name="zeilenName">The row index.</param>
    ''' <param name="colIndex">The column index.</param>
    ''' <returns>The value of the cell or String.Empty if empty.</returns>
    Protected Function GetValue(ByVal worksheet As Object, ByVal colIndex As Integer, ByVal zeilenName As String) As String
        CheckObjectIsNotNull(worksheet, "worksheet")

        Dim rowIndex As Integer = ExcelvorlagenInfo.GetRowIndex(zeilenName)
        Return GetValue(worksheet, rowIndex, colIndex)
    End Function

    ''' <summary>
    ''' Gets the value of the cell, given a column name and a row name (ex. D52)
    ''' </summary>
    ''' <param name="worksheet">The workseet to get the value from.</param>
    ''' <param name="spaltenName">The column name, such as A,B, AB, AA...</param>
    ''' <param name="zeilenName">The row name, such as 1,2,...</param>
    ''' <returns>The value of the cell or String.Empty if empty.</returns>
    Protected Function GetValue(ByVal worksheet As Object, ByVal spaltenName As String, ByVal zeilenName As String) As String
        CheckObjectIsNotNull(worksheet, "worksheet")

        Dim colIndex As Integer = ExcelvorlagenInfo.GetColIndex(spaltenName)
        Dim rowIndex As Integer = ExcelvorlagenInfo.GetRowIndex(zeilenName)
        Return GetValue(worksheet, rowIndex, colIndex)
    End Function

#End Region

#Region " Set "

    ''' <summary>
    ''' Sets the value of the cell, given a row- and column index.
    ''' </summary>
    ''' <param name="worksheet">The baseworkseet to write the value to.</param>
    ''' <param name="rowIndex">The row index, starting a 0.</param>
    ''' <param name="columnIndex">The column index, starting a 0.</param>
    ''' <param name="value">The cell value.</param>
    Protected Sub SetValue(ByVal worksheet As Object, ByVal rowIndex As Integer, ByVal columnIndex As Integer, _
        ByVal value As String)

        CheckObjectIsNotNull(worksheet, "worksheet")

        Dim cells As Object = Nothing
        Dim cell As Object = Nothing

        Try
            cells = worksheet.Cells
            cell = cells.Item(rowIndex + 1, columnIndex + 1)

            'set the new value
            cell.Value = value
        Finally
            ReleaseComObject(cell)
            ReleaseComObject(cells)
        End Try
    End Sub

    ''' <summary>
    ''' Set's the value of a cell (i.e A1:A3)
    ''' </summary>
    ''' <param name="worksheet">The workseet to set the value.</param>
    ''' <param name="cellName">The range of the cell.</param>
    ''' <param name="value">The cell value.</param>
    Protected Sub SetValue(ByVal worksheet As Object, ByVal cellName As String, ByVal value As String)
        ' An empty cell name writes nothing. Only the top-left cell of a multi-cell range
        ' receives the value.
        If Not [String].IsNullOrEmpty(cellName) Then
            Dim cell As Object = Nothing

            Try
                cell = worksheet.Cells.range(cellName).cells(1, 1)

                'set the new value
                cell.Value = value
            Finally
                ReleaseComObject(cell)
            End Try
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Setzen der Formel bzw. Zeichenwert einer Spalte ab einem gewissen Startwert.
    ''' </summary>
    ''' <param name="worksheet">Der entsprechende Tabellenblatt.</param>
    ''' <param name="matrixStartRowIndex">Start-Row-Matrix-Index.</param>
    ''' <param name="columnIndex">Der entsprechender Column-Index in Excel (ab Null)</param>
    ''' <param name="funcs">Array des Zeichen, wie A,B,C, etc... Formel, etc...</param>
    Protected Sub SetFunctionColumneValues(ByVal worksheet As Object, ByVal matrixStartRowIndex As Integer, _
                                           ByVal columnIndex As Integer, ByVal funcs As Char())

        CheckObjectIsNotNull(worksheet, "worksheet")

        Dim cells As Object = worksheet.Cells

        Dim range As Object = Nothing
        Try
            For i As Integer = 0 To (funcs.Length - 1)
                ' Each character goes into its own row, moving down. Example: start row 3,
                ' column 2, "ABC" writes C4, C5 and C6.
                cells.Item(matrixStartRowIndex + 1 + i, columnIndex + 1).Value = funcs(i).ToString()
            Next
        Finally
            ReleaseComObject(range)
            ReleaseComObject(cells)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the logo of a company to an excelsheet according row- and column index.
    ''' </summary>
    ''' <param name="worksheet">the worksheet to insert the picture.</param>
    ''' <param name="rowIndex">the row index.</param>
    ''' <param name="columnIndex">the column index.</param>
    ''' <param name="filename">the filepath of the company Logo.</param>
    Protected Sub InsertLogo(ByVal worksheet As Object, ByVal rowIndex As Integer, ByVal columnIndex As Integer,
        ByVal filename As String)
        If Not String.IsNullOrEmpty(filename) Then
            Dim logoPath As String = CyriVikConfig.Current.UserConfiguration.CompanyLogoFullPath
            If IO.File.Exists(logoPath) Then
                CheckObjectIsNotNull(worksheet, "worksheet")

                Try
                    Unprotect(worksheet)
                    ' All existing pictures are deleted first, so repeated calls leave only
                    ' one logo.
                    worksheet.Pictures().Delete

                    Dim p As Object = worksheet.Pictures.Insert(filename)

                    'Size
                    Dim newSize As Size
                    Using bmp As Bitmap = Bitmap.FromFile(logoPath)
                        ' The picture is scaled with BasicHelper.ReSize against a 280 by 200
                        ' bound, using the size of the file at logoPath.
                        newSize = BasicHelper.ReSize(New Size(bmp.Width, bmp.Height), New Size(280, 200))
                    End Using

                    With p
                        .Width = newSize.Width
                        .Height = newSize.Height

                        ' Cells is addressed directly here, so rowIndex and columnIndex are
                        ' one-based, unlike SetValue and GetValue.
                        .Top = worksheet.Cells(rowIndex, columnIndex).Top
                        .Left = worksheet.Cells(rowIndex, columnIndex).Left
                    End With

                    ' Writes an empty value to A1.
                    SetValue(worksheet, 0, 0, "")  'Top Left
                Catch
                    'Ignore
                Finally
                    ' Errors while inserting are ignored, but the sheet is re-protected in
                    ' every case.
                    Protect(worksheet)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the invalid range of a worksheet.
    ''' </summary>
    ''' <param name="worksheet">The worksheet to mark the range.</param>
    Protected Sub MarkRangeAsError(ByVal worksheet As Object, ByVal fehler As List(Of ImportException))

        CheckObjectIsNotNull(worksheet, "worksheet")

        Dim range As Object = Nothing
        Dim cells As Object = Nothing
        Dim cell1 As Object = Nothing
        Dim cell2 As Object = Nothing

        Try
            Unprotect(worksheet)

            cells = worksheet.Cells

            For Each ex As ImportException In fehler
                ' Entries with a negative row or column are skipped without marking.
                If ex.Range.Y >= 0 AndAlso ex.Range.X >= 0 Then
                    cell1 = cells.Item(ex.Range.Y + 1, ex.Range.X + 1)
                    ' Height and Width are counts of cells, so the end cell is start plus size
                    ' minus one. Example: X=2, Y=4, Width=3, Height=2 covers rows 5 to 6 and
                    ' columns 3 to 5, i.e. C5:E6.
                    cell2 = cells.Item(ex.Range.Y + ex.Range.Height, ex.Range.X + ex.Range.Width)
                    range = worksheet.Range(cell1, cell2)

                    range.Interior.Color = PositionLineColors.Hinweisbackgroundcolor

                    ' The hint colour stays unless the entry carries its own colour other than
                    ' white or black.
                    If Not {Drawing.Color.White, Drawing.Color.Black}.Contains(ex.Farbe) Then
                        range.Interior.Color = ex.Farbe
                    End If

                    Try
                        ' The comment goes only on the top-left cell of the range. AddComment
                        ' raises an error if that cell already has a comment, and that error
                        ' is swallowed.
                        range = worksheet.Range(cell1, cell1)
                        range.AddComment(ex.Message)
                    Catch
                        'nothing to do here
                    End Try
                End If
            Next
        Catch
        Finally
            ' The sheet is re-protected even after an error, and any error in the loop is
            ' swallowed.
            Protect(worksheet)

            If Not IsNothing(cell2) Then
                ReleaseComObject(cell2)
            End If
            If Not IsNothing(cell1) Then
                ReleaseComObject(cell1)
            End If
            If Not IsNothing(cells) Then
                ReleaseComObject(cells)
            End If
            If Not IsNothing(range) Then
                ReleaseComObject(range)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Removes the error markings of a worksheet.
    ''' </summary>
    ''' <param name="worksheet">The worksheet cleaned from error markings.</param>
    Protected Sub RemoveErrorMarkings(ByVal worksheet As Object)
        Try
            Unprotect(worksheet)

            Dim lastCellRange As Object = Nothing
            Dim lastCell As Point = FindLastCellAddress(worksheet, 0, 0, MAX_ROWS_COUNT - 1, MAX_COLUMNS_COUNT - 1, lastCellRange)
            Dim cells As Object = worksheet.Cells
            ' Clearing starts at row 10, column A, so the first nine rows keep their colours
            ' and comments.
            Dim cell1 As Object = cells.Item(10, 1)
            Dim cell2 As Object = cells.Item(lastCell.Y + 1, lastCell.X + 1)
            worksheet.Range(cell1, cell2).Interior.ColorIndex = 0
            worksheet.Range(cell1, cell2).ClearComments()
        Catch
            'ignore
        Finally
            Protect(worksheet)
        End Try

    End Sub

    ''' <summary>
    ''' Unprotects the sheet if
    ''' </summary>
    ''' <param name="worksheet">The workseet to unprotect</param>
    Protected Sub Unprotect(ByVal worksheet As Object)
        If Not [String].IsNullOrEmpty(SHEET_PASSWORD) Then
            Try
                ' A successful unprotect with this fixed password clears the Shared
                ' SHEET_PASSWORD for every instance, so later Protect and Unprotect calls do
                ' nothing for the rest of the process.
                worksheet.Unprotect("<UNPROTECT_PASSWORD>")
                SHEET_PASSWORD = [String].Empty
            Catch outer As Exception
                Try
                    worksheet.Unprotect(SHEET_PASSWORD)
                Catch ex As Exception
                    ' If both passwords fail, the Shared password is cleared as well, so
                    ' Protect will no longer re-protect any sheet.
                    SHEET_PASSWORD = [String].Empty
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Protects the sheet if necessary
    ''' </summary>
    ''' <param name="worksheet">The workseet to protect</param>
    Protected Sub Protect(ByVal worksheet As Object)
        If Not [String].IsNullOrEmpty(SHEET_PASSWORD) Then
            ' Contents are locked while formatting and filtering stay allowed. With an empty
            ' Shared password nothing is protected.
            worksheet.Protect(SHEET_PASSWORD, AllowFormattingCells:=True, AllowFiltering:=True, _
                              Contents:=True)
        End If
    End Sub


    Protected Sub SetPrintArea(ByVal worksheet As Object, Optional ByVal startColumn As Integer = 1)
        worksheet.Activate()
        Dim lastCellRange As Object = Nothing
        Dim lastCell As Point = FindLastCellAddress(worksheet, 0, startColumn, MAX_ROWS_COUNT - 1, MAX_COLUMNS_COUNT - 1, lastCellRange)
        ' Five extra rows are added below the last used row.
        lastCell.Y = lastCell.Y + 5

        ' A last column of index 34 to 39 is widened by ten columns. Example: X=35, Y=20
        ' becomes X=45, Y=25, so the address ends at column 46, row 26.
        If lastCell.X > 33 AndAlso lastCell.X < 40 Then
            lastCell.X = lastCell.X + 10
        End If

        Dim toAddress As String = [String].Format("A1:{0}{1}", ExcelvorlagenInfo.GetExcelColumn(lastCell.X + 1), lastCell.Y + 1)

        worksheet.PageSetup.PrintArea = [String].Format("A1:{0}", toAddress)
    End Sub

    Protected Sub SaveWorksheetAsPdf(ByVal worksheet As Object, ByVal filename As String)
        'XlFixedFormatType.xlTypePDF
        worksheet.ExportAsFixedFormat(0, filename)
    End Sub

#End Region

#Region " Range Handling "

    ''' <summary>
    ''' Finds the last cell address of an worksheet given a range.
    ''' </summary>
    ''' <param name="worksheet">the worksheet</param>
    ''' <param name="rowIndexMin">the first row index to check</param>
    ''' <param name="columnIndexMin">the first column index to check</param>
    ''' <param name="rowIndexMax">the last row index to check</param>
    ''' <param name="columnIndexMax">the last column index to check</param>
    ''' <param name="cellRange">the cells range.</param>
    ''' <returns>the last cell with content check given a range.</returns>
    Protected Function FindLastCellAddress(ByVal worksheet As Object, ByVal rowIndexMin As Integer, _
                                           ByVal columnIndexMin As Integer, ByVal rowIndexMax As Integer, _
                                           ByVal columnIndexMax As Integer, Optional ByRef cellRange As Object = Nothing) As Point

        Dim cells As Object = Nothing
        Dim cell1 As Object = Nothing
        Dim cell2 As Object = Nothing
        Dim range As Object = Nothing

        Dim last As Object = Nothing
        Dim b As Object = Nothing

        Try
            cells = worksheet.Cells

            cell1 = cells.Item(rowIndexMin + 1, columnIndexMin + 1)
            cell2 = cells.Item(rowIndexMax + 1, columnIndexMax + 1)

            range = worksheet.Range(cell1, cell2)

            ' Searching backwards for "*" from the bottom-right corner by columns yields the
            ' last used column, and by rows the last used row. The two results may come from
            ' different cells, so the returned point need not be an occupied cell.
            last = range.Find(What:="*", After:=cell2, SearchOrder:=XlByColumns, SearchDirection:=XlPrevious)
            b = range.Find(What:="*", After:=cell2, SearchOrder:=XlByRows, SearchDirection:=XlPrevious)

            ' An empty range returns (0,0), which callers cannot tell apart from content found
            ' only in A1.
            If last Is Nothing OrElse b Is Nothing Then
                'Return an empty point in this case.
                Return Point.Empty
            End If

            ReleaseComObject(cell1)
            ReleaseComObject(cell2)
            cell1 = cells.Item(1, 1)
            cell2 = cells.Item(b.Row, last.Column)

            If last.Column < 36 Then
                ReleaseComObject(cell2)
                cell2 = cells.Item(b.Row, 36)
            End If

            ' The cached values always start at A1 and span at least to column 36, whatever
            ' minimum indexes were passed.
            cellRange = worksheet.Range(cell1, cell2).Value

            'Dimension
            Return (New Point(last.Column - 1, b.Row - 1))
        Finally
            ReleaseComObject(last)
            ReleaseComObject(b)
            ReleaseComObject(range)
            ReleaseComObject(cell2)
            ReleaseComObject(cell1)
            ReleaseComObject(cells)
        End Try
    End Function

#End Region

#End Region

#Region " Worksheets "

    Protected Function GetSchliessplansheet(ByVal workbook As Object, Optional ByVal fuzzy As Boolean = False) As Object
        Try
            'Get the localized sheetname and compare with this.
            For sh As Integer = 0 To GetWorksheetsCount(workbook) - 1
                Dim worksheet = GetWorksheet(workbook, sh)
                ' Exact, case-sensitive comparison against fixed localized names plus the name
                ' for the current UI language.
                If {"Schließplan", "Lockchart", "plan d’organigramme", "Sluitplan", "Plan klucza", "Schema di chiusura", Localisation.Properties.Resources.Drucken_Schliessplan}.Contains(worksheet.name) Then
                    Return worksheet
                End If
            Next

            ' The fuzzy fallback only looks at the first sheet: "Tabelle1" or "Seite 1" after
            ' trimming, or a lower-cased name containing "plan" or "vorlage".
            If fuzzy Then
                If {"Tabelle1"}.Contains(GetWorksheet(workbook, 0).name.Trim) Then
                    Return GetWorksheet(workbook, 0)
                ElseIf {"Seite 1"}.Contains(GetWorksheet(workbook, 0).name.Trim) Then
                    Return GetWorksheet(workbook, 0)
                ElseIf GetWorksheet(workbook, 0).name.ToString.ToLower.IndexOf("plan", StringComparison.Ordinal) > -1 Then
                    Return GetWorksheet(workbook, 0)
                ElseIf GetWorksheet(workbook, 0).name.ToString.ToLower.IndexOf("vorlage", StringComparison.Ordinal) > -1 Then
                    Return GetWorksheet(workbook, 0)
                End If
            End If
        Catch
            ' Any COM or index error while searching yields Nothing instead of an exception.
            Return Nothing
        End Try

        Return Nothing
    End Function

    Protected Function GetMassenermittlungsheet(ByVal workbook As Object) As Object
        'Get the localized sheetname and compare with this.
        For sh As Integer = 0 To GetWorksheetsCount(workbook) - 1
            Dim worksheet = GetWorksheet(workbook, sh)
            If {"Product summary", "Massenermittlung", "article summary", "détermination de la masse", "Podsumowanie produktów", "Totaal telling", "Riepilogo prodotto", Localisation.Properties.Resources.Drucken_Massenermittlung}.Contains(worksheet.name) Then
                Return worksheet
            End If
        Next

        Return Nothing
    End Function

    Protected Function GetTechnWertesheet(ByVal workbook As Object) As Object
        'Get the localized sheetname and compare with this.
        For sh As Integer = 0 To GetWorksheetsCount(workbook) - 1
            Dim worksheet = GetWorksheet(workbook, sh)
            If {"Technische Werte", "Technical Values", "Données techniques", "Dane techniczne", "valori tecnici", Localisation.Properties.Resources.Drucken_TechnischeWerte}.Contains(worksheet.name) Then
                Return worksheet
            End If
        Next

        Return Nothing
    End Function

    Protected Function GetGSSheet(ByVal workbook As Object) As Object
        'Get the localized sheetname and compare with this.
        For sh As Integer = 0 To GetWorksheetsCount(workbook) - 1
            Dim worksheet = GetWorksheet(workbook, sh)
            If {"Master keys", "Gruppenschlüssel", "Masterkeys", "Clé de groupe", "Klucze Master", "Hoofdsleutels", "Chiavi maestre", Localisation.Properties.Resources.Drucken_Gruppenschluessel}.Contains(worksheet.name) Then
                Return worksheet
            End If
        Next

        Return Nothing
    End Function

    Protected Function GetWorksheetByName(ByVal workbook As Object, ByVal sheetnames As String()) As Object
        'Get the localized sheetname and compare with this.
        For sh As Integer = 0 To GetWorksheetsCount(workbook) - 1
            Dim worksheet = GetWorksheet(workbook, sh)
            ' Sheet order wins over name order: the first sheet in the workbook that matches
            ' any of the names is returned.
            For n As Integer = 0 To sheetnames.Length - 1
                If worksheet.name = sheetnames(n) Then
                    Return worksheet
                End If
            Next
        Next

        Return Nothing
    End Function
#End Region
End Class
