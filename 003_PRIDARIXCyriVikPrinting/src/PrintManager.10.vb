' Draws the page header and row content for printed orders onto the last page of a Syncfusion PDF
' document. WriteSeitenKopf moves the shared _currentPoint cursor through the logo, the icon, the
' title band and the order and installation data, which it reads from class fields.
' WritePositionLineShort writes one position as two text rows. Write_M_FunctionLine writes one row
' of values looked up in FunktionsTabelle. All drawing goes through helpers that take explicit
' coordinates, so the order of the steps only matters where the cursor is reused.
Imports System.Drawing
Imports Syncfusion.Pdf.Graphics
Imports PRIDARIX.CyriVik.DataAccessLayer
'Muss eingebunden werden 
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Barcode
Imports PRIDARIX.CyriVik.Common

Partial Public Class PrintManager

#Region "Declarations"

    ''' <summary>
    ''' Created on the first order-head header that has a barcode number, then reused by every later
    ''' header, so the TrueType font is built only once.
    ''' </summary>
    Private _fontBarcode As PdfFont

#End Region

#Region "Kopfdaten"

    ''' <summary>
    ''' Starts by putting the cursor back at the page origin. It draws the background blocks first
    ''' and the text afterwards, so later drawing lands on top of the coloured rectangles. Where the
    ''' cursor ends depends on the task and the layout branch, for example Y = 65 in the generic
    ''' layout when a logo is printed.
    ''' </summary>
    Private Sub WriteSeitenKopf(ByRef doc As PdfDocument, titel As String, printtsk As PrintTasks, printLogo As Boolean, printBackground As Boolean)
        _currentPoint.Y = 0
        _currentPoint.X = 0
        Dim r As RectangleF
        ' Width of the marker rectangle and the background band. Chart tasks use XSika, techvalues
        ' and productionpapers use _sbQuer, and every other task keeps ContentWidth.
        Dim sbReferences As Integer = ContentWidth
        Select Case printtsk
            Case PrintTasks.mchart, PrintTasks.echart, PrintTasks.egroupchart, PrintTasks.functionchart
                sbReferences = XSika
            Case PrintTasks.techvalues, PrintTasks.productionpapers
                sbReferences = _sbQuer
        End Select

        ' Drawn before the logo and the title, so the pale green block, 120 high, sits underneath
        ' them.
        If AX_Manuell Then
            r = New RectangleF(_currentPoint.X, _currentPoint.Y, sbReferences, 120)
            DrawRectangle(doc, r, PdfBrushes.PaleGreen)
        End If
        If printLogo = True Then
            ' The logo is sized against a 100 by 30 box, and the Y coordinate is still 0 here.
            ' Tasks listed below keep the logo top left. Other tasks centre it, for example at X =
            ' CenterX - 50 for a logo 100 wide.
            Dim newsize As Size = BasicHelper.ReSize(New Size(Logo.Width, Logo.Height), New Size(100, 30))
            'neu positionieren 
            Select Case printtsk
                Case PrintTasks.mchart, PrintTasks.echart, PrintTasks.techvalues, PrintTasks.functionchart, PrintTasks.productionpapers 'oben links 
                    _currentPoint.X = 0
                Case Else
                    _currentPoint.X = CenterX - CInt(newsize.Width / 2)
            End Select
            'Logo Oben Mittig  
            DrawImage(doc, _currentPoint, Logo, New SizeF(newsize.Width, newsize.Height))
        End If
        ' Logo oben rechts 
        _currentPoint.X = 441
        ' Fixed spot at the top right for a 25 by 25 icon. Both echart and egroupchart get the E
        ' icon, mchart gets the M icon, and other tasks get none.
        _currentPoint.Y = 0


        If printtsk = PrintTasks.echart Or printtsk = PrintTasks.egroupchart Then
            DrawImage(doc, _currentPoint, My.Resources.Resource.ELarge, New SizeF(25, 25))
        ElseIf printtsk = PrintTasks.mchart Then
            DrawImage(doc, _currentPoint, My.Resources.Resource.MLarge, New SizeF(25, 25))
        End If

        ' The title band starts at Y = 30, below the 30-high logo slot, or at the top when no logo
        ' is printed. The optional background behind it is 70 high.
        _currentPoint.X = 0
        _currentPoint.Y = 30
        If printLogo = False Then _currentPoint.Y = 0
        If printBackground Then
            r = New RectangleF(_currentPoint.X, _currentPoint.Y, sbReferences, 70)
            DrawRectangle(doc, r, _brushBgColor)
        End If

        ' The white box with a black border (130 by 18) is the frame for the order number, which
        ' is drawn at X + 210, Y + 2 further down.
        If printtsk = PrintTasks.orderhead Then
            Dim rec As New RectangleF(_currentPoint.X + 200, _currentPoint.Y + 3, 130, 18)
            Dim brush As New PdfPen(Color.Black)
            GetLastPage(doc).Graphics.DrawRectangle(brush, PdfBrushes.White, rec)
        End If

        DrawString(doc, _currentPoint.X, _currentPoint.Y, titel, _fontSeitentitel, PdfBrushes.Gray)

        'Anlagernummer 

        If {PrintTasks.techvalues, PrintTasks.functionchart, PrintTasks.mchart, PrintTasks.echart, PrintTasks.productionpapers}.Contains(printtsk) AndAlso
            (Not _anlagenKopfZeile.IsAnlagenNrNull AndAlso Not String.IsNullOrEmpty(_anlagenKopfZeile.AnlagenNr) AndAlso (_anlagenKopfZeile.AnlagenNr <> "0")) Then
            ' Drawn at a fixed page position, independent of the cursor. It is skipped when the
            ' number is null, empty or "0", and egroupchart is not in the task list.
            DrawString(doc, 261, 0, _anlagenKopfZeile.AnlagenNr, _fontAnlagenNummer, PdfBrushes.Gray)
        End If

        ' The barcode text goes at a fixed spot, (411, 0), only on order heads that have a barcode
        ' number.
        If printtsk = PrintTasks.orderhead And Not IsNothing(Barcodenummer) Then
            Dim barcodtext As PdfFont
            If _fontBarcode Is Nothing Then _fontBarcode = New PdfTrueTypeFont(New Font("MRV ITF25MA", 16, GraphicsUnit.Point))
            barcodtext = _fontBarcode
            GetLastPage(doc).Graphics.DrawString(Barcodenummer, barcodtext, PdfBrushes.Black, 411, 0)
        End If
        'Erster Auftragscode 

        Try
            ' The number is only written into the box when its text is longer than two characters,
            ' for example 1234 but not 12. Any exception while reading the row is swallowed, so
            ' the rest of the header is still drawn.
            If (Not _auftragsKopfZeile Is Nothing AndAlso Not _auftragsKopfZeile.IsPRIDARIXAuftragsNrNull AndAlso
                _auftragsKopfZeile.PRIDARIXAuftragsNr.ToString.Length > 2) And printtsk = PrintTasks.orderhead Then
                DrawString(doc, _currentPoint.X + 210, _currentPoint.Y + 2, _auftragsKopfZeile.PRIDARIXAuftragsNr.ToString, _fontSeitentitel, PdfBrushes.Gray)
            End If
        Catch
        End Try

        ' Moves below the title: to Y = 55 with a logo, or Y = 25 without one. The generic layout
        ' starts its caption row here.
        _currentPoint.Y += 25

        ' Chart and technical tasks get label and value pairs in two columns. Every other task
        ' gets a four-column caption row with the values one row below it.
        Select Case printtsk
            Case PrintTasks.mchart, PrintTasks.echart, PrintTasks.egroupchart, PrintTasks.techvalues, PrintTasks.functionchart, PrintTasks.productionpapers

                'a) Kopfdaten für lange Kopfdaten 

                If Not IsNothing(_anlagenKopfZeile) Then

                    ' The left column always starts at Y = 50, whatever the logo setting. Labels
                    ' go at X, values at X + 90, and the cursor moves down 10 only when a row is
                    ' actually drawn, so skipped rows leave no gaps.
                    _currentPoint.X = 0
                    _currentPoint.Y = 50
                    ' System in Drucken_System geändert, Anforderung von Matrix-Management
                    DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_System, _fontAuftragsKopfDaten, PdfBrushes.Black)
                    DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, _anlagenKopfZeile.AnlagenPlatformDaten, _fontAuftragsKopfDaten, PdfBrushes.Black)
                    _currentPoint.Y += 10

                    If Not String.IsNullOrEmpty(_anlagenKopfZeile.AnlagenkopfMerkmale) Then
                        DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_Sonderausfuehrung, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, _anlagenKopfZeile.AnlagenkopfMerkmale, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        _currentPoint.Y += 10
                    End If
                    ' Needs both codes to be present and both to differ from "00". A row with S =
                    ' "12" and Z = "03" prints "12/03", while one with either code at "00" is left
                    ' out.
                    If Not _anlagenKopfZeile.IsSobezKennzahlZNull AndAlso Not _anlagenKopfZeile.IsSobezKennzahlSNull _
                                      AndAlso (_anlagenKopfZeile.SobezKennzahlS <> "00" And _anlagenKopfZeile.SobezKennzahlZ <> "00") Then
                        DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_Sobez, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, _anlagenKopfZeile.SobezKennzahlS + "/" + _anlagenKopfZeile.SobezKennzahlZ, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        _currentPoint.Y += 10
                    End If
                    If Not _anlagenKopfZeile.IsAnlagenDatumNull Then
                        DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.InstallationHead_InstallationDate, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        ' ToShortDateString formats the date in the current culture.
                        DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, _anlagenKopfZeile.AnlagenDatum.ToShortDateString, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        _currentPoint.Y += 10
                    End If

                    'Cliq
                    If _anlagenKopfZeile.PlusCliqInfo.HasValue Then
                        ' Shown only when the nullable Cliq value is set; its text parts are
                        ' joined with single spaces.
                        DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_CliqStatus, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, String.Join(" ", _anlagenKopfZeile.PlusCliqInfoText), _fontAuftragsKopfDaten, PdfBrushes.Black)
                        _currentPoint.Y += 10
                    End If

                    ' Auftragsnummer, Kommision and Grundprofile on Other Sidew 

                    _currentPoint.X = 261
                    ' Right-hand column at X = 261. It starts at Y = 30 for techvalues,
                    ' functionchart and productionpapers, and at 50 for the chart tasks.
                    If {PrintTasks.techvalues, PrintTasks.functionchart, PrintTasks.productionpapers}.Contains(printtsk) Then _currentPoint.Y = 30 Else _currentPoint.Y = 50
                    'Seite 2 für Alte Prints 
                    'Auftragsnummer 
                    If Not IsNothing(_auftragsKopfZeile) AndAlso Not _auftragsKopfZeile.IsPRIDARIXAuftragsNrNull AndAlso
                        _auftragsKopfZeile.PRIDARIXAuftragsNr <> 0 Then
                        DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_AuftragsnummerKurz, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, _auftragsKopfZeile.PRIDARIXAuftragsNr.ToString, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        _currentPoint.Y += 10
                    End If
                    'Kommission 
                    If Not IsNothing(_auftragsKopfZeile) AndAlso Not _auftragsKopfZeile.IsKommissionNull AndAlso (Not String.IsNullOrEmpty(_auftragsKopfZeile.Kommission)) Then
                        DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_Kommission, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, _auftragsKopfZeile.Kommission, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        _currentPoint.Y += 10
                    End If

                    ' HBN follows Kommission in the same column, and each row is only drawn when
                    ' its value is non-null and non-empty.
                    If Not IsNothing(_auftragsKopfZeile) AndAlso Not _auftragsKopfZeile.IsHBNNull AndAlso (Not String.IsNullOrEmpty(_auftragsKopfZeile.HBN)) Then
                        DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_HBN, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, _auftragsKopfZeile.HBN, _fontAuftragsKopfDaten, PdfBrushes.Black)
                        _currentPoint.Y += 10
                    End If
                    'Grundprofile 
                    _currentPoint.Y = 50

                    ' The cursor was reset to 50 just above, so these base rows start at 50 no
                    ' matter how many order rows were drawn. For these tasks the order rows began
                    ' at 30, so only two of them fit above 50.
                    If {PrintTasks.techvalues, PrintTasks.functionchart, PrintTasks.productionpapers}.Contains(printtsk) Then
                        If Not String.IsNullOrEmpty(_anlagenKopfZeile.Grundprofil) Then
                            DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_Grundprofil, _fontAuftragsKopfDaten, PdfBrushes.Black)
                            DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, _anlagenKopfZeile.Grundprofil, _fontAuftragsKopfDaten, PdfBrushes.Black)
                            _currentPoint.Y += 10
                        End If
                        If Not IsNothing(_anlagenKopfZeile.Grundkerben) Then
                            DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_Grundkerben, _fontAuftragsKopfDaten, PdfBrushes.Black)
                            If Not IsNothing(_anlagenKopfZeile.Grundkerben) Then DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, String.Join(" ", _anlagenKopfZeile.Grundkerben), _fontAuftragsKopfDaten, PdfBrushes.Black)
                            _currentPoint.Y += 10
                        End If
                        ' An array with no elements joins to an empty string and is skipped, just
                        ' as Nothing is.
                        If Not IsNothing(_grundWelle) AndAlso Not String.IsNullOrEmpty(String.Join(" ", _grundWelle)) Then
                            DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_Grundwelle, _fontAuftragsKopfDaten, PdfBrushes.Black)
                            DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, String.Join(" ", _grundWelle), _fontAuftragsKopfDaten, PdfBrushes.Black)
                            _currentPoint.Y += 10
                        End If

                        If Not IsNothing(_grundSAT) AndAlso Not String.IsNullOrEmpty(String.Join(" ", _grundSAT)) Then
                            DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_SAT, _fontAuftragsKopfDaten, PdfBrushes.Black)
                            DrawString(doc, _currentPoint.X + 90, _currentPoint.Y, String.Join(" ", _grundSAT), _fontAuftragsKopfDaten, PdfBrushes.Black)
                            _currentPoint.Y += 10
                        End If
                    End If
                End If
            ' Captions are drawn in gray at X offsets 0, 180, 360 and 450, and the bold values go
            ' one row (10) below. Kommission and HBN are only checked for null here, not for empty
            ' text.
            Case Else
                ' b) Auftragskopfdaten 
                ' Für alle anderen Wechseln 
                DrawString(doc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Drucken_Kommission, _fontNormal, PdfBrushes.Gray)
                DrawString(doc, _currentPoint.X + 180, _currentPoint.Y, Localisation.Properties.Resources.Drucken_HBN, _fontNormal, PdfBrushes.Gray)
                DrawString(doc, _currentPoint.X + 360, _currentPoint.Y, Localisation.Properties.Resources.Drucken_Anlagennummer, _fontNormal, PdfBrushes.Gray)
                DrawString(doc, _currentPoint.X + 450, _currentPoint.Y, Localisation.Properties.Resources.Drucken_Auftragsnummer, _fontNormal, PdfBrushes.Gray)
                _currentPoint.Y += 10
                If Not IsNothing(_auftragsKopfZeile) AndAlso Not _auftragsKopfZeile.IsKommissionNull Then
                    DrawString(doc, _currentPoint.X, _currentPoint.Y, _auftragsKopfZeile.Kommission, _fontAuftragsdatenFett, PdfBrushes.Black)
                End If
                If Not IsNothing(_auftragsKopfZeile) AndAlso Not _auftragsKopfZeile.IsHBNNull Then
                    DrawString(doc, _currentPoint.X + 180, _currentPoint.Y, _auftragsKopfZeile.HBN, _fontAuftragsdatenFett, PdfBrushes.Black)
                End If

                ' An installation number of "0" is treated as missing and leaves the column empty.
                If Not IsNothing(_anlagenKopfZeile) AndAlso Not _anlagenKopfZeile.IsAnlagenNrNull AndAlso (_anlagenKopfZeile.AnlagenNr <> "0") Then
                    DrawString(doc, _currentPoint.X + 360, _currentPoint.Y, _anlagenKopfZeile.AnlagenNr, _fontAuftragsdatenFett, PdfBrushes.Black)
                End If
                If Not IsNothing(_auftragsKopfZeile) AndAlso Not _auftragsKopfZeile.IsMatrixAuftragsNrNull Then

                    ' This column shows MatrixAuftragsNr, not PRIDARIXAuftragsNr.
                    DrawString(doc, _currentPoint.X + 450, _currentPoint.Y, _auftragsKopfZeile.MatrixAuftragsNr.ToString(), _fontAuftragsdatenFett, PdfBrushes.Black)
                End If
        End Select

    End Sub

