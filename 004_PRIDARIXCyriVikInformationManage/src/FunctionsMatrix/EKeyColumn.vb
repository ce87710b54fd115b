' Represents one electronic key row (an ESchliessungenRow) as a matrix column under an electronic
' group column, which in turn sits under a mechanical column. It keeps two arrays, one entry per
' header row. EFunctions holds the key's own electronic functions. CylinderGroupEFunctions holds
' the values taken over from a cylinder group pseudo-position. RefreshFunctions fills both arrays
' from the data set, and painting and the function queries read them. Cell clicks and
' SetMatrixFunction write through the data set's EFunktionen table and then call RefreshData,
' which resets the state, re-reads the header fields and rebuilds the arrays. A value equal to the
' parent group column's function is stored as UnSet, so the key inherits it.
Imports System.Drawing.Drawing2D
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.Localisation.Properties

Namespace FunctionsMatrix
    Public Class EKeyColumn
        Inherits MatrixColumn

        Public Sub New(ByVal parentHeader As MatrixView, ByVal rootColumn As MechanicalColumn, ByVal parentColumn As MatrixColumn)
            MyBase.New(parentHeader, rootColumn, parentColumn, True, True)
        End Sub

        Public Overrides ReadOnly Property SupportedDataRowType() As System.Type
            Get
                ' The column binds only to ESchliessungenRow data rows; callers cast ColumnDataRow
                ' to this type throughout.
                Return GetType(DsAuftrag.ESchliessungenRow)
            End Get
        End Property
#Region "Properties"

        Public Overrides ReadOnly Property CanExpand() As Boolean
            Get
                ' Key columns are leaves of the matrix header tree and never expand.
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property ColumnDataRowId() As Guid
            Get
                ' When the bound row is not valid, the result is Guid.Empty instead of the ID read
                ' from that row.
                If Not ColumnDataRowIsValid() Then Return Guid.Empty
                Return CType(ColumnDataRow, DsAuftrag.ESchliessungenRow).ID
            End Get
        End Property
        Public Overrides ReadOnly Property IsDisabled() As Boolean
            Get
                ' Uses the same test as the SLA value in RefreshData: a key with no
                ' ESchluesselAuftragsPosition has SLA 0 and counts as disabled.
                Return CType(ColumnDataRow, DsAuftrag.ESchliessungenRow).ESchluesselAuftragsPosition Is Nothing
            End Get
        End Property
