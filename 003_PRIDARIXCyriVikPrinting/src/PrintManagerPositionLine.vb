Partial Public Class PrintManager

#Region "Column heads and position line"

    ''' <summary>
    ''' Writes the heads of the position columns into the 20-pt head band that starts at
    ''' topLeft.Y. The columns are those the grid lines of the order head, the chart and the
    ''' position list separate; the order number takes the place of surface and length where it
    ''' is printed. The chart's function columns from XSika on get their own heads.
    ''' </summary>
    Private Sub WriteColumnHeads(doc As PdfDocument, topLeft As Point, printtsk As PrintTasks)
        Dim y As Single = topLeft.Y + 5.0F

        DrawString(doc, topLeft.X + XStart, y, Localisation.Properties.Resources.Drucken_Pos, _fontColumnHeads)
        DrawString(doc, topLeft.X + ColumnDescriptionX, y, Localisation.Properties.Resources.Drucken_Bezeichnung, _fontColumnHeads)
        DrawString(doc, topLeft.X + ColumnSubDescriptionX, y, Localisation.Properties.Resources.Drucken_Sobez, _fontColumnHeads)
        DrawString(doc, topLeft.X + ColumnZaX, y, Localisation.Properties.Resources.Drucken_ZA, _fontColumnHeads)
        DrawString(doc, topLeft.X + ColumnSlaX, y, Localisation.Properties.Resources.Drucken_SLA, _fontColumnHeads)
        DrawString(doc, topLeft.X + ColumnTypeX, y, Localisation.Properties.Resources.Drucken_Artikel, _fontColumnHeads)
        If _printAuftragsNummer Then
            DrawString(doc, topLeft.X + ColumnOfX, y, Localisation.Properties.Resources.Drucken_AuftragsnummerKurz, _fontColumnHeads)
        Else
            DrawString(doc, topLeft.X + ColumnOfX, y, Localisation.Properties.Resources.Drucken_OF, _fontColumnHeads)
            DrawString(doc, topLeft.X + ColumnLengthX, y, Localisation.Properties.Resources.Drucken_LA, _fontColumnHeads)
        End If
        DrawString(doc, topLeft.X + XSPos, y, Localisation.Properties.Resources.Drucken_SPos, _fontColumnHeads)
        If printtsk <> PrintTasks.mchart AndAlso printtsk <> PrintTasks.echart AndAlso printtsk <> PrintTasks.egroupchart Then
            DrawString(doc, topLeft.X + XType, y, Localisation.Properties.Resources.Drucken_AK, _fontColumnHeads)
        End If
    End Sub

    ''' <summary>
    ''' Writes one position in two text rows 10 points apart, in the columns of
    ''' <see cref="WriteColumnHeads"/>: number, description, special designations, cylinder and key
    ''' counts, article, surface and lengths (or the order number), closure position and number and
    ''' the order mark.
    ''' </summary>
    Private Sub WritePositionLine(doc As PdfDocument, drPos As DsAuftrag.PositionenRow, startPosition As PointF, printtsk As PrintTasks)
        If IsNothing(drPos) Then Exit Sub

        Dim y1 As Single = startPosition.Y
        Dim y2 As Single = startPosition.Y + 10.0F
        Dim x As Single = startPosition.X
        Dim currFont = _fontNormal
        ' A "K" position gets a bold description on the charts and the position list, as in the
        ' short position line.
        If (printtsk = PrintTasks.mchart Or printtsk = PrintTasks.echart Or printtsk = PrintTasks.positionlist) _
            AndAlso Not drPos.IsAuftragskennzeichenIDNull AndAlso drPos.AuftragskennzeichenID = "K" Then currFont = _fontNormalFett

        If drPos.AuftragsPositionNr > 0 Then DrawString(doc, x + XStart, y1, drPos.AuftragsPositionNr.ToString, _fontNormal)
        If Not drPos.IsBezeichnung1Null Then DrawString(doc, x + ColumnDescriptionX, y1, drPos.Bezeichnung1, currFont)
        If Not drPos.IsBezeichnung2Null Then DrawString(doc, x + ColumnDescriptionX, y2, drPos.Bezeichnung2, _fontNormal)
        If Not drPos.IsSobezZNull Then DrawString(doc, x + ColumnSubDescriptionX, y1, drPos.SobezZ, _fontNormal)
        If Not drPos.IsSobezSNull Then DrawString(doc, x + ColumnSubDescriptionX, y2, drPos.SobezS, _fontNormal)
        If drPos.AnzahlZ > 0 Then DrawString(doc, x + ColumnZaX, y1, drPos.AnzahlZ.ToString, _fontNormal)
        If drPos.AnzahlS > 0 Then DrawString(doc, x + ColumnSlaX, y1, drPos.AnzahlS.ToString, _fontNormal)
        If Not drPos.IsArtikelNrNull Then DrawString(doc, x + ColumnTypeX, y1, drPos.ArtikelNr, _fontNormal)
        DrawString(doc, x + ColumnTypeX, y2, drPos.GetMerkmalsWertByMerkmal("RD"), _fontNormal)

        If _printAuftragsNummer Then
            If Not drPos.IsPRIDARIXAuftragsNrNull Then DrawString(doc, x + ColumnOfX, y1, drPos.PRIDARIXAuftragsNr.ToString, _fontNormal)
        Else
            DrawString(doc, x + ColumnOfX, y1, drPos.GetMerkmalsWertByMerkmal("OF"), _fontNormal)
            DrawString(doc, x + ColumnLengthX, y1, drPos.L_A, _fontNormal)
            DrawString(doc, x + ColumnLengthX, y2, drPos.L_B, _fontNormal)
        End If

        Dim drSchl As DsAuftrag.SchliessungenRow = drPos.SchliessungenRow
        If Not IsNothing(drSchl) AndAlso Not drSchl.IsSPosNull Then
            DrawString(doc, x + XSPos, y1, drSchl.SposKennzeichen & drSchl.SPos.ToString, _fontNormal)
            If Not drSchl.IsSchliessungsNrNull Then DrawString(doc, x + XSPos, y2, drSchl.SchliessungsNr, _fontNormal)
        ElseIf Not drPos.IsFullSPosNull Then
            DrawString(doc, x + XSPos, y1, drPos.FullSPos, _fontNormal)
        End If

        If printtsk <> PrintTasks.mchart AndAlso printtsk <> PrintTasks.echart AndAlso printtsk <> PrintTasks.egroupchart Then
            If Not drPos.IsAuftragskennzeichenIDNull Then DrawString(doc, x + XType, y1, drPos.AuftragskennzeichenID, _fontNormal)
        End If
    End Sub

