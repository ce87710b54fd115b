' Lays out the order-head page of a printed order PDF with Syncfusion: it adds a portrait page,
' draws the grey section bars, fills the left column with installation data and the right column
' with order data, then places the addresses, the note, a single sika string and a grey footer.
' When there is room, it also draws a framed table of positions and the additional text lines
' under the last bar. The method keeps its drawing position in the shared _currentPoint field and
' moves it between fixed coordinates, so the later blocks do not depend on how many lines the
' earlier blocks wrote. Errors are not thrown to the caller; they are stored in _fehlertext and
' _exception.
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class PrintManager

#Region "PDF Creation"

    ''' <summary>
    ''' Returns the same document it received, with the order-head page added. On any exception it
    ''' stores the message and the exception in the class fields and returns Nothing, so callers
    ''' must test for Nothing before using the result.
    ''' </summary>
    Private Function PrintOrderHead(doc As PdfDocument) As PdfDocument
        Try
            AddNewPage(doc, PdfPageOrientation.Portrait)

            ' The value is 14 with the address block and 20 without it; it is set before any
            ' layout is drawn.
            _maxPosAufKopfdruck = 14

            'Top of the printed page.
            Dim yPozObjektadresse As Integer = 300
            ' The three bar positions are chained, giving 300, 400 and 445 by default, and 200,
            ' 300 and 345 when both addresses are missing.
            Dim yPozAbsender As Integer = yPozObjektadresse + 100
            Dim yPozSicherungskarte As Integer = yPozAbsender + 45
            Dim withObjektadresse As Boolean = True

            'Wenn es keine Objekt- und Lieferadresse gibt, sind die Positionen 
            '200 bis 300 frei und werden für den Aufruf von FillWarenliste verwendet
            If IsNothing(_objektAdresse) And IsNothing(_lieferadresse) Then
                ' Only when both the object address and the delivery address are absent does the
                ' layout move up by 100 points and skip the address headers.
                yPozObjektadresse = 200
                yPozAbsender = yPozObjektadresse + 100
                yPozSicherungskarte = yPozAbsender + 45
                _maxPosAufKopfdruck = 20
                withObjektadresse = False
            End If

            ' The page head has to be written first, because every later draw targets
            ' GetLastPage(doc), which is the page added above.
            WriteSeitenKopf(doc, Resources.Drucken_Auftragskopf, PrintTasks.OrderHead, True, True)

            _currentPoint.X = 0
            _currentPoint.Y = 110
            ' One 550-wide, 15-high bar shape is reused for every section header; only its Y
            ' changes, and the right-hand header always sits at X + 275.
            Dim rec As New RectangleF(_currentPoint.X, _currentPoint.Y, 550, 15)
            GetLastPage(doc).Graphics.DrawRectangle(_brushBgColor, rec)
            GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Anlagendaten, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
            GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Auftragsdaten, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 275, _currentPoint.Y)

            If withObjektadresse Then
                ' The object and delivery address headers sit at the fixed Y of 200 and are drawn
                ' only when the address block is kept.
                _currentPoint.Y = 200
                rec.Y = _currentPoint.Y
                GetLastPage(doc).Graphics.DrawRectangle(_brushBgColor, rec)
                GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Objektadresse, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                GetLastPage(doc).Graphics.DrawString(Resources.Drucken_AbweichendeLieferadresse, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 275, _currentPoint.Y)
            End If

            ' The bar at yPozObjektadresse carries the sender and note headers, and the bar at
            ' yPozAbsender carries the Sicherungskarte header; the variable names refer to the
            ' chain of positions, not to the labels.
            _currentPoint.Y = yPozObjektadresse
            rec.Y = _currentPoint.Y
            GetLastPage(doc).Graphics.DrawRectangle(_brushBgColor, rec)
            GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Absender, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
            GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Hinweis, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 275, _currentPoint.Y)

            _currentPoint.Y = yPozAbsender
            rec.Y = _currentPoint.Y

            GetLastPage(doc).Graphics.DrawRectangle(_brushBgColor, rec)
            GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Sicherungskarte, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)

            'Anlagendaten wenn vorhanden ausgeben
            If Not IsNothing(_anlagenKopfZeile) Then

                ' Installation lines start one bar height below the header, at 110 + 15 = 125, and
                ' each line written moves down by 10.
                _currentPoint.Y = 110
                _currentPoint.Y += 15

                GetLastPage(doc).Graphics.DrawString(Resources.Drucken_System, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                ' The System label is always printed, but its value only when the tested column is
                ' not null.
                If Not _anlagenKopfZeile.IsAnlagenSystemNull Then
                    GetLastPage(doc).Graphics.DrawString(_anlagenKopfZeile.AnlagenPlatformDaten, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                End If

                _currentPoint.Y += 10
                If Not String.IsNullOrEmpty(_anlagenKopfZeile.AnlagenkopfMerkmale) Then

                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Sonderausfuehrung, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(_anlagenKopfZeile.AnlagenkopfMerkmale, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    ' Each optional line advances Y only when it is printed, so missing values
                    ' leave no gaps.
                    _currentPoint.Y += 10
                End If

                ' The Sobez line needs both numbers present and neither equal to "00"; for
                ' example, S "12" and Z "03" print "12/03".
                If (Not _anlagenKopfZeile.IsSobezKennzahlZNull AndAlso Not _anlagenKopfZeile.IsSobezKennzahlSNull) _
                    AndAlso (_anlagenKopfZeile.SobezKennzahlS <> "00" And _anlagenKopfZeile.SobezKennzahlZ <> "00") Then


                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Sobez, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(_anlagenKopfZeile.SobezKennzahlS + "/" + _anlagenKopfZeile.SobezKennzahlZ, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                If _anlagenKopfZeile.PlusCliqInfo.HasValue Then
                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_CliqStatus, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    ' The CliqStatus value is printed as the PlusCliqInfoText entries joined by
                    ' single spaces, and only when PlusCliqInfo has a value.
                    GetLastPage(doc).Graphics.DrawString(String.Join(" ", _anlagenKopfZeile.PlusCliqInfoText), _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Hersteller, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                GetLastPage(doc).Graphics.DrawString(_dsOrder.Kopf.Hersteller(False).ToString("g"), _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                _currentPoint.Y += 10

                ' Because Not binds looser than =, this tests that the installation number column
                ' is not null before the number is used as a lookup key.
                If Not _anlagenKopfZeile?.IsAnlagenNrNull() = True Then
                    If Not String.IsNullOrEmpty(_anlagenKopfZeile.AnlagenNr) Then
                        ' The technical status and country code come from dictionaries keyed by
                        ' installation number; each line appears only when its key exists.
                        If TechnicalStatus.ContainsKey(_anlagenKopfZeile.AnlagenNr) Then
                            GetLastPage(doc).Graphics.DrawString(Resources.Drucken_TechnicalStatus, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                            GetLastPage(doc).Graphics.DrawString(TechnicalStatus(_anlagenKopfZeile.AnlagenNr), _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                            _currentPoint.Y += 10
                        End If

                        If LaenderKennzeichen.ContainsKey(_anlagenKopfZeile.AnlagenNr) Then
                            GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Laenderkennzeichen, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                            GetLastPage(doc).Graphics.DrawString(LaenderKennzeichen(_anlagenKopfZeile.AnlagenNr), _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                            _currentPoint.Y += 10
                        End If
                    End If
                End If


            End If

            ' EFunction
            If _dsOrder.EFunktionen.HasEGruppenFunctions Then
                ' The E-function icons are 10×10 bitmaps placed inside the top header bar at X 235
                ' and X 250. The two checks are independent, so both icons can appear side by
                ' side.
                _currentPoint.Y = 112.5
                _currentPoint.X = 235
                Dim ImageGrafik As New PdfBitmap(My.Resources.Resource.eGruppenFkt_BeideGN)
                GetLastPage(doc).Graphics.DrawImage(ImageGrafik, _currentPoint, New SizeF(10, 10))
            End If

            If _dsOrder.EFunktionen.HasEKeyFunctions Then
                _currentPoint.Y = 112.5
                _currentPoint.X = 250
                Dim ImageGrafik As New PdfBitmap(My.Resources.Resource.eEinzelFkt_BeideRT)
                GetLastPage(doc).Graphics.DrawImage(ImageGrafik, _currentPoint, New SizeF(10, 10))
            End If

            ' The order data column restarts at Y 125 and X 275, independent of how far the
            ' installation lines went down and of the icon drawing above.
            _currentPoint.Y = 110
            _currentPoint.Y += 15

            _currentPoint.X = 275
            'Auftragskopfdaten, wenn vorhanden
            If Not IsNothing(_auftragsKopfZeile) Then
                Dim kundenNr As String = String.Empty

                ' A deviating customer number takes precedence over the regular one. If both are
                ' null, kundenNr stays empty.
                If Not _auftragsKopfZeile.IsAbweichendeKdNrNull Then
                    kundenNr = _auftragsKopfZeile.AbweichendeKdNr
                ElseIf Not _auftragsKopfZeile.IsKundenNrNull Then
                    kundenNr = _auftragsKopfZeile.KundenNr
                End If

                ' The customer line prints if either the number or the responsible clerk is
                ' non-blank; for example, an empty number with a clerk "AB" still prints the line.
                ' The clerk is drawn in the small font 50 points further right and 3 points lower.
                If kundenNr.Trim().Length + ZustaendigerSb.Trim().Length > 0 Then
                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Kundennummer, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(kundenNr, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(ZustaendigerSb, _fontNormalKlein, PdfBrushes.Black, _currentPoint.X + 90 + 50, _currentPoint.Y + 3)
                    _currentPoint.Y += 10
                End If

                GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Auftragsart, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)

                Dim auftragsArt As String

                ' The order type name gets AuftragsArtZusatz appended in parentheses after two
                ' spaces when it is non-empty, so name N and addition Z give "N  (Z)".
                auftragsArt = String.Format(_auftragsKopfZeile.AuftragsArtRow.Bezeichnung)
                If AuftragsArtZusatz.Length > 0 Then
                    auftragsArt = auftragsArt + String.Format("  ({0})", AuftragsArtZusatz)
                End If

                GetLastPage(doc).Graphics.DrawString(auftragsArt, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)

                _currentPoint.Y += 10

                If Not IsDBNull(_auftragsKopfZeile.AuftragsDatum) Then

                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Auftragsdatum, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(_auftragsKopfZeile.AuftragsDatum.ToShortDateString, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                If Not _auftragsKopfZeile.IsBestellDatumNull Then

                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Uebertragung, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(_auftragsKopfZeile.BestellDatum.ToShortDateString, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                If Not String.IsNullOrEmpty(_auftragsKopfZeile.AngebotsNummer) Then

                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_QuoteRef, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    ' The quote number value is drawn in the bold font, unlike the plain values
                    ' above it.
                    GetLastPage(doc).Graphics.DrawString(_auftragsKopfZeile.AngebotsNummer, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                ' Each flag line below prints its label with the localized yes marker in bold and
                ' adds 10 to Y only when the flag is set.
                If _auftragsKopfZeile.CalculationOnly Then

                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_Auftragskopf_NurRechnen, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_J, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                If _auftragsKopfZeile.ReturnReason <> 0 Then

                    GetLastPage(doc).Graphics.DrawString(Resources.ReturnReason, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(ReturnReasonModule.GetLocalizedText(_auftragsKopfZeile.ReturnReason), _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                ' Read-only SPL orders never show the Sobez flag; the same IsReadOnlySpl check
                ' also suppresses the sender address further down.
                If _auftragsKopfZeile.ContainsSobez And Not _auftragsKopfZeile.IsReadOnlySpl Then

                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_HasSobez, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_J, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                If _auftragsKopfZeile.ContainsLieferklammern Then

                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_HasBrackets, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_J, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                If _auftragsKopfZeile.DocumentationOnlyBool Then

                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_DocuOnly, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_J, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

                If _auftragsKopfZeile.IsExamination Then
                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_IsExamination, _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)
                    GetLastPage(doc).Graphics.DrawString(Resources.Drucken_J, _fontAuftragsdatenFett, PdfBrushes.Black, _currentPoint.X + 90, _currentPoint.Y)
                    _currentPoint.Y += 10
                End If

            End If

            'Absender + Empfänger an festen positionen ohne Etiketten 

            If withObjektadresse = True Then

                ' Both addresses start at the fixed Y of 200, the object address in the left
                ' column and the delivery address at X 275.
                _currentPoint.Y = 200
                _currentPoint.X = 0
                WriteAdress(doc, _currentPoint, _objektAdresse, True, True)

                _currentPoint.Y = 200
                _currentPoint.X = 275
                WriteAdress(doc, _currentPoint, _lieferadresse, False, True)
            End If

            ' The sender block goes under the Absender bar. The editor address wins over the
            ' sender address, and neither is printed for read-only SPL orders.
            _currentPoint.Y = yPozObjektadresse
            _currentPoint.X = 0

            If Not _auftragsKopfZeile.IsReadOnlySpl Then
                If Not IsNothing(_bearbeiterAdresse) Then
                    WriteAdress(doc, _currentPoint, _bearbeiterAdresse, True, True)
                ElseIf Not IsNothing(_senderAdresse) Then
                    WriteAdress(doc, _currentPoint, _senderAdresse, True, True)
                End If
            End If


            ''Wenn Ersteller ungleich Versender, dann wird der Ersteller NICHT aufgeführt!!!
            'Genaue Erläuterung siehe: 09472
            If _senderGleichErsteller = False And PridarixIntern = True Then
                ' The internal hint is drawn in small type at X 150, on the same Y as the Absender
                ' bar, only when the sender differs from the creator and PridarixIntern is set.
                GetLastPage(doc).Graphics.DrawString("Ersteller ungleich Versender!", _fontNormalKlein, PdfBrushes.Black, 150, yPozObjektadresse)
            End If

            _currentPoint.Y = yPozObjektadresse
            ' The note text starts one bar height below the Hinweis bar in the right column.
            _currentPoint.Y += 15

            _currentPoint.X = 275

            ' The note is passed through BasicHelper.BreakString with the arguments 50 and 15
            ' before it is drawn as one string.
            GetLastPage(doc).Graphics.DrawString(BasicHelper.BreakString(_auftragsKopfZeile.Hinweis, 50, 15), _fontAuftragsKopfDaten, PdfBrushes.Black, _currentPoint.X, _currentPoint.Y)


            _currentPoint.Y = yPozAbsender
            ' The sika string goes on the Sicherungskarte bar at X 110, 3 points down.
            _currentPoint.X = 110

            'sika Information ausgeben, wenn nur eine zutrifft
            If Order.SikaStrings.Rows.Count = 1 Then
                GetLastPage(doc).Graphics.DrawString(Order.SikaStrings(0).SiKaString, _fontNormal, PdfBrushes.Gray, _currentPoint.X, _currentPoint.Y + 3)
            End If


            ' A null status hint is replaced with an empty string in the order's dataset row
            ' itself, so the footer text below always has a value. The change stays in the row
            ' after printing.
            If Order.AuftragsKopf(0).IsPridarixStatusHinweisNull Then Order.AuftragsKopf(0).PridarixStatusHinweis = ""

            ' The footer records the print date, time, Windows user name, order ID and status
            ' hint.
            Dim sInformation As String = String.Format("gedruckt am {0} um {1}Uhr von: {2}, ID: {3}, Status: {4}",
                                                       DateTime.Today.ToShortDateString,
                                                       DateTime.Now.ToShortTimeString,
                                                       Environment.UserName, Order.AuftragsKopf(0).ID.ToString, Order.AuftragsKopf(0).PridarixStatusHinweis)


            _currentPoint.X = 0
            ' The footer sits at the fixed Y of 770, in light grey.
            _currentPoint.Y = 770
            GetLastPage(doc).Graphics.DrawString(sInformation, _fontNormalKlein, PdfBrushes.LightGray, _currentPoint.X, _currentPoint.Y)


            ' And binds tighter than Or, so this block runs when the position list is enabled and
            ' fits, or when the error list fits and there are additional texts.
            If PrintAdditionalPositionList And PositionsFitOnOrderHead() Or ErrorListFitOnOrderHead() And AdditionalTexts.Count > 0 Then

                'massgeblich sind die Positionen, die auf den Aufrtragskopf gedruckt werden können, ohne die Thronfolge zu zerreissen

                _currentPoint.X = 0
                ' The table geometry hangs off yPozSicherungskarte (445, or 345 without
                ' addresses). Its header row sits 20 points above, at 425 or 325, and p_WarenListe
                ' starts on that header row.
                _currentPoint.Y = yPozSicherungskarte
                Dim p_Grenze_oben As New PointF(_currentPoint.X, _currentPoint.Y)
                Dim p_Grenze_Warenliste As New PointF(_currentPoint.X, _currentPoint.Y - 20)
                Dim p_WarenListe As New PointF(p_Grenze_oben.X, p_Grenze_Warenliste.Y)

                If PrintAdditionalPositionList And PositionsFitOnOrderHead() Then

                    ' From here on, _currentPoint points at the table header row rather than at
                    ' the page text.
                    _currentPoint = p_Grenze_Warenliste
                    'Tabellen einrahmungen -> Warenliste
                    WriteAlternatingRowBackgrounds(doc, _currentPoint, ContentWidth, _postionsForOrderhead.Count, 20)


                    'Warenliste einrahmen
                    Dim rect As New RectangleF(p_Grenze_Warenliste.X, p_Grenze_Warenliste.Y, 0.5, (_postionsForOrderhead.Count + 1) * 20)

                    ''Warenliste Hauptlinien
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)

                    ''Warenliste Linien verlängern für Spaltentrenner
                    rect.X = 25
                    ' The column separators are drawn at fixed X values from 25 to 538, so they
                    ' must stay in step with the columns written by WriteColumnHeads and
                    ' WritePositionLine.
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                    rect.X = 115
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                    rect.X = 400
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)

                    rect.X = 210
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                    rect.X = 340

                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                    rect.X = 365
                    ' The separator at X 365 is left out when the order number is printed.
                    If Not _printAuftragsNummer Then GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)

                    rect.X = 160
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                    rect.X = 185
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)

                    rect.X = 470
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                    rect.X = 495
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)
                    rect.X = 538
                    GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, rect)

                    ' The column heads use an integer Point, so the header row Y is converted with
                    ' CInt.
                    WriteColumnHeads(doc, New Point(0, CInt(p_WarenListe.Y)), PrintTasks.OrderHead)

                    'Orginalauftrag Positionen drucken auf Basis der Colums
                    p_WarenListe = p_Grenze_oben


                    'Work with _postionsForOrderhead instead of Order.Positionen
                    For Each singlePos As DsAuftrag.PositionenRow In _postionsForOrderhead
                        ' Position rows start at p_Grenze_oben, the first row below the header,
                        ' and step down 20 points each. After the loop, p_WarenListe is just below
                        ' the last row.
                        WritePositionLine(doc, singlePos, p_WarenListe, PrintTasks.OrderHead)
                        p_WarenListe.Y += 20
                    Next

                End If


                If ErrorListFitOnOrderHead() Then
                    ' The additional texts start 10 points below the current table position. If no
                    ' positions were printed, that position is still the header row, for example
                    ' 425 + 10 = 435.
                    p_WarenListe.Y += 10

                    For Each textString As String In AdditionalTexts
                        ' Each additional text line takes a 20-point row, the same step as a
                        ' position row.
                        WriteAdditionalLine(doc, textString, p_WarenListe)
                        p_WarenListe.Y += 20
                    Next

                End If

            End If

            Return doc

        Catch ex As Exception
            ' Both fields keep only the most recent failure; the partially drawn document is
            ' discarded from the return value.
            _fehlertext = ex.Message
            _exception = ex
            Return Nothing
        End Try

    End Function

#End Region

End Class
