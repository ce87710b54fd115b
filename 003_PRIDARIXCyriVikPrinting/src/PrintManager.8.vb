' Lays out three PDF print tasks of the partial PrintManager class: a delivery note, a technical
' values list and a technical function chart. Each method adds a page to the passed document. It
' places text, rules and shaded rows through helper methods and the shared _currentPoint, reading
' order and lock data from class fields. Rows go out in blocks of 20 per page, driven by _aktXPage
' and _aktXPos, so both counters must hold their starting values before the first call. The list
' and chart methods call themselves once for each further page until every row has been printed.
Imports System.Drawing
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class PrintManager




#Region "Lieferschein"

    ''' <summary>
    ''' Builds a one-page delivery note in portrait orientation from the order header, the addresses
    ''' and the article mass determination.
    ''' </summary>
    Private Function PrintShippingList(ByVal doc As PdfDocument) As PdfDocument
        Try


            AddNewPage(doc, PdfPageOrientation.Portrait)
            _currentPoint.X = 0
            _currentPoint.Y = 0

            DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Lieferschein, _fontSeitentitel, PdfBrushes.Gray)
            _currentPoint.X = 183.33333F
            DrawString(doc, _currentPoint.X, _currentPoint.Y, _bearbeiterAdresse.BenutzerFirmenname1, _fontSeitentitel, PdfBrushes.Gray)

            ' Only EsAustausch orders get the extra top-right block at x=275: the order number at
            ' y=30 and, unless it is Unknown, the localized return reason at y=40.
            If Not IsNothing(_auftragsKopfZeile) _
                AndAlso _auftragsKopfZeile.AuftragsArt = PRIDARIX.CyriVik.Common.Enums.AuftragsArt.EsAustausch Then
                _currentPoint.X = 275.0F
                _currentPoint.Y = 30.0F
                If Not _auftragsKopfZeile.IsPRIDARIXAuftragsNrNull Then
                    DrawString(doc, _currentPoint.X, _currentPoint.Y, String.Format("{0}: {1}", Resources.Drucken_PRIDARIX_AuftragsNummer, _auftragsKopfZeile.PRIDARIXAuftragsNr),
                               _fontColumnHeads)
                End If

                _currentPoint.Y += 10.0F
                If Not _auftragsKopfZeile.ReturnReason = Enums.ReturnReason.Unknown Then

                    DrawString(doc, _currentPoint.X, _currentPoint.Y, String.Format("{0}: {1}", Resources.Drucken_ReturnReason, Enums.ReturnReasonModule.GetLocalizedText(_auftragsKopfZeile.ReturnReason)), _fontColumnHeads)

                End If

            End If

            ' A present _objektAdresse replaces ShippingAdress, which is then written as the
            ' left-hand recipient block at y=100.
            If Not IsNothing(_objektAdresse) Then
                ShippingAdress = _objektAdresse
            End If

            _currentPoint.Y = 100.0F
            _currentPoint.X = 0.0F
            WriteAdress(doc, _currentPoint, ShippingAdress, False, False)

            ' _bearbeiterAdresse goes into the right-hand block at (275, 80).
            _currentPoint.Y = 80
            _currentPoint.X = 275
            WriteAdress(doc, _currentPoint, _bearbeiterAdresse, True, False)

            ' Four labels sit at x offsets 0, 180, 360 and 450 on y=220, and their values go 10
            ' points lower; each value is drawn only when its field is present and not null.
            _currentPoint.Y = 220
            _currentPoint.X = 0.0F
            DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Kommission, _fontNormal, PdfBrushes.Gray)
            DrawString(doc, _currentPoint.X + 180.0F, _currentPoint.Y, Resources.Drucken_HBN, _fontNormal, PdfBrushes.Gray)
            DrawString(doc, _currentPoint.X + 360.0F, _currentPoint.Y, Resources.Drucken_Anlagennummer, _fontNormal, PdfBrushes.Gray)
            DrawString(doc, _currentPoint.X + 450.0F, _currentPoint.Y, Resources.Drucken_Auftragsnummer, _fontNormal, PdfBrushes.Gray)

            _currentPoint.Y += 10.0F
            If Not IsNothing(_auftragsKopfZeile) _
                AndAlso Not _auftragsKopfZeile.IsKommissionNull Then DrawString(doc, _currentPoint.X, _currentPoint.Y, _auftragsKopfZeile.Kommission, _fontAuftragsdatenFett, PdfBrushes.Black)

            If Not IsNothing(_auftragsKopfZeile) _
                AndAlso Not _auftragsKopfZeile.IsHBNNull Then DrawString(doc, _currentPoint.X + 180.0F, _currentPoint.Y, _auftragsKopfZeile.HBN, _fontAuftragsdatenFett, PdfBrushes.Black)

            ' An AnlagenNr of "0" is handled like a missing one, so that column stays blank.
            If Not IsNothing(_anlagenKopfZeile) _
                AndAlso Not _anlagenKopfZeile.IsAnlagenNrNull _
                AndAlso _anlagenKopfZeile.AnlagenNr <> "0" Then DrawString(doc, _currentPoint.X + 360.0F, _currentPoint.Y, _anlagenKopfZeile.AnlagenNr, _fontAuftragsdatenFett, PdfBrushes.Black)

            If Not IsNothing(_auftragsKopfZeile) _
                AndAlso Not _auftragsKopfZeile.IsMatrixAuftragsNrNull Then DrawString(doc, _currentPoint.X + 450.0F, _currentPoint.Y, _auftragsKopfZeile.MatrixAuftragsNr.ToString(), _fontAuftragsdatenFett, PdfBrushes.Black)

            ' The mass determination result is cast to a DataTable, and its default view gives the
            ' rows with article text and lock and key counts.
            Dim view As DataView = CType(OrderManager.GetMassDetermination(Order, _currentPositionView.CurrentView, CyriVikContext.Current.Articles, 0), DataTable).DefaultView

            ' More than 20 rows do not fit this single table, so the whole list goes to
            ' PrintProductSummary instead; exactly 20 rows still print inline.
            If view.Count > 20 Then
                PrintProductSummary(doc, PrintTasks.productsummary)
            Else
                _currentPoint.X = 0
                _currentPoint.Y = 300

                Dim saveTablePoint As PointF = New PointF(_currentPoint.X, _currentPoint.Y)

                '#Header#
                Dim saveHeaderPoint As PointF = New PointF(_currentPoint.X, _currentPoint.Y - 20.0F)
                Dim p As PointF = New PointF(saveTablePoint.X, saveHeaderPoint.Y)
                _currentPoint = saveHeaderPoint
                ' The header row sits 20 points above the first data row, at y=280, and the row
                ' shading starts from there.
                WriteAlternatingRowBackgrounds(doc, _currentPoint, ContentWidth, 20, 20)

                ' Dark gray rules 0.5 wide and 620 tall are drawn at x=0, 340, 365, 400 and 470,
                ' and each column label sits one point right of its rule.
                Dim rect As RectangleF = New RectangleF(saveHeaderPoint.X, saveHeaderPoint.Y, 0.5F, 620.0F)
                rect.Height = 620.0F
                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                rect.X = 340.0F

                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                rect.X = 365.0F
                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                rect.X = 400.0F
                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                rect.X = 470.0F

                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                p.X = 0
                DrawString(doc, p, Resources.Drucken_Artikel, _fontColumnHeads)
                p.X = 341.0F
                DrawString(doc, p, Resources.Drucken_ZA, _fontColumnHeads)
                p.X = 366.0F
                DrawString(doc, p, Resources.Drucken_SLA, _fontColumnHeads)

                ' The loop bounds are _aktXPage*20 and _aktXPos+19, both fixed when the loop
                ' starts, so raising _aktXPos inside the loop does not extend it. With both
                ' counters at 0, the loop covers rows 0 to 19.
                p = saveTablePoint

                'Rows
                For i As Int32 = _aktXPage * 20 To _aktXPos + 20 - 1
                    Dim massRow As dsInternalData.MassDeterminationRow

                    ' Indexes past the end of the view are skipped, so a short list simply leaves
                    ' the lower rows empty.
                    If i <= view.Count - 1 Then
                        massRow = CType(view(i).Row, dsInternalData.MassDeterminationRow)
                        p.X = 0
                        DrawString(doc, p, ShortenString(massRow.ArticleString, 50), _fontAuftragsKopfDaten, PdfBrushes.Black)
                        p.X = 341.0F
                        DrawString(doc, p, massRow.NumberOfLocks.ToString(), _fontAuftragsKopfDaten, PdfBrushes.Black)
                        p.X = 366.0F
                        DrawString(doc, p, massRow.NumberOfKeys.ToString(), _fontAuftragsKopfDaten, PdfBrushes.Black)
                        p.X = 401.0F
                        ' Each printed row moves the next one 20 points down and advances _aktXPos
                        ' by one.
                        p.Y += 20.0F
                        _aktXPos += 1
                    End If
                Next
            End If

            Return doc
        Catch ex As System.Exception
            ' Exceptions are not rethrown. The message and the exception are kept in fields, and
            ' the caller only sees Nothing.
            _fehlertext = ex.Message
            _exception = ex
            Return Nothing
        End Try
    End Function

