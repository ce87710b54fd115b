' Binds the position and key-group grids to DataViews over _excel.LPosen and _excel.GSen, colours
' their headers and cells from the error dictionaries, and routes toolbar and menu commands to
' editing, filtering, numbering, repair and export routines. A single cell edit takes this path:
' CellBeginEdit calls canChange, which stores the cell's current text in _alterWertEdit.
' CellParsing then calls setAenderung, and when it rejects the value the cell falls back to
' _alterWertEdit. Autofill and search-and-replace run the same canChange and setAenderung checks
' on each DataRow. All of these resolve columns through SelectedView, so the column indexes passed
' in must belong to the grid that is showing.
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common

Partial Public Class frmExcelPlan
    Inherits System.Windows.Forms.Form

#Region "Members"

#End Region

#Region "Form Shown"

    ''' <summary>
    ''' Column pairs Bez1weg/Bez2weg and SobezS/SobezZ are shown only when at least one row has text
    ''' in either column of the pair.
    ''' </summary>
    Private Sub BindeLPos()

        dgvLPos.ColumnHeadersHeight = 20
        dgvLPos.AllowUserToAddRows = False
        dgvLPos.AllowUserToDeleteRows = False
        ' A new DataView is built on each call, and the row filter is set after binding. The
        ' filter text comes from the form's default indexer with key 0; BindeGS uses key 1.
        Dim dvLPos As New DataView(_excel.LPosen)
        dgvLPos.DataSource = dvLPos
        dvLPos.RowFilter = Me(0)

        ' FarbeLPosenDefault runs right after binding, before the column visibility and design are
        ' set.
        Me.FarbeLPosenDefault()

        ' DBNull turns into "" through ToString, so null cells count as empty. If every row has
        ' both Bez1weg and Bez2weg empty, existsBez is False and both columns are hidden.
        Dim existsBez As Boolean = _excel.LPosen.Rows.Cast(Of DataRow).Any(Function(row) Not row("Bez1weg").ToString() = "" OrElse Not row("Bez2weg").ToString() = "")
        Dim existsSBez As Boolean = _excel.LPosen.Rows.Cast(Of DataRow).Any(Function(row) Not row("SobezS").ToString() = "" OrElse Not row("SobezZ").ToString() = "")

        If Not existsBez Then
            dgvLPos.Columns("Bez1weg").Visible = False
            dgvLPos.Columns("Bez2weg").Visible = False
        Else
            dgvLPos.Columns("Bez1weg").Visible = True
            dgvLPos.Columns("Bez2weg").Visible = True
        End If

        If Not existsSBez Then
            dgvLPos.Columns("SobezS").Visible = False
            dgvLPos.Columns("SobezZ").Visible = False
        Else
            dgvLPos.Columns("SobezS").Visible = True
            dgvLPos.Columns("SobezZ").Visible = True
        End If

        ' SPosPridarix is only set by code: through setAenderung when SPos changes, or when
        ' numbers are handed out.
        dgvLPos.Columns("SPosPridarix").ReadOnly = True

        ' Only the named columns get a width and header text here; the variable columns keep their
        ' defaults and get their headers from dgvLPos_CellPainting.
        setColDesign(dgvLPos, "ID", 40, "Pos", True)
        setColDesign(dgvLPos, "Bez1", 120, "Bezeichnung 1", False)
        setColDesign(dgvLPos, "Bez2", 120, "Bezeichnung 2", False)
        setColDesign(dgvLPos, "SobezS", 60, "Sobez S", False)
        setColDesign(dgvLPos, "SobezZ", 60, "Sobez Z", False)
        setColDesign(dgvLPos, "AnzZ", 30, "Zyl", False)
        setColDesign(dgvLPos, "AnzS", 30, "Schl", False)
        setColDesign(dgvLPos, "Artikel", 180, "Artikel", False)
        setColDesign(dgvLPos, "LA", 30, "LA", False)
        setColDesign(dgvLPos, "LB", 30, "LB", False)
        setColDesign(dgvLPos, "OF", 30, "OF", False)
        setColDesign(dgvLPos, "SPos", 60, "KDSPos", False)
        setColDesign(dgvLPos, "SPosPridarix", 40, "SPos", True)


    End Sub

    ''' <summary>
    ''' Binds the key-group grid the same way as BindeLPos. The SchlNr column is visible only when
    ''' IsErweiterung is True.
    ''' </summary>
    Private Sub BindeGS()
        dgvGS.AllowUserToAddRows = False
        dgvGS.AllowUserToDeleteRows = False
        Dim dvGS As New DataView(_excel.GSen)
        dgvGS.DataSource = dvGS
        dvGS.RowFilter = Me(1)

        If IsErweiterung = False Then
            dgvGS.Columns("SchlNr").Visible = False
        Else
            dgvGS.Columns("SchlNr").Visible = True
        End If

        setColDesign(dgvGS, "ID", 40, "Pos", True)
        setColDesign(dgvGS, "SBez", 120, "Bezeichnung", False)
        setColDesign(dgvGS, "Sobez", 60, "Sobez", False)
        setColDesign(dgvGS, "SchlNr", 60, "SchlNr", True)
        setColDesign(dgvGS, "SArtikel", 180, "Artikel", False)
        setColDesign(dgvGS, "Anz", 30, "Anz", False)
        setColDesign(dgvGS, "SSPos", 40, "SPos", False)

    End Sub


    ''' <summary>
    ''' Header cells of columns whose table name starts with "UE" are painted rotated. Body cells
    ''' get a back colour and tooltip in their style, and the grid then paints them itself because
    ''' Handled stays False for them.
    ''' </summary>
    Private Sub dgvLPos_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvLPos.CellPainting

        If e.RowIndex = -1 AndAlso e.ColumnIndex > -1 Then
            ' The grid column index is used to look up the DataTable column, so the grid's column
            ' order must match LPosen's column order.
            If _excel.LPosen.Columns(e.ColumnIndex).ColumnName.StartsWith("UE") Then
                ' The text after "UE" is the key-group ID, because tmiAddCol names each new column
                ' "UE" plus the new GS ID. "UE7" therefore reads _dictGSFehler("7").
                Dim Feldname As String = _excel.LPosen.Columns(e.ColumnIndex).ColumnName.Substring(2)
                e.PaintBackground(e.ClipBounds, True)
                Dim rect As Rectangle = dgvLPos.GetColumnDisplayRectangle(e.ColumnIndex, True)
                Dim textSize As Size = TextRenderer.MeasureText(e.Value.ToString(), e.CellStyle.Font)
                ' The header row only grows, never shrinks. A 12-character header needs 12*10+10 =
                ' 130 pixels, so a height of 20 becomes 130.
                If (e.Value.ToString().Length * 10 + 10 > dgvLPos.ColumnHeadersHeight) Then
                    dgvLPos.ColumnHeadersHeight = (e.Value.ToString().Length * 10 + 10)
                End If
                ' The text is moved down by its measured width and turned -90 degrees so it runs
                ' bottom-up. For that reason the draw point passes rect.Y and rect.X in swapped
                ' order.
                e.Graphics.TranslateTransform(0.0F, textSize.Width)
                e.Graphics.RotateTransform(-90.0F)
                Dim setFor As New StringFormat()
                setFor.Alignment = StringAlignment.Center

                If _dictGSFehler.ContainsKey(Feldname) Then
                    dgvLPos.Columns(e.ColumnIndex).HeaderCell.Style.BackColor = _dictGSFehler(Feldname)
                    e.Graphics.DrawString(e.Value.ToString(), Me.Font, Brushes.Blue, New PointF(rect.Y, rect.X), setFor)
                    dgvLPos.Columns(e.ColumnIndex).ToolTipText = _dictGSTooltipText(Feldname)
                Else
                    dgvLPos.Columns(e.ColumnIndex).HeaderCell.Style.BackColor = Drawing.Color.LightGray
                    e.Graphics.DrawString(e.Value.ToString(), Me.Font, Brushes.Blue, New PointF(rect.Y, rect.X), setFor)
                    dgvLPos.Columns(e.ColumnIndex).ToolTipText = ""
                End If
                setFor.Dispose()

                ' These calls undo the transform in reverse order, so the shared Graphics is back
                ' to normal for the next cell. Handled = True stops the default header from
                ' painting over the rotated text.
                e.Graphics.RotateTransform(90.0F)
                e.Graphics.TranslateTransform(0.0F, -textSize.Width)
                e.Handled = True

            End If
        End If


        ' The first two columns are skipped. The error key is the row ID and the column index
        ' joined by a comma: row ID 5 in column 8 gives "5,8".
        If e.RowIndex > -1 And e.ColumnIndex > 1 Then
            Dim SpaltenID As String = e.ColumnIndex.ToString()
            Dim LposID As String = dgvLPos.Rows(e.RowIndex).Cells("ID").Value.ToString()
            If _dictLPosFehler.ContainsKey(LposID & "," & SpaltenID) Then

                dgvLPos.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = _dictLPosFehler(LposID & "," & SpaltenID)
                dgvLPos.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = _dictLPosTooltipText(LposID & "," & SpaltenID)

            ElseIf dgvLPos.Columns(e.ColumnIndex).Name = "SPosPridarix" Then
                dgvLPos.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Drawing.Color.White
                dgvLPos.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Drawing.Color.Gray
                dgvLPos.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = ""

            ElseIf (e.ColumnIndex > _anzFesteSpalten - 1) Then

                dgvLPos.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Drawing.Color.LightCyan
                dgvLPos.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = ""
            Else
                dgvLPos.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Drawing.Color.White
                dgvLPos.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Column 0 is skipped. The key-group error colour applies only to the SSPos column and is
    ''' keyed by the GS row ID.
    ''' </summary>
    Private Sub dgvGS_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvGS.CellPainting

        If e.RowIndex > -1 And e.ColumnIndex > 0 Then
            Dim SpaltenID As String = e.ColumnIndex.ToString()
            Dim GSID As String = dgvGS.Rows(e.RowIndex).Cells("ID").Value.ToString()
            ' canChange overwrites _alterWertEdit as a side effect, so the value is saved here and
            ' put back at the end. Without this, repainting during an edit would replace the value
            ' CellParsing falls back to.
            Dim alterWert As String = _alterWertEdit
            If _dictGSFehler.ContainsKey(GSID) AndAlso dgvGS.Columns(e.ColumnIndex).Name = "SSPos" Then
                dgvGS.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = _dictGSFehler(GSID)
                dgvGS.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = _dictGSTooltipText(GSID)

            ElseIf Not canChange(dgvGS.Rows(e.RowIndex).Cells(e.ColumnIndex)) Then
                dgvGS.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Drawing.Color.White
                dgvGS.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Drawing.Color.Gray
                dgvGS.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = ""

            Else
                dgvGS.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Drawing.Color.White
                dgvGS.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = ""
            End If
            _alterWertEdit = alterWert
        End If

    End Sub


#End Region

#Region "Controle in Form"

    ''' <summary>
    ''' RefreshView(False) runs only when the first tab is selected; EnableFilterLoschen runs on
    ''' every tab switch.
    ''' </summary>
    Private Sub tabAlles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAlles.SelectedIndexChanged
        If tabAlles.SelectedIndex = 0 Then
            RefreshView(False)
        End If
        EnableFilterLoschen()
    End Sub

#End Region

#Region "Toolbar Events"
    Private Sub tsbPruefen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPruefen.Click
        Pruefe()
    End Sub

    ''' <summary>
    ''' dgvLPos, dgvGS and dgvKopf share this handler. On rejection the cell takes _alterWertEdit,
    ''' which holds either the text from edit start or the shortened input that setAenderung stored.
    ''' A 20-character Bez1 ends up as its first 18 characters. ParsingApplied tells the grid to
    ''' keep e.Value without its own parsing.
    ''' </summary>
    Private Sub dgv_CellParsing(sender As Object, e As DataGridViewCellParsingEventArgs) Handles dgvLPos.CellParsing, dgvGS.CellParsing, dgvKopf.CellParsing
        If Not setAenderung(e) Then
            e.Value = _alterWertEdit
        End If

        e.ParsingApplied = True
        _celledit = False
    End Sub

    ''' <summary>
    ''' A cancelled edit clears _alterWertEdit. An allowed edit keeps the value canChange just
    ''' stored and sets _celledit, which CellParsing resets.
    ''' </summary>
    Private Sub dgv_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvLPos.CellBeginEdit, dgvGS.CellBeginEdit
        e.Cancel = Not canChange(Me.SelectedView.Rows(e.RowIndex).Cells(e.ColumnIndex))
        If e.Cancel = True Then
            _alterWertEdit = ""
        Else
            _celledit = True
        End If

    End Sub

    ''' <summary>
    ''' SPosneu is called first with False and then with True, and Pruefe runs afterwards on the
    ''' renumbered data.
    ''' </summary>
    Private Sub tsbSPosfortlaufend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSPosfortlaufend.Click
        SPosneu(False)
        SPosneu(True)
        Pruefe()
    End Sub

    ''' <summary>
    ''' Only the check state and the caption change here.
    ''' </summary>
    Private Sub tsbKDSposToSobez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbKDSposToSobez.Click
        tsbKDSposToSobez.Checked = Not tsbKDSposToSobez.Checked
        If tsbKDSposToSobez.Checked Then
            tsbKDSposToSobez.Text = "KDSpos kommt in die Sobez"
        Else
            tsbKDSposToSobez.Text = "KDSpos kommt nicht in die Sobez"
        End If
    End Sub

    ''' <summary>
    ''' The counts from the three repair routines are added up. The view is refreshed before
    ''' AnzeigenAend reports the total.
    ''' </summary>
    Private Sub tsbLaengenOf_Click(sender As Object, e As EventArgs) Handles tsbLaengenOf.Click
        Dim anzaend As Integer
        anzaend = ReparierenOF()
        anzaend += ReparierenLaenge()
        anzaend += RepariereHZLaenge()
        RefreshView(True)
        AnzeigenAend(anzaend)
    End Sub

    Private Sub tsmSPosBestehend_Click(sender As Object, e As EventArgs) Handles tsmSPosBestehend.Click, tssSPosBestehend.Click
        BestehendSetzen()
    End Sub

    Private Sub tmsSuchenErsetzen_Click(sender As Object, e As EventArgs) Handles tmsSuchenErsetzen.Click
        SuchenErsetzen()
    End Sub

    ''' <summary>
    ''' Each position row with an empty SPos gets a new number, but only if at least one variable
    ''' column (index _anzFesteSpalten and up) has text. Rows whose variable columns are all empty
    ''' keep an empty SPos.
    ''' </summary>
    Private Sub tsbLeerSchl_Click(sender As Object, e As EventArgs) Handles tsbLeerSchl.Click
        Dim anzaend As Integer = 0
        Dim SPosPridarix As Integer
        Dim freieSpos As Integer = 1
        ' SchluesselWortVersch runs before any SPos is numbered.
        Me.SchluesselWortVersch()
        For Each LProw As DataRow In _excel.LPosen.Rows
            If LProw("SPos").ToString = "" Then
                Dim writeSpos As Boolean = False
                For i As Integer = _anzFesteSpalten To _excel.LPosen.Columns.Count - 1
                    If LProw(i).ToString <> "" Then
                        writeSpos = True
                        Exit For
                    End If
                Next
                If writeSpos Then
                    ' If NextFreeSpos returns 14, SPosPridarix becomes "14" and SPos becomes
                    ' _zeichenVerschieden followed by "14".
                    SPosPridarix = Me.NextFreeSpos(freieSpos)
                    LProw("SPosPridarix") = SPosPridarix.ToString
                    LProw("SPos") = _zeichenVerschieden & SPosPridarix.ToString
                    anzaend += 1
                End If

            End If
        Next

        ' The view is refreshed only when at least one row changed.
        If anzaend = 0 Then
            lblViewTitel.SetNotificationText("Keine Änderungen", 2000, True)
        Else
            RefreshView(True)
            lblViewTitel.SetNotificationText(anzaend.ToString() & " SPos ohne Funktion geändert", 2000, True)
        End If

    End Sub

    ''' <summary>
    ''' Exactly one selected cell is needed, because its column name becomes the filter column.
    ''' </summary>
    Private Sub tmiSucheFeld_Click(sender As Object, e As EventArgs) Handles tmiSucheFeld.Click

        If Me.SelectedView.SelectedCells.Count <> 1 Then
            lblViewTitel.SetNotificationText("Es muss genau ein Feld ausgewählt sein!", 4000, True)
        Else

            Dim ws As String = ""
            Dim Ready As Boolean = False
            While Ready = False

                ws = InputBox("Bitte den Wert eingeben, für unscharfe suchen mit * :", "In Feld suchen", ws)
                Ready = True
            End While

            ' Empty input, which InputBox also returns on cancel, leaves the filter unchanged. An
            ' asterisk anywhere makes the search fuzzy and all asterisks are removed, so "ab*c"
            ' searches "abc" with unscharf True.
            If ws <> "" Then
                Dim unscharf As Boolean = ws.Contains("*")
                ws = ws.Replace("*", "")
                Dim selCell As DataGridViewCell = Me.SelectedView.SelectedCells(0)
                SetFilter(Me.SelectedView.Columns(selCell.ColumnIndex).Name, ws, unscharf)
            End If

        End If

    End Sub

    Private Sub tsbFilterweg_Click(sender As Object, e As EventArgs) Handles tsbFilterweg.Click
        ' An empty string from the default indexer with key -1 is treated as "no filter".
        ' Otherwise the filter is cleared and both display toggles are unchecked.
        If Me(-1) = "" Then
            lblViewTitel.SetNotificationText("Kein Filter gesetzt", 4000, True)
        Else
            LoescheFilter()
            tsbHinweiseZeigen.Checked = False
            tsbFehlerZeigen.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Filters on the exact value of the one selected cell, with unscharf set to False.
    ''' </summary>
    Private Sub tmiSucheWert_Click(sender As Object, e As EventArgs) Handles tmiSucheWert.Click
        If Me.SelectedView.SelectedCells.Count <> 1 Then
            lblViewTitel.SetNotificationText("Es muss genau ein Feld ausgewählt sein!", 4000, True)
        Else
            Dim selCell As DataGridViewCell = Me.SelectedView.SelectedCells(0)
            SetFilter(Me.SelectedView.Columns(selCell.ColumnIndex).Name, selCell.Value.ToString, False)
        End If
    End Sub

    ''' <summary>
    ''' DictSelectCells maps row IDs to column indexes, or returns Nothing when it refuses the
    ''' selection. Every row of the underlying table is checked by ID, so rows hidden by the filter
    ''' are matched only if they are in the map.
    ''' </summary>
    Private Sub tmiAutoFill_Click(sender As Object, e As EventArgs) Handles tmiAutoFill.Click
        If Me.SelectedView.SelectedCells.Count = 0 Then
            lblViewTitel.SetNotificationText("Keine Zelle markiert", 4000, True)
        Else
            Dim ClColInd As Dictionary(Of String, Integer) = DictSelectCells()

            If ClColInd Is Nothing Then
                lblViewTitel.SetNotificationText("Nur in gleiche Spalten möglich ", 4000, True)
            Else
                Dim input As String = InputBox("Bitte Wert eingeben.", "Autofill")
                If input <> "" Then
                    For Each dRow As DataRow In CType(Me.SelectedView.DataSource, DataView).Table.Rows
                        Dim ID As String = dRow("ID").ToString
                        If ClColInd.ContainsKey(ID) Then
                            If canChange(dRow, ClColInd(ID)) Then
                                ' setAenderung takes input ByRef and trims it, so the trimmed text
                                ' is written. A rejected value, such as text that is too long, is
                                ' skipped for that row rather than shortened. For SPos,
                                ' setAenderung also sets SPosPridarix.
                                If setAenderung(dRow, ClColInd(ID), input) Then
                                    dRow(ClColInd(ID)) = input
                                End If
                            End If
                        End If
                    Next
                End If

            End If
        End If
    End Sub

    Private Sub tsbFehlerListe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFehlerListe.Click
        ' The list form is opened without blocking this form.
        Dim frm As New frmFehlerListe(Me._fehlerListe)
        frm.Show()
    End Sub

    ''' <summary>
    ''' Needs exactly one selected cell. Its column name and value go to SetFilterAuswahlweg.
    ''' </summary>
    Private Sub tmiAuswahlweg_Click(sender As Object, e As EventArgs) Handles tmiAuswahlweg.Click
        If Me.SelectedView.SelectedCells.Count <> 1 Then
            lblViewTitel.SetNotificationText("Es muss genau ein Feld ausgewählt sein!", 4000, True)
        Else
            Dim selCell As DataGridViewCell = Me.SelectedView.SelectedCells(0)
            SetFilterAuswahlweg(Me.SelectedView.Columns(selCell.ColumnIndex).Name, selCell.Value.ToString)
        End If
    End Sub


    ''' <summary>
    ''' This button and tsbHinweiseZeigen both call setPosFilter.
    ''' </summary>
    Private Sub tsbFehlerZeigen_Click(sender As Object, e As EventArgs) Handles tsbFehlerZeigen.Click
        Me.setPosFilter()
    End Sub

    Private Sub tsbHinweiseZeigen_Click(sender As Object, e As EventArgs) Handles tsbHinweiseZeigen.Click
        Me.setPosFilter()
    End Sub

    ''' <summary>
    ''' Pruefe runs first, and toMatrix runs only if tsbToMatrix is still enabled afterwards. The
    ''' form closes only when toMatrix returns normally; on an exception the error is shown and the
    ''' form stays open.
    ''' </summary>
    Private Sub tsbToMatrix_Click(sender As Object, e As EventArgs) Handles tsbToMatrix.Click
        Pruefe()
        If tsbToMatrix.Enabled Then
            Try
                toMatrix()
                Me.Close()
            Catch ex As Exception
                Common.ExceptionHandler.ShowError("Unbekannter Fehler Beim Import", ex)
            End Try

        End If

    End Sub

    Private Sub tsbToExcel_Click(sender As Object, e As EventArgs) Handles tsbToExcel.Click
        ToExcel()
    End Sub

    ''' <summary>
    ''' The new ID is the GS row count plus one: with 6 rows it is "7". A matching LPosen column
    ''' "UE7" is added, which links the column header to that key group in dgvLPos_CellPainting.
    ''' </summary>
    Private Sub tmiAddCol_Click(sender As Object, e As EventArgs) Handles tmiAddCol.Click
        Dim GSID As String = (_excel.GSen.Rows.Count + 1).ToString
        Dim GSDr As DataRow = _excel.GSen.NewRow
        _excel.GSen.Rows.Add(GSDr)
        GSDr("ID") = GSID

        _excel.LPosen.Columns.Add(New DataColumn("UE" & GSID))
    End Sub


    ''' <summary>
    ''' aktEingabeSspeichern runs when the toolbar is clicked and when the context menu opens,
    ''' before any command in them acts.
    ''' </summary>
    Private Sub tsFunktionen_Click(sender As Object, e As EventArgs) Handles tsFunktionen.Click
        aktEingabeSspeichern()
    End Sub

    Private Sub cmsExcel_Opened(sender As Object, e As EventArgs) Handles cmsExcel.Opened
        aktEingabeSspeichern()
    End Sub


#End Region

#Region "Edit"

    ''' <summary>
    ''' Stores the cell's text in _alterWertEdit, then maps the grid row to its DataRow through the
    ''' DataView. A row index at or beyond the view's count, such as index 10 in a 10-row view,
    ''' returns False.
    ''' </summary>
    Private Function canChange(ByVal cell As DataGridViewCell) As Boolean
        _alterWertEdit = cell.Value.ToString
        If CType(Me.SelectedView.DataSource, DataView).Count <= cell.RowIndex Then
            Return False
        End If

        Dim row As DataRow = CType(Me.SelectedView.DataSource, DataView)(cell.RowIndex).Row
        Return canChange(row, cell.ColumnIndex)
    End Function

    ''' <summary>
    ''' SSPos can be edited when the row ID is not in _dictSpaltenArt or maps to "0"; any other
    ''' value locks it. Every other column follows the grid column's ReadOnly flag. colindex is used
    ''' both as the grid column and as the DataRow column, so both must share one order.
    ''' </summary>
    Private Function canChange(ByVal Row As DataRow, ByVal colindex As Integer) As Boolean
        _alterWertEdit = Row(colindex).ToString
        Dim spalte As String = Me.SelectedView.Columns(colindex).Name
        Select Case spalte
            Case "SSPos"
                If _dictSpaltenArt.ContainsKey(Row("ID").ToString) AndAlso _dictSpaltenArt(Row("ID").ToString) = "0" Then
                    Return True
                ElseIf Not _dictSpaltenArt.ContainsKey(Row("ID").ToString) Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return Not Me.SelectedView.Columns(colindex).ReadOnly

        End Select
    End Function

    ''' <summary>
    ''' The parsed text is trimmed and written back to e.Value whether or not it is accepted. On
    ''' rejection, dgv_CellParsing then replaces it.
    ''' </summary>
    Private Function setAenderung(ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) As Boolean
        Dim Wert As String = e.Value.ToString.Trim()
        Dim ret As Boolean = setAenderung(Me.SelectedView.Rows(e.RowIndex).Cells(e.ColumnIndex), Wert)
        e.Value = Wert
        Return ret

    End Function

    ''' <summary>
    ''' The row is found through the DataView, so filtering or sorting the grid does not point the
    ''' edit at the wrong DataRow.
    ''' </summary>
    Private Function setAenderung(ByVal cell As DataGridViewCell, ByRef Wert As String) As Boolean
        Dim Row As DataRow = CType(Me.SelectedView.DataSource, DataView)(cell.RowIndex).Row
        Dim Colindex As Integer = cell.ColumnIndex
        Return setAenderung(Row, Colindex, Wert)
    End Function

    ''' <summary>
    ''' Returns True to accept Wert, which has been trimmed, and False to reject it. Columns not
    ''' listed here are always accepted.
    ''' </summary>
    Private Function setAenderung(ByVal Row As DataRow, ByVal Colindex As Integer, ByRef Wert As String) As Boolean
        Wert = Wert.Trim
        Dim spalte As String = Me.SelectedView.Columns(Colindex).Name

        Select Case spalte
            ' SPos always succeeds and keeps SPosPridarix in step. A known SPos text reuses its
            ' number from _dictSposen, then from BestSchlNrSPos; empty text clears it. New text
            ' gets the next free number, which is stored so later rows with the same text get the
            ' same number.
            Case "SPos"
                If _dictSposen.ContainsKey(Wert) Then
                    Row("SPosPridarix") = _dictSposen(Wert)
                ElseIf BestSchlNrSPos.ContainsKey(Wert) Then
                    Row("SPosPridarix") = BestSchlNrSPos(Wert)

                ElseIf Wert = "" Then
                    Row("SPosPridarix") = ""
                Else
                    'neue Spos Kombination
                    Dim freieSpos As Integer = 1
                    Dim SPosPridarix As Integer = NextFreeSpos(freieSpos)
                    Row("SPosPridarix") = SPosPridarix.ToString
                    _dictSposen.Add(Wert, SPosPridarix)
                End If
                Return True

            Case "Bez1", "Bez2", "SBez"
                ' Text over the limit is rejected and its leading part is stored in
                ' _alterWertEdit. A single edit then shows the shortened text, while bulk paths
                ' leave the cell unchanged. The other length cases below work the same way.
                If Wert.Length > 18 Then
                    _alterWertEdit = Wert.Substring(0, 18)
                    lblViewTitel.SetNotificationText("Eingabe zu lang, Wert wurde abgeschnitten", 4000, True)
                    Return False
                End If

            Case "SobezS", "SobezZ", "Sobez"

                If Wert.Length > 12 Then
                    _alterWertEdit = Wert.Substring(0, 12)
                    lblViewTitel.SetNotificationText("Eingabe zu lang, Wert wurde abgeschnitten", 4000, True)
                    Return False
                End If

            Case "AnzS", "AnzZ", "Anz"
                ' A non-numeric value leaves _alterWertEdit as it was, so a single edit goes back
                ' to the cell's previous value.
                If Not IsNumeric(Wert) Then
                    lblViewTitel.SetNotificationText("Eingabe nicht übernommen, Wert muss numerisch sein", 4000, True)
                    Return False
                End If
            Case "Anlagenart", "System"
                If Wert.Length > 3 Then
                    _alterWertEdit = Wert.Substring(0, 3)
                    lblViewTitel.SetNotificationText("Eingabe zu lang, Wert wurde abgeschnitten", 4000, True)
                    Return False
                End If

            Case "Profausf"
                If Wert.Length > 2 Then
                    _alterWertEdit = Wert.Substring(0, 2)
                    lblViewTitel.SetNotificationText("Eingabe zu lang, Wert wurde abgeschnitten", 4000, True)
                    Return False
                End If

            Case "Kommission", "HBN"
                If Wert.Length > 18 Then
                    _alterWertEdit = Wert.Substring(0, 18)
                    lblViewTitel.SetNotificationText("Eingabe zu lang, Wert wurde abgeschnitten", 4000, True)
                    Return False
                End If

            Case "FuerKunde"
                If Wert.Length > 9 Then
                    _alterWertEdit = Wert.Substring(0, 9)
                    lblViewTitel.SetNotificationText("Eingabe zu lang, Wert wurde abgeschnitten", 4000, True)
                    Return False
                End If

            Case "AnlNr"
                If Wert.Length > 8 Then
                    _alterWertEdit = Wert.Substring(0, 8)
                    lblViewTitel.SetNotificationText("Eingabe zu lang, Wert wurde abgeschnitten", 4000, True)
                    Return False
                End If

        End Select
        Return True

    End Function

    ''' <summary>
    ''' With one selected cell, the whole column as DictGanzeSpalte returns it is processed. With
    ''' several cells, only the selected cells are processed. The dialog opens with the last search
    ''' and replace texts and stores the new ones even when it is cancelled.
    ''' </summary>
    Private Sub SuchenErsetzen()
        Dim dgv As DataGridView = Me.SelectedView


        ' Nothing happens when there is no grid or no selection.
        If dgv Is Nothing OrElse dgv.SelectedCells.Count = 0 Then
        Else
            Dim wertSpalte As String = ""
            If dgv.SelectedCells.Count = 1 Then
                lblViewTitel.SetNotificationText("Alle (gefilterten) Zellen der Spalte wird ersetzt", 5000, True)
                wertSpalte = dgv.Columns(dgv.SelectedCells(0).ColumnIndex).Name
            Else
                lblViewTitel.SetNotificationText("Nur Markierte werden ersetzt", 5000, True)
                wertSpalte = "Markierte"
            End If

            Dim frm As New frmInputBox2("SuchenErsetzen in " & wertSpalte, "Suchen", "Ersetzen", _suchen, _ersetzen)
            frm.ShowDialog()
            _suchen = frm.Wert1
            _ersetzen = frm.Wert2

            If frm.abbruch = False Then
                ' Columns that cannot be replaced: SPosPridarix and SPos on the position tab,
                ' SSPos on the key group tab. This is only checked when a single cell is selected.
                Dim ausgelassen As List(Of Integer)
                ' Tab index 1 is the key-group tab; any other tab index uses the position grid's
                ' columns.
                If tabAlles.SelectedIndex = 1 Then
                    ausgelassen = New List(Of Integer) From {dgv.Columns("SSPos").Index}
                Else
                    ausgelassen = New List(Of Integer) From {dgv.Columns("SPosPridarix").Index, dgv.Columns("SPos").Index}
                End If

                Dim ClColInd As Dictionary(Of String, Integer)
                If dgv.SelectedCells.Count = 1 Then
                    Dim indCh As Integer = dgv.SelectedCells(0).ColumnIndex
                    If ausgelassen.Contains(indCh) Then
                        lblViewTitel.SetNotificationText("Spalte kann nicht geändert werden", 5000, True)
                        Return
                    End If

                    ClColInd = DictGanzeSpalte(dgv.SelectedCells(0))
                Else
                    ClColInd = DictSelectCells()
                End If

                If ClColInd Is Nothing Then
                    lblViewTitel.SetNotificationText("Nur in gleiche Spalten möglich ", 4000, True)
                    Return
                End If

                For Each dRow As DataRow In CType(Me.SelectedView.DataSource, DataView).Table.Rows
                    Dim ID As String = dRow("ID").ToString
                    If ClColInd.ContainsKey(ID) Then
                        ' String.Replace is case-sensitive and replaces every match. The new text
                        ' goes through the same canChange and setAenderung checks as a manual
                        ' edit, and a rejected result leaves that row unchanged.
                        Dim newValue As String = dRow(ClColInd(ID)).ToString.Replace(_suchen, _ersetzen)
                        If canChange(dRow, ClColInd(ID)) Then
                            If setAenderung(dRow, ClColInd(ID), newValue) Then
                                dRow(ClColInd(ID)) = newValue
                            End If
                        End If
                    End If
                Next
            End If
        End If


    End Sub


#End Region

End Class