#End Region
#Region "Public Methods"
        Public Overrides Sub InsertRow(ByVal index As Integer)
            ' Row inserts and deletes shift only the EFunctions array; CylinderGroupEFunctions is
            ' not touched here.
            InsertRowInternal(Me.EFunctions, index)
        End Sub

        Public Overrides Sub DeleteRow(ByVal index As Integer)
            DeleteRowInternal(Me.EFunctions, index)
        End Sub

        Public Overrides Sub ResetFunction(ByVal index As Integer)
            ' UnSet means the cell falls back to inherited values, as in GetCurrentMatrxFunction
            ' and PaintCell.
            Me.EFunctions(index) = EFunction.UnSet
        End Sub

        ''' <summary>
        ''' Inactive leaves everything unchanged and skips the refresh. Otherwise each row in the
        ''' range that has a mechanical function receives the requested electronic function.
        ''' </summary>
        Public Overrides Sub SetMatrixFunction(ByVal func As MatrixFunction, ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer, ByRef visibleColumnRemoved As Boolean)
            visibleColumnRemoved = False
            If func = MatrixFunction.Inactive Then Return
            ' Masking to ElBoth drops the Mechanical bit and any others, so ToEFunction sees only
            ' the electronic part of the request.
            func = func And MatrixFunction.ElBoth
            Dim eFuncToSet As EFunction = ToEFunction(func)

            Dim zeile As DsAuftrag.ESchliessungenRow = CType(Me.ColumnDataRow, DsAuftrag.ESchliessungenRow)

            ' rules for EFunctions:
            ' - EKey/EKey: each position non mechanical und elektronisch -> LeereElektronikPosition
            ' - EKey/EGroup: each position non mechanical -> LeereElektronikPosition
            ' - EKey/CylinderInGroup: each position non mechanical und elektronisch -> LeereElektronikPosition
            '                         each position mechanical and elektronisch -> EKey/CylinderGroup situation, mechanical active remains
            For i As Integer = rowIndexStart To rowIndexEnd
                ' The value returned here carries the Mechanical bit whenever the row has a
                ' mechanical character, so rows without a mechanical function are skipped below.
                Dim currentFunc As MatrixFunction = Me.GetCurrentMatrxFunction(i)

                If (currentFunc And MatrixFunction.Mechanical) = MatrixFunction.Mechanical Then ' Function at all?
                    Dim cylinderGroupRow As DsAuftrag.ESchliessungenRow = Nothing
                    Dim cylinderType As ECylinderType = ECylinderType.None
                    Dim cylinderGroupFunction As EFunction = EFunction.F0
                    ' Passing quiet as True suppresses notifications, so rows without a position,
                    ' an electronic row or a mechanical function are skipped silently during a
                    ' bulk set.
                    If GetFucntionInfo(i, True, cylinderGroupRow, cylinderType, cylinderGroupFunction) Then
                        ' check if the desired function is already set at the EKey Level
                        Dim translatedEKey As EFunction = TranslateEFunction(eFuncToSet, cylinderGroupFunction)
                        ' when translating from e50 to e60, then the correct behaviour should be
                        ' if in group e50, set for the EKey e60, we should delete our position
                        ' delete any f-container in the given cylidner group and update OK-Bits
                        If TranslateEFunction(ToEFunction(currentFunc), cylinderGroupFunction) <> translatedEKey OrElse translatedEKey <> EFunction.UnSet Then
                            ' A non-UnSet target is masked by the bits that ECylinderTypeConverter
                            ' gives for the row's cylinder type, then translated again. If masking
                            ' makes it equal to the group value, UnSet is stored instead.
                            If translatedEKey <> EFunction.UnSet Then
                                Dim tz As EFunction = ECylinderTypeConverter.ConvertFrom2(cylinderType)
                                translatedEKey = TranslateEFunction(translatedEKey And tz, cylinderGroupFunction)
                            End If
                            ' Both calls use zeile, this column's key row, and cylinderGroupRow,
                            ' the electronic row of matrix row i. The function is set first, and
                            ' then the explicit functions for that cylinder group are deleted.
                            zeile.MyDataSet.EFunktionen.SetElectronicFunction(zeile, cylinderGroupRow, translatedEKey)
                            zeile.MyDataSet.EFunktionen.DeleteAllExplicitFunctionsForCylindergroup(zeile, Nothing, cylinderGroupRow)
                        End If
                    End If
                End If
            Next
            ' RefreshData runs once, after the loop, so reads inside the loop still see the arrays
            ' as they were before the changes.
            Me.RefreshData()
        End Sub

        Public Overrides Function GetCurrentMatrxFunction(ByVal cellIndex As Integer) As MatrixFunction
            ' An out-of-range index yields None, which has no Mechanical bit.
            If cellIndex < 0 OrElse cellIndex >= Me.EFunctions.Length Then Return MatrixFunction.None
            Dim result As EFunction = Me.EFunctions(cellIndex)
            ' The fallback goes from the key's own value to the parent column's electronic
            ' function; unlike PaintCell, this path never consults the cylinder group arrays.
            If result = EFunction.UnSet AndAlso Me.ParentColumn IsNot Nothing Then result = Me.ParentColumn.GetElectronicFunction(cellIndex)
            Dim func As MatrixFunction = ToMatrixFunction(result)
            If (func And MatrixFunction.Mechanical) = 0 Then
                Dim mechFunc() As Char = Me.GetMechanicalFunctions
                ' The Mechanical bit is added when the root's mechanical character at this index
                ' is non-null, even if the electronic value is UnSet.
                If cellIndex > -1 AndAlso cellIndex < mechFunc.Length AndAlso mechFunc(cellIndex) <> vbNullChar Then
                    func = func Or MatrixFunction.Mechanical
                End If
            End If
            Return func
        End Function

        Public Overrides Function GetAllowedMatrixFunction(ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer, ByVal allowed As MatrixFunction) As MatrixFunction
            ' A read-only header or a collapsed parent column makes every cell Inactive.
            If Me.Header.IsReadOnly OrElse Not Me.ParentColumn.IsExpanded Then Return MatrixFunction.Inactive
            Dim mechFunc() As Char = Me.GetMechanicalFunctions
            For i As Integer = rowIndexStart To rowIndexEnd
                ' Returns ElBoth at the first qualifying row. If allowed already includes
                ' Mechanical, the first iteration returns at once. Example: for rows 3..5 where
                ' only row 5 has a mechanical character, the result is ElBoth. An empty range
                ' (start > end) gives None.
                If ((allowed And MatrixFunction.Mechanical) = MatrixFunction.Mechanical) OrElse (i > -1 AndAlso i < mechFunc.Length AndAlso mechFunc(i) <> vbNullChar) Then
                    Return MatrixFunction.ElBoth
                End If
            Next
            Return MatrixFunction.None
        End Function

        Public Overrides Sub SetElectronicFunction(ByVal f As EFunction, ByVal index As Integer)
            ' Writes only the cached array, not the data set, so the next RefreshFunctions
            ' overwrites it.
            Me.EFunctions(index) = f
        End Sub

        Public Overrides Function GetElectronicFunction(ByVal index As Integer) As EFunction
            ' Out-of-range indexes return UnSet, which callers treat as "inherit".
            If index >= 0 AndAlso index < Me.EFunctions.Length Then
                Return Me.EFunctions(index)
            End If
            Return EFunction.UnSet
        End Function

        ''' <summary>
        ''' The header is laid out from the right edge leftwards: a 13 px group strip, a 13 px lock
        ''' strip, then the SLA box. On the left come the SPos and ESPos boxes, and Description
        ''' fills the space between.
        ''' </summary>
        Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal rect As Rectangle, ByVal textFont As Font, ByVal textBrush As System.Drawing.Brush, ByVal textFormat As StringFormat, ByVal pen As Pen, ByVal activeBrush As System.Drawing.Brush, ByVal normalBrush As System.Drawing.Brush, ByVal eGroupBackgroundColor As System.Drawing.Brush, ByVal eLockBackgroungColor As System.Drawing.Brush, ByVal drawBackground As Boolean, ByVal matrixMode As Boolean, ByVal isActiveColumn As Boolean)
            ' Rects noetig, um Buttons an jeweilige Position zu zeichnen
            Dim headerPos As HeaderPosition = Me.Position
            Dim currentX As Integer = rect.Right
            Dim newX As Integer = currentX - 13
            Dim currentY As Integer = rect.Y
            Dim newY As Integer = currentY + MatrixView.CurrentRasterSize

            Dim buttonRect As Rectangle = rect

            ' hintergrundfarbe zeichnen
            If drawBackground Then
                ' The group strip starts one pixel above rect.Y and is one pixel taller than the
                ' raster size.
                g.FillRectangle(eGroupBackgroundColor, newX, (currentY - 1), 13, MatrixView.CurrentRasterSize + 1)

                Dim verticalPosAdjust1 As Integer = 1
                Dim verticalPosAdjust2 As Integer = 1

                ' A First position starts the lock strip at rect.Y. A position that is both First
                ' and Last also drops the extra pixel of height.
                If (headerPos And HeaderPosition.First) = HeaderPosition.First Then
                    verticalPosAdjust1 = 0
                    If (headerPos And HeaderPosition.Last) = HeaderPosition.Last Then verticalPosAdjust2 = 0
                End If

                g.FillRectangle(eLockBackgroungColor, newX - 13, currentY - verticalPosAdjust1, 13, MatrixView.CurrentRasterSize + verticalPosAdjust2)
                If _isSpecialEKey Then DrawSpecialElectronicHeaderMark(g, rect, newX, currentY, verticalPosAdjust1, verticalPosAdjust2, isActiveColumn)
            End If

            ' Beschriftung zeichnen
            buttonRect = rect
            ' These are the vertical separators at the right edge and 13 px in; the next two mark
            ' the lock strip and the SLA box.
            g.DrawLine(pen, currentX, currentY, currentX, newY)
            g.DrawLine(pen, newX, currentY, newX, newY)

            newX = newX - 13
            g.DrawLine(pen, newX, currentY, newX, newY)
            newX = newX - MatrixView.ESlaHeaderHeight
            g.DrawLine(pen, newX, currentY, newX, newY)
            buttonRect.X = newX + 1
            buttonRect.Width = MatrixView.ESlaHeaderHeight - 2
            ' SLA is 0 or 1, as set by RefreshData.
            g.DrawString(Me.SLA.ToString(), textFont, textBrush, buttonRect, textFormat)

            newX = rect.X + MatrixView.SposHeaderHeight
            ' Zutritt and ZutrittPL systems draw one merged box of SposHeaderHeight +
            ' ESposHeaderHeight holding _col1 (the Sobez text). Other systems draw two boxes:
            ' _col1 (the mechanical SPos) and ESPos.
            If Me.AnlagenTyp = Common.AnlagenTyp.Zutritt OrElse Me.AnlagenTyp = Common.AnlagenTyp.ZutrittPL Then
                newX = newX + MatrixView.ESposHeaderHeight
                g.DrawLine(pen, newX, currentY, newX, newY)
                buttonRect.X = rect.X + 1
                buttonRect.Width = MatrixView.SposHeaderHeight + MatrixView.ESposHeaderHeight - 4
                g.DrawString(_col1, textFont, textBrush, buttonRect, textFormat)
            Else
                g.DrawLine(pen, newX, currentY, newX, newY)
                buttonRect.X = rect.X + 1
                buttonRect.Width = MatrixView.SposHeaderHeight - 2
                g.DrawString(_col1, textFont, textBrush, buttonRect, textFormat)
                newX = newX + MatrixView.ESposHeaderHeight
                g.DrawLine(pen, newX, currentY, newX, newY)
                buttonRect.X = buttonRect.Right + 1
                buttonRect.Width = MatrixView.ESposHeaderHeight - 2
                Dim temp = Me.ESPos
                g.DrawString(temp, textFont, textBrush, buttonRect, textFormat)
            End If

            ' The top line stops left of the group strip. When the position is not First, it also
            ' stops before the lock strip, 26 px from the right edge.
            newX = currentX - 13
            If (headerPos And HeaderPosition.First) = 0 Then newX = newX - 13

            g.DrawLine(pen, rect.X, currentY, newX, currentY)
            buttonRect.X = rect.X + MatrixView.SposHeaderHeight + MatrixView.ESposHeaderHeight + 1
            ' Example: a width of 200 with Spos 20, ESpos 20 and Sla 15 gives 200 -
            ' (20+20+13+13+15+2) = 117 px for Description.
            buttonRect.Width = rect.Width - (MatrixView.SposHeaderHeight + MatrixView.ESposHeaderHeight + 13 + 13 + MatrixView.ESlaHeaderHeight + 2)
            g.DrawString(Me.Description, textFont, textBrush, buttonRect, textFormat)
        End Sub

        Public Overrides Sub PaintCell(ByVal g As System.Drawing.Graphics, ByVal rect As System.Drawing.RectangleF, ByVal eGroupHeaderColor As System.Drawing.Brush, ByVal eKeyHeaderColor As System.Drawing.Brush, ByVal cellPenActive As System.Drawing.Pen, ByVal rowIndex As Integer)
            ' Rows past the array length are left blank.
            If rowIndex > Me.EFunctions.Length - 1 Then Return
            Dim currentFunc As EFunction = Me.EFunctions(rowIndex)
            Dim cellBrush As Brush = eKeyHeaderColor
            ' Inflate(-2, -2) shrinks the cell by 2 px on each side, keeping a margin around the
            ' marks.
            rect.Inflate(-2, -2)
            ' F0 is drawn as an outline only, with nothing filled.
            If currentFunc = EFunction.F0 Then
                g.DrawRectangle(cellPenActive, rect.X, rect.Y, rect.Width, rect.Height)
                Return
            End If

            ' eGroup unmodifed in ekey case
            If currentFunc = EFunction.UnSet Then
                ' The group header colour shows that the value is inherited rather than set on
                ' this key.
                cellBrush = eGroupHeaderColor
            End If

            ' zuerst von der Elektronischen Zylindergruppe
            If currentFunc = EFunction.UnSet Then
                ' The fallback chain runs: own value, group column's own value, this key's
                ' cylinder group value, then the group column's cylinder group value. ParentColumn
                ' must be an EGroupColumn for these casts.
                currentFunc = CType(Me.ParentColumn, EGroupColumn).EFunctions(rowIndex)
            End If

            ' und letztlich von der Mechanischen
            If currentFunc = EFunction.UnSet Then
                currentFunc = Me.CylinderGroupEFunctions(rowIndex)
            End If

            If currentFunc = EFunction.UnSet Then
                currentFunc = CType(Me.ParentColumn, EGroupColumn).CylinderGroupEFunctions(rowIndex)
            End If


            ' The cell is split into halves, each 1 px narrower. Auswertung fills the left half
            ' and Anregung the right. Example: an inflated width of 20 gives halves of 10, a fill
            ' width of 9, and the right fill starting at X + 11.
            Dim width As Single = rect.Width / 2.0F
            rect.Width = width - 1
            If (currentFunc And EFunction.Auswertung) = EFunction.Auswertung Then g.FillRectangle(cellBrush, rect)
            If (currentFunc And EFunction.Anregung) = EFunction.Anregung Then
                rect.X = rect.X + width + 1
                g.FillRectangle(cellBrush, rect)
            End If
        End Sub

        Public Overrides Function ProcessHeaderClick(ByVal y As Integer) As ClickAction
            ' The top 13 px do nothing and the next 13 px act as the header. Below HeaderHeight -
            ' SposHeaderHeight the click goes to SPos; everything else goes to Description.
            If y < 13 Then Return ClickAction.None
            If y < 26 Then Return ClickAction.Header
            If y > Me.Header.HeaderHeight - MatrixView.SposHeaderHeight Then Return ClickAction.SPos
            Return ClickAction.Description
        End Function

        Public Overrides Function ProcessCellClick(ByVal cellIndex As Integer) As ProcessCellClickResult

            ' The user is told the matrix is read-only, and nothing changes.
            If Me.Header.IsReadOnly Then
                Me.Header.OnNotification(Me, New NotificationEventArgs(Resources.Matrix_IsReadOnly))
                Return ProcessCellClickResult.Empty
            End If

            If Not Me.ParentColumn.IsExpanded Then Return ProcessCellClickResult.Empty

            Dim zeile As DsAuftrag.ESchliessungenRow = Nothing
            Dim cylinderType As ECylinderType = ECylinderType.None
            Dim cylinderGroupFunction As EFunction = EFunction.F0

            ' Passing quiet as False lets the user see why a click did nothing.
            If Not GetFucntionInfo(cellIndex, False, zeile, cylinderType, cylinderGroupFunction) Then Return ProcessCellClickResult.Empty

            Dim keyColumnRow As DsAuftrag.ESchliessungenRow = CType(Me.ColumnDataRow, DsAuftrag.ESchliessungenRow)

            If keyColumnRow Is Nothing Then Return ProcessCellClickResult.Empty

            ' GetFucntionInfo has already checked cellIndex against EFunctions.Length.
            Dim cellFunction As EFunction = Me.EFunctions(cellIndex)

            If cellFunction = EFunction.UnSet Then
                ' An UnSet cell starts cycling from the group function, which is the value
                ' PaintCell shows for it.
                cellFunction = cylinderGroupFunction
            End If

            Dim funcChanged As Boolean = False
            Dim translatedEKey As EFunction
            Try
                ' The next function for the cylinder type is stored as UnSet if it equals the
                ' group function. A UserInformationException becomes a notification, and
                ' funcChanged stays False.
                translatedEKey = TranslateEFunction(DsAuftrag.EFunktionenDataTable.GetNextElectronicFunction(cylinderType, cellFunction), cylinderGroupFunction)
                funcChanged = keyColumnRow.MyDataSet.EFunktionen.SetElectronicFunction(keyColumnRow, zeile, translatedEKey)
            Catch ex As UserInformationException
                Me.Header.OnNotification(Me, New NotificationEventArgs(ex.Message))
            End Try

            ' The column is refreshed and reported as changed only when the data set says the
            ' function really changed.
            If Not funcChanged Then Return ProcessCellClickResult.Empty

            Dim result As New ProcessCellClickResult
            result.ChangedColumns.Add(Me)
            Me.RefreshData()
            Return result
        End Function

        Private Function GetFucntionInfo(ByVal cellIndex As Integer, ByVal quiet As Boolean, ByRef zeile As DsAuftrag.ESchliessungenRow, ByRef cylinderType As ECylinderType, ByRef eGroupFunction As EFunction) As Boolean
            ' The header indexer gives the PositionenRow for this matrix row.
            Dim s As PositionenRow = Me.Header(cellIndex)

            If s Is Nothing Then Return False

            zeile = s.ESchliessungenRow

            ' The order of the checks decides which message is shown: a missing SchliessungenID
            ' first, then a missing electronic row, then a missing mechanical function.
            If s.IsSchliessungenIDNull Then
                If Not quiet Then Me.Header.OnNotification(Me, New NotificationEventArgs(Resources.Matrix_NoSPosSet))
                Return False
            ElseIf zeile Is Nothing Then
                If Not quiet Then Me.Header.OnNotification(Me, New NotificationEventArgs(Resources.Matrix_NoElectronicPosition))
                Return False
            End If

            Dim mechFunc() As Char = Me.GetMechanicalFunctions

            ' An index outside either array fails without a message, whatever quiet is.
            If cellIndex < 0 OrElse cellIndex >= mechFunc.Length OrElse cellIndex >= Me.EFunctions.Length Then Return False
            If mechFunc(cellIndex) = vbNullChar Then
                If Not quiet Then Me.Header.OnNotification(Me, New NotificationEventArgs(Resources.Matrix_NoMechanicalFunctionSet))
                Return False
            End If

            cylinderType = CType(zeile.ZylinderTyp, ECylinderType)
            ' eGroupFunction stays UnSet when there is no parent column.
            eGroupFunction = EFunction.UnSet
            If Me.ParentColumn IsNot Nothing Then eGroupFunction = Me.ParentColumn.GetElectronicFunction(cellIndex)
            Return True
        End Function

        Private Function TranslateEFunction(ByVal cellFunction As EFunction, ByVal cellGroupFunction As EFunction) As EFunction
            ' A value equal to the group value is stored as UnSet, so no duplicate is kept.
            ' Example: group F and cell F give UnSet; any other cell value is returned unchanged.
            If cellFunction = cellGroupFunction Then Return EFunction.UnSet
            Return cellFunction
        End Function
#End Region


        Public Overrides Function ToString() As String
            ' ESPos already has the group prefix, for example "3.7".
            Return Me.ESPos & ", " & Me.Description
        End Function

        Public Overrides Sub RefreshData()
            ' The old SLA must be read before reinitialize sets it to 0; the key count correction
            ' below needs it.
            Dim countedSla As Integer = Me.SLA
            reinitialize()
            Dim schliessungenRow As DsAuftrag.ESchliessungenRow = CType(Me.ColumnDataRow, DsAuftrag.ESchliessungenRow)

            If schliessungenRow IsNot Nothing Then
                _isSpecialEKey = schliessungenRow.IsSpecialEKey
                ' ESPos is built as the group's PositionsNr, a dot, and the row's ESPos: group 3
                ' and ESPos 7 give "3.7". The prefix is added only when a parent exists.
                If Me.ParentColumn IsNot Nothing Then Me.ESPos = CType(Me.ParentColumn, EGroupColumn).PositionsNr.ToString & "." ' damit wirds bequemer
                If Me.AnlagenTyp = Common.AnlagenTyp.Zutritt OrElse Me.AnlagenTyp = Common.AnlagenTyp.ZutrittPL Then
                    If schliessungenRow.IsSobezNull Then
                        Me._col1 = String.Empty
                    Else
                        Me._col1 = schliessungenRow.Sobez
                    End If
                Else
                    ' Outside Zutritt systems, _col1 comes from the SPos of the grandparent
                    ' mechanical column.
                    Me._col1 = CType(Me.ParentColumn.ParentColumn, MechanicalColumn).SPos
                End If

                Me.ESPos &= CStr(schliessungenRow.ESPos)

                ' Example of the count update below: a key previously counted with SLA 1 that has
                ' lost its position, outside a recount, changes KeyCountElektronik by 0 - 1 = -1.
                Me.SLA = CInt(IIf(schliessungenRow.ESchluesselAuftragsPosition Is Nothing, 0, 1))
                If Not schliessungenRow.IsBezeichnungNull Then Me.Description = schliessungenRow.Bezeichnung
                ' Only rows with ESchliessungsArt 2 add this key's SLA (0 or 1) to the root's
                ' electronic key count. Outside the root's own recount, the SLA counted before is
                ' taken back first.
                If schliessungenRow.ESchliessungsArt = 2 Then Me.RootColumn.KeyCountElektronik += Me.SLA - If(Me.RootColumn.RecountingKeys, 0, countedSla)

                Me.Id = schliessungenRow.ID
                ' The arrays are rebuilt last, because reinitialize emptied them.
                Me.RefreshFunctions()
            End If
        End Sub

        Public Overrides Function DataRowEquals(ByVal id As System.Guid) As Boolean
            ' Unlike ColumnDataRowId, this also handles a missing row and returns False.
            If ColumnDataRow Is Nothing OrElse Not ColumnDataRow.IsValid() Then Return False
            Return CType(Me.ColumnDataRow, DsAuftrag.ESchliessungenRow).ID = id
        End Function
        Public Overrides Sub RefreshFunctions()
            Dim schliessungenRow As DsAuftrag.ESchliessungenRow = TryCast(Me.ColumnDataRow, DsAuftrag.ESchliessungenRow)
            ' Without a header, a rows view or a key row, the arrays stay as they are; in the
            ' RefreshData path that means empty.
            If Me.Header Is Nothing OrElse Me.Header.Rows Is Nothing OrElse schliessungenRow Is Nothing Then Return
            Dim view As DataView = Me.Header.Rows
            Dim lastItem As Integer = view.Count - 1
            ' The arrays are sized to the view so their indexes match header rows. An empty view
            ' gives zero-length arrays, and the method returns after clearing.
            ReDim Me.EFunctions(lastItem)
            ReDim Me.CylinderGroupEFunctions(lastItem)
            clearAllFunctions()
            If lastItem < 0 Then Return
            ' This key's function rows are indexed by YESchliessungenID; Dictionary.Add throws if
            ' two rows share that id.
            Dim funktionsRows() As DsAuftrag.EFunktionenRow = schliessungenRow.GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID
            If funktionsRows.Length = 0 Then Return
            Dim eKeyFunctions = New Dictionary(Of Guid, EFunction)(funktionsRows.Length)
            For i As Integer = 0 To funktionsRows.Length - 1
                Dim item As DsAuftrag.EFunktionenRow = funktionsRows(i)
                Dim ef As EFunction = item.GetEFunction()
                eKeyFunctions.Add(item.YESchliessungenID, ef)
            Next
            ' The group value carries across rows. It is set at each pseudo-position row, with
            ' UnSet when that row has no function, and it applies to cylinder group members that
            ' follow in view order.
            Dim currentEGroupFunction As EFunction = EFunction.UnSet
            For i As Integer = 0 To lastItem
                Dim position As DsAuftrag.PositionenRow = CType(view(i).Row, DsAuftrag.PositionenRow)
                If Not position.IsSchliessungenIDNull AndAlso Not position.IsESchliessungenIDNull Then
                    Dim kolID = position.ESchliessungenID
                    If eKeyFunctions.ContainsKey(kolID) Then
                        Me.EFunctions(i) = eKeyFunctions(kolID)
                    End If

                    If eKeyFunctions.ContainsKey(kolID) AndAlso position.ESchliessungenRow.IsEGruppenPseudoPosition Then
                        currentEGroupFunction = eKeyFunctions(kolID)
                    End If

                    If Not eKeyFunctions.ContainsKey(kolID) AndAlso position.ESchliessungenRow.IsEGruppenPseudoPosition Then
                        currentEGroupFunction = EFunction.UnSet
                    End If
                End If

                If position.IsInCylinderGroup AndAlso Not position.ESchliessungenRow.IsEGruppenPseudoPosition AndAlso currentEGroupFunction <> EFunction.UnSet Then
                    ' A member row of a cylinder group receives the group value masked by the bits
                    ' that ECylinderTypeConverter gives for that row's cylinder type.
                    Me.CylinderGroupEFunctions(i) = CType(currentEGroupFunction And ECylinderTypeConverter.ConvertFrom2(position.ECylinderType), EFunction)
                End If
            Next
        End Sub

        Public Overrides Function GetMechanicalFunctions() As Char()
            Dim root As MechanicalColumn = RootColumn
            If root Is Nothing Then Return Nothing
            ' A key root uses its primary mechanical functions; any other root uses its secondary
            ' ones.
            If root.IsKeyColumn Then Return root.PrimaryMechanicalFunctions
            Return root.SecondaryMechanicaFunctions
        End Function

        Public Overrides Sub Dispose()
            ' Clears the cached arrays and header values before the base class disposes.
            reinitialize()
            MyBase.Dispose()
        End Sub

        Private Sub reinitialize()
            SLA = 0
            ESPos = String.Empty
            ' ReDim to -1 leaves zero-length arrays, not Nothing, so Length checks elsewhere still
            ' work.
            ReDim EFunctions(-1)
            ReDim CylinderGroupEFunctions(-1)
            '' ekeys haben keine indizierten information
        End Sub

        Private Sub clearAllFunctions()
            ' Both arrays are always ReDim'd together, so they share one length.
            For i As Integer = 0 To EFunctions.Length - 1
                EFunctions(i) = EFunction.UnSet
                CylinderGroupEFunctions(i) = EFunction.UnSet
            Next
        End Sub

        ''' <summary>
        ''' 1 when the key row has an ESchluesselAuftragsPosition, otherwise 0; drawn in the header
        ''' and added to the root's electronic key count.
        ''' </summary>
        Public SLA As Integer = 0

        Public ESPos As String = String.Empty
        ''' <summary>
        ''' Holds Sobez in Zutritt systems and the mechanical SPos otherwise.
        ''' </summary>
        Private _col1 As String = String.Empty
        ''' <summary>
        ''' The key's own function per header row, read from EFunktionen rows; UnSet means inherit.
        ''' </summary>
        Public EFunctions() As EFunction
        ''' <summary>
        ''' The function inherited per header row from the cylinder group pseudo-position, already
        ''' masked by that row's cylinder type.
        ''' </summary>
        Public CylinderGroupEFunctions() As EFunction

        ''' <summary>
        ''' Copied from the row's IsSpecialEKey in RefreshData; it controls the extra header mark in
        ''' Paint.
        ''' </summary>
        Private _isSpecialEKey As Boolean
    End Class
End Namespace
