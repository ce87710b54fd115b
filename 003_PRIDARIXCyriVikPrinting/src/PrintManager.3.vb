' Builds one PDF from every print view selected in DruckAnsichten, saves it, and then previews,
' prints or only keeps it. SamplePDF runs the sections in a fixed order, and that order is the
' page order in the file. Each Print* call receives the document built so far, which may still be
' Nothing, and returns it. The shared cursor fields _aktXPage, _aktYPage and _aktXPos are set to
' zero before every section. The drawing helpers at the end always draw on the document's last
' page, so a page must already have been added.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics

Partial Public Class PrintManager

    ':X-Positionen in Pixeln

    ':Y-Positionen in Pixeln

    Private Function SamplePDF() As PdfDocument
        ' Stays Nothing until some section creates the document (AddNewPage creates one when
        ' handed Nothing). If no selected section produces one, Nothing is returned and
        ' DoPrintAction does nothing.
        Dim pdfDoc As PdfDocument = Nothing

        ' The same reset comes before every section, so each one starts from the origin instead of
        ' where the previous section stopped.
        Me._aktXPage = 0
        Me._aktYPage = 0
        Me._aktXPos = 0

        ' The cover sheet is printed only when its flag is set and there is RTF text for it.
        If DruckAnsichten.HasFlag(PrintTasks.deckblatt) Then
            If Not String.IsNullOrEmpty(DeckblattRtf) Then
                pdfDoc = PrintRtf(pdfDoc, DeckblattRtf, "Deckblatt")
            End If
        End If

        If DruckAnsichten.HasFlag(PrintTasks.orderhead) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintOrderHead(pdfDoc)

            ' Positions follow the order head directly only when no separate position list is
            ' selected, an additional list is requested and the positions do not fit on the order
            ' head.
            If (Not DruckAnsichten.HasFlag(PrintTasks.positionlist)) And PrintAdditionalPositionList And Not PositionsFitOnOrderHead Then
                PrintPositions(pdfDoc)
            End If

            ' This runs before the error list section further down checks its flag in
            ' DruckAnsichten, so the order of these blocks matters.
            If (DruckAnsichten.HasFlag(PrintTasks.errorlist)) And ErrorListFitOnOrderHead Then
                RemovePrintTask(PrintTasks.errorlist)
            End If
        End If

        If DruckAnsichten.HasFlag(PrintTasks.masterkeylist) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintKeyList(pdfDoc, PrintTasks.masterkeylist)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.ekeys) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            ' The same routine serves both e-key views; the task passed in selects which one is
            ' drawn.
            pdfDoc = PrintEKeyList(pdfDoc, PrintTasks.ekeys)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.egrouplist) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintEKeyList(pdfDoc, PrintTasks.egrouplist)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.mchart) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            ' The three chart views share PrintChart and differ only in the task passed.
            pdfDoc = PrintChart(pdfDoc, PrintTasks.mchart)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.echart) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintChart(pdfDoc, PrintTasks.echart)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.egroupchart) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintChart(pdfDoc, PrintTasks.egroupchart)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.positionlist) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintPositions(pdfDoc)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.errorlist) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintList(pdfDoc, PrintTasks.errorlist)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.functionsummary) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintFunctionSummary(pdfDoc)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.productsummary) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintProductSummary(pdfDoc, PrintTasks.productsummary)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.productsummarytyp2) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintProductSummary(pdfDoc, PrintTasks.productsummarytyp2)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.keybook) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintKeyBook(pdfDoc)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.shippinglist) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintShippingList(pdfDoc)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.techvalues) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            ' The technical values and the three base values are loaded into shared fields before
            ' PrintTechList reads them. The function chart block below repeats this, so either
            ' view works when printed alone. The rows are filtered by the current position view's
            ' position and closure number.
            _twTable = Order.Schliessungen.GetTechnicalValuesForPrint(_currentPositionView.Filter.SPos, _currentPositionView.Filter.ClosureNr)

            _grundKerben = Order.Anlage.Grundkerben
            _grundWelle = Order.Anlage.GrundWelle
            _grundSAT = Order.Anlage.GrundSAT

            pdfDoc = PrintTechList(pdfDoc)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.functionchart) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            _twTable = Order.Schliessungen.GetTechnicalValuesForPrint(_currentPositionView.Filter.SPos, _currentPositionView.Filter.ClosureNr)

            _grundKerben = Order.Anlage.Grundkerben
            _grundWelle = Order.Anlage.GrundWelle
            _grundSAT = Order.Anlage.GrundSAT

            pdfDoc = PrintFunctionChart(pdfDoc)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.productionpapers) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintProdList(pdfDoc)
        End If

        If DruckAnsichten.HasFlag(PrintTasks.aktionsprotokoll) Then

            Me._aktXPage = 0
            Me._aktYPage = 0
            Me._aktXPos = 0

            pdfDoc = PrintList(pdfDoc, PrintTasks.aktionsprotokoll)
        End If

        Return pdfDoc
    End Function

    ''' <summary>
    ''' Only acts on a non-Nothing document. It decides the target path and file name, writes the
    ''' file, appends attachments and then carries out PrintAction.
    ''' </summary>
    Private Sub DoPrintAction(ByVal pdfDoc As PdfDocument)

        If (Not IsNothing(pdfDoc)) Then

            ' A blank save path falls back to the temporary print folder.
            If (String.IsNullOrWhiteSpace(PdfSavePath)) Then
                PdfSavePath = CyriVikPath.CyriVikTempPrintPath
            End If

            ' Without an order header row no name can be derived, so a missing or empty name
            ' becomes "tmp.pdf".
            If (IsNothing(_auftragsKopfZeile)) Then
                If (IsNothing(PdfFileName)) Then
                    PdfFileName = "tmp.pdf"
                End If

                If (PdfFileName.Length = 0) Then
                    PdfFileName = "tmp.pdf"
                End If
            Else
                ' A name set by the caller is kept as is. Otherwise it is assembled from the order
                ' header: the prefix has no leading underscore, and every later part starts with
                ' "_" and is left out when its column is null.
                If (String.IsNullOrEmpty(PdfFileName)) Then
                    Dim prefix As String = String.Empty
                    If Not _auftragsKopfZeile.IsMatrixAuftragsNrNull Then
                        prefix = CStr(_auftragsKopfZeile.MatrixAuftragsNr)
                    End If

                    Dim systemName As String = String.Empty
                    If (Not IsNothing(_anlagenKopfZeile)) Then
                        If Not _anlagenKopfZeile.IsAnlagenNrNull Then
                            systemName = "_" & _anlagenKopfZeile.AnlagenNr
                        End If
                    End If

                    Dim kommission As String = String.Empty
                    If Not _auftragsKopfZeile.IsKommissionNull Then
                        kommission = "_" & _auftragsKopfZeile.Kommission
                    End If

                    Dim auftragsart As String = String.Empty
                    If Not IsNothing(_auftragsKopfZeile.AuftragsArtRow) Then
                        If Not _auftragsKopfZeile.AuftragsArtRow.IsBezeichnungNull Then
                            auftragsart = "_" & _auftragsKopfZeile.AuftragsArtRow.Bezeichnung
                        End If
                    End If

                    ' The first five characters of a new GUID make repeated saves for the same
                    ' order and view unlikely to overwrite each other.
                    Dim randomSuffix = "_" & Guid.NewGuid().ToString().Substring(0, 5)
                    Dim suffix = "_"

                    ' Matches the whole flag value, so only a single view or exactly
                    ' PrintTasks.all gets a code. Any other combination, or a view without a case
                    ' here (e.g. ekeys), keeps suffix "_", and the name then contains "__" before
                    ' the random part. Example: MatrixAuftragsNr 123, AnlagenNr "A1", no
                    ' Kommission, no AuftragsArt, orderhead only gives "123_A1_AK_" plus five GUID
                    ' characters.
                    Select Case DruckAnsichten
                        Case PrintTasks.orderhead
                            suffix = suffix & "AK"
                            Exit Select
                        Case PrintTasks.mchart
                            suffix = suffix & "SP"
                            Exit Select
                        Case PrintTasks.echart
                            suffix = suffix & "eSP"
                            Exit Select
                        Case PrintTasks.positionlist
                            suffix = suffix & "Pos"
                            Exit Select
                        Case PrintTasks.errorlist
                            suffix = suffix & "F"
                            Exit Select
                        Case PrintTasks.functionsummary
                            suffix = suffix & "FKF"
                            Exit Select
                        Case PrintTasks.productsummary
                            suffix = suffix & "ME"
                            Exit Select
                        Case PrintTasks.productsummarytyp2
                            suffix = suffix & "ME2"
                            Exit Select
                        Case PrintTasks.masterkeylist
                            suffix = suffix & "GS"
                            Exit Select
                        Case PrintTasks.keybook
                            suffix = suffix & "SB"
                            Exit Select
                        Case PrintTasks.all
                            suffix = suffix & "ALL"
                            Exit Select
                    End Select

                    PdfFileName = String.Format("{0}{1}{2}{3}{4}{5}", prefix, systemName, kommission, auftragsart, suffix, randomSuffix)
                    ' Characters not allowed in file names are removed first; trimming afterwards
                    ' also drops spaces that sat at the ends of the header values.
                    PdfFileName = IoHelper.RemoveIllegalCharsFromFilename(PdfFileName)
                    PdfFileName = PdfFileName.Trim()
                End If
            End If

            ' The check ignores case, so "X.PDF" does not get a second extension.
            If Not PdfFileName.ToLower.EndsWith(".pdf") Then
                PdfFileName = String.Concat(PdfFileName, ".pdf")
            End If
            PdfFileInfo = New IO.FileInfo(System.IO.Path.Combine(Me.PdfSavePath, Me.PdfFileName))
            ' The document is written before merging; MergePdfs reads that file and writes the
            ' result back to the same path.
            pdfDoc.Save(PdfFileInfo.FullName)

            If Attachements.Any Then
                MergePdfs(PdfFileInfo.FullName, Attachements, PdfFileInfo.FullName)
            End If

            ' Preview is used when no action has been set.
            If (IsNothing(PrintAction)) Then
                PrintAction = PrintActions.Preview
            End If

            Select Case PrintAction
                Case PrintActions.Preview
                    ' Starts a process on the saved file path so the PDF opens for viewing.
                    System.Diagnostics.Process.Start(Me.PdfFileInfo.FullName)
                    Exit Select
                Case PrintActions.Print
                    PrintPDF(PdfFileInfo.FullName)
                    Exit Select
                ' The file has already been written above, so saving needs no further step.
                Case PrintActions.Save
                    Exit Select
            End Select
        End If
    End Sub

