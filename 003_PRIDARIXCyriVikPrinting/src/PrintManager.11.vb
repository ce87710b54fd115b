' Draws the function matrix of a PDF order printout with Syncfusion.Pdf: column headers for
' mechanical and electronic closures, plus one row of function cells per position.
' Write_E_FunctionsHeader and Write_E_FunctionLine walk the same _eSchliessungsArray over the same
' startColumn/anzColumns range and both step X by LineHeight, so row cells line up under their
' header columns. Each array entry is a closure, electronic group or electronic key row, and its
' type decides both the header colours and how a row cell resolves its function. FunktionsTabelle,
' _plantType, the fonts and LineHeight are read from shared class fields.
Imports System.Drawing
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Localisation
Imports Syncfusion.Pdf

Partial Public Class PrintManager

#Region "Fields"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Draws one cell per column from startColumn to startColumn+anzColumns-1 for position drPos,
    ''' either a bar symbol via DrawSymbol or a text letter. For example, with startColumn 3,
    ''' anzColumns 5 and six array entries, cells are drawn for k = 3, 4 and 5 and the loop then
    ''' leaves.
    ''' </summary>
    Private Sub Write_E_FunctionLine(doc As PdfDocument, drPos As DsAuftrag.PositionenRow, startPosition As PointF, startColumn As Integer, anzColumns As Integer)
        Dim ci = drPos

        ' Without the position's closure row or FunktionsTabelle nothing is drawn for the whole
        ' row.
        If IsNothing(ci) OrElse IsNothing(ci.SchliessungenRow) OrElse IsNothing(FunktionsTabelle) Then
            Exit Sub
        End If

        ' The 1-point inset matches the offsets DrawSymbol and DrawString add again inside the
        ' cell.
        Dim curPos = New PointF(startPosition.X + 1.0F, startPosition.Y + 1.0F)

        For k As Integer = startColumn To (startColumn + anzColumns - 1)
            If IsNothing(_eSchliessungsArray) Then
                Exit Sub
            End If

            If (k < _eSchliessungsArray.Count) = False Then
                Exit For
            End If

            Dim eGroupAvailable As Boolean = False
            Dim eKeyAvailable As Boolean = False
            Dim istMasterSchliessung As Boolean = False
            Dim symbolDefined As Boolean = False

            Dim gr As DsAuftrag.EGruppenRow = Nothing
            Dim sc As DsAuftrag.ESchliessungenRow = Nothing
            Dim csch As DsAuftrag.SchliessungenRow = Nothing
            Dim fkts As DsAuftrag.FunktionenRow

            ' A group column takes its closure from the group, a key column takes group and
            ' closure through the key, and a plain closure column is treated as master and can
            ' only get a text letter.
            If IsNothing(TryCast(_eSchliessungsArray(k), DsAuftrag.EGruppenRow)) = False Then
                gr = TryCast(_eSchliessungsArray(k), DsAuftrag.EGruppenRow)
                csch = gr.SchliessungenRow
                eGroupAvailable = True
            ElseIf IsNothing(TryCast(_eSchliessungsArray(k), DsAuftrag.ESchliessungenRow)) = False Then
                sc = TryCast(_eSchliessungsArray(k), DsAuftrag.ESchliessungenRow)
                gr = sc.EGruppenRow
                csch = sc.SchliessungenRow
                eKeyAvailable = True
            ElseIf IsNothing(TryCast(_eSchliessungsArray(k), DsAuftrag.SchliessungenRow)) = False Then
                csch = TryCast(_eSchliessungsArray(k), DsAuftrag.SchliessungenRow)
                istMasterSchliessung = True
            End If

            Dim symbolType As String = String.Empty


            ' The first lookup uses the functions stored under the position's closure that point
            ' at this column's closure. SingleOrDefault throws if more than one row matches.
            fkts = YSchlFunktionen(ci.SchliessungenID).SingleOrDefault(Function(x) x.YSchlID = csch.ID)
            If IsNothing(fkts) = False Then
                symbolDefined = True
                symbolType = fkts.SchliessungsArtID
                ' In a plain closure column, an "I" function shown on a position whose closure
                ' type is "Z" is printed as "X".
                If eGroupAvailable = False AndAlso eKeyAvailable = False AndAlso symbolType = "I" AndAlso
                    ci.SchliessungenRow.SchliessungsArtID = "Z" Then
                    symbolType = "X"
                End If
            End If


            ' The reverse lookup runs only when the first one found nothing, and it has no "I" to
            ' "X" rewrite.
            If IsNothing(fkts) Then
                fkts = YSchlFunktionen(csch.ID).SingleOrDefault(Function(x) x.YSchlID = ci.SchliessungenID)
                If IsNothing(fkts) = False Then
                    symbolDefined = True
                    symbolType = fkts.SchliessungsArtID
                End If
            End If

            ' A column whose closure is the position's own closure gets "X" even without a
            ' function row.
            If (IsNothing(fkts) = True) AndAlso (csch.ID = ci.SchliessungenID) Then
                symbolDefined = True
                symbolType = "X"
            End If

            ' Other and Fixed cylinder types never get a bar symbol and always fall through to the
            ' text branch.
            If {ECylinderType.Other, ECylinderType.Fixed}.Contains(ci.ECylinderType) = True Then
                istMasterSchliessung = True
            End If

            ' From here on symbolDefined is reused as the deviation flag for DrawSymbol: True
            ' paints the bars chocolate and False paints them forest green. This branch runs only
            ' for positions with an electronic closure, a found symbol and a non-master column.
            If ci.IsESchliessungenIDNull = False Then
                If (symbolDefined = True) AndAlso (istMasterSchliessung = False) Then
                    Dim drEZyl As DsAuftrag.ESchliessungenRow = ci.ESchliessungenRow
                    Dim eFkt As DsAuftrag.EFunktionenRow = Nothing


                    ' The cylinder's own group is resolved only when EGruppenID is set, and
                    ' cylinderGroupDefined records whether it exists.
                    Dim EGroupCylinder As DsAuftrag.EGruppenRow = If(drEZyl.IsEGruppenIDNull, Nothing, CylGroupLookUp(drEZyl.EGruppenID).SingleOrDefault)
                    Dim cylinderGroupDefined As Boolean = IsNothing(EGroupCylinder) = False


                    ' In a group column the cylinder's own function for the group is tried first.
                    ' If it is missing and the cylinder sits in a real group rather than on that
                    ' group's pseudo position, the pseudo position's function is inherited and
                    ' drawn as non-deviating.
                    If eGroupAvailable = True Then
                        eFkt = YeschlFunktionenWithXGroup(ci.ESchliessungenID).FirstOrDefault(Function(f) f.YEschliessungenID = gr.ID)

                        If IsNothing(eFkt) AndAlso cylinderGroupDefined AndAlso (drEZyl.IsEGruppenPseudoPosition = False) Then
                            eFkt = YeschlFunktionenWithXGroup(EGroupCylinder.PseudoPostionForCylinderGroup.ESchliessungenID).FirstOrDefault(Function(f) f.YEschliessungenID = gr.ID)
                            symbolDefined = False
                        ElseIf IsNothing(eFkt) = False AndAlso (cylinderGroupDefined = False OrElse drEZyl.IsEGruppenPseudoPosition) Then
                            symbolDefined = False
                        ElseIf IsNothing(eFkt) = False Then
                            Dim groupCylinderFkt As DsAuftrag.EFunktionenRow = YeschlFunktionenWithXGroup(EGroupCylinder.PseudoPostionForCylinderGroup.ESchliessungenID).SingleOrDefault(Function(f) f.YEschliessungenID = gr.ID)
                            If IsNothing(groupCylinderFkt) = False Then
                                Select Case eFkt.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.ZylinderTyp
                                    Case ECylinderType.SingleDouble, ECylinderType.Internal
                                        symbolDefined = eFkt.SchliesstInnen <> groupCylinderFkt.SchliesstInnen
                                    Case ECylinderType.External
                                        symbolDefined = eFkt.SchliesstAussen <> groupCylinderFkt.SchliesstAussen
                                    Case ECylinderType.DoubleDouble
                                        symbolDefined = (eFkt.SchliesstInnen <> groupCylinderFkt.SchliesstInnen) OrElse
                                            (eFkt.SchliesstAussen <> groupCylinderFkt.SchliesstAussen)
                                End Select
                            End If
                        End If

                    ElseIf eKeyAvailable = True Then
                        ' In a key column the lookup order is the cylinder's function for the key,
                        ' then for the key's group, then the group pseudo position's function for
                        ' the key, then for the group. The first hit wins, and any fallback hit is
                        ' drawn as non-deviating.
                        eFkt = YeschlFunktionenWithXeschl(ci.ESchliessungenID).SingleOrDefault(Function(f) f.YEschliessungenID = sc.ID)
                        If IsNothing(eFkt) And IsNothing(gr) = False Then
                            eFkt = YeschlFunktionenWithXGroup(ci.ESchliessungenID).SingleOrDefault(Function(f) f.YEschliessungenID = gr.ID)
                            symbolDefined = False
                        End If

                        If IsNothing(eFkt) AndAlso cylinderGroupDefined AndAlso
                                (drEZyl.IsEGruppenPseudoPosition = False) AndAlso IsNothing(sc) = False Then 'es darf keine Pseudoposition sein
                            eFkt = YeschlFunktionenWithXeschl(EGroupCylinder.PseudoPostionForCylinderGroup.ESchliessungenID).SingleOrDefault(Function(f) f.YEschliessungenID = sc.ID)
                            If IsNothing(eFkt) = False Then
                                symbolDefined = False
                            End If
                        End If

                        If IsNothing(eFkt) Then
                            If cylinderGroupDefined AndAlso
                                    (drEZyl.IsEGruppenPseudoPosition = False) AndAlso
                                        IsNothing(sc) = False AndAlso
                                            IsNothing(gr) = False Then
                                eFkt = YeschlFunktionenWithXGroup(EGroupCylinder.PseudoPostionForCylinderGroup.ESchliessungenID).SingleOrDefault(Function(f) f.YEschliessungenID = gr.ID)
                                If IsNothing(eFkt) = False Then
                                    symbolDefined = False
                                End If
                            End If
                        End If

                    End If

                    ' If no electronic function is found, the cell falls back to the text letter,
                    ' and "I" is shown as "X".
                    If IsNothing(eFkt) Then
                        istMasterSchliessung = True

                        If symbolType = "I" Then symbolType = "X"
                    Else
                        DrawSymbol(doc, curPos, eFkt, ci.ECylinderType, symbolDefined)
                    End If

                End If
            End If

            ' On the text path, "I" is suppressed in group and key columns when the position is
            ' not electronic, so those cells stay blank.
            If (istMasterSchliessung = True) AndAlso (String.IsNullOrEmpty(symbolType) = False) Then
                If (eGroupAvailable = True Or eKeyAvailable = True) _
                                             AndAlso
                                            ci.IsElectronic = False AndAlso
                                            symbolType = "I" Then
                    symbolType = String.Empty
                End If

                DrawString(doc, New PointF(curPos.X + 1.0F, curPos.Y + 3.0F), symbolType, _fontFunktionsSymbole)
            End If

            ' Each column is LineHeight wide, the same step the header methods use.
            curPos.X = curPos.X + LineHeight
        Next
    End Sub

    ''' <summary>
    ''' Draws bars for the function sides that apply to the cylinder type, in the colour chosen by
    ''' istAbweichend.
    ''' </summary>
    Private Sub DrawSymbol(doc As PdfDocument, point As PointF, eFkt As DsAuftrag.EFunktionenRow, zylTyp As ECylinderType, istAbweichend As Boolean)
        Try
            If IsNothing(eFkt) Then Exit Sub

            ' The And keeps only the function bits that are also present in the value ConvertFrom2
            ' derives from zylTyp, so a side the cylinder type lacks is not drawn.
            Dim fkt = eFkt.GetEFunction() And
                                ECylinderTypeConverter.ConvertFrom2(zylTyp)
            Dim penColor As Syncfusion.Pdf.Graphics.PdfBrush

            If istAbweichend = True Then
                penColor = Syncfusion.Pdf.Graphics.PdfBrushes.Chocolate
            Else
                penColor = Syncfusion.Pdf.Graphics.PdfBrushes.ForestGreen
            End If

            ' The inside bar spans x to x+4 and the outside bar spans x+6 to x+10. The fallback
            ' box covers the full 10 points, and all three are 16 high starting 1 point below the
            ' cell top.
            Dim recInnen As RectangleF = New RectangleF(New PointF(point.X, point.Y + 1.0F), New SizeF(4.0F, 16.0F))
            Dim recAussen As RectangleF = New RectangleF(New PointF(point.X + 6.0F, point.Y + 1.0F), New SizeF(4.0F, 16.0F))
            Dim recOther As RectangleF = New RectangleF(New PointF(point.X, point.Y + 1.0F), New SizeF(10.0F, 16.0F))

            If (fkt = EFunction.Inside) Then
                DrawRectangle(doc, recInnen, penColor)
                Exit Sub
            End If

            If (fkt = EFunction.Outside) Then
                DrawRectangle(doc, recAussen, penColor)
                Exit Sub
            End If

            If (fkt = EFunction.Both) Then
                DrawRectangle(doc, recInnen, penColor)
                DrawRectangle(doc, recAussen, penColor)
                Exit Sub
            End If

            ' When no side matches, a full-width chocolate box marks a function tied to a single
            ' key rather than to a group.
            If (eFkt.IsXEGruppenIDNull = True) AndAlso
                    (eFkt.IsXESchlissungenIDNull = False) Then
                DrawRectangle(doc, recOther, Syncfusion.Pdf.Graphics.PdfBrushes.Chocolate)
            End If

        Catch ex As System.Exception
        Finally
            ' Finally runs after every Exit Sub and after a swallowed exception, so an "X" is
            ' overlaid on every call, even when eFkt is Nothing.
            DrawString(doc, New PointF(point.X + 1.0F, point.Y + 3.0F), "X", _fontFunktionsSymbole)
        End Try
    End Sub

    ''' <summary>
    ''' Draws rotated header text for mechanical closures. Each column name in FunktionsTabelle is a
    ''' closure ID Guid, read at index k+1. The loop stops once k reaches Columns.Count-2, so with
    ''' 10 columns k runs up to 7 and the last column is never read.
    ''' </summary>
    Private Sub Write_M_FunctionsHeader(doc As PdfDocument, startPosition As PointF, startColumn As Integer, anzColumns As Integer)

        If IsNothing(FunktionsTabelle) = True Then Exit Sub

        ' Text starts 80/6, about 13.33 points, below the top. Because the text is rotated by 270,
        ' each later line sits at a smaller Y.
        Dim curPos As PointF = New PointF(startPosition.X + 6.5, startPosition.Y + 80 / 6)

        For k As Integer = startColumn To (startColumn + anzColumns - 1)
            If (k < FunktionsTabelle.Columns.Count - 2) = False Then Exit For

            Dim row As DsAuftrag.SchliessungenRow = Order.Schliessungen.FindByID(New Guid(FunktionsTabelle.Columns(k + 1).ColumnName))

            ' A column whose closure has no SPos draws nothing and does not advance X, so the next
            ' column takes its place.
            If row.IsSPosNull() = False Then
                Dim fullSPos As String = row.SposKennzeichen & CStr(row.SPos)
                DrawStringRotate(doc, curPos, fullSPos, _fontNormalKlein, Syncfusion.Pdf.Graphics.PdfBrushes.Black, 270)
                fullSPos = String.Empty
                ' The three text lines sit at offsets 0, -20 and -100 from the start Y, and a
                ' further 40 is subtracted before Y is reset for the next column.
                curPos.Y = curPos.Y - 20.0F '(2 Zeilen + etwas Abstand)

                ' Closure types "Z" and "M" show their number and skip the mechanical key count;
                ' all other types show the description and the count.
                If (row.SchliessungsArtID = "Z") Or (row.SchliessungsArtID = "M") Then
                    If row.IsSchliessungsNrNull = False Then
                        fullSPos = row.SchliessungsNr
                    End If
                Else
                    fullSPos = row.Bezeichnung
                End If
                DrawStringRotate(doc, curPos, fullSPos, _fontNormalKlein, Syncfusion.Pdf.Graphics.PdfBrushes.Black, 270)


                curPos.Y = curPos.Y - 80.0F

                If (row.SchliessungsArtID <> "Z") And (row.SchliessungsArtID <> "M") Then
                    fullSPos = row.MechanicalKeys.ToString
                    DrawStringRotate(doc, curPos, fullSPos, _fontNormalKlein, Syncfusion.Pdf.Graphics.PdfBrushes.Black, 270)
                End If
                curPos.Y = curPos.Y - 40.0F


                If row.IstElektronisch Then
                    ' The electronic plus icon is placed at a fixed Y of 3, independent of
                    ' curPos.Y.
                    Dim el As New PointF(curPos.X - 5, 3)
                    DrawImage(doc, el, My.Resources.Resource.plus_9x9, New SizeF(9, 9))
                End If

                curPos.X = curPos.X + LineHeight
                ' Y is restored for the next column because the steps above moved it down by 140
                ' in total.
                curPos.Y = CSng((startPosition.Y + (80 / 6)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws one header column per _eSchliessungsArray entry. Every entry gets a light blue band,
    ''' groups and keys add a pale green one, and keys add a coral one. All bands share the bottom
    ''' edge at Y 21 (1+20, 3+18, 5+16, 19+2), so they appear as nested stripes, with a khaki strip
    ''' at the bottom for special keys.
    ''' </summary>
    Private Sub Write_E_FunctionsHeader(doc As PdfDocument, startPosition As PointF, startColumn As Integer, anzColumns As Integer)

        If IsNothing(FunktionsTabelle) = True Then Exit Sub

        Dim curPos As PointF = New PointF(startPosition.X + 6.5, startPosition.Y + 80 / 6)

        For k As Integer = startColumn To (startColumn + anzColumns - 1)
            If (k < _eSchliessungsArray.Count) = False Then Exit For
            Dim txt1 As String = String.Empty
            Dim txt2 As String = String.Empty
            Dim txt3 As String = String.Empty
            Dim txt4 As String = String.Empty

            ' The boxes' left edge is curPos.X-6.5, which puts the first column's box at
            ' startPosition.X, 11.5 points wide.
            Dim box1 As New RectangleF(curPos.X - 6.5F, 1.0F, 11.5F, 20.0F)
            Dim box2 As New RectangleF(curPos.X - 6.5F, 3.0F, 11.5F, 18.0F)
            Dim box3 As New RectangleF(curPos.X - 6.5F, 5.0F, 11.5F, 16.0F)
            Dim box4 As New RectangleF(curPos.X - 6.5F, 19.0F, 11.5F, 2.0F)

            If IsNothing(TryCast(_eSchliessungsArray(k), DsAuftrag.SchliessungenRow)) = False Then
                Dim csch As DsAuftrag.SchliessungenRow = CType(_eSchliessungsArray(k), DsAuftrag.SchliessungenRow)

                If csch.IsSchliessungsNrNull = False Then
                    txt3 = csch.SchliessungsNr
                End If
                ' Bezeichnung, when set, replaces the SchliessungsNr just assigned as the third
                ' text.
                If csch.IsBezeichnungNull = False Then
                    txt3 = csch.Bezeichnung
                End If
                ' _plantType picks the top text: the full SPos for PridarixValue and
                ' CylinderGroupMatrix, the closure number for the other two cases.
                Select Case _plantType

                    Case AnlagenTyp.PridarixValue, AnlagenTyp.CylinderGroupMatrix
                        txt1 = csch.FullSPos

                    Case AnlagenTyp.SchliessungsNr, ColumnSubDescriptionTwoX
                        If csch.IsSchliessungsNrNull = False Then
                            txt1 = csch.SchliessungsNr
                        End If

                End Select

                DrawRectangle(doc, box1, Syncfusion.Pdf.Graphics.PdfBrushes.LightBlue)

            ElseIf IsNothing(TryCast(_eSchliessungsArray(k), DsAuftrag.EGruppenRow)) = False Then
                Dim eg As DsAuftrag.EGruppenRow = CType(_eSchliessungsArray(k), DsAuftrag.EGruppenRow)
                Dim csch As DsAuftrag.SchliessungenRow = eg.SchliessungenRow

                Dim b1 As RectangleF

                Select Case _plantType

                    Case AnlagenTyp.PridarixValue, AnlagenTyp.CylinderGroupMatrix
                        txt2 = eg.PositionNr.ToString
                        txt1 = csch.FullSPos
                    ' For these plant types a group column shows only its description.
                    Case AnlagenTyp.SchliessungsNr
                    Case ColumnSubDescriptionTwoX
                End Select

                If eg.IsBezeichnungNull = False Then
                    txt3 = eg.Bezeichnung
                End If

                DrawRectangle(doc, box1, Syncfusion.Pdf.Graphics.PdfBrushes.LightBlue)

                DrawRectangle(doc, box2, Syncfusion.Pdf.Graphics.PdfBrushes.PaleGreen)

                If eg.HasSpecialEKeys Then
                    DrawRectangle(doc, box4, Syncfusion.Pdf.Graphics.PdfBrushes.Khaki)
                End If

                ' A 0.3-wide, 530-high dark-green line is drawn straight on the last page at the
                ' left edge of each group column, separating groups across the matrix.
                b1 = New RectangleF(curPos.X - 7.0F, 0.0F, 0.3F, 530.0F)
                GetLastPage(doc).Graphics.DrawRectangle(New Syncfusion.Pdf.Graphics.PdfPen(Syncfusion.Pdf.Graphics.PdfBrushes.DarkGreen), Syncfusion.Pdf.Graphics.PdfBrushes.DarkGreen, b1)

            ElseIf IsNothing(TryCast(_eSchliessungsArray(k), DsAuftrag.ESchliessungenRow)) = False Then
                Dim esc As DsAuftrag.ESchliessungenRow = CType(_eSchliessungsArray(k), DsAuftrag.ESchliessungenRow)
                Dim eg As DsAuftrag.EGruppenRow = esc.EGruppenRow
                Dim csch As DsAuftrag.SchliessungenRow = eg.SchliessungenRow

                If csch.IsSchliessungsNrNull = False Then
                    txt3 = csch.SchliessungsNr
                End If
                If esc.IsBezeichnungNull = False Then
                    txt3 = esc.Bezeichnung
                End If

                Select Case _plantType

                    Case AnlagenTyp.PridarixValue, AnlagenTyp.CylinderGroupMatrix
                        txt1 = csch.FullSPos
                        ' The sub-position joins group and key numbers, so group 2, key 3 gives
                        ' "2.3".
                        txt2 = CStr(eg.PositionNr) & "." & esc.ESPos.ToString
                    Case AnlagenTyp.SchliessungsNr, ColumnSubDescriptionTwoX
                        If esc.IsSobezNull = False Then
                            txt1 = esc.Sobez
                        End If
                End Select

                DrawRectangle(doc, box1, Syncfusion.Pdf.Graphics.PdfBrushes.LightBlue)

                DrawRectangle(doc, box2, Syncfusion.Pdf.Graphics.PdfBrushes.PaleGreen)
                DrawRectangle(doc, box3, Syncfusion.Pdf.Graphics.PdfBrushes.Coral)

                If esc.IsSpecialEKey Then
                    DrawRectangle(doc, box4, Syncfusion.Pdf.Graphics.PdfBrushes.Khaki)
                End If
            End If

            ' The four texts are drawn at Y, Y-20, Y-60 and Y-100; txt4 is never assigned here, so
            ' the last call draws an empty string.
            DrawStringRotate(doc, curPos, txt1, _fontNormalKlein, Syncfusion.Pdf.Graphics.PdfBrushes.Black, 270)
            DrawStringRotate(doc, curPos.X, curPos.Y - 20.0F, txt2, _fontNormalKlein, Syncfusion.Pdf.Graphics.PdfBrushes.Black, 270)
            DrawStringRotate(doc, curPos.X, curPos.Y - (20.0F * 3), txt3, _fontNormalKlein, Syncfusion.Pdf.Graphics.PdfBrushes.Black, 270)
            DrawStringRotate(doc, curPos.X, curPos.Y - (20.0F * 5), txt4, _fontNormalKlein, Syncfusion.Pdf.Graphics.PdfBrushes.Black, 270)

            ' X advances by LineHeight, the same step Write_E_FunctionLine uses, so row cells line
            ' up under these headers.
            curPos.X = curPos.X + LineHeight
        Next
    End Sub

#End Region

End Class
