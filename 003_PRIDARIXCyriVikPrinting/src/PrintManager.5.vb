' Renders locking-plan charts and a product summary into a Syncfusion PDF document, drawing
' rectangles and strings at fixed page coordinates. PrintChart lays out 20 positions per landscape
' page with the first 24 function columns. It hands wider matrices to
' PrintAdditionalFunctionPages, which adds pages of 48 further columns each, then calls itself for
' the next group of positions. The methods share cursor state on the class: _aktXPage and _aktXPos
' page through the rows, _aktYPage pages through the function columns, and _currentPoint carries
' the vertical drawing position. The row loops assume _aktXPos equals _aktXPage times the rows per
' page on entry.
Imports System.Drawing
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics

Partial Public Class PrintManager

#Region "Fields"

#End Region

#Region "Constants"

#End Region

#Region "Methods"

#Region "Printing: Chart"

    ''' <summary>
    ''' Draws one page of 20 positions, plus any overflow function pages for them, then recurses for
    ''' the next 20 until every position in the current view is printed. It returns the same
    ''' document it was given, unchanged when the guard below rejects the order.
    ''' </summary>
    Private Function PrintChart(ByVal doc As PdfDocument,
                                ByVal printtsk As PrintTasks) As PdfDocument
        ' Nothing is drawn unless the order has a header with an order type that uses a function
        ' matrix, a function table and a current position view. In those cases not even a page is
        ' added.
        If IsNothing(Me.Order.AuftragsKopf) OrElse IsNothing(Me.Order.AuftragsKopf(0)) OrElse
           IsNothing(Me.Order.AuftragsKopf(0).AuftragsArtRow) OrElse
           Not Me.Order.AuftragsKopf(0).AuftragsArt.HasFunctionMatrix OrElse IsNothing(Me.Order.Funktionen) OrElse
           IsNothing(printtsk) OrElse IsNothing(Me._currentPositionView) OrElse
           IsNothing(Me._currentPositionView.CurrentView) Then
            Return doc
        End If

        ' With no installation, Anlage?.IseCliq yields Nothing, which AndAlso treats as False, so
        ' printing continues. Only the exact mchart task is skipped for eCliq installations;
        ' combined flags still pass.
        If Me.Order.Anlage?.IseCliq AndAlso printtsk = PrintTasks.mchart Then
            Return doc
        End If

        ' The page is added before anything is drawn, because every draw call below targets
        ' GetLastPage(doc).
        AddNewPage(doc, PdfPageOrientation.Landscape)

        ' With compression on, the function matrix is rebuilt for each page from only the closures
        ' of the positions on that page. The compressed columns therefore differ from page to
        ' page.
        If printtsk.HasFlag(PrintTasks.mchart) AndAlso Me.KompressFunktionMatrix Then
            Dim l_eSchlList As IList(Of String) = New List(Of String)

            ' Uses the same 20-row window as the drawing loop below, so the matrix matches the
            ' rows actually printed. Positions without a closure add nothing to the list.
            For l_currentPos As Integer = Me._aktXPage * 20 To Me._aktXPos + 20 - 1
                If l_currentPos <= Me._currentPositionView.CurrentView.Count - 1 Then
                    Dim l_currentRow As DsAuftrag.PositionenRow =
                            CType(Me._currentPositionView.CurrentView(l_currentPos).Row, DsAuftrag.PositionenRow)
                    If Not IsNothing(l_currentRow) AndAlso Not l_currentRow.IsSchliessungenIDNull Then
                        l_eSchlList.Add(l_currentRow.SchliessungenRow.FullSPos)
                    End If
                End If
            Next l_currentPos

            Me._funktionsTabelle = Me.GetFunktionsMatrixForCurrentPage(l_eSchlList.ToArray)
        End If
        ' The second argument is True only for the group chart, so e-charts and group charts get
        ' different closure arrays. Its count later decides whether overflow pages are needed.
        Me._eSchliessungsArray =
            Me.GetEschlArray(Me.Order, (printtsk = PrintTasks.egroupchart), False, False)
        ' Any other task value gets no page header but is still drawn as a grid below.
        Select Case printtsk
            Case PrintTasks.mchart
                Me.WriteSeitenKopf(doc, Localisation.Properties.Resources.Drucken_Schliessplan, PrintTasks.mchart, True, True)
            Case PrintTasks.echart
                Me.WriteSeitenKopf(doc, Localisation.Properties.Resources.Drucken_ESchliessplan, PrintTasks.echart, True, True)
            Case PrintTasks.egroupchart
                Me.WriteSeitenKopf(doc, Localisation.Properties.Resources.Drucken_EGruppenPlan, PrintTasks.egroupchart, True, True)
        End Select

        'Store the first position for lines and columns
        Me._currentPoint.X = 0F
        Me._currentPoint.Y = 130F
        Dim l_p As New PointF(Me._currentPoint.X, Me._currentPoint.Y)
        ' The header row sits 20 points above the first data row, at Y 110, while data rows start
        ' at Y 130.
        Dim l_functionsheaderposition As New PointF(Me._currentPoint.X, Me._currentPoint.Y - 20F)

        Me._currentPoint = l_functionsheaderposition
        Dim l_pr As New RectangleF(Me._currentPoint.X, Me._currentPoint.Y, _sbQuer, 20)
        Dim l_lineRect As New RectangleF(Me._currentPoint.X, Me._currentPoint.Y, _sbQuer, 0.5F)
        ' Fills the header band and draws its top and bottom rules at Y 110 and Y 130. The rule
        ' rectangle is reused for every horizontal line that follows.
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(Me._brushBgColor, l_pr)
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_lineRect)
        l_lineRect.Y = l_lineRect.Y + 20
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_lineRect)
        Me._currentPoint.Y += 20
        Dim l_rowstart As PointF = l_p

        ' VB evaluates For bounds once, so incrementing _aktXPos inside the loop does not extend
        ' it. For 45 positions the pages cover rows 0-19, 20-39 and 40-59, where only 40-44 exist.
        For l_currentPos As Integer = Me._aktXPage * 20 To Me._aktXPos + 20 - 1
            Dim l_currentRow As DsAuftrag.PositionenRow = Nothing
            If l_currentPos <= Me._currentPositionView.CurrentView.Count - 1 Then
                l_currentRow = CType(Me._currentPositionView.CurrentView(l_currentPos).Row, DsAuftrag.PositionenRow)
            End If

            ' Row slots past the end of the view still get a background and a rule, so every page
            ' shows all 20 slots.
            Me.WriteRowBackground(doc, l_currentRow, l_currentPos, CInt(Me._currentPoint.Y))
            l_lineRect.Y = Me._currentPoint.Y
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_lineRect)
            Me._currentPoint.Y += 20

            If Not IsNothing(l_currentRow) Then
                l_rowstart.X = l_p.X
                ' Position columns start at X 0, and the function cells start at XSika. On this
                ' first page the function cells show columns 0 to 23, with offset 0 and count 24.
                Me.WritePositionLine(doc, l_currentRow, l_rowstart, PrintTasks.mchart)
                l_rowstart.X = XSika
                Select Case printtsk
                    Case PrintTasks.mchart
                        If Not IsNothing(l_currentRow.SchliessungenRow) Then
                            Me.Write_M_FunctionLine(doc, l_currentRow.SchliessungenRow, l_rowstart, 0, 24)
                        End If
                    Case PrintTasks.echart, PrintTasks.egroupchart
                        Me.Write_E_FunctionLine(doc, l_currentRow, l_rowstart, 0, 24)
                End Select

                l_rowstart.Y += 20
                ' Only real rows advance _aktXPos, and that count decides below whether another
                ' position page follows.
                Me._aktXPos += 1
            End If
        Next l_currentPos
        ' After 20 slots the cursor is at Y 530, which closes the grid at its bottom.
        l_lineRect.Y = Me._currentPoint.Y
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_lineRect)
        'Write the lines
        Dim l_vertikalLineRect As New RectangleF(l_functionsheaderposition.X, l_functionsheaderposition.Y, 0.5F,
                                                 420)
        ' Each vertical grid line is 420 points tall, from the header at Y 110 down to Y 530,
        ' matching the 21 rows of 20 points.
        l_vertikalLineRect.Height = 420
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 25
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 115
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 400
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 210
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 340

        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 365
        ' The divider at X 365 is left out when the order number is printed.
        If Not Me._printAuftragsNummer Then
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        End If
        l_vertikalLineRect.X = 160
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 185
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 470
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        ' Adds the vertical lines between the function columns, starting at the header row.
        WriteColumnLinesForFunctionMatrix(doc, l_functionsheaderposition, 25)

        'Write the columns
        l_rowstart = l_functionsheaderposition
        ' Column heads are always drawn in the mchart layout; only the function header below
        ' depends on the task.
        WriteColumnHeads(doc, New Point(0, CInt(l_rowstart.Y)), PrintTasks.mchart)
        l_rowstart = l_functionsheaderposition

        If printtsk = PrintTasks.mchart Then
            Me.Write_M_FunctionsHeader(doc, New Point(XSika, CInt(l_rowstart.Y)), 0, 24)
        ElseIf printtsk = PrintTasks.echart Or printtsk = PrintTasks.egroupchart Then
            Me.Write_E_FunctionsHeader(doc, New Point(XSika, CInt(l_rowstart.Y)), 0, 24)
        End If

        ' Pages are numbered by position page and function page, both one-based. The first chart
        ' page of each position group is function page 1.
        Me.WritePageNumber(doc, printtsk, Me._aktXPage + 1, Me._aktYPage + 1)

        ' The compression note goes below the grid at Y 530, under the function area starting at X
        ' 161.
        If printtsk.HasFlag(PrintTasks.mchart) AndAlso Me.KompressFunktionMatrix Then
            l_rowstart.Y = 530
            l_rowstart.X = 161
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.Drucken_KomprimierungAktivHinweis,
                                                                     Me._fontNormalKlein, PdfBrushes.Black, l_rowstart)
        End If
        'New Page for mchart
        If Not IsNothing(Me.FunktionsTabelle) AndAlso
           (printtsk = PrintTasks.mchart And
            (Me.FunktionsTabelle.Columns.Count - 2) > 24 Or
            Me._eSchliessungsArray.Count > 24 And
                 (printtsk = PrintTasks.echart Or printtsk = PrintTasks.egroupchart)) _
        Then
            ' Needs a function table; then it applies when an mchart has more than 24 function
            ' columns (all table columns but two) or an e-chart or group chart has more than 24
            ' closures. The overflow pages redraw this page's rows, so _aktXPos is reset to the
            ' page's first row and then restored so paging continues.
            Dim l_aktXPos As Integer = Me._aktXPos
            Me._aktXPos = Me._aktXPage * 20
            Me.PrintAdditionalFunctionPages(doc, printtsk)
            Me._aktXPos = l_aktXPos
        End If

        ' The overflow pages leave _aktYPage changed, so it is cleared before the next position
        ' group starts again at function page 1.
        Me._aktYPage = 0

        ' Recurses while unprinted positions remain. Example: with 45 positions, _aktXPos reaches
        ' 20, then 40, then 45; 45 exceeds the last index 44, so recursion stops after three
        ' pages.
        If Me._aktXPos <= Me._currentPositionView.CurrentView.Count - 1 Then
            Me._aktXPage += 1
            Me.PrintChart(doc, printtsk)
        End If

        Return doc
    End Function

    ''' <summary>
    ''' Prints additional pages if there are lot of closures or functions
    ''' </summary>
    ''' <param name="doc">The document to write in</param>
    ''' <param name="printtsk">printtsk to print</param>
    Private Sub PrintAdditionalFunctionPages(ByVal doc As PdfDocument,
                                             ByVal printtsk As PrintTasks)

        ' Overflow pages have no page header, so the grid's top frame runs from the page top.
        AddNewPage(doc, PdfPageOrientation.Landscape)

        'Store the first position for lines and columns
        Me._currentPoint.X = 0F
        Me._currentPoint.Y = 130F
        Dim l_p As New PointF(Me._currentPoint.X, Me._currentPoint.Y)
        Dim l_functionsheaderposition As New PointF(Me._currentPoint.X, Me._currentPoint.Y - 20F)

        'Alternating row background colors
        Me.WriteAlternatingRowBackgrounds(doc, l_functionsheaderposition, _sbQuer, 20, 20)
        ' A line at Y 0, from X 161 with width 624, closes the top of the function header area,
        ' which uses the space above the header row.
        Dim l_lineRect As New RectangleF(Me._currentPoint.X, Me._currentPoint.Y, _sbQuer, 0.5F)
        l_lineRect.Width = 624
        l_lineRect.X = 161
        l_lineRect.Y = 0
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_lineRect)
        l_lineRect.Width = _sbQuer
        l_lineRect.X = 0
        ' Rule under the header row at Y 110, across the full width again.
        l_lineRect.Y = l_functionsheaderposition.Y
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_lineRect)

        'Write the rows
        Dim l_rowstart As PointF = l_p

        ' This loop advances _aktXPos for every slot, empty ones included. That is why the caller
        ' saves and restores it around this call.
        For l_currentPos As Integer = Me._aktXPage * 20 To Me._aktXPos + 20 - 1
            Dim l_currentPositionRow As DsAuftrag.PositionenRow = Nothing
            Dim l_currentSchliessungRow As DsAuftrag.SchliessungenRow = Nothing

            Select Case printtsk
                Case PrintTasks.functionchart
                    ' The function chart takes its rows from _twTable and finds each closure by
                    ' the number in its closure-number column. A missing number leaves the closure
                    ' row Nothing.
                    If l_currentPos <= Me._twTable.Rows.Count - 1 Then
                        l_currentSchliessungRow =
                            Me.Order.Schliessungen.FindBySchlNr(
                                Me._twTable.Rows(l_currentPos)(Me.Order.Schliessungen.SchliessungsNrColumn.
                                                                      ColumnName).ToString)
                    End If
                Case PrintTasks.mchart, PrintTasks.echart, PrintTasks.egroupchart
                    ' Position charts read the same 20 positions as the page they extend, each
                    ' with its closure if it has one.
                    If l_currentPos <= Me._currentPositionView.CurrentView.Count - 1 Then
                        l_currentPositionRow =
                            CType(Me._currentPositionView.CurrentView(l_currentPos).Row, DsAuftrag.PositionenRow)
                        If Not IsNothing(l_currentPositionRow) Then
                            l_currentSchliessungRow = l_currentPositionRow.SchliessungenRow
                        End If
                    End If
            End Select

            ' Moves the cursor 20 per slot; after 20 slots it sits at Y 530, where the closing
            ' line is drawn.
            Me._currentPoint.Y += 20
            l_rowstart.X = l_p.X
            ' The shorter position block is written for every slot, including empty ones, with the
            ' current task.
            Me.WritePositionLineShort(doc, l_currentPositionRow, l_currentSchliessungRow, l_rowstart, printtsk)
            l_rowstart.X = 161
            Select Case printtsk
                Case PrintTasks.mchart, PrintTasks.functionchart
                    If Not IsNothing(l_currentSchliessungRow) Then
                        ' The function window skips the 24 columns of the chart page and shows 48
                        ' per overflow page. With _aktYPage 0 this is columns 24-71; with 1 it is
                        ' 72-119.
                        Me.Write_M_FunctionLine(doc, l_currentSchliessungRow, l_rowstart, 24 + Me._aktYPage * 48, 48)
                    End If
                Case PrintTasks.echart, PrintTasks.egroupchart
                    Me.Write_E_FunctionLine(doc, l_currentPositionRow, l_rowstart, 24 + Me._aktYPage * 48, 48)
            End Select

            l_rowstart.Y += 20
            Me._aktXPos += 1
        Next l_currentPos

        'Draw Line for closure
        l_lineRect.Y = Me._currentPoint.Y
        l_lineRect.X = 0
        l_lineRect.Width = _sbQuer
        ' Closing line at the grid's bottom across the full width.
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_lineRect)

        'Write the lines
        Dim l_vertikalLineRect As New RectangleF(l_functionsheaderposition.X, l_functionsheaderposition.Y, 0.5F,
                                                 420)
        ' These four lines bound the position columns, from Y 110 to 530.
        l_vertikalLineRect.Height = 420
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 25
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 115
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        l_vertikalLineRect.X = 160
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
        ' The function-column lines are stretched by 110 and start at Y 0, so they also cross the
        ' header area above the rows.
        l_vertikalLineRect.Height += l_functionsheaderposition.Y
        l_vertikalLineRect.Y = 0
        l_vertikalLineRect.X = 160

        ' Draws 51 lines spaced LineHeight apart, starting at X 160, one boundary per column in
        ' the 48-column window plus spares.
        For i As Integer = 0 To 50
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
            l_vertikalLineRect.X = l_vertikalLineRect.X + LineHeight
        Next

        'Write the columns
        l_rowstart = l_functionsheaderposition

        Select Case printtsk
            Case PrintTasks.mchart, PrintTasks.functionchart
                ' The header uses the same offset and count as the function lines, so headers line
                ' up with their cells.
                Me.Write_M_FunctionsHeader(doc, New Point(ColumnZaX, CInt(l_rowstart.Y)), 24 + Me._aktYPage * 48, 48)
            Case PrintTasks.echart, PrintTasks.egroupchart
                Me.Write_E_FunctionsHeader(doc, New Point(ColumnZaX, CInt(l_rowstart.Y)), 24 + Me._aktYPage * 48, 48)
        End Select

        ' The column heads take two lines. Pos, designation and S-position go on the first line at
        ' Y 110; AK and closure number go 10 points lower.
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.Drucken_Pos,
                                                                 Me._fontColumnHeads, PdfBrushes.Black, l_rowstart)
        l_rowstart.X = 26
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.Drucken_Bezeichnung,
                                                                 Me._fontColumnHeads, PdfBrushes.Black, l_rowstart)
        l_rowstart.X = 116
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.Drucken_SPos,
                                                                 Me._fontColumnHeads, PdfBrushes.Black, l_rowstart)
        l_rowstart.Y += 10
        l_rowstart.X = l_p.X
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.Drucken_AK,
                                                                 Me._fontColumnHeads, PdfBrushes.Black, l_rowstart)
        l_rowstart.X = 116
        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.Drucken_SchlNr,
                                                                 Me._fontColumnHeads, PdfBrushes.Black, l_rowstart)

        ' Incremented before numbering, so the first overflow page is function page 2, the next 3,
        ' and so on. The condition below uses the new value.
        Me._aktYPage += 1
        Me.WritePageNumber(doc, printtsk, Me._aktXPage + 1, Me._aktYPage + 1)
        'More rest then the one next rowset with rows 25-48
        'Next Page for mchart

        If (printtsk = PrintTasks.mchart OrElse
            printtsk = PrintTasks.functionchart) And Me.FunktionsTabelle.Columns.Count - 2 > 24 + Me._aktYPage * 48 _
            Or (printtsk = PrintTasks.echart Or printtsk = PrintTasks.egroupchart) AndAlso
            Me._eSchliessungsArray.Count > 24 + Me._aktYPage * 48 Then
            ' Groups as ((mchart or function chart) And column count check) Or (e-chart or group
            ' chart AndAlso closure check), because And binds tighter than Or. Example: 100
            ' function columns give pages for 24-71 and 72-119, then stop because 100 is not above
            ' 120.
            Dim l_aktXPos As Integer = Me._aktXPos
            Me._aktXPos = Me._aktXPage * 20
            Me.PrintAdditionalFunctionPages(doc, printtsk)
            Me._aktXPos = l_aktXPos
        ElseIf printtsk.HasFlag(PrintTasks.mchart) AndAlso Not Me.KompressFunktionMatrix Then
            l_rowstart.Y = 530
            l_rowstart.X = 161
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.
                                                                     Resources.Drucken_KomprimierungsHinweis,
                                                                     Me._fontNormalKlein, PdfBrushes.Black,
                                                                     l_rowstart)
        End If
        ' Resets for the next position group. A nested call also resets it, but only after its own
        ' page is drawn.
        Me._aktYPage = 0
    End Sub