#End Region

#Region " Standardpositionszeile für fast alle Auftraege"

    ''' <summary>
    ''' Writes two text rows 10 apart, starting at startPosition. Only the first column follows
    ''' startPosition.X; the description column at 26 and the closure column at 116 are fixed page
    ''' positions. For example, a start of (0, 200) puts the second row at Y = 210.
    ''' </summary>
    Private Sub WritePositionLineShort(ByRef doc As PdfDocument, drPos As DsAuftrag.PositionenRow, drSchl As DsAuftrag.SchliessungenRow, startPosition As PointF, printtsk As PrintTasks)
        Dim pos As New PointF(startPosition.X, startPosition.Y)
        Dim currString As String = String.Empty
        Dim currFont = _fontNormal

        'Für Mestechnik andere Schrift
        If Not IsNothing(drPos) Then
            ' Positions with code "K" are printed bold only on mchart, echart and positionlist.
            If (printtsk = PrintTasks.mchart Or printtsk = PrintTasks.echart Or printtsk = PrintTasks.positionlist) _
                    AndAlso Not drPos.IsAuftragskennzeichenIDNull AndAlso (drPos.AuftragskennzeichenID = "K") Then currFont = _fontNormalFett

            ' A position number of 0 or less leaves the number column empty.
            If drPos.AuftragsPositionNr > 0 Then DrawString(doc, pos, drPos.AuftragsPositionNr.ToString, _fontNormal)
            pos.X = 26
            DrawString(doc, pos, drPos.Bezeichnung1, currFont)
        End If
        pos.X = 116
        ' SPos 
        If Not IsNothing(drSchl) AndAlso (Not drSchl.IsSPosNull) Then
            DrawString(doc, pos, drSchl.SPos.ToString(), _fontNormal)
        End If
        pos.Y += 10.0F
        pos.X = startPosition.X

        If Not IsNothing(drPos) Then
            ' When the code is null, the empty string is drawn. "F" is printed bold only for
            ' orders of type BasicinfoManuell.
            If Not drPos.IsAuftragskennzeichenIDNull Then currString = drPos.AuftragskennzeichenID
            If _auftragsKopfZeile.AuftragsArt = Common.Enums.AuftragsArt.BasicinfoManuell AndAlso currString = "F" Then
                DrawString(doc, pos, currString, _fontNormalFett)
            Else
                DrawString(doc, pos, currString, _fontNormal)
            End If
            pos.X = 26
            If Not drPos.IsBezeichnung2Null Then DrawString(doc, pos, drPos.Bezeichnung2, _fontNormal)
        End If
        'SPosn 
        pos.X = 116
        ' The closure number is printed only when SPos is also set. Internally, a differing old
        ' SPos is added in brackets: SchliessungsNr 7, SPos 3 and OldSPos "5" print "7 [ 5 ]".
        If Not IsNothing(drSchl) AndAlso Not drSchl.IsSchliessungsNrNull AndAlso Not drSchl.IsSPosNull Then
            currString = drSchl.SchliessungsNr.ToString()
            If PridarixIntern Then
                If Not drSchl.OldSPos = drSchl.SPos.ToString() Then
                    currString += $" [ {drSchl.OldSPos} ]"
                End If
            End If
            DrawString(doc, pos, currString, _fontNormal)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Looks up the first FunktionsTabelle row whose SchlID equals the closure ID. It then draws
    ''' the cells at column indexes startColumn + 1 through startColumn + anzColumns, side by side,
    ''' one LineHeight apart. Nothing is drawn when the closure, the table or a matching row is
    ''' missing.
    ''' </summary>
    Private Sub Write_M_FunctionLine(doc As PdfDocument,
                                     drSchl As DsAuftrag.SchliessungenRow,
                                     startPosition As PointF, startColumn As Integer, anzColumns As Integer)

        If Not IsNothing(drSchl) AndAlso Not IsNothing(FunktionsTabelle) Then
            ' The first value is inset by 3.25 to the right and 10/3 down from the cell origin.
            Dim pos As New PointF(CSng(startPosition.X + 3.25), CSng(startPosition.Y + (10.0 / 3.0)))
            Dim schlRows = FunktionsTabelle.Select("SchlID='" + drSchl.ID.ToString() + "'")
            If schlRows.Length = 0 Then Exit Sub
            Dim tmpRow = schlRows(0)
            For idx = startColumn + 1 To startColumn + anzColumns
                ' Indexes above Count - 2 stop the loop, so the last column is never printed. With
                ' 10 columns, startColumn 5 and anzColumns 6, indexes 6, 7 and 8 are drawn and the
                ' loop ends at 9.
                If idx > FunktionsTabelle.Columns.Count - 2 Then Exit For
                Dim tmpString = tmpRow(idx).ToString()
                DrawString(doc, pos, tmpString, _fontNormal)
                pos.X += LineHeight
            Next
        End If
    End Sub

End Class
