' Draws pieces of a printout onto Syncfusion PDF pages: address blocks with optional field labels,
' a single extra text line, a header and data rows for key and cylinder values taken from
' _twTable, cylinder-type symbols, page numbers, column lines for a function matrix, and row
' background shading. Text goes through DrawString with fixed X positions, and several methods
' read or overwrite the shared _currentPoint field, so its value after a call depends on which
' method ran last. WriteTwHeader and WriteTwLine walk the same _twTable columns, skip the same
' three identifying columns and use matching X offsets (50, 230, 360, 425, 490), so header labels
' and separator bars line up with the row values. Row values that differ from the _grundKerben or
' _grundWelle entries for their position are printed bold.
Imports System.Drawing
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DTS.Silca
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class PrintManager

#Region " Fonts & brushes "

#End Region

#Region " Adresse "

    ''' <summary>
    ''' Writes the address block to the Pdf doc at the given location.
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="startPoint">
    ''' Point on the page where the upper left corner of the 
    ''' address block goes.
    ''' </param>
    ''' <param name="adresse"></param>
    ''' <param name="printTelefonNummer">
    ''' falls es bei den Schliessungsinfos aufgerufen wird, wird mehr info angedruckt.
    ''' </param>
    ''' <param name="printTitles">
    ''' druckt die Feldbezeichnungen vor den Werten.
    ''' </param>
    ''' -----------------------------------------------------------------------------
    Private Sub WriteAdress(doc As PdfDocument, startPoint As PointF, adresse As DsAuftrag.AuftragsAdressenRow, printTelefonNummer As Boolean, printTitles As Boolean)
        Dim nextCellTab As Integer
        Dim anzahlZtnNachname As Integer
        ' When labels are printed, values are shifted right by Tab so they sit beside their
        ' labels; without labels the values start at the block's left edge.
        nextCellTab = Tab
        If Not printTitles Then nextCellTab = 0

        If printTitles Then

            ' Labels start 15 points below startPoint and are 10 apart. The extra 10 after Firma
            ' leaves the row that the second company name uses in the value pass, so Strasse lands
            ' at +45 and Ort at +55.
            _currentPoint.Y = startPoint.Y
            _currentPoint.Y += 15
            _currentPoint.X = startPoint.X

            DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Name, _fontAuftragsKopfDaten, PdfBrushes.Black)
            _currentPoint.Y += 10
            DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Firma, _fontAuftragsKopfDaten, PdfBrushes.Black)
            _currentPoint.Y += 10
            _currentPoint.Y += 10
            DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Strasse, _fontAuftragsKopfDaten, PdfBrushes.Black)
            _currentPoint.Y += 10
            DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Ort, _fontAuftragsKopfDaten, PdfBrushes.Black)
            _currentPoint.Y += 10

            ' With phone details, Tel, Fax and Mail take the rows at +65, +75 and +85; otherwise
            ' only Land is labelled at +65.
            If printTelefonNummer Then
                DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Tel, _fontAuftragsKopfDaten, PdfBrushes.Black)
                _currentPoint.Y += 10
                DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Fax, _fontAuftragsKopfDaten, PdfBrushes.Black)
                _currentPoint.Y += 10
                DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Mail, _fontAuftragsKopfDaten, PdfBrushes.Black)
                _currentPoint.Y += 10
            Else
                DrawString(doc, _currentPoint.X, _currentPoint.Y, Resources.Drucken_Land, _fontAuftragsKopfDaten, PdfBrushes.Black)
                _currentPoint.Y += 10
            End If
        End If

        If Not IsNothing(adresse) Then

            ' Y is reset to the same start as the labels so each value lands on its label's row.
            ' For example, the surname is drawn at startPoint.Y + 15, level with the Name label.
            _currentPoint.Y = startPoint.Y
            _currentPoint.Y += 15
            _currentPoint.X = startPoint.X

            ' Used only as the length threshold that decides whether the first company name is
            ' wrapped or shortened.
            anzahlZtnNachname = 35

            If Not adresse.IsBenutzerNachnameNull Then
                DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, ShortenString(adresse.BenutzerNachname, 35), _fontAuftragsKopfDaten, PdfBrushes.Black)
            End If
            ' Y advances even when the field is null, so every following value keeps its fixed row
            ' position relative to the labels.
            _currentPoint.Y += 10

            If Not adresse.IsBenutzerFirmenname1Null Then
                ' A first company name longer than 35 characters is passed to
                ' BasicHelper.BreakString with 35 and 15 instead of being cut, but only when the
                ' second company name is empty, so nothing else is printed on the row below it.
                ' Newlines are removed first in both branches.
                If adresse.BenutzerFirmenname1.Length > anzahlZtnNachname AndAlso String.IsNullOrEmpty(adresse.BenutzerFirmenname2) Then
                    DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, BasicHelper.BreakString(BasicHelper.RemoveNewLinesFromString(adresse.BenutzerFirmenname1), 35, 15), _fontAuftragsKopfDaten, PdfBrushes.Black)
                Else
                    DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, ShortenString(BasicHelper.RemoveNewLinesFromString(adresse.BenutzerFirmenname1), 35), _fontAuftragsKopfDaten, PdfBrushes.Black)
                End If
            End If
            _currentPoint.Y += 10

            If Not adresse.IsBenutzerFirmenname2Null Then
                DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, ShortenString(BasicHelper.RemoveNewLinesFromString(adresse.BenutzerFirmenname2), 35), _fontAuftragsKopfDaten, PdfBrushes.Black)
            End If
            _currentPoint.Y += 10

            If Not adresse.IsBenutzerStrasseNull Then
                DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, ShortenString(adresse.BenutzerStrasse, 35), _fontAuftragsKopfDaten, PdfBrushes.Black)
            End If

            _currentPoint.Y += 10

            If Not adresse.IsBenutzerPLZNull Then
                DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, adresse.BenutzerPLZ, _fontAuftragsKopfDaten, PdfBrushes.Black)
            End If
            ' The town goes on the same row as the postcode, 45 points to its right, and is
            ' shortened to MaxPosAufPositionsListe rather than 35 characters.
            If Not adresse.IsBenutzerOrtNull Then DrawString(doc, _currentPoint.X + nextCellTab + 45, _currentPoint.Y, ShortenString(adresse.BenutzerOrt, MaxPosAufPositionsListe), _fontAuftragsKopfDaten, PdfBrushes.Black)
            _currentPoint.Y += 10

            ' This branch mirrors the label pass: three contact rows when phone details are
            ' requested, otherwise the single Land row.
            If printTelefonNummer Then
                If Not adresse.IsBenutzerTelNull Then DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, adresse.BenutzerTel, _fontAuftragsKopfDaten, PdfBrushes.Black)
                _currentPoint.Y += 10

                If Not adresse.IsBenutzerFaxNull Then DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, adresse.BenutzerFax, _fontAuftragsKopfDaten, PdfBrushes.Black)
                _currentPoint.Y += 10

                If Not adresse.IsBenutzerMailNull Then DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, adresse.BenutzerMail, _fontAuftragsKopfDaten, PdfBrushes.Black)
                _currentPoint.Y += 10
            Else
                If Not adresse.IsBenutzerLandNull Then
                    DrawString(doc, _currentPoint.X + nextCellTab, _currentPoint.Y, adresse.BenutzerLand, _fontAuftragsKopfDaten, PdfBrushes.Black)
                End If

            End If
        End If
    End Sub

#End Region

#Region " Zusatzzeile "

    Private Sub WriteAdditionalLine(ByRef doc As PdfDocument,
        ByVal text As String, ByVal startPosition As PointF)
        ' Only the Y of startPosition is used; the text always starts at the left edge, X = 0.
        DrawString(doc, New PointF(0, startPosition.Y), text, _fontNormal)
    End Sub

#End Region

#Region " TW "

    Private Sub WriteTwHeader(ByRef doc As PdfDocument,
        ByVal startPosition As PointF, ByVal printtsk As PrintTasks)

        Dim currentPosition As PointF = startPosition
        ' A single dark grey bar, 0.5 wide and 420 high, serves as the vertical separator for
        ' every column. Only its X is moved, one point left of each column's text.
        Dim markerBar As New RectangleF(startPosition.X, startPosition.Y, 0.5F, 420)
        markerBar.Height = 420
        DrawString(doc, currentPosition, Resources.Drucken_SchlNr, _fontColumnHeads)

        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, markerBar)
        currentPosition.X = 425
        markerBar.X = 424

        DrawString(doc, currentPosition, Resources.Drucken_Sobez, _fontColumnHeads)
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, markerBar)

        ' The Silca column header and its bar appear only for tech-value prints, matching the
        ' cuttings that WriteTwLine draws at X 490 in that case.
        If printtsk = PrintTasks.techvalues Then
            currentPosition.X = 490
            markerBar.X = 489

            DrawString(doc, currentPosition, Resources.Drucken_Silca, _fontColumnHeads)
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, markerBar)
        End If

        ' Second header row: the SPos label goes under the SchlNr label at X 0.
        currentPosition.Y += 10
        currentPosition.X = 0
        DrawString(doc, currentPosition, Resources.Drucken_SPos, _fontColumnHeads)

        ' Many columns share each prefix, so these flags make each group label and its separator
        ' appear only once.
        Dim blnPrintedKerben As Boolean = False
        Dim blnPrintedName As Boolean = False
        Dim blnPrintedSATNamen As Boolean = False
        Dim blnPrintedWave As Boolean = False


        currentPosition.X = 50

        For Each col As DataColumn In _twTable.Columns
            ' Y is reset on every column so group labels stay on the first header row. Only the
            ' SAT label is placed 10 points lower.
            currentPosition.Y = startPosition.Y
            If col.ColumnName = Order.Schliessungen.SchliessungsNrColumn.ColumnName OrElse
                col.ColumnName = Order.Schliessungen.SPosColumn.ColumnName OrElse
                col.ColumnName = Order.Schliessungen.SobezColumn.ColumnName Then
                Continue For
            End If
            ' The Cuttings label and bar mark the start of the cut-value area at X 50, where
            ' WriteTwLine begins KEY_2, KEY_4 and KEY_6 values.
            If (col.ColumnName.StartsWith("KEY_4") Or col.ColumnName.StartsWith("KEY_6") Or col.ColumnName.StartsWith("KEY_2")) And Not blnPrintedKerben Then
                currentPosition.X = 50
                DrawString(doc, currentPosition, Resources.Drucken_Cuttings, _fontColumnHeads)
                blnPrintedKerben = True
                markerBar.X = 49
                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, markerBar)
            End If
            If col.ColumnName.StartsWith("KEY_5") And Not blnPrintedName Then
                currentPosition.X = 360
                DrawString(doc, currentPosition, Resources.Drucken_Profil, _fontColumnHeads)
                blnPrintedName = True
                markerBar.X = 359
                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, markerBar)
            End If
            ' The SAT label shares X 360 with the Profil label but sits one row lower and gets no
            ' separator bar of its own, matching the SAT names that WriteTwLine draws 10 points
            ' below the profile name.
            If (col.ColumnName.StartsWith("KEY_10") Or col.ColumnName.StartsWith("KEY_9")) And Not blnPrintedSATNamen Then
                currentPosition.X = 360
                DrawString(doc, currentPosition.X, currentPosition.Y + 10, Resources.Drucken_SAT, _fontColumnHeads)
                blnPrintedSATNamen = True
            ElseIf col.ColumnName.StartsWith("KEY_7") And Not blnPrintedWave Then
                currentPosition.X = 230
                DrawString(doc, currentPosition, Resources.Drucken_Wave, _fontColumnHeads)
                blnPrintedWave = True
                markerBar.X = 229
                GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, markerBar)
            End If
        Next
    End Sub

    Private Sub WriteTwLine(ByRef doc As PdfDocument, ByVal drTw As DataRow, ByVal startPosition As PointF, ByVal printtsk As PrintTasks)

        Dim currentPosition As PointF = startPosition
        Dim zylinderXPos As Integer = 50
        ' Cylinder values are drawn one RowHeight below the key values of the same row.
        Dim frameAbstand As Integer = RowHeight
        Dim fontAdress As PdfFont = _fontNormal

        currentPosition.X = 0
        ' The closing number and SPos are stacked 10 points apart at X 0, and Sobez goes at X 425,
        ' under their header labels.
        DrawString(doc, currentPosition, drTw(Order.Schliessungen.SchliessungsNrColumn.ColumnName).ToString, _fontNormal)
        DrawString(doc, currentPosition.X, currentPosition.Y + 10, drTw(Order.Schliessungen.SPosColumn.ColumnName).ToString, _fontNormal)
        currentPosition.X = 425
        DrawString(doc, currentPosition, drTw(Order.Schliessungen.SobezColumn.ColumnName).ToString, _fontNormal)

        currentPosition.X = 490
        If printtsk = PrintTasks.techvalues Then
            Dim schl As DsAuftrag.SchliessungenRow
            ' The Schliessungen row is looked up by its closing number to get the ID needed by
            ' KeyData.GetCuttings. This requires the number in drTw to exist in
            ' Order.Schliessungen.
            schl = Order.Schliessungen.FindBySchlNr(drTw(Order.Schliessungen.SchliessungsNrColumn.ColumnName).ToString)
            DrawString(doc, currentPosition, KeyData.GetCuttings(Order, schl.ID), _fontNormal)
        End If

        'then the main data 
        For Each col As DataColumn In _twTable.Columns
            If col.ColumnName = Order.Schliessungen.SPosColumn.ColumnName OrElse
                col.ColumnName = Order.Schliessungen.SchliessungsNrColumn.ColumnName OrElse
                col.ColumnName = Order.Schliessungen.SobezColumn.ColumnName Then
                Continue For
            End If
            ' The font is reset for each column so bold text from a deviating value does not carry
            ' over to the next one.
            fontAdress = _fontNormal
            If col.ColumnName.StartsWith("KEY_4") OrElse col.ColumnName.StartsWith("KEY_6") OrElse col.ColumnName.StartsWith("KEY_2") Then

                ' Cut columns are named "PREFIX:n", with n as the 1-based cut position. Position 1
                ' resets X to 50, and n - 1 indexes _grundKerben. If the columns come in order,
                ' "KEY_4:3" is drawn at 50 + 2 × 27 = 104 and compared with _grundKerben(2).
                Dim shape As Integer =
                     CInt(col.ColumnName.Split(":"c)(1))

                If shape = 1 Then
                    currentPosition.X = 50
                End If
                If drTw(col.ColumnName).ToString <> _grundKerben(shape - 1) Then
                    fontAdress = _fontNormalFett
                End If
                DrawString(doc, currentPosition, drTw(col.ColumnName).ToString, fontAdress)
                currentPosition.X += 27

            ElseIf col.ColumnName.StartsWith("KEY_5") Then
                'name
                If col.ColumnName = "KEY_5:Name" Then
                    currentPosition.X = 360
                End If
                DrawString(doc, currentPosition, drTw(col.ColumnName).ToString, _fontNormal)

            ElseIf col.ColumnName.StartsWith("KEY_10") Then
                'SAT-Name
                If col.ColumnName = "KEY_10:Name" Then
                    currentPosition.X = 360
                End If
                DrawString(doc, currentPosition.X, currentPosition.Y + 10, drTw(col.ColumnName).ToString, _fontNormal)

            ElseIf col.ColumnName.StartsWith("KEY_9") Then
                'Andere SAT
                If col.ColumnName = "KEY_9:Name" Then
                    currentPosition.X = 360
                End If
                DrawString(doc, currentPosition.X, currentPosition.Y + 10, drTw(col.ColumnName).ToString, _fontNormal)

            ElseIf col.ColumnName.StartsWith("ZYL_4") Or col.ColumnName.StartsWith("ZYL_2") Or col.ColumnName.StartsWith("ZYL_6") Then
                ' Cylinder values restart at X 50 with the same 27-point step as the cuts, so
                ' ZYL_n:k sits directly below KEY_n:k.
                If (col.ColumnName = "ZYL_4:1") Or (col.ColumnName = "ZYL_2:1") Or col.ColumnName = "ZYL_6:1" Then
                    currentPosition.X = zylinderXPos
                End If
                DrawString(doc, currentPosition.X, currentPosition.Y + frameAbstand, drTw(col.ColumnName).ToString, _fontNormal)
                currentPosition.X += 27
                'Wavekerben
            ElseIf col.ColumnName.StartsWith("KEY_7") Then
                ' Wave cuts start at X 230 and step by 22. For example, "KEY_7:2" is drawn at 252
                ' and is bold if it differs from _grundWelle(1).
                If col.ColumnName = "KEY_7:1" Then
                    currentPosition.X = 230
                End If
                Dim shape As Integer =
                     CInt(col.ColumnName.Split(":"c)(1))

                If drTw(col.ColumnName).ToString <> _grundWelle(shape - 1) Then
                    fontAdress = _fontNormalFett
                End If
                DrawString(doc, currentPosition.X, currentPosition.Y, drTw(col.ColumnName).ToString, fontAdress)
                currentPosition.X += 22

            ElseIf col.ColumnName.StartsWith("ZYL_7") Then
                If col.ColumnName = "ZYL_7:1" Then
                    currentPosition.X = 230
                End If
                ' Wave cylinder values use a fixed 10-point offset below the wave cuts, not
                ' RowHeight.
                DrawString(doc, currentPosition.X, currentPosition.Y + 10, drTw(col.ColumnName).ToString, _fontNormal)
                currentPosition.X += 22
            End If
        Next

    End Sub


    ''' <summary>
    ''' Maps cylinder type codes 2, 3, 4 and 6 to bitmap resources drawn at 12 × 6 points; any other
    ''' code draws nothing. It is Shared and does not touch instance state.
    ''' </summary>
    Private Shared Sub WriteZylinderTypSymbol(page As PdfPage, point As PointF, zylinderTyp As Integer)
        Select Case zylinderTyp
            Case 2
                page.Graphics.DrawImage(PdfImage.FromImage(My.Resources.Resource._ME), point, New SizeF(12, 6))
            Case 3
                page.Graphics.DrawImage(PdfImage.FromImage(My.Resources.Resource.EM), point, New SizeF(12, 6))
            Case 4
                page.Graphics.DrawImage(PdfImage.FromImage(My.Resources.Resource.EE), point, New SizeF(12, 6))
            Case 6
                page.Graphics.DrawImage(PdfImage.FromImage(My.Resources.Resource.E_), point, New SizeF(12, 6))
        End Select
    End Sub

#End Region

    Private Sub WritePageNumber(ByVal doc As PdfDocument, ByVal printtsk As PrintTasks,
        ByVal xSeite As Integer, ByVal ySeite As Integer)
        If IsNothing(xSeite) Then Exit Sub
        If IsNothing(ySeite) Then xSeite = 0
        Dim headerText As String
        _currentPoint.X = 0
        ' Page numbers go at Y 745 by default. The two chart tasks, the function summary and the
        ' function chart use Y 530 instead, after the 5-point adjustment below.
        _currentPoint.Y = 740
        If _
            New PrintTasks() {PrintTasks.echart,
                              PrintTasks.mchart,
                              PrintTasks.functionsummary,
                              PrintTasks.functionchart}.Contains(
                printtsk) Then _currentPoint.Y = 525
        _currentPoint.Y += 5
        ' A ySeite of 0 gives the label followed by a single number, such as "… 3". Any other
        ' value adds a sub-page, as in "… 3.2".
        If ySeite = 0 Then
            headerText = String.Format("{0} {1}",
                Resources.Drucken_Seite, xSeite.ToString)
        Else
            headerText = String.Format("{0} {1}.{2}",
                Resources.Drucken_Seite, xSeite.ToString, ySeite.ToString)
        End If
        ' Function summaries also show the plant number from the first AnlagenKopf row, but only
        ' when that row exists and its number is not null.
        If printtsk = PrintTasks.functionsummary AndAlso
                   Order.AnlagenKopf.Rows.Count > 0 AndAlso
                   Not IsNothing(Order.AnlagenKopf(0)) AndAlso
                   Not Order.AnlagenKopf(0).IsAnlagenNrNull Then
            headerText = headerText & String.Format("   {0}: {1}",
                                                    Resources.Drucken_Anlagennummer,
                                                    Order.AnlagenKopf(0).AnlagenNr)
        End If
        DrawString(doc, _currentPoint.X, _currentPoint.Y, headerText, _fontNormalKlein, PdfBrushes.Black)
    End Sub


#Region "FunctionMatrix"
    Private Sub WriteColumnLinesForFunctionMatrix(doc As PdfDocument, tabellenStart As PointF, anzSpalten As Integer)
        Dim markerBar As New RectangleF(tabellenStart.X, tabellenStart.Y, 0.5F, 420)
        ' The bar is moved up to Y 0, so its height is extended by tabellenStart.Y to keep the
        ' bottom at tabellenStart.Y + 420.
        markerBar.Height = markerBar.Height + tabellenStart.Y
        markerBar.Y = 0

        ' Draws anzSpalten + 1 vertical lines, starting at X 470 and spaced LineHeight apart. With
        ' anzSpalten = 3 there are four lines, at 470, 470 + LineHeight, 470 + 2 × LineHeight and
        ' 470 + 3 × LineHeight.
        markerBar.X = 470
        For i = 0 To anzSpalten
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, markerBar)
            markerBar.X = markerBar.X + LineHeight
        Next

        ' A horizontal 0.5-point line across the top of the matrix, starting at X 471 and
        ' (anzSpalten − 1) × SpacerWidth wide.
        markerBar.Width = (anzSpalten - 1) * SpacerWidth
        markerBar.Height = 0.5F
        markerBar.X = 471
        markerBar.Y = 0
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, markerBar)

    End Sub

#End Region

#Region "background"

    ''' <summary>
    ''' background colors for the row
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="drPos"></param>
    ''' <param name="zeilenNr">even row numbers get no background, odd row numbers are grey.</param>
    ''' <param name="yPos"></param>
    Private Sub WriteRowBackground(ByRef doc As PdfDocument, drPos As DsAuftrag.PositionenRow, zeilenNr As Integer, yPos As Integer)
        ' The full-width row band is 783 × 20; the narrow 26-wide rectangle marks the row-type
        ' cell at the left edge.
        Dim rectLine As New RectangleF(_currentPoint.X, yPos, 783, 20)
        Dim rectLineType As New RectangleF(_currentPoint.X, yPos, 26, 20)
        ' Order of precedence: the cylinder-group pseudo-position colour, then the row's own
        ' LineColor, then grey shading for odd row numbers. A row with a colour is never also
        ' striped.
        If (Not IsNothing(drPos)) AndAlso drPos.IsCylinderGroupPseudoposition Then
            DrawRectangle(doc, rectLine, _brushCylinderGroup)
        ElseIf (Not IsNothing(drPos)) AndAlso Not drPos.LineColor = "" Then
            ' LineColor is parsed by ColorTranslator.FromHtml, so it holds an HTML-style colour
            ' string such as "#RRGGBB" or a colour name.
            DrawRectangle(doc, rectLine, New PdfSolidBrush(New PdfColor(ColorTranslator.FromHtml(drPos.LineColor))))
        ElseIf Not zeilenNr Mod 2 = 0 Then
            DrawRectangle(doc, rectLine, _brushBgColor)
        End If
        ' This check is separate from the band above, so members of a cylinder group get the group
        ' colour in the left cell on top of whatever band was drawn.
        If Not IsNothing(drPos) Then
            If drPos.IsInCylinderGroup Then
                DrawRectangle(doc, rectLineType, _brushCylinderGroup)
            End If
        End If
    End Sub

    Private Sub WriteAlternatingRowBackgrounds(ByRef doc As PdfDocument, startPosition As PointF, seitenBreite As Integer, anzahlZeilen As Integer, zeilenHoehe As Integer)
        Dim currentPos As PointF = startPosition
        Dim rectLine As New RectangleF(currentPos.X, currentPos.Y, seitenBreite, zeilenHoehe)
        Dim gridLine As New RectangleF(currentPos.X, currentPos.Y, seitenBreite, 0.5F)
        ' The first band shades the header row. The loop then starts with lastBackground False, so
        ' the first data row stays white and every second row after it is grey.
        DrawRectangle(doc, rectLine, _brushBgColor)
        currentPos.Y += zeilenHoehe
        Dim lastBackground As Boolean = False
        For index = 0 To anzahlZeilen - 1
            If lastBackground Then
                rectLine.Y = currentPos.Y
                DrawRectangle(doc, rectLine, _brushBgColor)
            End If
            lastBackground = Not lastBackground
            ' Each data row gets a grid line along its top, and one more line closes the table
            ' after the loop. Example: start Y 100, height 20, three rows gives header shading
            ' from 100 to 120, lines at 120, 140 and 160, shading at 140 and a closing line at
            ' 180.
            gridLine.Y = currentPos.Y
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, gridLine)
            currentPos.Y += zeilenHoehe
        Next
        gridLine.Y = currentPos.Y
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, gridLine)
    End Sub

#End Region

End Class
