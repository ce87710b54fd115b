' Shows one electronic group row (DsAuftrag.EGruppenRow) as a matrix column whose children are
' EKeyColumn entries, one for each ESchliessungenRow of the group. Two per-row arrays, EFunctions
' and CylinderGroupEFunctions, cache the stored functions by header row index and feed painting
' and the function queries. RefreshData reloads the group row, rebuilds the child columns and then
' fills the arrays through RefreshFunctions. Cell clicks and SetMatrixFunction write to the data
' set's EFunktionen table and then call RefreshData, so the arrays follow the stored data. An
' electronic function is only accepted on rows where the root column's mechanical char is not
' null.
Imports System.Drawing
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation

Namespace FunctionsMatrix

    ''' <summary>
    ''' Column for one electronic group; its child columns are kept in step with the group's
    ''' ESchliessungen rows by refreshColumnHierarchie.
    ''' </summary>
    Public Class EGroupColumn
        Inherits MatrixColumn

        ''' <summary>
        ''' Indexed like Header.Rows after RefreshFunctions. reinitialize empties it, so every
        ''' index-checked reader then returns its default.
        ''' </summary>
        Public EFunctions() As EFunction = New EFunction() {}
        ''' <summary>
        ''' Parallel to EFunctions. For each position that is in a cylinder group and is not the
        ''' group pseudo position, it holds the group-level function masked by that row's cylinder
        ''' type. Other rows stay NotSet.
        ''' </summary>
        Public CylinderGroupEFunctions() As EFunction = New EFunction() {}
        Public PositionsNr As Integer = 0
        ''' <summary>
        ''' Text for the first header cell: the parent MechanicalColumn's SPos, or empty for SZWB
        ''' and SZWBTZ. It is set in RefreshData.
        ''' </summary>
        Private _col1 As String = String.Empty
        ''' <summary>
        ''' Cached from HasSpecialEKeys in RefreshData. Paint reads it to decide whether to draw the
        ''' extra header mark.
        ''' </summary>
        Private _isSpecialElectronicGroup As Boolean

        Public Sub New(ByVal parentHeader As MatrixView, ByVal rootColumn As MechanicalColumn, ByVal parentColumn As MatrixColumn)
            MyBase.New(parentHeader, rootColumn, parentColumn, True, True)
        End Sub

#Region "Properties"
        Public Overrides ReadOnly Property CanExpand As Boolean
            Get
                ' True only once refreshColumnHierarchie has found at least one ESchliessungen row
                ' for the group.
                Return ChildColumns.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property SupportedDataRowType As System.Type
            Get
                Return GetType(DsAuftrag.EGruppenRow)
            End Get
        End Property

        Public Overrides ReadOnly Property ColumnDataRowId As Guid
            Get
                ' An invalid data row yields Guid.Empty, so the cast below is not reached in that
                ' case.
                If Not Me.ColumnDataRowIsValid() Then Return Guid.Empty
                Return CType(Me.ColumnDataRow, DsAuftrag.EGruppenRow).ID
            End Get
        End Property

        ''' <summary>
        ''' Gibt zurück, dass die E-Gruppe zumindest 1 Disableten 
        ''' Key beinhaltet.
        ''' </summary>
        Public Overrides ReadOnly Property IsDisabled As Boolean
            Get
                ' A group with no child columns is never reported as disabled.
                For Each mc As MatrixColumn In ChildColumns
                    If mc.IsDisabled Then Return True
                Next
                Return False
            End Get
        End Property
#End Region

#Region "Public Methods"
        ''' <summary>
        ''' Inserts into the cached array so it stays aligned with the rows. Collapsed children are
        ''' not shifted here; OpenClose refreshes their functions when the column expands again.
        ''' </summary>
        Public Overrides Sub InsertRow(ByVal index As Integer)
            InsertRowInternal(EFunctions, index)
            If IsExpanded Then
                For i = 0 To ChildColumns.Count - 1
                    ChildColumns(i).InsertRow(index)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Mirrors InsertRow: the children are touched only while expanded.
        ''' </summary>
        Public Overrides Sub DeleteRow(ByVal index As Integer)
            DeleteRowInternal(EFunctions, index)
            If IsExpanded Then
                For i = 0 To ChildColumns.Count - 1
                    ChildColumns(i).DeleteRow(index)
                Next
            End If
        End Sub

        Public Overrides Sub ResetFunction(ByVal index As Integer)
            ' Sets None rather than NotSet. PaintCell treats the two differently: None next to a
            ' cylinder group value draws only an outline, while NotSet falls back to the group
            ' value.
            EFunctions(index) = EFunction.None
        End Sub

        Public Overrides Sub SetMatrixFunction(ByVal func As MatrixFunction, ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer, ByRef visibleColumnRemoved As Boolean)
            'Wird nicht benötigt:
            visibleColumnRemoved = False
            ' visibleColumnRemoved is always reported False, because it is set before this early
            ' return.
            If func = MatrixFunction.Inactive Then Return

            'Nur elektronische Anteile übernehmen:
            func = func And MatrixFunction.ElBoth
            ' The mask keeps only the ElBoth bits, so any mechanical part of the incoming function
            ' is dropped before conversion.
            Dim efunc As EFunction = MatrixColumn.ToEFunction(func)

            Dim eGruppe As DsAuftrag.EGruppenRow = CType(ColumnDataRow, DsAuftrag.EGruppenRow)

            ' A row is written only when its current function carries the Mechanical flag and its
            ' masked electronic part differs from func. Rows without a mechanical function and
            ' rows that would not change are skipped.
            For index = rowIndexStart To rowIndexEnd
                Dim currentFunc As MatrixFunction = GetCurrentMatrxFunction(index)
                'Wie bei den Mechanischen Spalten muss auch hier eine Check gemacht werden, 
                'ob die zu setzende Funktion von der aktuellen unterscheided.
                If (currentFunc And MatrixFunction.Mechanical) = MatrixFunction.Mechanical AndAlso _
                    CInt(func) <> (CInt(currentFunc) And 6) Then
                    Dim SchliessungenZeile As DsAuftrag.ESchliessungenRow = Nothing
                    Dim cylinderType As ECylinderType = Nothing
                    ' Quiet mode avoids one notification per row across the range. Rows without an
                    ' ESchliessungen row or a mechanical char are skipped.
                    If GetFucntionInfo(index, True, SchliessungenZeile, cylinderType) Then
                        ' The requested function is ANDed with the flags from
                        ' ECylinderTypeConverter.ConvertFrom2 for the row's cylinder type. Only
                        ' the bits that type yields are stored.
                        eGruppe.MyDataSet.EFunktionen.SetElectronicFunction(eGruppe, SchliessungenZeile, efunc And ECylinderTypeConverter.ConvertFrom2(cylinderType))
                    End If
                End If
            Next

            ' The loop writes only to the data set, so one RefreshData afterwards rebuilds the
            ' cached arrays and the children from it.
            Me.RefreshData()
        End Sub

        Public Overrides Function GetCurrentMatrxFunction(ByVal cellIndex As Integer) As MatrixFunction
            ' Any index outside EFunctions gives None, so callers can probe any row.
            If cellIndex < 0 OrElse cellIndex >= EFunctions.Length Then Return MatrixFunction.None

            Dim mf As MatrixFunction = MatrixColumn.ToMatrixFunction(EFunctions(cellIndex))
            ' The Mechanical flag comes from the root column's chars whenever the conversion did
            ' not already set it. Example: EFunctions(3)=Closed and chars(3) non-null give
            ' ToMatrixFunction(Closed) Or Mechanical.
            If (mf And MatrixFunction.Mechanical) = 0 Then
                Dim chars() As Char = GetMechanicalFunctions()
                If cellIndex > -1 AndAlso cellIndex < chars.Length _
                    AndAlso chars(cellIndex) <> vbNullChar Then
                    mf = mf Or MatrixFunction.Mechanical
                End If
            End If
            Return mf
        End Function

        Public Overrides Function GetAllowedMatrixFunction(ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer, ByVal allowed As MatrixFunction) As MatrixFunction
            ' Inactive is returned when the header is read-only or the parent column is collapsed,
            ' so nothing can be set then.
            If Me.Header.IsReadOnly OrElse Not Me.ParentColumn.IsExpanded Then Return MatrixFunction.Inactive

            Dim chars() As Char = GetMechanicalFunctions()

            ' Returns ElBoth at the first row in the range that has a mechanical char, or at once
            ' when allowed carries Mechanical. Example: range 2..4 with only chars(3) set returns
            ' at i=3.
            For i As Integer = rowIndexStart To rowIndexEnd
                'allowed wird nur beachtet, wenn ausgesagt wird, dass das ganze von einer 
                'mech. Matrix kommt
                If (allowed And MatrixFunction.Mechanical) = MatrixFunction.Mechanical OrElse _
                    (i > -1 AndAlso i < chars.Length AndAlso chars(i) <> vbNullChar) Then Return MatrixFunction.ElBoth
            Next
            'Hier passierert folgendes: Es gibt keine einzige Zelle, wo ein E-Key gesetzt werden könnte.
            'Dies ist dann so, wenn die E-SYMGRP mit den dazu gehörenden VK-Keys (von jeder VK-Spalte ein Key = Anzahl gelektete Tumbler in der E-SYMGRP) 
            'die selber Grösse haben wie die Anzahl gelektete Tumbler. In diesem Fall ist dann auch kein VK-Key mehr vorhanden (welcher als Free markiert werden müsste)
            'Wenn also eine VK-Key als Free markiert ist, kann ein E-Key gesetzt werden. Dies ist der Anwendungsfall im Bild 1
            'Bei Bild2 kann die E-Gruppe nicht als Free markiert werden, da es keine free markierung gibt (ergänzter-Key)
            'Es kann also auch kein E-Key gesetzt werden.
            Return MatrixFunction.None
        End Function

        Public Overrides Sub SetElectronicFunction(ByVal f As EFunction, ByVal index As Integer)
            ' Changes only the cached array, not the data set, and does no bounds check.
            EFunctions(index) = f
        End Sub

        Public Overrides Function GetElectronicFunction(ByVal index As Integer) As EFunction
            ' An index out of range returns 0 instead of throwing.
            If index >= 0 AndAlso index < EFunctions.Length Then
                Return EFunctions(index)
            End If

            Return 0
        End Function

        ''' <summary>
        ''' Draws the header from both edges. On the right are two 13-pixel strips, then a strip of
        ''' width ESlaHeaderHeight. On the left are the SposHeaderHeight and ESposHeaderHeight
        ''' cells. The description fills the space between. Example: rect.Right=300 gives lines at
        ''' 300, 287, 274 and 274 minus ESlaHeaderHeight.
        ''' </summary>
        Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal rect As System.Drawing.Rectangle, ByVal textFont As System.Drawing.Font, ByVal textBrush As System.Drawing.Brush, ByVal textFormat As System.Drawing.StringFormat, ByVal pen As System.Drawing.Pen, ByVal activeBrush As System.Drawing.Brush, ByVal normalBrush As System.Drawing.Brush, ByVal eGroupBackgroundColor As System.Drawing.Brush, ByVal eLockBackgroungColor As System.Drawing.Brush, ByVal drawBackground As Boolean, ByVal matrixMode As Boolean, ByVal isActiveColumn As Boolean)
            Dim p As HeaderPosition = Me.Position
            Dim right As Integer = rect.Right
            Dim posX As Integer = right - 13
            Dim top As Integer = rect.Y
            Dim bottom As Integer = top + MatrixView.CurrentRasterSize

            If drawBackground Then
                'Anpassung der Balken (Hintergrund wieder wie bei Master-Spalte)
                Dim extra1 As Integer = 1
                Dim extra2 As Integer = 1
                ' Adjusts the background band. First only: the band starts at top with height
                ' raster+1. First and Last: top with height raster. Neither: top-1 with height
                ' raster+1.
                If (p And HeaderPosition.First) = HeaderPosition.First Then
                    extra1 = 0
                    If (p And HeaderPosition.Last) = HeaderPosition.Last Then extra2 = 0
                End If
                g.FillRectangle(eGroupBackgroundColor, posX, top - extra1, 13, MatrixView.CurrentRasterSize + extra2)
                If _isSpecialElectronicGroup Then
                    DrawSpecialElectronicHeaderMark(g, rect, posX, top, extra1, extra2, isActiveColumn)
                End If
            End If

            Dim stringRect As Rectangle = rect

            'Kopfzeilen:
            g.DrawLine(pen, right, top, right, bottom)
            g.DrawLine(pen, posX, top, posX, bottom)
            'EKey-Bez:
            posX -= 13

            g.DrawLine(pen, posX, top, posX, bottom)
            'EKEY-LN:
            posX -= MatrixView.ESlaHeaderHeight
            g.DrawLine(pen, posX, top, posX, bottom)
            g.DrawLine(pen, rect.X, top, rect.X, bottom)

            posX = rect.X + MatrixView.SposHeaderHeight
            'Bedingung zwischen SpezWB (105, 425) und anderen anlagetypen
            'bei SpezWB die Positionskopfzeilen zusammennehmen
            If Me.AnlagenTyp = AnlagenTyp.SZWB OrElse Me.AnlagenTyp = AnlagenTyp.SZWBTZ Then

                posX += MatrixView.ESposHeaderHeight
                g.DrawLine(pen, posX, top, posX, bottom)
                stringRect.X = rect.X + 1
                stringRect.Width = MatrixView.SposHeaderHeight + MatrixView.ESposHeaderHeight - 4
                g.DrawString(_col1, textFont, textBrush, stringRect, textFormat)
            Else
                g.DrawLine(pen, posX, top, posX, bottom)
                stringRect.X = rect.X + 1
                stringRect.Width = MatrixView.SposHeaderHeight - 2
                g.DrawString(_col1, textFont, textBrush, stringRect, textFormat)

                posX += MatrixView.ESposHeaderHeight
                g.DrawLine(pen, posX, top, posX, bottom)

                ' stringRect.Right is the first text box's X plus its width, so the position
                ' number starts 1 pixel after it.
                stringRect.X = stringRect.Right + 1
                stringRect.Width = MatrixView.ESposHeaderHeight - 2
                g.DrawString(PositionsNr.ToString, textFont, textBrush, stringRect, textFormat)
            End If

            posX = right
            ' Unless this is the First position, the top line stops 13 pixels short of the right
            ' edge, leaving the band's top open.
            If (p And HeaderPosition.First) = 0 Then posX -= 13

            g.DrawLine(pen, rect.X, top, posX, top)

            stringRect.X = rect.X + (MatrixView.SposHeaderHeight + MatrixView.ESposHeaderHeight + 1)
            ' The width subtracts both left cells, the two 13-pixel strips, the ESla strip and a
            ' 2-pixel margin.
            stringRect.Width = rect.Width - (MatrixView.SposHeaderHeight + MatrixView.ESposHeaderHeight + 13 + 13 + MatrixView.ESlaHeaderHeight + 2)
            g.DrawString(Me.Description, textFont, textBrush, stringRect, textFormat)
        End Sub

        ''' <summary>
        ''' Combines the row's own function with the cylinder group value. Both NotSet draws
        ''' nothing. Own NotSet shows the group value. Own None with a group value draws only an
        ''' outline. Two differing values switch to eKeyHeaderColor. Closed fills the left half and
        ''' Opened the right half.
        ''' </summary>
        Public Overrides Sub PaintCell(ByVal g As System.Drawing.Graphics, ByVal rect As System.Drawing.RectangleF, ByVal eGroupHeaderColor As System.Drawing.Brush, ByVal eKeyHeaderColor As System.Drawing.Brush, ByVal cellPenActive As System.Drawing.Pen, ByVal rowIndex As Integer)
            If rowIndex >= EFunctions.Length OrElse rowIndex >= CylinderGroupEFunctions.Length Then Exit Sub

            Dim func As EFunction = EFunctions(rowIndex)
            Dim GrGr_Func As EFunction = CylinderGroupEFunctions(rowIndex)
            Dim eSymGrpColor As Brush = eGroupHeaderColor

            ' Shrinks each side by 2, so the width drops by 4.
            rect.Inflate(-2, -2)
            'Die Anzeige bei der CylinderGroup wird mit beim einleeren einer Zelle nicht beachtet.
            'Und es wird versucht, die Funktion der Cylindergroup zu löschen, was in der Datenbank nicht eindeutig ist
            'da ein ESYMGRP mehrere CYLGRP haben kann.
            If (func = EFunction.NotSet And GrGr_Func = EFunction.NotSet) Then Exit Sub

            If func = EFunction.NotSet Then
                func = GrGr_Func
            ElseIf (func = EFunction.None And GrGr_Func <> EFunction.NotSet) Then
                g.DrawRectangle(cellPenActive, rect.X, rect.Y, rect.Width, rect.Height)
                Exit Sub
            ElseIf (func <> EFunction.NotSet And GrGr_Func <> EFunction.NotSet AndAlso func <> GrGr_Func) Then
                eSymGrpColor = eKeyHeaderColor
            End If

            ' Example: a width of 20 gives w2=10, so Closed fills 9 pixels from X and Opened fills
            ' 9 pixels from X+11, leaving a 2-pixel gap.
            Dim w2 As Single = rect.Width / 2
            rect.Width = w2 - 1

            If (func And EFunction.Closed) = EFunction.Closed Then g.FillRectangle(eSymGrpColor, rect)

            If (func And EFunction.Opened) = EFunction.Opened Then
                rect.X = rect.X + (w2 + 1)
                g.FillRectangle(eSymGrpColor, rect)
            End If
        End Sub

        Public Overrides Function ProcessHeaderClick(ByVal y As Integer) As ClickAction
            ' y from 0 to 12 gives None, 13 to 25 gives Header, and 26 or more gives Description.
            If y < 13 Then
                Return ClickAction.None
            ElseIf y < 26 Then
                Return ClickAction.Header
            End If

            Return ClickAction.Description
        End Function

        ''' <summary>
        ''' Read-only and a collapsed parent both end with Empty. The not-quiet lookup lets the user
        ''' see why a cell was refused. The next function is computed from the cached value and
        ''' written to the data set.
        ''' </summary>
        Public Overrides Function ProcessCellClick(ByVal cellIndex As Integer) As ProcessCellClickResult
            If Header.IsReadOnly Then
                Header.OnNotification(Me, New NotificationEventArgs(Properties.Resources.Matrix_IsReadOnly))
                Return ProcessCellClickResult.Empty
            End If

            If Me.ParentColumn.IsExpanded = False Then Return ProcessCellClickResult.Empty

            Dim zeile As DsAuftrag.ESchliessungenRow = Nothing
            Dim cylinderType As ECylinderType = Nothing

            If GetFucntionInfo(cellIndex, False, zeile, cylinderType) = False Then
                Return ProcessCellClickResult.Empty
            End If

            Dim eGruppe As DsAuftrag.EGruppenRow = CType(ColumnDataRow, DsAuftrag.EGruppenRow)
            If eGruppe Is Nothing Then Return ProcessCellClickResult.Empty

            ' Read from the cache, so EFunctions must be current. The RefreshData after each
            ' successful change keeps it so.
            Dim currentFunction As EFunction = EFunctions(cellIndex)
            Dim changed As Boolean = False
            Try
                Dim newFCT As EFunction = DsAuftrag.EFunktionenDataTable.GetNextElectronicFunction(cylinderType, currentFunction)

                changed = eGruppe.MyDataSet.EFunktionen.SetElectronicFunction(eGruppe, zeile, newFCT)
            Catch ex As UserInformationException
                Header.OnNotification(Me, New NotificationEventArgs(ex.Message))
            End Try

            If changed = False Then
                Return ProcessCellClickResult.Empty
            Else
                ' This column is reported as changed and rebuilt only after a successful write.
                Dim res As New ProcessCellClickResult
                res.ChangedColumns.Add(CType(Me, MatrixColumn))
                Me.RefreshData()
                Return res
            End If
        End Function

        ''' <summary>
        ''' Finds the ESchliessungen row for the cell, with quiet also passed to
        ''' GetZeileESchliessung. It then requires an index inside both the mechanical chars and
        ''' EFunctions, and a non-null char there. Only then does it fill cylinderType from
        ''' GetECylinderType.
        ''' </summary>
        Private Function GetFucntionInfo(ByVal cellIndex As Integer, ByVal quiet As Boolean, ByRef zeile As DsAuftrag.ESchliessungenRow, ByRef cylinderType As ECylinderType) As Boolean
            'Zeile suchen:
            zeile = GetZeileESchliessung(cellIndex, quiet)
            If zeile Is Nothing Then
                Return False
            End If

            'make sure there is a mech function set
            Dim chars() As Char = GetMechanicalFunctions()
            If cellIndex < 0 OrElse cellIndex >= chars.Length OrElse cellIndex >= EFunctions.Length Then

                ' An index out of range fails silently, even when quiet is False.
                Return False
            ElseIf chars(cellIndex) = vbNullChar Then
                If Not quiet Then
                    Header.OnNotification(Me, New NotificationEventArgs(Properties.Resources.Matrix_NoMechanicalFunctionSet))
                End If
                Return False
            End If

            'Den CYlinderType festlegen: Frage: Weiss das schon die Eingenschaft / die Zeile 
            cylinderType = Me.GetECylinderType(zeile)

            Return True
        End Function

        Public Overrides Sub RefreshData()
            ' Emptying first means the column holds no stale functions if the group row turns out
            ' to be missing.
            Me.reinitialize()
            Dim eGruppe As DsAuftrag.EGruppenRow = CType(ColumnDataRow, DsAuftrag.EGruppenRow)
            If eGruppe Is Nothing Then Exit Sub

            _isSpecialElectronicGroup = eGruppe.HasSpecialEKeys

            If Me.AnlagenTyp = AnlagenTyp.SZWB OrElse Me.AnlagenTyp = AnlagenTyp.SZWBTZ Then
                _col1 = String.Empty
            Else
                _col1 = DirectCast(ParentColumn, MechanicalColumn).SPos
            End If

            If Not eGruppe.IsBezeichnungNull Then Me.Description = eGruppe.Bezeichnung
            Me.PositionsNr = eGruppe.PositionNr
            'Muss aus dem Datensatz geholt werden,
            'weil dieser aus dem CHE kommen kann.
            Me.Id = eGruppe.ID
            ' Children are rebuilt before RefreshFunctions so both match the same group row.
            refreshColumnHierarchie(eGruppe)
            Me.RefreshFunctions()
        End Sub

        ''' <summary>
        ''' ReDim without Preserve resizes both arrays to the header row count and drops old values.
        ''' With no rows, Holine is -1 and the arrays end up empty.
        ''' </summary>
        Public Overrides Sub RefreshFunctions()
            Dim eGruppe As DsAuftrag.EGruppenRow = TryCast(ColumnDataRow, DsAuftrag.EGruppenRow)

            If Me.Header Is Nothing OrElse Me.Header.Rows Is Nothing OrElse eGruppe Is Nothing Then Return

            Dim Header As DataView = Me.Header.Rows
            Dim Holine As Integer = Header.Count - 1

            ReDim EFunctions(Holine)
            ReDim CylinderGroupEFunctions(Holine)
            If Holine >= 0 Then
                clearAllFunctions()

                Dim eFunktionenRows() As DsAuftrag.EFunktionenRow = eGruppe.GetEFunktionenRows()
                ' Without EFunktionen rows every cell stays NotSet.
                If eFunktionenRows.Length = 0 Then Exit Sub

                'Vorbereitungen:
                Dim dicEKeys As New Dictionary(Of Guid, EFunction)(eFunktionenRows.Length)
                For k As Integer = 0 To eFunktionenRows.Length - 1
                    Dim EFunk As DsAuftrag.EFunktionenRow = eFunktionenRows(k)
                    Dim tmp As EFunction = EFunk.GetEFunction
                    ' If several rows share an ESchliessungen ID, the first one wins.
                    If Not dicEKeys.ContainsKey(EFunk.YESchliessungenID) Then
                        dicEKeys.Add(EFunk.YESchliessungenID, tmp)
                    End If
                Next

                ' Carried across the loop in header order. Each pseudo position row sets the value
                ' used by the cylinder group rows after it, until the next pseudo position changes
                ' it.
                Dim eGruppeEFunc As EFunction = EFunction.NotSet
                For i As Integer = 0 To Holine
                    Dim Pos As DsAuftrag.PositionenRow = CType(Header(i).Row, DsAuftrag.PositionenRow)

                    If Not Pos.IsSchliessungenIDNull AndAlso Not Pos.IsESchliessungenIDNull Then
                        Dim key As Guid = Pos.ESchliessungenID()
                        If dicEKeys.ContainsKey(key) Then
                            EFunctions(i) = dicEKeys(key)
                            If Pos.ESchliessungenRow.IsEGruppenPseudoPosition Then eGruppeEFunc = dicEKeys(key)
                        ElseIf Pos.ESchliessungenRow.IsEGruppenPseudoPosition Then
                            eGruppeEFunc = EFunction.None
                        End If

                        If Pos.IsInCylinderGroup And Not Pos.ESchliessungenRow.IsEGruppenPseudoPosition Then
                            CylinderGroupEFunctions(i) = eGruppeEFunc And ECylinderTypeConverter.ConvertFrom2(Pos.ECylinderType)
                        End If
                    End If
                Next
            End If
        End Sub

        Public Overrides Function DataRowEquals(ByVal id As System.Guid) As Boolean
            ' A missing or invalid row never matches. refreshColumnHierarchie uses this to pair a
            ' child column with a key row.
            If Me.ColumnDataRow Is Nothing OrElse Me.ColumnDataRow.IsValid() = False Then Return False

            Return CType(Me.ColumnDataRow, DsAuftrag.EGruppenRow).ID = id
        End Function

        ''' <summary>
        ''' Key columns supply their primary chars and other columns their secondary chars. With no
        ''' root column the result is Nothing.
        ''' </summary>
        Public Overrides Function GetMechanicalFunctions() As Char()
            Dim s As MechanicalColumn = Me.RootColumn

            If s Is Nothing Then
                Return Nothing
            ElseIf s.IsKeyColumn Then
                Return s.PrimaryMechanicalFunctions
            Else
                Return s.SecondaryMechanicaFunctions
            End If
        End Function

        Protected Overrides Function OpenClose(ByVal open As Boolean) As Boolean
            Dim changed = MyBase.OpenClose(open)

            ' InsertRow and DeleteRow skip collapsed children, so their functions are reloaded
            ' once the column is expanded.
            If changed AndAlso Me.IsExpanded Then
                For i = 0 To ChildColumns.Count - 1
                    ChildColumns(i).RefreshFunctions()
                Next
            End If

            Return changed
        End Function

        Public Overrides Sub Dispose()
            ' The cached arrays are emptied before the base class disposes the column.
            Me.reinitialize()
            MyBase.Dispose()
        End Sub
#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Pairs child columns with key rows by index. A matching ID is refreshed in place; a
        ''' mismatch gets a new EKeyColumn inserted at that index. Extra key rows are appended, and
        ''' any children past the key count are removed afterwards.
        ''' </summary>
        Private Sub refreshColumnHierarchie(ByVal dr As DsAuftrag.EGruppenRow)
            Dim EKeys() As DsAuftrag.ESchliessungenRow = dr.GetESchliessungenRows()
            For i As Integer = 0 To EKeys.Length - 1
                Dim row As DsAuftrag.ESchliessungenRow = EKeys(i)

                If i < ChildColumns.Count Then
                    Dim col As MatrixColumn = ChildColumns(i)

                    If col.DataRowEquals(row.ID) Then
                        'Check whether the row and the column are equal:
                        col.RefreshData()
                    Else
                        'not the same, update the header:
                        Dim kopf As New EKeyColumn(Me.Header, Me.RootColumn, Me)
                        kopf.DataBind(SchliessungenRow, row)
                        Me.InsertElement(kopf, i)
                    End If
                Else
                    Dim m As New EKeyColumn(Me.Header, Me.RootColumn, Me)
                    m.DataBind(SchliessungenRow, row)
                    Me.AddElement(m)
                End If
            Next

            'Remove others:
            For i As Integer = ChildColumns.Count - 1 To EKeys.Length Step -1
                'Dies ist unbedingt als RemoveElement() zu machen,
                'da sonst Probleme mit der ColumnMap entstehen können!
                RemoveElement(ChildColumns(i))
            Next
        End Sub

        Private Sub reinitialize()
            ' A bound of -1 gives zero-length arrays.
            ReDim EFunctions(-1)
            ReDim CylinderGroupEFunctions(-1)
            PositionsNr = 0
        End Sub

        ''' <summary>
        ''' Relies on both arrays having the same length, as RefreshFunctions sizes them together.
        ''' NotSet marks cells with no data, which is distinct from None.
        ''' </summary>
        Private Sub clearAllFunctions()
            For i = 0 To EFunctions.Length - 1
                EFunctions(i) = EFunction.NotSet
                CylinderGroupEFunctions(i) = EFunction.NotSet
            Next
        End Sub
#End Region

    End Class

End Namespace
