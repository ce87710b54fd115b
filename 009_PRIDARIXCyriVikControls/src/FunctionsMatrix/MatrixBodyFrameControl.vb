' Hosts the scrollable body grid of the functions matrix: it paints cells through MatrixPainter,
' tracks a rectangular cell selection from mouse and keyboard input, and writes matrix functions
' to the selected cells of the visible columns. Pixel positions follow AutoScrollPosition, which
' is zero or negative, and are converted to and from matrix coordinates by the translation
' helpers. Scroll positions are snapped to MatrixView.CurrentRasterSize so whole cells line up
' with the edges. Every scroll change ends in OnScroll, which raises AsyncScroll through
' BeginInvoke. The context menu, the Space key and the shortcut handler all check permissions
' through GetAllowedMatrixFunctions before calling SetMatrixFunction. Selection state lives in
' _selectedRange, _firstPoint and _secomdPoint, and hover state in _lastActiveColumn and
' _lastActiveRow.
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.ExceptionHandler
Imports PRIDARIX.CyriVik.InformationManager.FunctionsMatrix
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace FunctionsMatrix
    Partial Public Class MatrixBodyFrameControl
        Inherits MatrixFrameControlBase

        ''' <summary>
        ''' Holds one cell's column, row index and matrix function as a single value.
        ''' </summary>
        Private Structure NonSelectedCellFunction
            Public Sub New(ByVal newColumn As MatrixColumn, ByVal newRowIndex As Integer, ByVal newFunction As MatrixFunction)
                Me.Column = newColumn
                Me.RowIndex = newRowIndex
                Me.MFunction = newFunction
            End Sub

            Public Column As MatrixColumn
            Public RowIndex As Integer
            Public MFunction As MatrixFunction
        End Structure

#Region "Constructor"
        ''' <summary>
        ''' Sets the scroll steps in whole raster cells before the designer components are created.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            ' Update Scrolltest
            Me.VerticalScroll.SmallChange = MatrixView.CurrentRasterSize
            ' A large step is six raster cells; with a raster size of 20 a page click moves 120
            ' pixels.
            Me.VerticalScroll.LargeChange = MatrixView.CurrentRasterSize * 3 * 2

            Me.HorizontalScroll.SmallChange = MatrixView.CurrentRasterSize
            Me.HorizontalScroll.LargeChange = MatrixView.CurrentRasterSize * 3 * 2

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub
#End Region

        ' Protected 
        Protected _lastActiveColumn As Integer = -1
        ''' <summary>
        ''' _lastActiveColumn and _lastActiveRow are the visible column and row last highlighted
        ''' under the mouse, or -1 when none is. deactivateLastActiveCells repaints them and resets
        ''' them to -1.
        ''' </summary>
        Protected _lastActiveRow As Integer = -1
        ''' <summary>
        ''' True while a scroll bar thumb is being dragged or released; OnMouseMove skips hover
        ''' highlighting while it is set.
        ''' </summary>
        Protected _scrollingNow As Boolean = False
        ''' <summary>
        ''' The cell where the left button went down. X = -1 means no drag selection is in progress;
        ''' OnMouseUp puts it back to -1.
        ''' </summary>
        Protected _mouseDown As New Point(-1, -1)

        ' Function bits without the mechanical frame bit
        Private Const INSIDE_BIT As MatrixFunction = MatrixFunction.ElInsideFunction And Not MatrixFunction.Mechanical
        Private Const OUTSIDE_BIT As MatrixFunction = MatrixFunction.ElOutsideFunction And Not MatrixFunction.Mechanical
        ''' <summary>
        ''' Combined electronic bits, used to test whether any electronic function (outside or
        ''' inside) is allowed.
        ''' </summary>
        Private Const ELECTRONIC_BITS As MatrixFunction = INSIDE_BIT Or OUTSIDE_BIT

        ' Events
        Public Event AsyncScroll As ScrollEventHandler
        ''' <summary>
        ''' Raised asynchronously from OnMouseMove with the index of the row now under the mouse.
        ''' </summary>
        Public Event SelectedRowChanged As SelectedRowChangedEventHandler

        Public Delegate Sub SelectedRowChangedEventHandler(ByVal sender As Object, ByVal e As IndexChangedEventArgs)

#Region "Properties"

        ''' <summary>
        ''' Gets or sets the top visible row by translating between row indices and the vertical
        ''' scroll offset.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property FirstDisplayedScrollingRowIndex() As Integer
            Get
                ' AutoScrollPosition.Y is zero or negative, so its negation is the pixel offset of
                ' the top edge, which the painter maps to a row index.
                Return MatrixPainter.GetRowIndexAtPoint(-Me.AutoScrollPosition.Y, 0)
            End Get
            Set(ByVal Value As Integer)

                'force scroll positon against min/max size
                Dim requestedPosition As Integer = Value * MatrixView.CurrentRasterSize
                ' The largest allowed offset, snapped to the raster: for example, client height
                ' 400 and display height 1000 give -(-600), which is 600.
                Dim maxScrollPos As Integer = -(Me.getVerticalRoundedValue(Me.ClientRectangle.Height - Me.DisplayRectangle.Height))
                Dim oldPos As Point

                ' A requested row beyond the scroll range is ignored rather than clamped; with a
                ' raster of 20, Value 5 asks for offset 100. The horizontal offset is kept by
                ' negating the current X.
                If requestedPosition <= maxScrollPos Then
                    oldPos = Me.AutoScrollPosition
                    Me.AutoScrollPosition = New Point(-oldPos.X, requestedPosition)
                End If
            End Set
        End Property

#End Region

#Region "Event-Handler"
        ''' <summary>
        ''' Paints nothing when the control has no parent form or that form is minimized.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

            ' do no paint if form is minimized
            If Not Me.ParentForm Is Nothing Then
                If Not Me.ParentForm.WindowState = FormWindowState.Minimized Then

                    ' Clears to the back color first; PaintBody then draws the area inside the
                    ' clip rectangle, shifted by the scroll offset, with the current selection
                    ' highlighted.
                    e.Graphics.Clear(Me.BackColor)

                    ' Call MatrixPainter to paint the Body
                    Me.MatrixPainter.PaintBody(e.Graphics, Me.Font, e.ClipRectangle, Me.AutoScrollPosition, _selectedRange)

                End If
            End If
        End Sub

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Sets the scrollable area from the painter's real size and repaints. The selection is
        ''' dropped unless SetMatrixFunction has switched that off for its update loop.
        ''' </summary>
        Public Sub RecalculateSize()
            If _clearSelectionOnRecalc Then
                ClearSelection()
            End If
            ' One extra raster cell is added in each direction as a margin; RealWidth 800 with
            ' raster 20 gives 820.
            Me.AutoScrollMinSize = New Size(Me.MatrixPainter.RealWidth + MatrixView.CurrentRasterSize, Me.MatrixPainter.RealHeight + MatrixView.CurrentRasterSize)
            Repaint(Me.ClientRectangle)
        End Sub

        ''' <summary>
        ''' Marks a client rectangle for repainting; the native call uses False for the erase flag,
        ''' so the background is not erased first.
        ''' </summary>
        Public Sub Repaint(ByVal rect As Rectangle)
            Dim nativeRect As New RECT(rect.X, rect.Y, rect.Right, rect.Bottom)
            Try
                ' Uses the Win32 InvalidateRect through P/Invoke; the Catch branch falls back to
                ' the managed Invalidate only when NativeMethods.IsMissing reports the native call
                ' as unavailable.
                NativeMethods.InvalidateRect(New HandleRef(Me, Me.Handle), nativeRect, False)
            Catch ex As Exception When NativeMethods.IsMissing(ex)
                ' InvalidateRect may be called from any thread, Mono's Invalidate only on the control's own.
                If Me.InvokeRequired Then
                    Me.BeginInvoke(New Action(Of Rectangle)(AddressOf Me.Invalidate), rect)
                Else
                    Me.Invalidate(rect)
                End If
            End Try
        End Sub

#Region "MouseEvents"
        ' Click
        Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
            ' The context menu opens only for a right click while a selection exists; its Opening
            ' handler then decides which items are shown.
            If e.Button = Windows.Forms.MouseButtons.Right AndAlso _
              Not _selectedRange Is Nothing Then

                Me.cmsMatrixBody.Show(Me.PointToScreen(e.Location))

            End If
            MyBase.OnMouseClick(e)
        End Sub

        ' Down
        Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then
                ' Records the cell under the left button in matrix coordinates, which starts a
                ' drag selection that OnMouseMove and OnMouseUp continue.
                MatrixPainter.GetCellCoordsAtPoint(toMatrixPoint(e.Location), _mouseDown.X, _mouseDown.Y)
            End If
        End Sub

        ' Up
        Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim mp As Point
            MyBase.OnMouseUp(e)
            ' Completes a drag only if OnMouseDown recorded a start cell; the final range runs
            ' from the pressed cell to the released cell.
            If e.Button = MouseButtons.Left AndAlso _mouseDown.X > -1 Then
                mp = New Point()
                MatrixPainter.GetCellCoordsAtPoint(toMatrixPoint(e.Location), mp.X, mp.Y)
                SetSelectedRange(_mouseDown, mp)
                ' Resetting X ends the drag, so later mouse moves no longer change the selection.
                _mouseDown.X = -1
            End If
        End Sub

#End Region

#Region "KeyDown"

        ''' <summary>
        ''' Escape clears the selection. Space without modifiers moves the selected cells to the
        ''' next allowed function in the cycle that IncreaseMatrixFunction defines.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
            ' Process basic keyboard interaction


            If e.KeyCode = Keys.Escape Then
                ClearSelection()
                e.Handled = True
            ElseIf Not _selectedRange Is Nothing AndAlso _
               e.KeyCode = Keys.Space AndAlso _
               e.Modifiers = Nothing Then

                ' The highest function value found in the selection is the starting point of the
                ' cycle; Inactive here means the cells hold mixed settings.
                Dim mFunc As MatrixFunction = GetMaxMatrixFunction()

                ' Cancel if multiple function types are selected
                If mFunc = MatrixFunction.Inactive Then Exit Sub

                ' Nothing is applied when no function is allowed or when the Inactive bit is set
                ' in the allowed set.
                Dim allowedFunctions As MatrixFunction = GetAllowedMatrixFunctions()

                ' Cancel if no function is allowed
                If allowedFunctions = MatrixFunction.None OrElse _
                   (allowedFunctions And MatrixFunction.Inactive) = MatrixFunction.Inactive Then

                    Exit Sub

                End If

                ' When any electronic function is allowed, Mechanical is added so the cycle can
                ' also land on it.
                If (allowedFunctions And ELECTRONIC_BITS) <> 0 Then
                    allowedFunctions = allowedFunctions Or MatrixFunction.Mechanical
                End If

                ' Steps at least once, then skips each value whose bits are not all allowed. None
                ' always ends the loop, so at most five steps run; for example, from Mechanical,
                ' All is skipped if it carries a bit that is not allowed, and ElOutsideFunction is
                ' tried next.
                mFunc = IncreaseMatrixFunction(mFunc)
                While mFunc <> MatrixFunction.None AndAlso (mFunc And allowedFunctions) <> mFunc
                    mFunc = IncreaseMatrixFunction(mFunc)
                End While

                SetMatrixFunction(mFunc)

                e.Handled = True
            End If

            ' Keys not handled here go on to the base class.
            If e.Handled = False Then MyBase.OnKeyDown(e)

        End Sub

        ''' <summary>
        ''' Arrow, Home, End and paging keys move or resize the selection; they run after the base
        ''' processing, and only while a selection exists.
        ''' </summary>
        Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
            Dim handled As Boolean = MyBase.ProcessDialogKey(keyData)

            If Not _selectedRange Is Nothing Then
                ' Shift resizes by moving _secomdPoint while _firstPoint stays the anchor. Without
                ' Shift the selection collapses to one cell next to its top left corner.
                Dim bSelect As Boolean = (keyData And Keys.Shift) = Keys.Shift
                Dim bControl As Boolean = (keyData And Keys.Control) = Keys.Control
                Select Case keyData And Not Keys.Modifiers

                    Case Keys.Left
                        If bSelect Then
                            ' SetSelectedRange clamps the result, so pressing Shift+Left at column
                            ' 0 leaves the range unchanged.
                            SetSelectedRange(_firstPoint.X, _firstPoint.Y, _secomdPoint.X - 1, _secomdPoint.Y)
                        Else
                            ' The new single cell comes from the range's TopLeft, not from the
                            ' anchor.
                            Dim newLocation As Point = _selectedRange.TopLeft
                            newLocation.X = newLocation.X - 1
                            SetSelectedRange(newLocation)
                        End If
                        handled = True
                        ShowSelectedRange(ShowPosition.Left)

                    Case Keys.Up
                        If bSelect Then
                            SetSelectedRange(_firstPoint.X, _firstPoint.Y, _secomdPoint.X, _secomdPoint.Y - 1)
                        Else
                            Dim newLocation As Point = _selectedRange.TopLeft
                            newLocation.Y = newLocation.Y - 1
                            SetSelectedRange(newLocation)
                        End If
                        handled = True
                        ShowSelectedRange(ShowPosition.Top)

                    Case Keys.Right
                        If bSelect Then
                            SetSelectedRange(_firstPoint.X, _firstPoint.Y, _secomdPoint.X + 1, _secomdPoint.Y)
                        Else
                            Dim newLocation As Point = _selectedRange.TopLeft
                            newLocation.X = newLocation.X + 1
                            SetSelectedRange(newLocation)
                        End If
                        handled = True
                        ShowSelectedRange(ShowPosition.Right)

                    Case Keys.Down
                        If bSelect Then
                            SetSelectedRange(_firstPoint.X, _firstPoint.Y, _secomdPoint.X, _secomdPoint.Y + 1)
                        Else
                            Dim newLocation As Point = _selectedRange.TopLeft
                            newLocation.Y = newLocation.Y + 1
                            SetSelectedRange(newLocation)
                        End If
                        handled = True
                        ShowSelectedRange(ShowPosition.Bottom)

                    Case Keys.Home
                        If bSelect Then
                            ' Home targets column 0 and End the last visible column; the same-type
                            ' rule in SetSelectedRange may then stop the range earlier.
                            SetSelectedRange(_firstPoint.X, _firstPoint.Y, 0, _secomdPoint.Y)
                        Else
                            Dim newLocation As Point = _selectedRange.TopLeft
                            newLocation.X = 0
                            SetSelectedRange(newLocation)
                        End If
                        handled = True
                        ShowSelectedRange(ShowPosition.Left)

                    Case Keys.End
                        If bSelect Then
                            SetSelectedRange(_firstPoint.X, _firstPoint.Y, MatrixPainter.VisibleColumns.Count - 1, _secomdPoint.Y)
                        Else
                            Dim newLocation As Point = _selectedRange.TopLeft
                            newLocation.X = MatrixPainter.VisibleColumns.Count - 1
                            SetSelectedRange(newLocation)
                        End If
                        handled = True
                        ShowSelectedRange(ShowPosition.Right)

                    ' Keys.PageUp and Keys.Prior are the same enum value, as are Keys.PageDown and
                    ' Keys.Next.
                    Case Keys.PageUp, Keys.Prior
                        Dim position As ShowPosition = ShowPosition.Top

                        If bSelect Then
                            Dim targetY As Integer = 0
                            If Not bControl Then
                                ' Shift alone moves the moving end up one page of whole cells. If
                                ' it stays below the anchor, the range's bottom edge is what
                                ' moved, so the bottom is scrolled into view; Ctrl+Shift targets
                                ' row 0.
                                targetY = _secomdPoint.Y - _pageHeight
                                If targetY > _firstPoint.Y Then position = ShowPosition.Bottom
                            End If
                            SetSelectedRange(_firstPoint.X, _firstPoint.Y, _secomdPoint.X, targetY)
                        Else
                            Dim newLocation As Point = _selectedRange.TopLeft
                            If bControl Then
                                newLocation.Y = 0
                            Else
                                newLocation.Y = newLocation.Y - _pageHeight
                            End If
                            SetSelectedRange(newLocation)
                        End If
                        handled = True
                        ShowSelectedRange(position)

                    ' Mirrors PageUp: Ctrl jumps to the last row, and without Ctrl the move is one
                    ' page down; the top edge is shown if the moving end stays above the anchor.
                    Case Keys.PageDown, Keys.Next
                        Dim position As ShowPosition = ShowPosition.Bottom

                        If bSelect Then
                            Dim targetY As Integer = MatrixPainter.Rows.Count - 1
                            If Not bControl Then
                                targetY = _secomdPoint.Y + _pageHeight
                                If targetY < _firstPoint.Y Then position = ShowPosition.Top
                            End If
                            SetSelectedRange(_firstPoint.X, _firstPoint.Y, _secomdPoint.X, targetY)
                        Else
                            Dim newLocation As Point = _selectedRange.TopLeft
                            If bControl Then
                                newLocation.Y = MatrixPainter.Rows.Count - 1
                            Else
                                newLocation.Y = newLocation.Y + _pageHeight
                            End If
                            SetSelectedRange(newLocation)
                        End If
                        handled = True
                        ShowSelectedRange(position)

                End Select

            End If

            Return handled
        End Function

        ' Show the given position in the scrolling area
        Private Sub ShowSelectedRange(ByVal position As ShowPosition)
            ' Scrolls just enough that the named edge of the selection is visible; nothing happens
            ' when that edge is already on screen.
            If Not _selectedRange Is Nothing Then
                ' If set, check if left is on screen, otherwise scroll it left/right
                Dim firstX As Integer = Me.AutoScrollPosition.X * -1 \ MatrixView.CurrentRasterSize
                Dim firstY As Integer = Me.AutoScrollPosition.Y * -1 \ MatrixView.CurrentRasterSize

                ' Covers _pageWidth and _pageHeight cells beyond the first visible one, both edges
                ' included.
                Dim visibleRange As New CellRange(firstX, firstY, firstX + _pageWidth, firstY + _pageHeight)

                Select Case position
                    Case ShowPosition.Left
                        If Not (visibleRange.Left <= _selectedRange.Left AndAlso visibleRange.Right >= _selectedRange.Left) Then
                            Me.ScrollToCell(_selectedRange.Left, visibleRange.Top)
                        End If

                    Case ShowPosition.Top
                        If Not (visibleRange.Top <= _selectedRange.Top AndAlso visibleRange.Bottom >= _selectedRange.Top) Then
                            Me.ScrollToCell(visibleRange.Left, _selectedRange.Top)
                        End If

                    Case ShowPosition.Right
                        If Not (visibleRange.Left <= _selectedRange.Right AndAlso visibleRange.Right >= _selectedRange.Right) Then
                            ' Puts the selection's right column at the right edge of the page:
                            ' with Right 25 and _pageWidth 10 the first column becomes 16.
                            Me.ScrollToCell(_selectedRange.Right - _pageWidth + 1, visibleRange.Top)
                        End If

                    Case ShowPosition.Bottom
                        If Not (visibleRange.Top <= _selectedRange.Bottom AndAlso visibleRange.Bottom >= _selectedRange.Bottom) Then
                            ' Same for the bottom row: Bottom 40 with _pageHeight 15 scrolls so
                            ' row 26 is first.
                            Me.ScrollToCell(visibleRange.Left, _selectedRange.Bottom - _pageHeight + 1)
                        End If

                End Select

            End If
        End Sub

        ''' <summary>
        ''' Defines the Space-key cycle None, Mechanical, All, ElOutsideFunction, ElInsideFunction
        ''' and back to None. ElInsideFunction and any value not listed also map to None.
        ''' </summary>
        Private Shared Function IncreaseMatrixFunction(ByVal mFunc As MatrixFunction) As MatrixFunction
            Select Case mFunc
                Case MatrixFunction.None
                    Return MatrixFunction.Mechanical
                Case MatrixFunction.Mechanical
                    Return MatrixFunction.All
                Case MatrixFunction.All
                    Return MatrixFunction.ElOutsideFunction
                Case MatrixFunction.ElOutsideFunction
                    Return MatrixFunction.ElInsideFunction
                Case Else
                    Return MatrixFunction.None
            End Select

        End Function

        ''' <summary>
        ''' Scans every selected cell of the visible columns and keeps the highest numeric function
        ''' value.
        ''' </summary>
        Private Function GetMaxMatrixFunction() As MatrixFunction
            Dim mFunc As MatrixFunction = MatrixFunction.None

            For ix As Integer = _selectedRange.Left To _selectedRange.Right
                Dim column As MatrixColumn = MatrixPainter.GetVisibleColumn(ix)
                For iy As Integer = _selectedRange.Top To _selectedRange.Bottom
                    ' The enum values are compared as numbers, so the result reflects their
                    ' numeric order, not their bit meaning.
                    mFunc = CType(Math.Max(mFunc, column.GetCurrentMatrxFunction(iy)), MatrixFunction)

                    ' if there is a mixed function setting, we can abort here
                    If (mFunc And MatrixFunction.Inactive) <> 0 Then
                        Return MatrixFunction.Inactive
                    End If
                Next
            Next

            Return mFunc
        End Function

        ''' <summary>
        ''' Writes newFunction to the selected rows of each selected visible column and repaints the
        ''' client area. The column can report through selectionChanged that the set of visible
        ''' columns changed.
        ''' </summary>
        Private Function SetMatrixFunction(ByVal newFunction As MatrixFunction) As Boolean

            ' don't deselect selection during recalc, since the items loose their frame if they have already been selected
            _clearSelectionOnRecalc = False

            Dim success As Boolean, selectionChanged As Boolean

            For x As Integer = _selectedRange.Left To _selectedRange.Right
                ' A For loop's end value is evaluated only once, so this check is needed: the loop
                ' body below can shrink _selectedRange.Right.
                If x > _selectedRange.Right Then Exit For

                Dim column As MatrixColumn = Me.MatrixPainter.GetVisibleColumn(x)

                ' The column applies the function from Top to Bottom and reports through its ByRef
                ' argument whether that changed the visible columns.
                column.SetMatrixFunction(newFunction, _selectedRange.Top, _selectedRange.Bottom, selectionChanged)

                If selectionChanged Then
                    ' if the selection changed by the previous matrixfunction, we have
                    ' to readjust the counter
                    If _selectedRange.CountX = 1 Then
                        ' With a single selected column the selection cannot be adjusted, so it is
                        ' cleared and no further columns are processed.
                        ClearSelection()
                        Exit For
                    Else
                        ' Stepping x back makes the next pass revisit the same index, which now
                        ' holds the next column, while the range loses one column at its right
                        ' end.
                        If x < _selectedRange.Right Then x = x - 1
                        _selectedRange.Right -= 1
                    End If
                End If
            Next

            _clearSelectionOnRecalc = True

            Repaint(Me.ClientRectangle)

            Return success
        End Function


        ''' <summary>
        ''' Returns the highest visible index of the column and its visible sub-columns. IndexOf
        ''' returns -1 for a column that is not visible.
        ''' </summary>
        Private Function GetMaxChildColIdx(ByVal column As MatrixColumn) As Integer

            Dim maxIx As Integer = MatrixPainter.VisibleColumns.IndexOf(column)

            For Each child As MatrixColumn In column.VisibleSubColumns
                maxIx = Math.Max(maxIx, MatrixPainter.VisibleColumns.IndexOf(child))
            Next

            Return maxIx
        End Function

#End Region


#Region "Mouse Down Events"

        ' Mouse Down Events
        Private _selectedRange As CellRange
        ''' <summary>
        ''' Read by RecalculateSize; SetMatrixFunction sets it to False during its update loop so
        ''' the selection survives.
        ''' </summary>
        Private _clearSelectionOnRecalc As Boolean = True
        ''' <summary>
        ''' Moving end of the selection in cell coordinates; (-1, -1) when nothing is selected.
        ''' _selectedRange holds the clamped range, or Nothing.
        ''' </summary>
        Private _secomdPoint As New Point(-1, -1)
        ''' <summary>
        ''' Anchor of the selection, set from the clamped first corner; Shift navigation keeps it
        ''' fixed.
        ''' </summary>
        Private _firstPoint As New Point(-1, -1)
#End Region

        Public ReadOnly Property SelectedRange() As CellRange
            Get
                Return _selectedRange
            End Get
        End Property

        ''' <summary>
        ''' Drops the selection and its anchor points, repaints the area it covered, and disables
        ''' the selection menu items.
        ''' </summary>
        Public Sub ClearSelection()
            Dim rect As Rectangle = Rectangle.Empty
            If Not _selectedRange Is Nothing Then
                ' The painted area is taken before the range is cleared, because it cannot be
                ' computed afterwards.
                rect = fromMatrixRectangle(Me.MatrixPainter.GetCellRangeRectangle(_selectedRange))
            End If

            _selectedRange = Nothing
            _firstPoint = New Point(-1, -1)
            _secomdPoint = New Point(-1, -1)

            If Not rect.IsEmpty Then Repaint(rect)

            ' These items stay disabled until SetSelectedRange turns them on again.
            Me.tmiRemoveSelection.Enabled = False
            Me.tmiSelectAll.Enabled = False
            Me.tmiSelectColumn.Enabled = False
        End Sub

#Region "MatrixFunctions"

#Region "MatrixfunctionSelection"

        ''' <summary>
        ''' Selects a single cell by passing the same coordinates as both corners.
        ''' </summary>
        Private Sub SetSelectedRange(ByVal singleCellCoords As Point)
            SetSelectedRange(singleCellCoords.X, singleCellCoords.Y, singleCellCoords.X, singleCellCoords.Y)
        End Sub

        Public Sub SetSelectedRange(ByVal location1 As Point, ByVal location2 As Point)
            SetSelectedRange(location1.X, location1.Y, location2.X, location2.Y)
        End Sub

        ''' <summary>
        ''' Clamps both corners into the grid, limits the range to one run of columns of the same
        ''' runtime type, and stores it only if it differs from the current range.
        ''' </summary>
        Public Sub SetSelectedRange(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
            ' calculate x lower index
            Dim lowX As Integer = 0

            ' calculate x upper index
            Dim upX As Integer = Me.MatrixPainter.VisibleColumns.Count - 1

            ' x1 may not be lower than the first available column index 0
            If x1 < lowX Then
                x1 = lowX
            End If

            ' x1 may not be higher than last available column index (depends of master datarows)
            If x1 > upX Then
                x1 = upX
            End If

            ' x2 may not be lower than the first available column index 0
            If x2 < lowX Then
                x2 = lowX
            End If

            ' x2 may not be higher than last available column index (depends of master datarows)
            If x2 > upX Then
                x2 = upX
            End If

            ' y1 may not be lower than the first available row index 0
            Dim newY1 As Integer = y1
            If newY1 < 0 Then
                newY1 = 0
            End If

            ' y1 may not be higher than last available row index 
            Dim newY2 As Integer = Me.MatrixPainter.Rows.Count - 1
            ' With no rows newY2 is -1, so a y of 0 becomes -1 here; y2 below ends up at -1 too.
            If newY1 > newY2 Then
                newY1 = newY2
            End If

            ' y2 may not be lower than the first available row index 0
            If y2 < 0 Then
                y2 = 0
            End If

            ' y2 may not be higher than last available row index 
            If y2 > newY2 Then
                y2 = newY2
            End If


            ' is a new selection group starting here is new selection is to right 
            Dim newX As Integer = IIf(x1 > x2, -1, 1)

            'Search range borders
            Dim newType As Type = Me.MatrixPainter.GetVisibleColumn(x1).GetType
            ' The step follows the direction from x1 to x2 so the scan starts at the anchor
            ' column. The range then ends at the last column whose type matches x1's: x1 = 2, x2 =
            ' 6 with column 5 of another type gives x2 = 4; x1 = 6, x2 = 2 with column 4 different
            ' gives x2 = 5.
            For i As Integer = x1 To x2 Step newX
                If Not newType.Equals(Me.MatrixPainter.GetVisibleColumn(i).GetType) Then
                    x2 = i - 1 * newX
                    Exit For
                End If
            Next

            ' Calculate new range, only accept if it differs from the current one
            Dim newSelection As New CellRange(x1, newY1, x2, y2)
            ' The repaint and the anchor update happen only when the range actually changed, so
            ' repeated mouse moves over the same cell cost nothing.
            If _selectedRange <> newSelection Then
                _selectedRange = newSelection
                _firstPoint = New Point(x1, newY1)
                _secomdPoint = New Point(x2, y2)
                Me.Repaint(Me.ClientRectangle)
            End If
            ' The menu items are enabled even when the range is unchanged.
            Me.tmiRemoveSelection.Enabled = True
            Me.tmiSelectAll.Enabled = True
            Me.tmiSelectColumn.Enabled = True
        End Sub

#End Region


        ''' <summary>
        ''' Runs the cell-click logic for every row whose SchliessungenRow has SPos equal to
        ''' lock_SPos, in every column whose SPos equals key_SPos. Empty or Nothing arguments, or a
        ''' painter with no Rows, do nothing.
        ''' </summary>
        Public Sub ToggleFunction(ByVal key_SPos As String, ByVal lock_SPos As String)
            If Not String.IsNullOrEmpty(key_SPos) AndAlso Not String.IsNullOrEmpty(lock_SPos) Then
                If MatrixPainter.Rows Is Nothing = False Then
                    For ixColumn As Integer = 0 To MatrixPainter.Columns.Count - 1
                        ' CType requires each entry of Columns, visible or not, to be a
                        ' MechanicalColumn; any other type throws InvalidCastException.
                        Dim column As MechanicalColumn = MatrixPainter.Columns(ixColumn)
                        If column.SPos = key_SPos Then
                            For ixRow As Integer = 0 To MatrixPainter.Rows.Count - 1
                                ' Each painter row wraps a DsAuftrag.PositionenRow. Rows without a
                                ' related SchliessungenRow, or with a null SPos, are skipped.
                                Dim schealoskRow As DsAuftrag.SchliessungenRow = CType(MatrixPainter.Rows(ixRow).Row, DsAuftrag.PositionenRow).SchliessungenRow
                                If schealoskRow Is Nothing = False AndAlso Not schealoskRow.IsSPosNull Then
                                    If schealoskRow.SPos.ToString = lock_SPos Then
                                        ' The row index is used both as the cell index for
                                        ' ProcessCellClick and for the painter's Rows collection,
                                        ' so the two must use the same order.
                                        Dim res As ProcessCellClickResult = column.ProcessCellClick(ixRow)
                                        refreshMatrixByCellClickResult(res)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        End Sub

        ' Refresh the Matrix by cellclick result
        Private Sub refreshMatrixByCellClickResult(ByVal p As ProcessCellClickResult)

            ' For each changed column, repaints its header in the header frame and its body area
            ' here, both converted to client coordinates. An empty result does nothing.
            If Not p.IsEmpty Then
                For ix As Integer = 0 To p.ChangedColumns.Count - 1
                    ' Repaint current changed Column'd Header
                    Dim currrect As Rectangle = fromMatrixRectangle(p.ChangedColumns(ix).HeaderExpandedColumnRectangle)
                    If Not currrect.IsEmpty Then MatrixContainer.MatrixHeaderFrame.Repaint(currrect)

                    ' Repaint current changed column's content
                    Dim currrect2 As Rectangle = fromMatrixRectangle(p.ChangedColumns(ix).ColumnExpandedRectangle)
                    If Not currrect2.IsEmpty Then Repaint(currrect2)
                Next
            End If
        End Sub

#End Region

#Region "Translations"
        ' Converts client-coordinates to matrix-coordinates
        Private Function toMatrixPoint(ByVal p As Point) As Point
            ' Adds the scroll offset back: with AutoScrollPosition (-100, -40), the client point
            ' (10, 10) becomes matrix point (110, 50).
            Dim pos As Point = Me.AutoScrollPosition
            Return New Point(p.X - pos.X, p.Y - pos.Y)
        End Function

        Private Function fromMatrixPoint(ByVal p As Point) As Point
            Dim pos As Point = Me.AutoScrollPosition
            Return New Point(p.X + pos.X, p.Y + pos.Y)
        End Function

        ' Converts client-coordinates to matrix-coordinates
        Private Function toMatrixRectangle(ByVal rect As Rectangle) As Rectangle
            Dim pos As Point = Me.AutoScrollPosition
            Return New Rectangle(rect.X - pos.X, rect.Y - pos.Y, rect.Width, rect.Height)
        End Function

        ''' <summary>
        ''' Shifts a matrix rectangle into client coordinates and cuts its width and height at the
        ''' control's right and bottom edges.
        ''' </summary>
        Private Function fromMatrixRectangle(ByVal rect As Rectangle) As Rectangle
            Dim pos As Point = Me.AutoScrollPosition

            Dim x As Integer = rect.X + pos.X
            Dim y As Integer = rect.Y + pos.Y

            ' For example, x = 700 on a 800-pixel-wide control limits a 300-pixel width to 100.
            Dim newWidth As Integer = Math.Min(rect.Width, Me.Width - x)
            Dim newHeight As Integer = Math.Min(rect.Height, Me.Height - y)

            Return New Rectangle(x, y, newWidth, newHeight)
        End Function

#End Region

        ''' <summary>
        ''' Extends a running drag selection, then, if hover highlighting is on and no thumb drag is
        ''' active, moves the highlighted column and row to the cell under the mouse.
        ''' </summary>
        Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim rawLocation As Point
            Dim column As Integer
            Dim row As Integer

            ' Mouse Selection
            If _mouseDown.X > -1 Then
                ' Each move re-selects from the pressed cell to the current one, so dragging back
                ' shrinks the range.
                Dim mp As New Point()
                MatrixPainter.GetCellCoordsAtPoint(toMatrixPoint(e.Location), mp.X, mp.Y)
                SetSelectedRange(_mouseDown, mp)
            End If


            ' Active Allowed ??
            If Me.ActiveSelection AndAlso _
              (Me._scrollingNow = False) Then

                ' Column and row are looked up at the matrix position, not the client position.
                rawLocation = toMatrixPoint(e.Location)
                column = MatrixPainter.GetColumnIndexAtPoint(rawLocation.X, 0)
                row = MatrixPainter.GetRowIndexAtPoint(rawLocation.Y, 0)

                ' Active changed ?
                If Not (Me.MatrixPainter.ActiveColumn = column AndAlso Me.MatrixPainter.ActiveRow = row) Then

                    ' Mouse is out of clientRanges ?
                    If column < 0 OrElse row < 0 Then
                        ' When either index is outside the grid, both are set to -1, so nothing
                        ' stays half-highlighted.
                        column = -1
                        row = -1
                    End If

                    Me.MatrixPainter.ActiveColumn = column
                    Me.MatrixPainter.ActiveRow = row

                    ' remove last Active column and row
                    deactivateLastActiveCells()

                    If column >= 0 Then
                        Dim columnRect As Rectangle = fromMatrixRectangle(MatrixPainter.GetColumnRectangle(column))
                        Dim rowRect As Rectangle = fromMatrixRectangle(MatrixPainter.GetRowRectangle(row))

                        ' Paint first column
                        Me.Repaint(columnRect)

                        ' Paint first Row
                        Me.Repaint(rowRect)

                        _lastActiveColumn = column
                        _lastActiveRow = row

                        ' SelectedRowChangedEvent is the event's backing delegate. BeginInvoke
                        ' queues the handlers and DoEvents pumps messages so they run right away.
                        ' The base handler, and with it MouseMove subscribers, runs only when a
                        ' new valid cell is highlighted.
                        Me.BeginInvoke(SelectedRowChangedEvent, Me, New IndexChangedEventArgs(row))
                        Application.DoEvents()

                        MyBase.OnMouseMove(e)
                    End If

                End If
            End If
        End Sub

        ''' <summary>
        ''' Clears the hover highlight. The base handler runs only when hover highlighting is
        ''' enabled.
        ''' </summary>
        Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
            If Me.ActiveSelection Then
                Me.MatrixPainter.ActiveColumn = -1
                Me.MatrixPainter.ActiveRow = -1

                ' remove last Active column and row
                deactivateLastActiveCells()
                MyBase.OnMouseLeave(e)
            End If
        End Sub

        ''' <summary>
        ''' Repaints the strips highlighted last so they lose their highlight, then forgets them.
        ''' </summary>
        Private Sub deactivateLastActiveCells()
            If Me._lastActiveColumn > -1 Then
                Dim rect As Rectangle = fromMatrixRectangle(MatrixPainter.GetColumnRectangle(Me._lastActiveColumn))
                If Not rect.IsEmpty Then Repaint(rect)
                _lastActiveColumn = -1
            End If

            If Me._lastActiveRow > -1 Then
                Dim rect As Rectangle = fromMatrixRectangle(MatrixPainter.GetRowRectangle(Me._lastActiveRow))
                If Not rect.IsEmpty Then Repaint(rect)
                _lastActiveRow = -1
            End If
        End Sub


        ''' <summary>
        ''' Converts cell indices to the negative pixel offset that ScrollTo expects: cell (3, 10)
        ''' with raster 20 becomes (-60, -200).
        ''' </summary>
        Public Function ScrollToCell(ByVal x As Integer, ByVal y As Integer) As Boolean
            Return ScrollTo(New Point(x * MatrixView.CurrentRasterSize * -1, y * MatrixView.CurrentRasterSize * -1))
        End Function

        ' Scrolls the Matrix
        Public Function ScrollTo(ByVal p As Point) As Boolean
            ' Takes a target in AutoScrollPosition form (zero or negative), snaps it to the
            ' raster, limits it to the scroll range and raises one scroll event per axis that
            ' moved. Returns True only if the position changed.
            If Not (Me.HScroll OrElse Me.VScroll) Then
                'Do nothing
            Else
                Dim oldPos As Point = Me.AutoScrollPosition

                ' Snapping first keeps the offset a whole number of cells; the lower limits use
                ' the same rounding.
                p.X = Me.getHorizontalRoundedValue(p.X)
                p.Y = Me.getVerticalRoundedValue(p.Y)

                Dim minX As Integer = Me.getHorizontalRoundedValue(Me.ClientRectangle.Width - Me.DisplayRectangle.Width)
                Dim minY As Integer = Me.getVerticalRoundedValue(Me.ClientRectangle.Height - Me.DisplayRectangle.Height)

                ' minX is the negative extent of the content beyond the client width; 0 is the
                ' left edge.
                If p.X < minX Then
                    p.X = minX
                ElseIf p.X > 0 Then
                    p.X = 0
                End If
                If p.Y < minY Then
                    p.Y = minY
                ElseIf p.Y > 0 Then
                    p.Y = 0
                End If

                If oldPos <> p Then
                    Dim yEvArgs As ScrollEventArgs = Nothing
                    Dim xEvArgs As ScrollEventArgs = Nothing

                    If p.Y <> oldPos.Y Then
                        ' A larger (less negative) Y means moving toward the top, which is
                        ' reported as a decrement. The event carries positive old and new values.
                        Dim evType As ScrollEventType = IIf(p.Y > oldPos.Y, ScrollEventType.SmallDecrement, ScrollEventType.SmallIncrement)
                        yEvArgs = New ScrollEventArgs(evType, -oldPos.Y, -p.Y, ScrollOrientation.VerticalScroll)
                    End If

                    If p.X <> oldPos.X Then
                        Dim evType As ScrollEventType = IIf(p.X > oldPos.X, ScrollEventType.SmallDecrement, ScrollEventType.SmallIncrement)
                        xEvArgs = New ScrollEventArgs(evType, -oldPos.X, -p.X, ScrollOrientation.HorizontalScroll)
                    End If

                    ' The AutoScrollPosition setter takes positive values, so the negative target
                    ' is negated.
                    Me.AutoScrollPosition = New Point(-p.X, -p.Y)

                    If Not yEvArgs Is Nothing Then OnScroll(yEvArgs)
                    If Not xEvArgs Is Nothing Then OnScroll(xEvArgs)
                    ' The vertical event is raised before the horizontal one, both after the new
                    ' position is applied.
                    ScrollTo = True
                End If
            End If
        End Function

        ''' <summary>
        ''' Vertical counterpart of ScrollTo for a single axis, used by OnMouseWheel; y is in
        ''' AutoScrollPosition form.
        ''' </summary>
        Public Sub ScrollVertical(ByVal y As Integer)
            If Me.VScroll Then
                Dim oldPos As Point = Me.AutoScrollPosition
                Dim min As Integer = Me.getVerticalRoundedValue(Me.ClientRectangle.Height - Me.DisplayRectangle.Height)

                y = Me.getVerticalRoundedValue(y)

                If y < min Then
                    y = min
                ElseIf y > 0 Then
                    y = 0
                End If

                If y <> oldPos.Y Then
                    Me.AutoScrollPosition = New Point(-oldPos.X, -y)

                    ' The event is raised after the new position is applied, with positive old and
                    ' new offsets.
                    Dim evType As ScrollEventType = IIf(y > oldPos.Y, ScrollEventType.SmallDecrement, ScrollEventType.SmallIncrement)
                    OnScroll(New ScrollEventArgs(evType, -oldPos.Y, -y, ScrollOrientation.VerticalScroll))
                End If

            End If
        End Sub

        ''' <summary>
        ''' Horizontal counterpart of ScrollVertical; it does nothing when there is no horizontal
        ''' scroll bar.
        ''' </summary>
        Public Sub ScrollHorizontal(ByVal x As Integer)
            If Me.HScroll Then
                Dim oldPos As Point = Me.AutoScrollPosition
                Dim min As Integer = Me.getHorizontalRoundedValue(Me.ClientRectangle.Width - Me.DisplayRectangle.Width)

                x = Me.getHorizontalRoundedValue(x)

                If x < min Then
                    x = min
                ElseIf x > 0 Then
                    x = 0
                End If

                If x <> oldPos.X Then
                    Me.AutoScrollPosition = New Point(-x, -oldPos.Y)

                    Dim evType As ScrollEventType = IIf(x > oldPos.X, ScrollEventType.SmallDecrement, ScrollEventType.SmallIncrement)
                    OnScroll(New ScrollEventArgs(evType, -oldPos.X, -x, ScrollOrientation.HorizontalScroll))
                End If
            End If
        End Sub

        Private Const WM_HSCROLL As Integer = &H114
        Private Const WM_VSCROLL As Integer = &H115

        ''' <summary>
        ''' Handles WM_HSCROLL and WM_VSCROLL itself so scroll bar input is snapped to the raster;
        ''' all other messages go to the base class.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            Select Case m.Msg
                Case WM_HSCROLL
                    Me.processHScroll(m)
                    Return

                Case WM_VSCROLL
                    Me.processVScroll(m)
                    Return

            End Select

            MyBase.WndProc(m)
        End Sub

        ''' <summary>
        ''' Relays every scroll to AsyncScroll subscribers through BeginInvoke and pumps messages
        ''' with DoEvents; the base implementation is not called here.
        ''' </summary>
        Protected Overrides Sub OnScroll(ByVal se As System.Windows.Forms.ScrollEventArgs)
            ' Realign each Inputbox to the Matrix rastersize cause it`s scrolling
            If Not AsyncScrollEvent Is Nothing Then
                Me.BeginInvoke(AsyncScrollEvent, Me, se)
                Application.DoEvents()
            End If
        End Sub

        ''' <summary>
        ''' The wheel scrolls vertically when a vertical bar exists, otherwise horizontally. A
        ''' positive Delta moves toward the start: Y = -200 plus Delta 120 gives -80 before
        ''' snapping.
        ''' </summary>
        Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
            If Me.VScroll Then
                ' Advance the current scroll position by Delta value
                Me.ScrollVertical(Me.AutoScrollPosition.Y + e.Delta)
                If TypeOf e Is HandledMouseEventArgs Then DirectCast(e, HandledMouseEventArgs).Handled = True
            ElseIf Me.HScroll Then
                ' Advance the current scroll position by Delta value
                Me.ScrollHorizontal(Me.AutoScrollPosition.X + e.Delta)
                If TypeOf e Is HandledMouseEventArgs Then DirectCast(e, HandledMouseEventArgs).Handled = True
            Else
                MyBase.OnMouseWheel(e)
            End If

        End Sub

        ' the size of the control changed
        Private _pageHeight As Int32
        ''' <summary>
        ''' _pageHeight and _pageWidth are the numbers of whole cells that fit the client area, set
        ''' in OnResize and used for paging and keeping the selection in view.
        ''' </summary>
        Private _pageWidth As Int32

        ''' <summary>
        ''' Recomputes the page sizes and re-clamps the current position, since resizing can shrink
        ''' the scroll range. Nothing is done before the handle exists.
        ''' </summary>
        Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
            If Me.IsHandleCreated Then

                ' calculate page size
                _pageHeight = Me.ClientRectangle.Height \ MatrixView.CurrentRasterSize
                _pageWidth = Me.ClientRectangle.Width \ MatrixView.CurrentRasterSize

                ' reset the matrix position to fit
                Me.ScrollTo(Me.AutoScrollPosition)

                MyBase.OnResize(e)
            End If
        End Sub

        ''' <summary>
        ''' Turns a native vertical scroll message into a raster-aligned position between 0 and the
        ''' maximum, applies it, and reports it through OnScroll.
        ''' </summary>
        Private Sub processVScroll(ByRef m As Message)
            ' A non-zero LParam means the message came from a separate scroll bar control, which
            ' the base class handles.
            If m.LParam <> IntPtr.Zero Then
                MyBase.WndProc(m)
                Exit Sub
            End If

            ' The low word of WParam is the scroll request, and its values match ScrollEventType.
            Dim scrollevt As ScrollEventType = CType(m.WParam.ToInt32 And &HFFFF, ScrollEventType)
            Dim cRect As Rectangle = Me.ClientRectangle
            Dim dRect As Rectangle = Me.DisplayRectangle
            Dim curY As Integer = -dRect.Y, oldY As Integer = curY
            Dim maxY As Integer = -Me.getVerticalRoundedValue(cRect.Height - dRect.Height)

            ' Without AutoScroll, the scroll bar's own Maximum is the limit.
            If Me.AutoScroll = False Then maxY = Me.VerticalScroll.Maximum

            _scrollingNow = False
            Select Case scrollevt
                Case ScrollEventType.SmallDecrement : curY -= Me.VerticalScroll.SmallChange
                Case ScrollEventType.SmallIncrement : curY += Me.VerticalScroll.SmallChange
                Case ScrollEventType.LargeDecrement : curY -= Me.VerticalScroll.LargeChange
                Case ScrollEventType.LargeIncrement : curY += Me.VerticalScroll.LargeChange
                ' Thumb drags read the live track position, snapped to the raster, and set
                ' _scrollingNow so hover highlighting pauses.
                Case ScrollEventType.ThumbPosition, ScrollEventType.ThumbTrack
                    _scrollingNow = True
                    curY = Me.getVerticalRoundedValue(Me.ScrollThumbPosition(1))

                Case ScrollEventType.First : curY = 0
                Case ScrollEventType.Last : curY = maxY
            End Select

            ' A LargeDecrement from 40 with a step of 120 gives -80, which is clamped to 0.
            If curY < 0 Then
                curY = 0
            ElseIf curY > maxY Then
                curY = maxY
            End If

            If oldY <> curY Then
                ' Thumb-track messages move the view only when the scroll state tested with &H10
                ' is set; every other request is applied immediately.
                If Me.GetScrollState(&H10) OrElse (scrollevt <> ScrollEventType.ThumbTrack) Then
                    Me.SetScrollState(8, True)
                    Me.AutoScrollPosition = New Point(-dRect.X, curY)
                End If

                ' EndScroll message shouldn't be passed out
                If Not scrollevt = ScrollEventType.EndScroll Then OnScroll(New ScrollEventArgs(scrollevt, oldY, curY, ScrollOrientation.VerticalScroll))
            End If
        End Sub

        ' Process horizoztal scrollingevent
        Private Sub processHScroll(ByRef m As Message)
            ' Same flow as processVScroll for the horizontal bar; here curX is a positive offset
            ' passed straight to AutoScrollPosition.
            If m.LParam <> IntPtr.Zero Then
                MyBase.WndProc(m)
                Exit Sub
            End If

            Dim scrollevt As ScrollEventType = CType(m.WParam.ToInt32 And &HFFFF, ScrollEventType)
            Dim cRect As Rectangle = Me.ClientRectangle
            Dim dRect As Rectangle = Me.DisplayRectangle
            Dim curX As Integer = -dRect.X, oldX As Integer = curX
            Dim maxX As Integer = -Me.getHorizontalRoundedValue(cRect.Width - dRect.Width)

            If Me.AutoScroll = False Then maxX = Me.HorizontalScroll.Maximum

            _scrollingNow = False
            Select Case scrollevt
                Case ScrollEventType.SmallDecrement : curX -= Me.HorizontalScroll.SmallChange
                Case ScrollEventType.SmallIncrement : curX += Me.HorizontalScroll.SmallChange
                Case ScrollEventType.LargeDecrement : curX -= Me.HorizontalScroll.LargeChange
                Case ScrollEventType.LargeIncrement : curX += Me.HorizontalScroll.LargeChange
                Case ScrollEventType.ThumbPosition, ScrollEventType.ThumbTrack
                    _scrollingNow = True
                    curX = Me.getHorizontalRoundedValue(Me.ScrollThumbPosition(ScrollOrientation.HorizontalScroll))

                Case ScrollEventType.First : curX = 0
                Case ScrollEventType.Last : curX = maxX
            End Select

            If curX < 0 Then
                curX = 0
            ElseIf curX > maxX Then
                curX = maxX
            End If

            If oldX <> curX Then
                If Me.GetScrollState(&H10) OrElse (scrollevt <> ScrollEventType.ThumbTrack) Then
                    Me.SetScrollState(8, True)
                    Me.AutoScrollPosition = New Point(curX, -dRect.Y)
                End If

                ' EndScroll message shouldn't be passed out
                If Not scrollevt = ScrollEventType.EndScroll Then OnScroll(New ScrollEventArgs(scrollevt, oldX, curX, ScrollOrientation.HorizontalScroll))
            End If
        End Sub

        ''' <summary>
        ''' Reads the scroll bar's current track position from the native scroll info of the given
        ''' bar.
        ''' </summary>
        Private Function ScrollThumbPosition(ByVal fnBar As Integer) As Integer
            Dim sInfo As New SCROLLINFO

            sInfo.fMask = &H10
            NativeMethods.GetScrollInfo(New HandleRef(Me, Me.Handle), fnBar, sInfo)
            Return sInfo.nTrackPos
        End Function

        ''' <summary>
        ''' Integer division truncates toward zero, so values snap toward zero to a multiple of the
        ''' raster: with 20, -45 becomes -40 and 45 becomes 40.
        ''' </summary>
        Private Function getVerticalRoundedValue(ByVal value As Integer) As Integer
            Return value \ MatrixView.CurrentRasterSize * MatrixView.CurrentRasterSize
        End Function

        Private Function getHorizontalRoundedValue(ByVal value As Integer) As Integer
            Return value \ MatrixView.CurrentRasterSize * MatrixView.CurrentRasterSize
        End Function

#End Region

        ' context menu button click
        Private Sub ContextMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
         tmiSetMechFunc.Click, tmiRemoveAllFunc.Click, tmiSetAll.Click, tmiSetOutside.Click, tmiSetInside.Click, _
         tmiRemoveSelection.Click, tmiSelectColumn.Click, tmiSelectAll.Click
            ' Handles both menu clicks and shortcut calls from HandleContextMenuKeyDown, which
            ' skip the Opening handler, so each function item checks its enable rule again before
            ' writing.
            If Not Me._selectedRange Is Nothing Then
                Dim allowedFunctions As MatrixFunction = GetAllowedMatrixFunctions()
                ' True when the system type lacks the CanEditMatrixElectronic flag.
                Dim editMechanical As Boolean = (MatrixContainer.SystemType And DTSSystemFlags.CanEditMatrixElectronic) = 0

                With CType(sender, System.Windows.Forms.ToolStripMenuItem)

                    Select Case .Name

                        Case "tmiSetMechFunc"
                            ' Setting Mechanical is refused while electronic functions are
                            ' allowed, matching the hidden menu item.
                            If AreElectrincFunctionsVisible(allowedFunctions) Then Exit Select
                            SetMatrixFunction(MatrixFunction.Mechanical)

                        Case "tmiRemoveAllFunc"
                            If Not IsRemoveAllFunctionsEnabled(allowedFunctions) Then Exit Select
                            SetMatrixFunction(MatrixFunction.None)

                        Case "tmiSetAll"
                            If Not IsSetAllFunctionsEnabled(allowedFunctions) Then Exit Select
                            SetMatrixFunction(MatrixFunction.All)

                        Case "tmiSetOutside", "tmiSetOutsideA5"
                            If Not IsSetOutsideFunctionEnabled(allowedFunctions, editMechanical) Then Exit Select
                            SetMatrixFunction(MatrixFunction.ElOutsideFunction)

                        Case "tmiSetInside", "tmiSetInsideA5"
                            If Not IsSetInsideFunctionEnabled(allowedFunctions, editMechanical) Then Exit Select
                            SetMatrixFunction(MatrixFunction.ElInsideFunction)

                        Case "tmiRemoveSelection"
                            ClearSelection()

                        Case "tmiSelectColumn"
                            ' Selects all rows of the current column span; SetSelectedRange may
                            ' still shorten it to one column type.
                            SetSelectedRange(Me._selectedRange.Left, 0, Me._selectedRange.Right, Me.MatrixPainter.Rows.Count - 1)

                        Case "tmiSelectAll"
                            ' Extends the selection left from Left while the column type matches:
                            ' with types A A B B B A and the cell at column 3 selected, the start
                            ' becomes 2.
                            Dim selectionStart As Integer = 0
                            Dim selectionType As Type = Me.MatrixPainter.GetVisibleColumn(Me._selectedRange.Left).GetType

                            For i As Integer = Me._selectedRange.Left To 0 Step -1
                                If Not selectionType.Equals(Me.MatrixPainter.GetVisibleColumn(i).GetType) Then
                                    selectionStart = i + 1
                                    Exit For
                                End If
                            Next

                            Dim selectionEnd As Integer = Me.MatrixPainter.VisibleColumns.Count - 1
                            selectionType = Me.MatrixPainter.GetVisibleColumn(Me._selectedRange.Right).GetType

                            For i As Integer = Me._selectedRange.Right To Me.MatrixPainter.VisibleColumns.Count - 1 Step 1
                                If Not selectionType.Equals(Me.MatrixPainter.GetVisibleColumn(i).GetType) Then
                                    selectionEnd = i - 1
                                    Exit For
                                End If
                            Next

                            ' In that example the right-hand scan stops at column 5, so columns 2
                            ' to 4 are selected over all rows.
                            SetSelectedRange(selectionStart, 0, selectionEnd, Me.MatrixPainter.Rows.Count - 1)
                    End Select

                End With
            End If
        End Sub

        ' opens the menu, select the subitem to show
        Private Sub cmsMatrixBody_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsMatrixBody.Opening

            ' Get all allowed Matrix functions
            Dim allowedFunctions As MatrixFunction = GetAllowedMatrixFunctions()
            ' The menu is not opened when the selection reports mixed settings.
            If allowedFunctions = MatrixFunction.Inactive Then
                e.Cancel = True
                Exit Sub
            End If

            ' Electronic items and the mechanical item are shown as alternatives, depending on
            ' whether any electronic bit is allowed.
            Dim electronics As Boolean = AreElectrincFunctionsVisible(allowedFunctions)
            Dim editMechanical As Boolean = (MatrixContainer.SystemType And DTSSystemFlags.CanEditMatrixElectronic) = 0

            ' set enable/visible states for context menu items
            Me.tmiSetAll.Visible = electronics
            Me.tmiSetAll.Enabled = IsSetAllFunctionsEnabled(allowedFunctions)

            Me.tmiSetOutside.Visible = electronics
            Me.tmiSetOutside.Enabled = IsSetOutsideFunctionEnabled(allowedFunctions, editMechanical)

            Me.tmiSetInside.Visible = electronics
            Me.tmiSetInside.Enabled = IsSetInsideFunctionEnabled(allowedFunctions, editMechanical)

            Me.tmiSetMechFunc.Visible = Not electronics
            Me.tmiRemoveAllFunc.Enabled = IsRemoveAllFunctionsEnabled(allowedFunctions)
        End Sub

        ' determine enable state for context menu items
        Private Function IsSetAllFunctionsEnabled(ByVal allowedFunctions As MatrixFunction) As Boolean
            ' Set all needs both the outside and the inside bit allowed.
            Return (allowedFunctions And ELECTRONIC_BITS) = ELECTRONIC_BITS
        End Function

        Private Function IsSetOutsideFunctionEnabled(ByVal allowedFunctions As MatrixFunction, ByVal editMechanical As Boolean) As Boolean
            Return (allowedFunctions And OUTSIDE_BIT) <> 0
        End Function

        Private Function IsSetInsideFunctionEnabled(ByVal allowedFunctions As MatrixFunction, ByVal editMechanical As Boolean) As Boolean
            Return (allowedFunctions And INSIDE_BIT) <> 0
        End Function

        Private Function AreElectrincFunctionsVisible(ByVal allowedFunctions As MatrixFunction) As Boolean
            ' True as soon as either electronic bit is allowed.
            Return (allowedFunctions And ELECTRONIC_BITS) <> 0
        End Function

        Private Function IsRemoveAllFunctionsEnabled(ByVal allowedFunctions As MatrixFunction) As Boolean
            ' Removing functions is possible whenever anything at all is allowed.
            Return allowedFunctions <> MatrixFunction.None
        End Function

        ' Determine the allowed matrix functions of the given range
        Private Function GetAllowedMatrixFunctions() As MatrixFunction
            ' ORs together what each selected column allows over the selected rows, then keeps
            ' only the functions the rows' cylinder types permit, plus Mechanical.
            Dim mFunc As MatrixFunction = MatrixFunction.None
            Dim column As MatrixColumn = Nothing
            For x As Integer = Me._selectedRange.Left To Me._selectedRange.Right
                column = Me.MatrixPainter.GetVisibleColumn(x)
                mFunc = mFunc Or column.GetAllowedMatrixFunction(Me._selectedRange.Top, _selectedRange.Bottom, mFunc)
                If (mFunc And MatrixFunction.Inactive) = MatrixFunction.Inactive Then
                    Return MatrixFunction.Inactive
                End If
            Next

            ' column still holds the rightmost selected column from the loop above, so the
            ' cylinder types are read from that column only.
            Dim eCas As MatrixFunction = MatrixFunction.None
            For y As Int32 = Me._selectedRange.Top To Me._selectedRange.Bottom
                eCas = eCas Or MatrixColumn.ToMatrixFunction(ECylinderTypeConverter.ConvertFrom2(column.GetECylinderType(y)))
            Next
            eCas = eCas Or MatrixFunction.Mechanical

            ' For example, columns that allow Mechanical and both electronic functions, on rows
            ' whose cylinder types map only to the outside function, give Mechanical plus the
            ' outside function.
            Return mFunc And eCas
        End Function

#Region "Handle Shortcut"

        ''' <summary>
        ''' Runs the menu item that GetMenuItemByShortCut returns for the key through the same click
        ''' handler, and returns whether one was found.
        ''' </summary>
        Public Function HandleContextMenuKeyDown(ByVal key As KeyEventArgs) As Boolean
            Dim menuItem As ToolStripMenuItem = GetMenuItemByShortCut(Me.cmsMatrixBody, key)
            If menuItem Is Nothing = False Then
                Me.ContextMenuItem_Click(menuItem, EventArgs.Empty)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

    End Class
End Namespace
