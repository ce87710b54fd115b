' Renders several PDF page sequences for a print job with the Syncfusion PDF library: a landscape
' function summary matrix, a portrait position list, a text list for either the error texts or the
' action log, and a group key list. Each method adds a page, draws headings, rows and grid lines
' at fixed coordinates, writes a page number, then calls itself for the next page while rows
' remain. Paging state lives in the shared fields _aktXPage (row page), _aktYPage (column band,
' function summary only) and _aktXPos (next row index), which the methods advance as they print.
' The row loops assume that on entry _aktXPos equals _aktXPage times the rows per page. All pages
' are appended to the one document that is passed in and returned.
Imports System.Drawing

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.BasicHelper
Imports PRIDARIX.CyriVik.Common.Printing
Imports PRIDARIX.CyriVik.Common.Progress
Imports PRIDARIX.CyriVik.Common.Printing.converters
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.ProxyAccess
Imports PRIDARIX.CyriVik.DataAccessLayer.Positions
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Localisation.Properties


Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Partial Public Class PrintManager


#Region "private Members"

#End Region ' private Member

#Region "drucken der PDF-Dateien"

#Region "Funktionsdruck"

#Region "FunktionsUebersicht"
    ''' <summary>
    ''' Draws one page of the function summary matrix: rows are summary entries and columns are a
    ''' band of Tab data columns. It calls itself first for the remaining column bands of the same
    ''' rows, then for the next block of 60 rows. Exceptions are swallowed, and the document is
    ''' returned with the pages added so far.
    ''' </summary>
    Private Function PrintFunctionSummary(doc As PdfDocument) As PdfDocument

        AddNewPage(doc, PdfPageOrientation.Landscape)

        Try


            ' Rows are read through the view (functionSummary(j)), so its sort order applies,
            ' while column names and counts come from the underlying table.
            Dim functionSummary As DataView = OrderManager.GetSummary(_dsOrder.Positionen.DefaultView, Nothing)
            Dim functionSummaryTable As DataTable = functionSummary.Table
            ' The quotient is a Double, and adding 0.5 before the implicit Integer conversion
            ' turns a fractional quotient into the next whole number: for 25 columns and a Tab of
            ' 10, 2.5 + 0.5 = 3.0 gives 3 bands.
            Dim nrOfPages As Integer = (functionSummaryTable.Columns.Count / Tab) + 0.5


            Dim printposition As New PointF(RowHeight, RowHeight)

            ' Header names start at X 22 and step 8 units per column, matching the 8-unit step of
            ' the value cells below.
            printposition.X = 22
            printposition.Y = RowHeight

            'Printing info about ColumnNames
            Dim sColumnName As String

            ' Band _aktYPage covers i = _aktYPage * Tab up to Tab - 1 more, mapped to table column
            ' i + 2, so columns 0 and 1 are never headed. The bound i <= Count - 4 stops at column
            ' Count - 2, so the last table column is not drawn either.
            For i As Integer = _aktYPage * Tab To _aktYPage * Tab + Tab - 1
                If i > functionSummaryTable.Columns.Count - 4 Then
                    Exit For
                End If
                sColumnName = functionSummaryTable.Columns(i + 2).ColumnName
                ' Rotating by 270 degrees stands the names upright, so they fit into the narrow
                ' 8-unit columns.
                DrawStringRotate(doc, printposition, sColumnName, _fontNormalKlein, PdfBrushes.Black, 270F)
                printposition.X = printposition.X + 8

            Next

            ' Data rows start at Y 18 below the rotated names and are 8 units apart.
            printposition.Y = 18

            Dim strFormat As PdfStringFormat = New PdfStringFormat(PdfTextAlignment.Center)

            ' Row block _aktXPage covers 60 rows. The upper bound uses _aktXPos, which matches
            ' _aktXPage * 60 on entry, so block 1 prints rows 60 to 119.
            For j As Integer = _aktXPage * 60 To _aktXPos + 60 - 1


                ' Slots past the last row draw nothing, so the final block may be shorter.
                If j <= functionSummaryTable.Rows.Count - 1 Then

                    Dim functionSummaryRow As DataRow = functionSummary(j).Row

                    printposition.X = 0

                    ' The left cell shows how many comma-separated entries column 1 holds: "a,b,c"
                    ' prints 3, and an empty value prints 1 because Split returns one element.
                    Dim value As Integer = functionSummaryRow(1).ToString.Split(","c).Length
                    sColumnName = value.ToString

                    ' The centred string format centres each value on its X position.
                    GetLastPage(doc).Graphics.DrawString(sColumnName, _fontNormalKlein, PdfBrushes.Black, printposition, strFormat)
                    printposition.X = 18


                    For i As Integer = _aktYPage * Tab To _aktYPage * Tab + Tab - 1
                        If i > functionSummaryTable.Columns.Count - 4 Then
                            Exit For
                        End If

                        ' This uses the same column mapping as the header loop, so each value sits
                        ' under its name. An empty cell prints "." to keep the grid readable.
                        sColumnName = functionSummaryRow(i + 2).ToString
                        If sColumnName.Length = 0 Then
                            sColumnName = "."
                        End If

                        GetLastPage(doc).Graphics.DrawString(sColumnName, _fontNormalKlein, PdfBrushes.Black, printposition, strFormat)
                        printposition.X = printposition.X + 8

                    Next

                    ' The row index j is printed one extra 8-unit gap to the right of the last
                    ' value.
                    sColumnName = j.ToString
                    printposition.X = printposition.X + 8
                    GetLastPage(doc).Graphics.DrawString(sColumnName, _fontNormalKlein, PdfBrushes.Black, printposition, strFormat)
                    printposition.Y = printposition.Y + 8
                    ' _aktXPos counts printed rows and decides below whether another row block is
                    ' needed.
                    _aktXPos += 1

                End If

            Next

            ' The page number carries both the row block and the column band, one-based.
            WritePageNumber(doc, PrintTasks.functionsummary, _aktXPage + 1, _aktYPage + 1)

            ' While column bands remain, _aktXPos is rewound to the start of this row block so the
            ' same rows print again for the next band. The nested call for the last band also
            ' moves on to the following row blocks. Afterwards _aktXPos is set back to this call's
            ' value, and this call returns without its own row-block step.
            If _aktYPage < nrOfPages - 1 Then
                Dim xpos As Integer = _aktXPos
                _aktXPos = _aktXPage * 60
                _aktYPage += 1
                PrintFunctionSummary(doc)
                _aktXPos = xpos
                Return doc
            End If

            ' At the last band, if rows remain, printing restarts at band 0 for the next block of
            ' 60 rows.
            If _aktXPos <= functionSummaryTable.Rows.Count - 1 Then
                _aktYPage = 0
                _aktXPage += 1
                PrintFunctionSummary(doc)

            End If

            Return doc
        Catch ex As Exception
            Return doc
        End Try

    End Function

