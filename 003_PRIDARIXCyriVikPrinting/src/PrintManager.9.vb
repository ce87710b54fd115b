' Renders production-list and rich-text pages into Syncfusion PDF documents, saves them to files,
' and supplies the logo bitmap. PrintProdList lays out a landscape table of order positions,
' twenty per page, and calls itself for each following page. It keeps the page index, the row
' counter and the per-profile quantity sums in class fields across those calls. PrintRtf appends
' portrait pages for one note, and SaveRtfAsPdf chains it over a list of notes before saving and
' closing the file. SaveAktionsProtokollAsPdf instead sets print state on the instance and hands
' the building to SamplePDF.
Imports System.Drawing
Imports System.IO
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics

Partial Public Class PrintManager

#Region "Constants and Declarations"

#Region "Private Fields"

    'aktuelle Seite beim Drucken der großen Prodlist

    'aktuelle Position beim Drucken der großen Prodlist

    'Order sheet width

#End Region

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Draws one page of the production list and then recurses for the next page. For the list to
    ''' start at the first position, _aktXPage and _aktXPos must be zero on the first call. If the
    ''' order has neither technical values nor positions, it returns Nothing, but only after the
    ''' page and its header have been added.
    ''' </summary>
    Private Function PrintProdList(doc As PdfDocument) As PdfDocument
        'get page
        AddNewPage(doc, PdfPageOrientation.Landscape)

        ' id tracks the drawing position. Column heads sit at Y 110, and each data row takes 20
        ' units, with a second text line at Y+10.
        Dim id As PointF = New PointF
        id.Y = 110

        WriteSeitenKopf(doc, Resources.Drucken_ProductionPapers, PrintTasks.productionpapers, True, True)
        WriteAlternatingRowBackgrounds(doc, id, _sbQuer, 20, 20)

        'get information out of main dataset
        If Not Order.TechnischenWerte.Any AndAlso Not Order.Positionen.Any Then
            Return Nothing
        End If

        id.Y = 110
        DrawString(doc, 0, id.Y, Resources.Drucken_Bezeichnung, _fontColumnHeads)
        DrawString(doc, 90, id.Y, Resources.Drucken_ZA, _fontColumnHeads)
        DrawString(doc, 115, id.Y, Resources.Drucken_SLA, _fontColumnHeads)
        DrawString(doc, 140, id.Y, Resources.Drucken_Artikel, _fontColumnHeads)
        DrawString(doc, 300, id.Y, Resources.Drucken_SchlNr, _fontColumnHeads)
        DrawString(doc, 300, id.Y + 10, Resources.Drucken_SPos, _fontColumnHeads)
        DrawString(doc, 345, id.Y, Resources.Drucken_SobezS, _fontColumnHeads)
        DrawString(doc, 345, id.Y + 10, Resources.Drucken_SobezZ, _fontColumnHeads)
        DrawString(doc, 400, id.Y, Resources.Drucken_Cuttings, _fontColumnHeads)
        DrawString(doc, 530, id.Y, Resources.Drucken_Profil, _fontColumnHeads)
        ' The wave and side-scan sub-heads are drawn only when the order holds any such values.
        If Order.TechnischenWerte.Sperrwelle.Any Then
            DrawString(doc, 530, id.Y + 10, Resources.Drucken_Wave, _fontColumnHeads)
        End If
        If Order.TechnischenWerte.SeitlicheAbtastung.Any Then
            DrawString(doc, 585, id.Y + 10, Resources.Drucken_SAT, _fontColumnHeads)
        End If
        DrawString(doc, 620, id.Y, Resources.Drucken_Fillings, _fontColumnHeads)
        DrawString(doc, 620, id.Y + 10, Resources.Drucken_DiscSetup, _fontColumnHeads)

        ' Separator under the column heads; the first data row is drawn at Y 130.
        id.Y = 130
        id.X = 0
        DrawLine(doc, id, New PointF(_sbQuer, id.Y))
        id.Y = 130

        ' The loop bounds are fixed when the loop starts: _aktXPage*20 to _aktXPos+19. With 19
        ' positions, page 0 covers i 0 to 19, drawing rows 0 to 18, and i 19 prints the totals.
        ' With 20 positions, i never equals 20 on page 0, so the totals land on page 1 at i 20.
        Dim anzPositionen As Integer = Order.Positionen.Count

        ' Letters used below to split a filling value into a name part and a location part.
        Dim stichworte = "ABCDEFGHJKLMNZ".ToArray

        '20 Positionen je Seite
        For i = _aktXPage * 20 To _aktXPos + 20 - 1
            'Gesamtsumme schreiben
            If i = anzPositionen Then
                'Erst die Sortenergebnisse
                If _sumProfilZ.Count > 1 Then
                    ' Reached when i equals the position count, one slot past the last row.
                    ' Subtotals appear only when there is more than one profile. Single always
                    ' finds the key because both sum dictionaries receive the same keys together.
                    For Each profil In _sumProfilZ
                        id.Y += 20
                        DrawString(doc, 0, id.Y, String.Format("{1} ({0})", profil.Key, Resources.Drucken_Total), _fontNormal)
                        DrawString(doc, 90, id.Y, profil.Value.ToString(), _fontNormal)
                        DrawString(doc, 115, id.Y, _sumProfilS.Single(Function(k) k.Key = profil.Key).Value.ToString(), _fontNormal)
                    Next
                End If
                'Dann die Gesamtsumme
                id.Y += 20
                DrawString(doc, 0, id.Y, Resources.Drucken_Total, _fontNormalFett)
                ' Grand totals add up the profile dictionaries, so positions without a closure
                ' row, which never enter them, are not counted.
                DrawString(doc, 90, id.Y, (Aggregate k In _sumProfilZ Into Sum(k.Value)).ToString(), _fontNormalFett)
                DrawString(doc, 115, id.Y, (Aggregate k In _sumProfilS Into Sum(k.Value)).ToString(), _fontNormalFett)
            End If

            'Ab hier die normalen Zeilen
            If i <= anzPositionen - 1 Then
                Dim row As DsAuftrag.PositionenRow = Nothing
                ' Positions with IstGS come first, because False sorts before True for Not IstGS,
                ' and then follow by position number; the i-th one is taken. The sort is repeated
                ' for every row.
                row = Order.Positionen.OrderBy(Function(p) Not p.IstGS).ThenBy(Function(p) p.AuftragsPositionNr).ElementAtOrDefault(i)

                DrawString(doc, 0, id.Y, row.Bezeichnung1, _fontNormal)
                DrawString(doc, 0, id.Y + 10, row.Bezeichnung2, _fontNormal)
                DrawString(doc, 90, id.Y, row.AnzahlZ.ToString(), _fontNormal)
                DrawString(doc, 115, id.Y, row.AnzahlS.ToString(), _fontNormal)
                DrawString(doc, 140, id.Y, BasicHelper.BreakString(row.ArtikelString, 40, 7), _fontNormalKlein, PdfBrushes.Black)

                ' Without a closure row, only name, counts and article are printed, but the row
                ' still advances _aktXPos and Y.
                If row.SchliessungenRow Is Nothing Then
                    _aktXPos += 1
                    id.Y += 20
                Else
                    If Not row.SchliessungenRow.IsSchliessungsNrNull Then
                        DrawString(doc, 300, id.Y, row.SchliessungenRow.SchliessungsNr, _fontNormal)
                    End If

                    DrawString(doc, 300, id.Y + 10, row.SchliessungenRow.FullSPos, _fontNormal)

                    If Not String.IsNullOrEmpty(row.SobezS) Then
                        DrawString(doc, 345, id.Y, row.SobezS, _fontNormal)
                    ElseIf Not row.SchliessungenRow Is Nothing Then
                        DrawString(doc, 345, id.Y, row.SchliessungenRow.Sobez, _fontNormal)
                    End If
                    DrawString(doc, 345, id.Y + 10, row.SobezZ, _fontNormal)

                    'nur drucken, wenne es sich um eine Schließung handelt
                    If row.AnzahlS > 0 OrElse row.IsSchluessel Then
                        ' Cuttings are placed by Merkmal number: Merkmal 1 at X 400, Merkmal 3 at
                        ' X 440. ToDictionary keys on Merkmal, so each Merkmal may occur only once
                        ' per closure.
                        For Each m In Order.TechnischenWerte.GetKerben(row.SchliessungenID).ToDictionary(Function(tw) CInt(tw.Merkmal), Function(tw) tw.Wert)
                            DrawString(doc, 400 + (m.Key - 1) * 20, id.Y, m.Value, _fontNormal)
                        Next
                    End If

                    Dim profil As String = Order.TechnischenWerte.GetProfil(row.SchliessungenID)
                    DrawString(doc, 530, id.Y, profil, _fontNormal)
                    DrawString(doc, 530, id.Y + 10, Order.TechnischenWerte.GetSperrwelle(row.SchliessungenID), _fontNormal)

                    ' Profile sums keep growing across every page of one run and are not reset in
                    ' this method.
                    If Not _sumProfilZ.ContainsKey(profil) Then
                        _sumProfilZ.Add(profil, 0)
                    End If
                    _sumProfilZ(profil) += row.AnzahlZ

                    If Not _sumProfilS.ContainsKey(profil) Then
                        _sumProfilS.Add(profil, 0)
                    End If
                    _sumProfilS(profil) += row.AnzahlS

                    DrawString(doc, 585, id.Y, Order.TechnischenWerte.GetSeitlicheAbtastung(row.SchliessungenID), _fontNormal)

                    If row.AnzahlZ > 0 AndAlso Not row.IsSchluessel Then
                        ' Fillings are drawn only for rows with AnzahlZ above zero that are not
                        ' keys, using the same 20-unit spacing starting from X 620.
                        For Each m In Order.TechnischenWerte.GetFüllungen(row.SchliessungenID).ToDictionary(Function(t) CInt(t.Merkmal), Function(t) t.Wert)
                            Dim name = m.Value
                            Dim std = String.Empty
                            'Name und Standort anzeigen
                            If m.Value.IndexOfAny(stichworte) > 0 Then
                                ' The value is split at the first listed letter after index 0:
                                ' "12B3" gives name "12" and location "B3". A letter at index 0,
                                ' or no letter at all, leaves the whole value as the name and the
                                ' location empty.
                                name = m.Value.Substring(0, m.Value.IndexOfAny(stichworte))
                                std = m.Value.Substring(m.Value.IndexOfAny(stichworte))
                            End If
                            DrawString(doc, 620 + (m.Key - 1) * 20, id.Y, name, _fontNormal)
                            DrawString(doc, 620 + (m.Key - 1) * 20, id.Y + 10, std, _fontNormal)
                        Next
                    End If

                    _aktXPos += 1
                    id.Y += 20
                End If
            End If
        Next

        ' The page number is one-based, taken from _aktXPage.
        WritePageNumber(doc, PrintTasks.productionpapers, _aktXPage + 1, 0)

        'nächste Seite drucken
        If anzPositionen >= (_aktXPage + 1) * 20 Then
            ' Recurses when the positions reach past this page. The return value is ignored
            ' because the same doc object is filled in place. After the recursion unwinds,
            ' _currentPoint is reset.
            _aktXPage += 1

            PrintProdList(doc)
        End If

        _currentPoint.X = 0
        _currentPoint.Y = 130

        Return doc
    End Function

    ''' <summary>
    ''' Adds a portrait page with a title band, the headline and the RTF note drawn from Y 50 at
    ''' width 610. When Barcodenummer is set, the barcode is also drawn.
    ''' </summary>
    Private Function PrintRtf(doc As PdfDocument, notizText As String, headLine As String) As PdfDocument
        'get page
        AddNewPage(doc, PdfPageOrientation.Portrait)

        'write Header Line and Title
        Dim color As RectangleF = New RectangleF(0, 0, 550, 30)
        ' The band sits at the top of the page, and _currentPoint is then reset to 0,0 for the
        ' title.
        DrawRectangle(doc, color, _brushBgColor)

        _currentPoint.X = 0
        _currentPoint.Y = 0
        DrawString(doc, _currentPoint, headLine, _fontSeitentitel)

        _currentPoint.Y = 50
        'Edit note ins Dokument einfügen
        If notizText <> String.Empty Then
            ' An empty note leaves only the band and the title on the page.
            DrawRtf(doc, notizText, _currentPoint, 610)
        End If

        If Not String.IsNullOrEmpty(Me.Barcodenummer) Then
            Dim printingFont = New PdfTrueTypeFont(New Font("MRV ITF25MA", 16, GraphicsUnit.Point))

            ' The note may run over several pages, so the barcode goes on the last one at X 411, Y
            ' 0. Clearing Barcodenummer keeps the barcode off the pages of later notes in the same
            ' run.
            Dim lastPage = GetLastPage(doc)
            lastPage.Graphics.DrawString(Me.Barcodenummer, printingFont, PdfBrushes.Black, 411, 0)
            Me.Barcodenummer = String.Empty
        End If

        Return doc
    End Function

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' druckt formatierten Text als pdf
    ''' </summary>
    ''' <param name="text">formatierter Text</param>
    ''' <param name="dateiName">pdf-Dateiname</param>
    ''' <param name="headLine"></param>
    ''' <param name="ftxt"></param>
    ''' <returns></returns>
    Public Function SaveRtfAsPdf(text As List(Of String), dateiName As String, _
                        Optional ByVal headLine As String = "", _
                        Optional ByRef ftxt As String = "") As Boolean
        Try
            ' doc starts as Nothing and is replaced by what each PrintRtf call returns, so every
            ' note is appended to the same document.
            Dim doc As PdfDocument = Nothing

            For Each t In text
                doc = PrintRtf(doc, t, headLine)
            Next

            ' Closing in Finally releases the document even when Save fails, and the outer Catch
            ' then reports the error. An empty list leaves doc as Nothing, so Save throws and the
            ' method returns False.
            Try
                doc.Save(dateiName)
            Finally
                If doc IsNot Nothing Then doc.Close(True)
            End Try

            ' Success is judged by whether the file exists after saving.
            Return File.Exists(dateiName)
        Catch ex As Exception
            ' The message and stack trace, joined by CRLF, are passed back to the caller through
            ' the ByRef ftxt.
            ftxt = String.Format("{0}{1}{2}", ex.Message, vbCrLf, ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' druckt formatierten Text als pdf
    ''' </summary>
    ''' <param name="text">formatierter Text</param>
    ''' <param name="dateiName">pdf-Dateiname</param>
    ''' <param name="headLine"></param>
    ''' <param name="ftxt"></param>
    ''' <returns></returns>
    Public Function SaveRtfAsPdf(text As String, dateiName As String, _
                        Optional ByVal headLine As String = "", _
                        Optional ByRef ftxt As String = "") As Boolean
        ' Wraps the single note in a list so that both overloads share one path.
        Return SaveRtfAsPdf(New List(Of String) From {text}, dateiName, headLine, ftxt)
    End Function

    ''' <summary>
    ''' Sets the print view, the log lines, the action and the file name on the instance, then calls
    ''' SamplePDF, which takes no arguments. It returns True as soon as Save completes without an
    ''' exception.
    ''' </summary>
    Public Function SaveAktionsProtokollAsPdf(protokoll As List(Of String), dateiName As String, _
                                              Optional ByRef ftxt As String = "") As Boolean

        Try
            DruckAnsichten = PrintTasks.aktionsprotokoll
            Aktionsprotokoll = protokoll
            PrintAction = PrintActions.Save
            PdfFileName = dateiName

            Dim doc As PdfDocument = SamplePDF()

            doc.Save(dateiName)

            Return True
        Catch ex As Exception
            ftxt = String.Format("{0}{1}{2}", ex.Message, vbCrLf, ex.StackTrace)
            Return False
        End Try
    End Function

#End Region

#Region "Private Properties"
    ''' <summary>
    ''' Loads the logo once and caches it in _logo. The built-in silver logo is the default. A
    ''' configured company logo replaces it when its file exists. Any exception while reading the
    ''' configuration or loading the bitmap falls back to the built-in logo.
    ''' </summary>
    Private ReadOnly Property Logo() As Bitmap
        Get
            If Not IsNothing(_logo) Then Return _logo

            _logo = My.Resources.Resource.AA_Logo_Silber

            Try
                Dim path = CyriVikConfig.Current.UserConfiguration.CompanyLogoFullPath
                If File.Exists(path) Then _logo = New Bitmap(path)
            Catch ex As Exception
                _logo = My.Resources.Resource.AA_Logo_Silber
            End Try

            Return _logo
        End Get
    End Property

#End Region

End Class