#End Region


#Region "Technischer Plan"

    ''' <summary>
    ''' Prints the technical values table in landscape orientation with 20 rows per page. It calls
    ''' itself once for each further page, and every call adds its own page to the same doc.
    ''' </summary>
    Private Function PrintTechList(ByVal doc As PdfDocument) As PdfDocument

        AddNewPage(doc, PdfPageOrientation.Landscape)

        Dim p As PointF = New PointF(0.0F, 110.0F)

        WriteSeitenKopf(doc, Resources.Drucken_TechnischeWerte, PrintTasks.techvalues, True, True)

        _currentPoint.Y = 110.0F
        _currentPoint.X = 0.0F
        WriteAlternatingRowBackgrounds(doc, _currentPoint, _sbQuer, 20, 20)

        Dim zeilenAnzahl As Int32

        ' A missing _twTable makes the method return Nothing, after the page and its header have
        ' already been added to doc.
        If Not IsNothing(_twTable) Then
            zeilenAnzahl = _twTable.Rows.Count
        Else
            Return Nothing
        End If

        p.Y = 110.0F
        p.X = 0.0F
        WriteTwHeader(doc, p, PrintTasks.techvalues)

        p.Y = 130.0F
        p.X = 0.0F
        ' The rule under the header runs across the full landscape width, to x=783.
        DrawLine(doc, p, New PointF(783.0F, p.Y))

        ' Rows are paged as in the delivery note: 45 rows give pages with rows 0–19, 20–39 and
        ' 40–44.
        p.Y = 130.0F

        'Zeilen 
        For i As Int32 = _aktXPage * 20 To _aktXPos + 20 - 1

            If i <= zeilenAnzahl - 1 Then
                Dim tw As DataRow = _twTable.Rows(i)
                WriteTwLine(doc, tw, p, PrintTasks.techvalues)
                _aktXPos += 1
                p.Y += 20.0F
            End If
        Next

        ' The page number gets _aktYPage+1 and _aktXPage+1, so it counts from 1.
        WritePageNumber(doc, PrintTasks.techvalues, _aktYPage + 1, _aktXPage + 1)

        ' If rows are left, the next page index is set and the method recurses. The recursive
        ' result is not used, because every page is added to the same doc.
        If _aktXPos <= zeilenAnzahl - 1 Then
            _aktXPage += 1
            PrintTechList(doc)
        End If

        _currentPoint.X = 0
        _currentPoint.Y = 130
        Return doc
    End Function