#End Region ' Funktionsuebersicht

#Region "PrintPositions"


    ''' <summary>
    ''' Draws one portrait page of the position list from _currentPositionView, with
    ''' MaxPosAufPositionsListe row slots per page, and calls itself for the next page while
    ''' positions remain. Exceptions are swallowed.
    ''' </summary>
    Private Function PrintPositions(doc As PdfDocument) As PdfDocument
        Try

            AddNewPage(doc, PdfPageOrientation.Portrait)

            WriteSeitenKopf(doc, Resources.Drucken_Lieferpostionen, PrintTasks.positionlist, True, True)


            ' Rows start at Y 130, and the header band takes the 20 units above them, from Y 110.
            _currentPoint.X = 0
            _currentPoint.Y = 130

            Dim ptStart As PointF = New PointF(_currentPoint.X, _currentPoint.Y)
            Dim ptCurrentHeader As PointF = New PointF(_currentPoint.X, _currentPoint.Y - 20)
            Dim ptCurrentRow As PointF = New PointF(ptStart.X, ptCurrentHeader.Y)

            _currentPoint = ptCurrentHeader

            ' Write background in gray for headers

            Dim rect As RectangleF = New RectangleF(_currentPoint.X, _currentPoint.Y, ContentWidth, 20)
            Dim rectUnterstrich As RectangleF = New RectangleF(_currentPoint.X, _currentPoint.Y, ContentWidth, 0.5F)
            ' The gray band is drawn before the column headings so the heading text lies on top of
            ' it.
            GetLastPage(doc).Graphics.DrawRectangle(_brushBgColor, rect)
            _currentPoint.Y += 20

            WriteColumnHeads(doc, New Point(0, ptCurrentRow.Y), PrintTasks.positionlist)

            ' Position lines start at Y 130, directly below the header band.
            ptCurrentRow = ptStart

            ' write the lines for LFD, Anz, Pos, Bez, AltMar, Art, RDMar

            For iZeile As Integer = _aktXPage * MaxPosAufPositionsListe To _aktXPos + MaxPosAufPositionsListe - 1

                ' Every slot on the page gets a background and an underline, including slots past
                ' the last position where row stays Nothing, so each page shows a full grid. Only
                ' real rows write text and advance ptCurrentRow and _aktXPos. The loop covers
                ' MaxPosAufPositionsListe slots and relies on _aktXPos equalling _aktXPage *
                ' MaxPosAufPositionsListe on entry.
                Dim row As DsAuftrag.PositionenRow = Nothing

                If iZeile <= _currentPositionView.CurrentView.Count - 1 Then
                    row = _currentPositionView.CurrentView(iZeile).Row
                End If

                ' WriteRowBackground is also called with Nothing for slots past the end of the
                ' view.
                WriteRowBackground(doc, row, iZeile, _currentPoint.Y)

                rectUnterstrich.Y = _currentPoint.Y

                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectUnterstrich)

                _currentPoint.Y += 20

                If IsNothing(row) = False Then

                    WritePositionLine(doc, row, ptCurrentRow, PrintTasks.positionlist)

                    ptCurrentRow.Y += 20
                    _aktXPos += 1

                End If

            Next

            ' A closing underline is drawn below the last slot.
            rectUnterstrich.Y = _currentPoint.Y
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectUnterstrich)

            ' Vertical separators are 620 units tall from the header top at Y 110, at fixed X
            ' positions matching the position list columns.
            Dim rectVertikal As RectangleF = New RectangleF(ptCurrentHeader.X, ptCurrentHeader.Y, 0.5F, 620)
            ' Senkrechte Linien Zeichnen

            rectVertikal.Height = 620

            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)


            rectVertikal.X = 25
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
            rectVertikal.X = 115
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
            rectVertikal.X = 400
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
            rectVertikal.X = 210
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
            rectVertikal.X = 340
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)

            ' The separator at X 365 is drawn only when the order number is not printed.
            rectVertikal.X = 365
            If _printAuftragsNummer = False Then
                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
            End If

            rectVertikal.X = 160
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)

            rectVertikal.X = 185
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)

            rectVertikal.X = 470
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)

            rectVertikal.X = 495
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)

            ' The position list has a single column band, so the second page index is 0.
            WritePageNumber(doc, PrintTasks.positionlist, _aktXPage + 1, 0)

            ' If positions remain unprinted, the method continues on a new page.
            If _aktXPos <= _currentPositionView.CurrentView.Count - 1 Then

                _aktXPage += 1
                PrintPositions(doc)

            End If

            Return doc
        Catch ex As Exception
            Return doc
        End Try

    End Function

#End Region ' PrintPositions

#Region "PrintList"

    ''' <summary>
    ''' Prints either the error texts (AdditionalTexts) or the action log (Aktionsprotokoll) as a
    ''' paged text list, MaxPosAufPositionsListe entries per page, and calls itself with the same
    ''' view for the following pages. The document is returned unchanged when view is Nothing, when
    ''' neither flag is set, or when the chosen list is Nothing or empty.
    ''' </summary>
    Private Function PrintList(doc As PdfDocument, view As PrintTasks) As PdfDocument

        If IsNothing(view) Then Return doc

        ' Stellt fest, welcher Text ausgegeben werden soll


        Dim aListItems As List(Of String)
        Dim lCount As Integer

        ' errorlist is checked first, so a view with both flags prints only the error texts.
        If view.HasFlag(PrintTasks.errorlist) Then

            If IsNothing(AdditionalTexts) Then Return doc
            If AdditionalTexts.Count = 0 Then Return doc

            lCount = AdditionalTexts.Count

            aListItems = AdditionalTexts

        ElseIf view.HasFlag(PrintTasks.aktionsprotokoll) Then

            If IsNothing(Aktionsprotokoll) Then Return doc
            If Aktionsprotokoll.Count = 0 Then Return doc
            ' The headline goes into the shared HeadlineForErrorList, which the common code below
            ' reads as the page heading.
            HeadlineForErrorList = "Aktionsprotokoll"
            lCount = Aktionsprotokoll.Count

            aListItems = Aktionsprotokoll

        Else

            Return doc

        End If

        ' Dieser Teil gilt fuer error list und Aktionsprotokoll

        Try

            AddNewPage(doc, PdfPageOrientation.Portrait)
            Dim listHeadText As String = HeadlineForErrorList
            ' An error list without a headline of its own falls back to the resource text.
            If String.IsNullOrEmpty(listHeadText) Then listHeadText = Resources.Drucken_Fehlerliste
            ' Both lists write their page header with the position list task type.
            WriteSeitenKopf(doc, listHeadText, PrintTasks.positionlist, True, True)

            _currentPoint.X = 0
            _currentPoint.Y = 130

            Dim ptStart As PointF = New PointF(_currentPoint.X, _currentPoint.Y)
            Dim ptCurrentHeader As PointF = New PointF(_currentPoint.X, _currentPoint.Y - 20)

            _currentPoint = ptCurrentHeader

            ' Write background in gray for headers
            WriteAlternatingRowBackgrounds(doc, _currentPoint, 550, 30, 20)

            Dim ptCurrentRow As PointF = ptStart

            ' write the lines for Text

            For iZeile As Integer = _aktXPage * MaxPosAufPositionsListe To _aktXPos + MaxPosAufPositionsListe - 1
                ' Slots beyond the end of the list are skipped. The loop bound relies on _aktXPos
                ' equalling _aktXPage * MaxPosAufPositionsListe on entry.
                If iZeile <= aListItems.Count - 1 Then
                    ' Each entry is wrapped at 105 characters on spaces, and only the first two
                    ' wrapped lines are printed; any further text is dropped.
                    Dim wrapped As List(Of String) = BasicHelper.WrapLongLine(aListItems(iZeile), 105, " ")

                    For m As Integer = 0 To 1


                        ' in this version so far only two lines are supported.
                        If wrapped.Count - 1 < m Then Exit For

                        ' m * 20 / 2 adds 0 for the first line and 10 for the second. With the 20
                        ' added after the loop, a two-line entry takes 30 units and a one-line
                        ' entry takes 20.
                        ptCurrentRow.Y += m * 20 / 2

                        WriteAdditionalLine(doc, wrapped(m), ptCurrentRow)

                    Next
                    ptCurrentRow.Y += 20
                    _aktXPos += 1
                End If
            Next

            WritePageNumber(doc, view, _aktXPage + 1, _aktYPage + 1)

            ' If entries remain unprinted, the method continues on a new page for the same view.
            If _aktXPos <= lCount - 1 Then

                _aktXPage += 1
                PrintList(doc, view)

            End If

            Return doc
        Catch ex As Exception
            Return doc
        End Try

    End Function

#End Region ' PrintList

#End Region ' Funktionsdruck

#Region "Liste PDF-Datei"

#Region "PrintKeyList"

    ''' <summary>
    ''' Draws one portrait page of the group key list and calls itself for the next page while rows
    ''' remain. Only masterkeylist fills rows; for other print types the page gets headings and grid
    ''' lines, rowCount stays 0 and no further page follows. No Try block is present, so exceptions
    ''' reach the caller.
    ''' </summary>
    Private Function PrintKeyList(doc As PdfDocument, printArt As PrintTasks) As PdfDocument

        If printArt = PrintTasks.masterkeylist Then
            ' A master key list with no group key positions adds no page at all.
            If Order.Positionen.GetGroupKeyPositionen(Nothing).Count = 0 Then Return doc
        End If

        AddNewPage(doc, PdfPageOrientation.Portrait)

        Dim printPosition As New PointF(0, 130)

        ' Column X positions are cumulative widths: Pos 0, SchlNr 40, Bezeichnung 90, Sobez 180,
        ' Marking 240, AltMarking 290, Artikel 360, RD 480 and SLA 510.
        Dim colPos As Integer = CInt(printPosition.X)
        Dim colSchlNr As Integer = colPos + 40
        Dim colBezeichnung As Integer = colSchlNr + 50
        Dim colSobez As Integer = colBezeichnung + 90
        Dim colMarking As Integer = colSobez + 60
        Dim colAltMarking As Integer = colMarking + 50
        Dim colArtikel As Integer = colAltMarking + 70
        Dim colRd As Integer = colArtikel + 120
        Dim colSla As Integer = colRd + 30

        WriteSeitenKopf(doc, Resources.Drucken_GruppenschlListe, PrintTasks.ekeys, True, True)

        _currentPoint.Y = 130
        _currentPoint.X = 0

        ' Write background in gray for rows
        WriteAlternatingRowBackgrounds(doc, _currentPoint, 550, 50, 10)

        ' write the column heads
        printPosition.Y = 130
        printPosition.X = colPos

        ' The first heading is Pos for the group list, SPos for SPos plants, and Pos otherwise.
        If printArt = PrintTasks.egrouplist Then
            GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Pos, _fontColumnHeads, PdfBrushes.Black, printPosition)
        ElseIf _plantType = AnlagenTyp.SPosAnlage Or _plantType = AnlagenTyp.SPosAnlageMechatronik Then
            GetLastPage(doc).Graphics.DrawString(Resources.Drucken_SPos, _fontColumnHeads, PdfBrushes.Black, printPosition)
        Else
            DrawString(doc, printPosition, Resources.Drucken_Pos, _fontColumnHeads)
        End If

        printPosition.X = colSchlNr
        DrawString(doc, printPosition, Resources.Drucken_SchlNr, _fontColumnHeads)
        printPosition.X = colBezeichnung
        DrawString(doc, printPosition, Resources.Drucken_Bezeichnung, _fontColumnHeads)
        printPosition.X = colSobez
        DrawString(doc, printPosition, Resources.Drucken_Sobez, _fontColumnHeads)
        printPosition.X = colMarking
        DrawString(doc, printPosition, Resources.Drucken_Marking, _fontColumnHeads)
        printPosition.X = colAltMarking
        DrawString(doc, printPosition, Resources.Drucken_AltMarking, _fontColumnHeads)
        printPosition.X = colArtikel
        DrawString(doc, printPosition, Resources.Drucken_Artikel, _fontColumnHeads)
        printPosition.X = colRd
        DrawString(doc, printPosition, Resources.Drucken_RD, _fontColumnHeads)
        printPosition.X = colSla
        DrawString(doc, printPosition, Resources.Drucken_SLA, _fontColumnHeads)

        ' A rule at Y 140 separates the headings from the rows.
        printPosition.Y = printPosition.Y + 10
        printPosition.X = 0
        DrawLine(doc, printPosition, New PointF(550, printPosition.Y))

        ' Rows start at Y 140 and are 10 units apart.
        printPosition.Y = 140

        Dim rowCount As Integer = 0

        Select Case printArt
            Case PrintTasks.masterkeylist

                Dim keyPositions As DataView = Order.Positionen.GetGroupKeyPositionen(Nothing)
                rowCount = keyPositions.Count

                ' Row block _aktXPage covers 50 positions. The bound again relies on _aktXPos
                ' equalling _aktXPage * 50 on entry.
                For iZeile As Integer = _aktXPage * 50 To _aktXPos + 50 - 1

                    If iZeile <= rowCount - 1 Then

                        Dim positionRow As DsAuftrag.PositionenRow = CType(keyPositions(iZeile).Row, DsAuftrag.PositionenRow)
                        Dim closingRow As DsAuftrag.SchliessungenRow = positionRow.SchliessungenRow

                        ' A position without a closing row prints nothing and does not move Y, but
                        ' it still counts in _aktXPos so paging reaches the end of the view. That
                        ' page then shows fewer than 50 rows.
                        If IsNothing(closingRow) Then
                            _aktXPos += 1
                        ElseIf Not IsNothing(closingRow) Then

                            ' SPos plants take SPos and Bezeichnung from the closing row and leave
                            ' the Marking and AltMarking columns empty.
                            If _plantType = AnlagenTyp.SPosAnlage Or _plantType = AnlagenTyp.SPosAnlageMechatronik Then

                                printPosition.X = colPos
                                ' The two parts are concatenated, so both must be non-null: mark
                                ' "A" and SPos 12 print "A12".
                                If Not closingRow.IsSPosNull() AndAlso Not closingRow.IsSposKennzeichenNull() Then
                                    DrawString(doc, printPosition, closingRow.SposKennzeichen & closingRow.SPos.ToString(), _fontNormal)
                                End If

                                printPosition.X = colSchlNr
                                If Not closingRow.IsSchliessungsNrNull() Then
                                    DrawString(doc, printPosition, closingRow.SchliessungsNr, _fontNormal)
                                End If

                                printPosition.X = colBezeichnung
                                If Not closingRow.IsBezeichnungNull() Then
                                    DrawString(doc, printPosition, closingRow.Bezeichnung, _fontNormal)
                                End If

                                printPosition.X = colSobez
                                If Not closingRow.IsSobezNull() Then
                                    DrawString(doc, printPosition, closingRow.Sobez, _fontNormal)
                                End If

                                printPosition.X = colRd
                                DrawString(doc, printPosition, closingRow.Reidenfarbe, _fontNormal)

                                printPosition.X = colArtikel
                                DrawString(doc, printPosition, positionRow.ArtikelString, _fontNormal)

                                printPosition.X = colSla
                                DrawString(doc, printPosition, positionRow.AnzahlS.ToString(), _fontNormal)

                            Else

                                ' Other plants print the view index in the Pos column and take the
                                ' description and markings from the position row (Bezeichnung1,
                                ' SobezZ, SobezS).
                                printPosition.X = colPos
                                DrawString(doc, printPosition, iZeile.ToString(), _fontNormal)

                                printPosition.X = colSchlNr
                                If Not closingRow.IsSchliessungsNrNull() Then
                                    DrawString(doc, printPosition, closingRow.SchliessungsNr, _fontNormal)
                                End If

                                printPosition.X = colBezeichnung
                                If Not positionRow.IsBezeichnung1Null() Then
                                    DrawString(doc, printPosition, positionRow.Bezeichnung1, _fontNormal)
                                End If

                                printPosition.X = colSobez
                                If Not closingRow.IsSobezNull() Then
                                    DrawString(doc, printPosition, closingRow.Sobez, _fontNormal)
                                End If

                                printPosition.X = colMarking
                                If Not positionRow.IsSobezZNull() Then
                                    DrawString(doc, printPosition, positionRow.SobezZ, _fontNormal)
                                End If

                                printPosition.X = colAltMarking
                                If Not positionRow.IsSobezSNull() Then
                                    DrawString(doc, printPosition, positionRow.SobezS, _fontNormal)
                                End If

                                printPosition.X = colRd
                                DrawString(doc, printPosition, closingRow.Reidenfarbe, _fontNormal)

                                printPosition.X = colArtikel
                                DrawString(doc, printPosition, positionRow.ArtikelString, _fontNormal)

                                printPosition.X = colSla
                                DrawString(doc, printPosition, positionRow.AnzahlS.ToString(), _fontNormal)

                            End If

                            _aktXPos += 1
                            printPosition.Y = printPosition.Y + 10

                        End If

                    End If

                Next

        End Select

        ' Senkrechte Linien Zeichnen
        Dim rectVertikal As New RectangleF(0, 130, 0.5F, 510)
        ' Vertical lines run 510 units down from Y 130, each one unit left of its column start. So
        ' colPos - 1 draws at -1 beside the line at 0, and the line at 549 closes the 550-wide
        ' table.
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)

        rectVertikal.X = colPos - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
        rectVertikal.X = colSchlNr - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
        rectVertikal.X = colBezeichnung - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
        rectVertikal.X = colSobez - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
        rectVertikal.X = colMarking - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
        rectVertikal.X = colAltMarking - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
        rectVertikal.X = colArtikel - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
        rectVertikal.X = colRd - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
        rectVertikal.X = colSla - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)
        rectVertikal.X = 549
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rectVertikal)

        WritePageNumber(doc, printArt, _aktXPage + 1, 0)

        ' If positions remain, the method continues on a new page with the same print type.
        If _aktXPos <= rowCount - 1 Then

            _aktXPage += 1
            PrintKeyList(doc, printArt)

        End If

        ' This runs after any nested pages, so after the outermost call _currentPoint stands at
        ' (0, 140).
        _currentPoint.X = 0
        _currentPoint.Y = 140

        Return doc

    End Function

#End Region 'PrintKeyList

#End Region 'Liste PDF-Datei

#End Region 'drucken der PDF-Dateien

End Class