#Region "Helper"

    ''' <summary>
    ''' Every drawing helper goes through this. With no pages the index is -1, so AddNewPage must
    ''' have been called first.
    ''' </summary>
    Private Shared Function GetLastPage(doc As PdfDocument) As PdfPage
        Return doc.Pages(doc.Pages.Count - 1)
    End Function

    ''' <summary>
    ''' ByRef so that a document created here reaches the caller. A4 is set only when the document
    ''' is created. Margins of 28 and the orientation are set again for each new page, so sections
    ''' can mix portrait and landscape pages.
    ''' </summary>
    Private Sub AddNewPage(ByRef doc As PdfDocument, ByVal orientation As PdfPageOrientation)
        If IsNothing(doc) Then
            doc = New PdfDocument()
            doc.PageSettings.Size = PdfPageSize.A4
        End If

        doc.PageSettings.Margins.All = 28
        doc.PageSettings.Orientation = orientation
        doc.Pages.Add()
    End Sub

    ''' <summary>
    ''' The overloads without a brush default to black, and all of them end in the PointF-and-brush
    ''' version.
    ''' </summary>
    Private Sub DrawString(doc As PdfDocument, x As Single, y As Single, text As String, font As PdfFont)
        DrawString(doc, New PointF(x, y), text, font, PdfBrushes.Black)
    End Sub

    Private Sub DrawString(doc As PdfDocument, point As PointF, text As String, font As PdfFont)
        DrawString(doc, point, text, font, PdfBrushes.Black)
    End Sub

    Private Sub DrawString(doc As PdfDocument, x As Single, y As Single, text As String, font As PdfFont, brush As PdfBrush)
        DrawString(doc, New PointF(x, y), text, font, brush)
    End Sub

    Private Sub DrawString(doc As PdfDocument, point As PointF, text As String, font As PdfFont, brush As PdfBrush)
        Dim page = GetLastPage(doc)
        page.Graphics.DrawString(text, font, brush, point)
    End Sub

    Private Sub DrawStringRotate(doc As PdfDocument, point As PointF, text As String, font As PdfFont, brush As PdfBrush, rotation As Single)
        DrawStringRotate(doc, point.X, point.Y, text, font, brush, rotation)
    End Sub

    ''' <summary>
    ''' Saves the graphics state, moves the origin two thirds of the font height left and down from
    ''' the point, rotates there and draws at the new origin. Restoring the state keeps later
    ''' drawing on the page unrotated. Example: font height 12 at (100, 50) gives origin (92, 58).
    ''' </summary>
    Private Sub DrawStringRotate(doc As PdfDocument, x As Single, y As Single, text As String, font As PdfFont, brush As PdfBrush, rotation As Single)
        Dim page = GetLastPage(doc)

        Dim state = page.Graphics.Save()

        page.Graphics.TranslateTransform(x - font.Height * 2 / 3, y + font.Height * 2 / 3)
        page.Graphics.RotateTransform(rotation)
        page.Graphics.DrawString(text, font, brush, New PointF(0, 0))

        page.Graphics.Restore(state)
    End Sub

    Private Sub DrawLine(doc As PdfDocument, xStart As Single, yStart As Single, xEnd As Single, yEnd As Single)
        DrawLine(doc, New PointF(xStart, yStart), New PointF(xEnd, yEnd))
    End Sub

    Private Sub DrawLine(doc As PdfDocument, pointStart As PointF, pointEnd As PointF)
        ' A new black pen with default width is made for every line.
        Dim pen = New PdfPen(PdfBrushes.Black)
        Dim page = GetLastPage(doc)
        page.Graphics.DrawLine(pen, pointStart, pointEnd)
    End Sub

    Private Sub DrawRectangle(doc As PdfDocument, rectangle As RectangleF, brush As PdfBrush)
        ' The outline pen uses the same brush as the fill, so border and area have the same color.
        Dim pen = New PdfPen(brush)
        Dim page = GetLastPage(doc)
        page.Graphics.DrawRectangle(pen, brush, rectangle)
    End Sub

    Private Sub DrawImage(doc As PdfDocument, point As PointF, bitmap As Bitmap, size As SizeF)
        ' The bitmap is converted to a PdfImage on every call.
        DrawImage(doc, point, PdfImage.FromImage(bitmap), size)
    End Sub

    Private Sub DrawImage(doc As PdfDocument, point As PointF, image As PdfImage, size As SizeF)
        Dim page = GetLastPage(doc)
        ' The image is scaled to the given size, whatever its own pixel size is.
        page.Graphics.DrawImage(image, point, size)

    End Sub

#End Region


End Class
