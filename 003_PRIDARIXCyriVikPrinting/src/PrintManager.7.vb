' Renders two paginated tables into a Syncfusion PdfDocument: a list of electronic closures,
' groups and keys, and a key book with two text lines per entry. Each method adds a portrait page
' and writes the page header, column heads and grid. It then prints the slice of rows that belongs
' to the current page. Paging is shared class state: _aktXPage counts pages and _aktXPos counts
' printed rows. While rows remain, the method increments _aktXPage and calls itself, so each
' recursion adds one page. Row contents and some column heads depend on _plantType.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Constants
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports System.Collections
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports System.Drawing
Imports Syncfusion.Pdf.Grid
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Localisation.Properties.Resources
Imports PRIDARIX.CyriVik.InformationManager
Imports System.Linq
Imports System.Data.SqlClient

Partial Public Class PrintManager


#Region "Print E-Key List and E-Key Order List"




    ''' <summary>
    ''' Prints up to 50 rows per page. The array is rebuilt on every page, and the loop bounds
    ''' assume that _aktXPos equals _aktXPage times 50 on entry, which holds when both start at
    ''' zero.
    ''' </summary>
    Private Function PrintEKeyList(doc As PdfDocument, printtsk As PrintTasks) As PdfDocument

        AddNewPage(doc, PdfPageOrientation.Portrait)
        Dim p As New PointF(0, 130)

        ' Column left edges build on each other. With p.X = 0, x1 = 0, x2 = 40, x3 = 90, and x4 is
        ' 90 plus Tab. Every later column follows from the widths added here, so changing one
        ' width shifts all columns to its right.
        Dim x1 = CInt(p.X)
        Dim x2 = x1 + 40
        Dim x3 = x2 + 50
        Dim x4 = x3 + Tab
        Dim x5 = x4 + 60
        Dim x6 = x5 + 50
        Dim x7 = x6 + 70
        Dim x11 = x7 + 120
        Dim x13 = x11 + 30

        Dim oRect As RectangleF

        ' Only the title differs between the two tasks, because both calls pass PrintTasks.ekeys
        ' as the header's task.
        With printtsk
            Select Case printtsk
                Case PrintTasks.ekeys
                    WriteSeitenKopf(doc, Drucken_ElectronicKeys, PrintTasks.ekeys, True, True)
                Case PrintTasks.egrouplist
                    WriteSeitenKopf(doc, Drucken_EGruppenListe, PrintTasks.ekeys, True, True)
            End Select
        End With

        _currentPoint.Y = 130
        _currentPoint.X = 0

        ' Paints 50 row backgrounds, one for each row a page can hold.
        WriteAlternatingRowBackgrounds(doc, _currentPoint, ContentWidth, 50, RowHeight)


        ' A 0.5-point-high bar, reused as the horizontal separator above each row by moving only
        ' its Y.
        oRect = New RectangleF(_currentPoint.X, _currentPoint.Y, 550, 0.5)


        p.Y = 130
        p.X = x1


        ' Both LorlaTix plant types head the first column as SPos, because their rows print
        ' FullSPos there instead of the running number.
        If _plantType = Common.AnlagenTyp.XLS_LorlaTix_AK1 Or _plantType = Common.AnlagenTyp.XLS_LorlaTix_Standard Then
            DrawString(doc, p, Drucken_SPos, _fontColumnHeads)
        Else
            DrawString(doc, p, Drucken_Pos, _fontColumnHeads)
        End If


        p.X = x2
        DrawString(doc, p, Drucken_SchlNr, _fontColumnHeads)

        p.X = x3
        DrawString(doc, p, Drucken_Bezeichnung, _fontColumnHeads)

        p.X = x4
        DrawString(doc, p, Drucken_Sobez, _fontColumnHeads)

        p.X = x5
        If _plantType = Common.AnlagenTyp.XLS_LorlaTix_AK1 Or _plantType = Common.AnlagenTyp.XLS_LorlaTix_Standard Then
            DrawString(doc, p, Drucken_OrgNr, _fontColumnHeads)
        Else
            DrawString(doc, p, Drucken_Marking, _fontColumnHeads)
        End If


        p.X = x6
        DrawString(doc, p, Drucken_AltMarking, _fontColumnHeads)

        p.X = x7
        DrawString(doc, p, Drucken_Artikel, _fontColumnHeads)

        p.X = x11
        DrawString(doc, p, Drucken_RD, _fontColumnHeads)

        p.X = x13
        DrawString(doc, p, Drucken_SLA, _fontColumnHeads)

        p.Y += 10
        p.X = 0

        ' Underlines the column heads at Y 140, where the first data row starts.
        DrawLine(doc, p, New PointF(550, p.Y))

        p.Y = 140

        ' Groups are collected only for the group list task.
        Dim lookInEGrp = printtsk = PrintTasks.egrouplist

        Dim lookInESchl = {Enums.AuftragsArt.ContrEKey, Enums.AuftragsArt.AdditionalEKey}.Contains(_auftragsKopfZeile.AuftragsArt)
        ' Is true only for the ekeys task when the order type is ContrEKey or AdditionalEKey.
        Dim lookInESchlGencode2 = printtsk = PrintTasks.ekeys AndAlso {Enums.AuftragsArt.ContrEKey, Enums.AuftragsArt.AdditionalEKey}.Contains(_auftragsKopfZeile.AuftragsArt)

        _eSchliessungsArray = GetEschlArray(Order, lookInEGrp, lookInESchl, lookInESchlGencode2)

        Dim arrmax = _eSchliessungsArray.Count

        ' Covers the current page's slice. For page 1 after 50 printed rows, this runs i from 50
        ' to 99.
        For i = (_aktXPage * 50) To _aktXPos + 50 - 1

            ' Ends the last, partly filled page early. For an empty array, no row is printed and
            ' the page keeps only heads and grid.
            If i > arrmax - 1 Then Exit For

            ' One-based running number. Used unless an LorlaTix plant type replaces it with
            ' FullSPos.
            Dim orderpos As String = (i + 1).ToString
            Dim Marking As String = String.Empty
            Dim Bez As String = String.Empty
            Dim sobez As String = String.Empty
            Dim sobezS As String = String.Empty
            Dim articleString As String = String.Empty
            Dim kenn As String = String.Empty
            Dim altMarking As String = String.Empty
            Dim nOEfKeys As String = String.Empty

            Dim oSchliessungRect As RectangleF
            Dim oEGruppeRect As RectangleF
            Dim m = x2 - x1
            ' The marker rectangles show the row's level. A closure shades the full width. A group
            ' shades the first column. A key adds a coral inset from x1 + 20, and a khaki inset
            ' from x1 + 34 marks special keys.
            oSchliessungRect = New RectangleF(x1, p.Y + 1, 550, 9)
            oEGruppeRect = New RectangleF(x1, p.Y + 1, m - 1, 9)
            Dim r3 = New RectangleF(x1 + 20, p.Y + 1, m - 21, 9)
            Dim r4 = New RectangleF(x1 + 34, p.Y + 1, m - 35, 9)

            ' Each entry is a closure, group or key row, and its type is found by TryCast. Entries
            ' of any other type print only the running number.
            If Not IsNothing(TryCast(_eSchliessungsArray(i), SchliessungenRow)) Then
                Dim eSchliessungsRow = CType(_eSchliessungsArray(i), SchliessungenRow)
                DrawRectangle(doc, oSchliessungRect, PdfBrushes.LightBlue)
                Bez = eSchliessungsRow.Bezeichnung
                sobez = eSchliessungsRow.Sobez
                kenn = eSchliessungsRow.Reidenfarbe
                If Not eSchliessungsRow.IsSchliessungsNrNull Then Marking = eSchliessungsRow.SchliessungsNr

                Select Case _plantType
                    Case Common.AnlagenTyp.XLS_LorlaTix_AK1, Common.AnlagenTyp.XLS_LorlaTix_Standard
                        orderpos = eSchliessungsRow.FullSPos
                End Select

            ElseIf Not IsNothing(TryCast(_eSchliessungsArray(i), EGruppenRow)) Then
                Dim eEGruppeRow = CType(_eSchliessungsArray(i), EGruppenRow)
                Dim eSchliessungsRow = eEGruppeRow.SchliessungenRow
                Dim iOEfKeys = eEGruppeRow.NumberOEfKeys
                DrawRectangle(doc, oEGruppeRect, PdfBrushes.PaleGreen)
                If eEGruppeRow.HasSpecialEKeys Then
                    If printtsk = PrintTasks.egrouplist Then
                        articleString = "E3"
                    End If
                    DrawRectangle(doc, r4, PdfBrushes.Khaki)
                End If

                ' A zero count prints as an empty cell rather than "0".
                nOEfKeys = iOEfKeys.ToString

                If nOEfKeys = "0" Then nOEfKeys = String.Empty

                Bez = eEGruppeRow.Bezeichnung

                Select Case _plantType
                    Case Common.AnlagenTyp.XLS_LorlaTix_AK1, Common.AnlagenTyp.XLS_LorlaTix_Standard
                        ' For LorlaTix plants, a group row takes number and marking from its
                        ' parent closure, and the group's PositionNr goes into altMarking.
                        altMarking = eEGruppeRow.PositionNr.ToString
                        orderpos = eSchliessungsRow.FullSPos
                        If Not eSchliessungsRow.IsSchliessungsNrNull Then Marking = eSchliessungsRow.SchliessungsNr
                End Select
            ElseIf Not IsNothing(TryCast(_eSchliessungsArray(i), ESchliessungenRow)) Then
                Dim eESchliessungsRow = CType(_eSchliessungsArray(i), ESchliessungenRow)
                Dim eEGruppeRow = eESchliessungsRow.EGruppenRow
                Dim eSchliessungsRow = eEGruppeRow.SchliessungenRow
                Dim ePosRow = eESchliessungsRow.ESchluesselAuftragsPosition

                DrawRectangle(doc, oEGruppeRect, PdfBrushes.PaleGreen)
                DrawRectangle(doc, r3, PdfBrushes.Coral)

                If eESchliessungsRow.IsSpecialEKey Then
                    DrawRectangle(doc, r4, PdfBrushes.Khaki)
                End If

                If Not eESchliessungsRow.IsBezeichnungNull() Then
                    Bez = eESchliessungsRow.Bezeichnung
                End If
                ' The key count is AnzahlS plus AnzahlZ. For example, 3 and 2 print "5", and 0 and
                ' 0 print nothing.
                If Not IsNothing(ePosRow) Then nOEfKeys = (ePosRow.AnzahlS + ePosRow.AnzahlZ).ToString
                If nOEfKeys = "0" Then nOEfKeys = String.Empty
                If Not IsNothing(ePosRow) Then articleString = ePosRow.ArtikelString({"RD"})
                If Not IsNothing(ePosRow) Then
                    ' Uses the position's RD feature value, or the closure colour when that value
                    ' is empty.
                    kenn = ePosRow.GetMerkmalsWertByMerkmal("RD")
                    If kenn.Length = 0 Then kenn = ePosRow.ReidenfarbeForSchliessung
                End If

                Select Case _plantType
                    Case Common.AnlagenTyp.XLS_LorlaTix_AK1, Common.AnlagenTyp.XLS_LorlaTix_Standard
                        orderpos = eSchliessungsRow.FullSPos
                        If Not eSchliessungsRow.IsSchliessungsNrNull Then Marking = eSchliessungsRow.SchliessungsNr
                        If Not IsNothing(ePosRow) Then sobez = ePosRow.SobezS
                        ' Builds group position and key position into one value. For example,
                        ' PositionNr 4 and ESPos 2 give "4.2".
                        altMarking = $"{eEGruppeRow.PositionNr}.{eESchliessungsRow.ESPos.ToString}"
                        If Not eESchliessungsRow.IsSobezNull Then sobezS = eESchliessungsRow.Sobez
                    Case Common.AnlagenTyp.ELS_Standard, Common.AnlagenTyp.ELS_AK1
                        If Not eESchliessungsRow.IsSobezNull Then altMarking = eESchliessungsRow.Sobez
                        If Not IsNothing(ePosRow) Then sobezS = ePosRow.SobezS
                End Select
            End If

            oRect.Y = p.Y
            DrawRectangle(doc, oRect, PdfBrushes.DarkGray)

            ' altMarking prints in column x5, under the Marking/OrgNr head. sobezS prints in x6,
            ' under the AltMarking head. Kenn prints under RD and the key count under SLA.
            DrawString(doc, x1, p.Y, orderpos, _fontNormal)
            DrawString(doc, x2, p.Y, Marking, _fontNormal)
            DrawString(doc, x3, p.Y, Bez, _fontNormal)
            DrawString(doc, x4, p.Y, sobez, _fontNormal)
            DrawString(doc, x6, p.Y, sobezS, _fontNormal)
            DrawString(doc, x5, p.Y, altMarking, _fontNormal)
            DrawString(doc, x7, p.Y, articleString, _fontNormal)
            DrawString(doc, x11, p.Y, kenn, _fontNormal)
            DrawString(doc, x13, p.Y, nOEfKeys, _fontNormal)
            p.Y += 10
            _aktXPos += 1
        Next

        ' Closes the table with a separator below the last printed row.
        oRect.Y = p.Y

        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oRect)

        '... Vertical Lines
        Dim oLine As New RectangleF(0, 130, 0.5, 510)

        ' Each vertical line is 510 points high from Y 130 and sits one point left of its column
        ' edge. The first column edge therefore gets a line at -1 next to the one at 0.
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = x1 - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = x2 - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = x3 - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = x4 - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = x5 - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = x6 - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = x7 - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = x11 - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = x13 - 1
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        oLine.X = 549
        GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
        WritePageNumber(doc, printtsk, _aktXPage + 1, 0)
        ' Recurses while unprinted entries remain, so each call adds exactly one page and the
        ' recursion depth equals the page count minus one.
        If _aktXPos <= (arrmax - 1) Then
            _aktXPage += 1
            PrintEKeyList(doc, printtsk)
        End If

        ' Resets the shared drawing position after the last page.
        _currentPoint.X = 0
        _currentPoint.Y = 140

        Return doc

    End Function

#End Region

#Region "Print Key Book"

    ''' <summary>
    ''' Prints the key book with MaxPosAufPositionsListe entries per page, each 20 points high on
    ''' two text lines. Any exception ends printing, and the document is returned as far as it was
    ''' built.
    ''' </summary>
    Private Function PrintKeyBook(doc As PdfDocument) As PdfDocument

        Dim PrintArray As ArrayList

        Try
            AddNewPage(doc, PdfPageOrientation.Portrait)

            WriteSeitenKopf(doc, Drucken_SchluesselBuch, PrintTasks.keybook, True, True)

            _currentPoint.X = 0
            _currentPoint.Y = 130

            Dim p1 As New PointF(_currentPoint.X, _currentPoint.Y)
            ' The column heads sit 20 points above the first data row, at Y 110.
            Dim p2 As New PointF(_currentPoint.X, _currentPoint.Y - 20)
            Dim p3 As New PointF(p1.X, p2.Y)

            _currentPoint = p2

            ' Paints row backgrounds 20 points high, matching one two-line entry.
            WriteAlternatingRowBackgrounds(doc, _currentPoint, ContentWidth, MaxPosAufPositionsListe, 20)

            ' Draws the grid as seven 620-point vertical lines at fixed X positions. Each heading
            ' and value is drawn one point to the right of its line.
            Dim oLine As New RectangleF(p2.X, p2.Y, 0.5, 620)

            oLine.Height = 620

            p3.X = 0
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
            oLine.X = 25
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
            oLine.X = 115
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
            oLine.X = 160
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
            oLine.X = 210
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
            oLine.X = 290
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)
            oLine.X = 390
            GetLastPage(doc).Graphics.DrawRectangle(PdfBrushes.DarkGray, oLine)

            p3.X = 0
            DrawString(doc, p3, Drucken_Pos, _fontColumnHeads)
            p3.X = 26
            DrawString(doc, p3, Drucken_Bezeichnung, _fontColumnHeads)
            p3.X = 116
            DrawString(doc, p3, Drucken_Sobez, _fontColumnHeads)
            p3.X = 161
            DrawString(doc, p3, Drucken_SLA, _fontColumnHeads)
            p3.X = 211
            DrawString(doc, p3, Drucken_SchlNr, _fontColumnHeads)
            p3.X = 291
            DrawString(doc, p3, Drucken_Name, _fontColumnHeads)
            p3.X = 391
            DrawString(doc, p3, Drucken_Unterschrift, _fontColumnHeads)

            ' The Sobez column has a second head line for the E-marking, matching the second text
            ' line of each entry.
            p3.Y += 10
            p3.X = 116
            DrawString(doc, p3, DataGridColumn_EMarking, _fontColumnHeads)

            ' Data rows start at Y 130, below both head lines.
            p3 = p1

            ' Each entry is a String array of at least eight values. The array is fetched again on
            ' every page.
            PrintArray = GetSchlBuch()

            For p = _aktXPage * MaxPosAufPositionsListe To _aktXPos + MaxPosAufPositionsListe - 1

                If p > PrintArray.Count - 1 Then Exit For
                ' The upper line prints q(0), q(1), q(3), q(4) and, for LorlaTix plant types,
                ' q(5). The lower line prints q(2), q(7) and q(6) under columns 26, 116 and 211.
                Dim q = DirectCast(PrintArray(p), String())

                p3.X = 0
                DrawString(doc, p3, q(0), _fontNormal)
                p3.X = 26
                DrawString(doc, p3, q(1), _fontNormal)
                p3.X = 116
                DrawString(doc, p3, q(3), _fontNormal)
                p3.X = 161
                DrawString(doc, p3, q(4), _fontNormal)
                p3.X = 211
                ' q(5) is printed only for the LorlaTix plant types. For the others, the upper
                ' line of this column stays empty.
                Select Case _plantType
                    Case Common.AnlagenTyp.XLS_LorlaTix_AK1, Common.AnlagenTyp.XLS_LorlaTix_Standard
                        DrawString(doc, p3, q(5), _fontNormal)
                End Select
                ' Moves 10 points down for the lower line, then 10 more to the next entry.
                p3.Y += 10
                p3.X = 26
                DrawString(doc, p3, q(2), _fontNormal)
                p3.X = 211
                DrawString(doc, p3, q(6), _fontNormal)
                p3.X = 116
                DrawString(doc, p3, q(7), _fontNormal)

                p3.Y += 10
                _aktXPos += 1
            Next

            WritePageNumber(doc, PrintTasks.keybook, _aktXPage + 1, 0)
            ' Recurses for the next page while entries remain. With an empty array, only the heads
            ' and grid are printed.
            If _aktXPos <= PrintArray.Count - 1 Then
                _aktXPage += 1
                PrintKeyBook(doc)
            End If
            Return doc
        Catch ex As Exception
            ' Any failure, including one in a deeper page, ends printing quietly. The pages added
            ' so far remain in the returned document.
            Return doc
        End Try
    End Function

#End Region

End Class