#End Region


#Region "Technischer Funktionsplan"

    ''' <summary>
    ''' Prints the function chart in landscape orientation. The technical values fill the left side,
    ''' and from x=471 the function matrix columns 0 to 24 of each lock are drawn. There are 20
    ''' locks per page, and further pages come by recursion as in PrintTechList.
    ''' </summary>
    Private Function PrintFunctionChart(ByVal doc As PdfDocument) As PdfDocument

        AddNewPage(doc, PdfPageOrientation.Landscape)
        Dim p As PointF = New PointF(0.0F, 110.0F)

        Dim saveTablePoint As PointF = New PointF(p.X, p.Y)

        WriteSeitenKopf(doc, Resources.Drucken_TechnischerFunktionsplan, PrintTasks.functionchart, True, True)

        '#Header#
        WriteAlternatingRowBackgrounds(doc, p, _sbQuer, 20, 20)

        Dim zeilenAnzahl As Int32

        ' Unlike PrintTechList, a missing _twTable returns doc, which then holds a page with only
        ' its header.
        If Not IsNothing(_twTable) Then
            zeilenAnzahl = _twTable.Rows.Count
        Else
            Return doc
        End If

        ' The SPos values of this page's rows are gathered first, so
        ' GetFunktionsMatrixForCurrentPage builds the matrix for just those rows before any row is
        ' drawn.
        Dim schliessungsNummern As IList(Of String) = New List(Of String)
        For i As Int32 = _aktXPage * 20 To _aktXPos + 20 - 1

            If i <= zeilenAnzahl - 1 Then
                schliessungsNummern.Add(_twTable.Rows(i)(Order.Schliessungen.SPosColumn.ColumnName).ToString)
            End If
        Next
        _funktionsTabelle = GetFunktionsMatrixForCurrentPage(schliessungsNummern.ToArray)

        p.Y = 110.0F
        p.X = 0.0F
        WriteTwHeader(doc, p, PrintTasks.functionchart)

        ' A rectangle 783 wide and 0.5 high serves as the top rule of the table; it is moved below
        ' the last row later.
        Dim rect As RectangleF = New RectangleF(0.0F, 110.0F, 783.0F, 0.5F)
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)

        p.Y = 130.0F
        p.X = 0.0F

        'Zeilen
        For i As Int32 = _aktXPage * 20 To _aktXPos + 20 - 1

            If i <= zeilenAnzahl - 1 Then

                p.X = 0.0F
                Dim row As DataRow = _twTable.Rows(i)

                WriteTwLine(doc, row, p, PrintTasks.functionchart)

                'Funktionsmatrix
                p.X = 471.0F
                ' The lock row is found by its SchliessungsNr. When no lock row is found, the line
                ' still shows its technical values but its matrix cells stay empty.
                Dim schliessungsRow As DsAuftrag.SchliessungenRow = Order.Schliessungen.GetSchliessungBySchlNr(row.Item(Order.Schliessungen.SchliessungsNrColumn.ColumnName).ToString)

                If Not IsNothing(schliessungsRow) Then
                    Write_M_FunctionLine(doc, schliessungsRow, p, 0, 24)
                End If

                _aktXPos += 1
                p.Y = p.Y + 20.0F
            End If
        Next

        p.X = 471.0F
        ' The matrix header and the column lines are drawn after the rows, anchored at the table's
        ' top y of 110, with the header's x taken from XSika.
        Write_M_FunctionsHeader(doc, New Point(XSika, CInt(saveTablePoint.Y)), 0, 24)
        WriteColumnLinesForFunctionMatrix(doc, saveTablePoint, 25)
        ' The top rule is moved to the y after the last printed row, which closes the table.
        rect.Y = p.Y
        DrawRectangle(doc, rect, PdfBrushes.DarkGray)

        WritePageNumber(doc, PrintTasks.functionchart, _aktXPage + 1, _aktYPage + 1)

        'Append additional functionpages
        If Not IsNothing(FunktionsTabelle) _
            AndAlso FunktionsTabelle.Columns.Count - 2 > 24 Then
            ' When the matrix has more than 24 columns beyond two others,
            ' PrintAdditionalFunctionPages prints the rest. For that call, _aktXPos is set back to
            ' this page's first row, then restored, so the row paging continues from the same
            ' point.
            Dim xPos As Int32 = _aktXPos
            _aktXPos = _aktXPage * 20
            PrintAdditionalFunctionPages(doc, PrintTasks.functionchart)
            _aktXPos = xPos
        End If

        ' Remaining rows start the next page by recursion, which builds a new matrix for those
        ' rows.
        If _aktXPos <= zeilenAnzahl - 1 Then
            _aktXPage += 1
            PrintFunctionChart(doc)
        End If

        ' After all pages, _currentPoint is reset to (0, 130).
        _currentPoint.X = 0
        _currentPoint.Y = 130

        Return doc
    End Function

#End Region

End Class