#End Region

#Region "ProductSummary"

    ''' <summary>
    ''' Prints the quantity summary on portrait pages with MaxPosAufPositionsListe rows each,
    ''' recursing until every row is drawn. Any exception is recorded on the instance instead of
    ''' being thrown, and the document is returned either way.
    ''' </summary>
    Private Function PrintProductSummary(ByVal doc As PdfDocument,
                                         ByVal printArt As PrintTasks) As PdfDocument
        ' The page is added outside the Try, so a failure here is not recorded in the error
        ' fields.
        AddNewPage(doc, PdfPageOrientation.Portrait)
        Try
            Me.WriteSeitenKopf(doc, Localisation.Properties.Resources.Drucken_Massenermittlung, PrintTasks.productsummary, True, True)

            'Store the first position for lines and columns
            Me._currentPoint.X = 0
            Me._currentPoint.Y = 130
            Dim l_p As New PointF(Me._currentPoint.X, Me._currentPoint.Y)
            Dim l_functionsheaderposition As New PointF(Me._currentPoint.X, Me._currentPoint.Y - 20)
            Dim l_rowstart As New PointF(l_p.X, l_functionsheaderposition.Y)

            'Alternating row background colors
            Me._currentPoint = l_functionsheaderposition
            ' Backgrounds for all row slots are drawn first, so the text and lines lie on top of
            ' them.
            Me.WriteAlternatingRowBackgrounds(doc, Me._currentPoint, ContentWidth, MaxPosAufPositionsListe, 20)

            'Write the lines
            Dim l_vertikalLineRect As New RectangleF(l_functionsheaderposition.X, l_functionsheaderposition.Y, 0.5F,
                                                     620)
            ' Vertical column dividers at X 0, 340, 365, 400 and 470, each 620 points tall from
            ' the header row.
            l_vertikalLineRect.Height = 620
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
            l_vertikalLineRect.X = 340
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
            l_vertikalLineRect.X = 365
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
            l_vertikalLineRect.X = 400
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)
            l_vertikalLineRect.X = 470

            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawRectangle(PdfBrushes.DarkGray, l_vertikalLineRect)

            'Write the colums
            l_rowstart.X = 0
            ' Column heads for article, two counts, unit price and total price share the header
            ' row at Y 110.
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.Drucken_Artikel,
                                                                     Me._fontColumnHeads, PdfBrushes.Black, l_rowstart)
            l_rowstart.X = 341
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.Drucken_ZA,
                                                                     Me._fontColumnHeads, PdfBrushes.Black, l_rowstart)
            l_rowstart.X = 366
            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.Drucken_SLA,
                                                                     Me._fontColumnHeads, PdfBrushes.Black, l_rowstart)
            l_rowstart.X = 401

            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.
                                                                         Drucken_EinzelPreis, Me._fontColumnHeads,
                                                                     PdfBrushes.Black, l_rowstart)
            l_rowstart.X = XSika

            CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(Localisation.Properties.Resources.
                                                                         Drucken_GesamtPreis, Me._fontColumnHeads,
                                                                     PdfBrushes.Black, l_rowstart)

            'Write the positions
            l_rowstart = l_p

            ' 0 for the plain product summary and 1 for any other task passed in, handed to
            ' GetMassDetermination as its last argument.
            Dim l_includeSum As Integer = CInt(IIf((printArt = PrintTasks.productsummary), 0, 1))
            ' The summary table is built again on each recursive page call from the order, the
            ' current position view and the articles of the current context.
            Dim l_massermittlungDataView As DataView =
                    CType(OrderManager.GetMassDetermination(Me.Order, Me._currentPositionView.CurrentView,
                                                            CyriVikContext.Current.
                                                                Articles, l_includeSum),
                          DataTable).DefaultView
            ' Pages the summary the same way PrintChart pages positions, with
            ' MaxPosAufPositionsListe rows instead of 20.
            For l_currentPos As Integer = Me._aktXPage * MaxPosAufPositionsListe To Me._aktXPos +
                MaxPosAufPositionsListe - 1
                If l_currentPos <= l_massermittlungDataView.Count - 1 Then
                    Dim l_row As dsInternalData.MassDeterminationRow =
                            CType(l_massermittlungDataView.Item(l_currentPos).Row, dsInternalData.
                                      MassDeterminationRow)
                    l_rowstart.X = 0

                    ' Sum rows print the wrapped article text as it is. Other rows also pass it
                    ' through RemoveBlanks.
                    If (l_row.IsSumRow > 0) Then
                        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(
                            BasicHelper.BreakString(l_row.ArticleString, 75, 15),
                            Me._fontNormal, PdfBrushes.Black, l_rowstart)
                    Else
                        CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(
                            BasicHelper.RemoveBlanks(BasicHelper.BreakString(l_row.ArticleString, 75, 15)),
                            Me._fontNormal, PdfBrushes.Black, l_rowstart)
                    End If
                    l_rowstart.X = 341
                    ' The two counts go in the columns starting at X 341 and X 366, under the ZA
                    ' and SLA heads.
                    CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(l_row.NumberOfLocks.ToString(),
                                                                             Me._fontNormal, PdfBrushes.Black, l_rowstart)
                    l_rowstart.X = 366
                    CType(GetLastPage(doc), PdfPageBase).Graphics.DrawString(l_row.NumberOfKeys.ToString(),
                                                                             Me._fontNormal, PdfBrushes.Black, l_rowstart)
                    l_rowstart.X = 401
                    l_rowstart.Y += 20
                    ' Only drawn rows advance _aktXPos, so the check below stops once the last
                    ' summary row is printed.
                    Me._aktXPos += 1
                End If
            Next l_currentPos

            ' Summary pages are numbered by page only, with 0 as the second number.
            Me.WritePageNumber(doc, PrintTasks.productsummary, Me._aktXPage + 1, 0)

            ' Recurses for the next page while summary rows remain; the nested call reuses the
            ' same document.
            If Me._aktXPos <= l_massermittlungDataView.Count - 1 Then
                Me._aktXPage += 1
                Me.PrintProductSummary(doc, printArt)
            End If

        Catch ex As Exception
            ' Messages from each failure are appended to _fehlertext with no separator, and only
            ' the last exception is kept. A failure in a nested page call stops just that page and
            ' those after it.
            _fehlertext &= ex.Message
            _exception = ex
        End Try

        Return doc
    End Function

#End Region

#End Region
End Class