#End Region

#Region "Formatted text"

    ''' <summary>
    ''' Writes a formatted (RTF) or plain text from point on, wrapped at the given width, one
    ''' LineHeight per row; a new portrait page is started where a row would pass YEnde.
    ''' </summary>
    Private Sub DrawRtf(doc As PdfDocument, text As String, point As PointF, width As Single)
        If String.IsNullOrEmpty(text) Then Exit Sub

        Dim plain As String = text
        If text.TrimStart().StartsWith("{\rtf", StringComparison.Ordinal) Then
            Using box As New RichTextBox()
                box.Rtf = text
                plain = box.Text
            End Using
        End If

        Using measureBitmap As New Bitmap(1, 1),
              measure As Graphics = Graphics.FromImage(measureBitmap),
              measureFont As New Font("Verdana", 10.0F, FontStyle.Regular, GraphicsUnit.Point)
            measure.PageUnit = GraphicsUnit.Point
            For Each paragraph In plain.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
                Dim line As String = String.Empty
                For Each word In paragraph.Split(" "c)
                    Dim candidate = If(line.Length = 0, word, line & " " & word)
                    If line.Length > 0 AndAlso measure.MeasureString(candidate, measureFont).Width > width Then
                        DrawRtfLine(doc, line, point)
                        line = word
                    Else
                        line = candidate
                    End If
                Next
                DrawRtfLine(doc, line, point)
            Next
        End Using
    End Sub

    Private Sub DrawRtfLine(ByRef doc As PdfDocument, line As String, ByRef point As PointF)
        If point.Y + LineHeight > YEnde Then
            AddNewPage(doc, PdfPageOrientation.Portrait)
            point.Y = 0
        End If
        DrawString(doc, point, line, _stdRegFont)
        point.Y += LineHeight
    End Sub

#End Region

End Class
