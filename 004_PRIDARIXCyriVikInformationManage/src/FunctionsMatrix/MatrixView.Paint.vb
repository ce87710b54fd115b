Namespace FunctionsMatrix
    ''' <summary>
    ''' Drawing and hit testing of the matrix for the screens' header and body frames. All
    ''' coordinates are matrix coordinates: column i starts at i * raster, row j at j * raster,
    ''' and the header spans HeaderHeight. The frames add their scroll position.
    ''' </summary>
    Partial Public Class MatrixView

        Private ReadOnly _brush As Brush
        Private ReadOnly _lightBrush As Brush
        Private _headerHeight As Integer

        ''' <summary>The column and row under the mouse in the body, -1 for none.</summary>
        Public Property ActiveColumn As Integer = -1
        Public Property ActiveRow As Integer = -1
        ''' <summary>The column under the mouse in the header, -1 for none.</summary>
        Public Property ActiveHeaderColumn As Integer = -1

#Region "Hit tests and rectangles"

        ''' <summary>The visible column index at matrix x (plus offset), -1 outside the columns.</summary>
        Public Function GetColumnIndexAtPoint(ByVal x As Integer, Optional ByVal offset As Integer = 0) As Integer
            x += offset
            If x < 0 Then Return -1
            Dim index As Integer = x \ CurrentRasterSize
            Return If(index < VisibleColumns.Count, index, -1)
        End Function

        ''' <summary>The row index at matrix y (plus offset), -1 outside the rows.</summary>
        Public Function GetRowIndexAtPoint(ByVal y As Integer, Optional ByVal offset As Integer = 0) As Integer
            y += offset
            If y < 0 OrElse _rows Is Nothing Then Return -1
            Dim index As Integer = y \ CurrentRasterSize
            Return If(index < _rows.Count, index, -1)
        End Function

        ''' <summary>The visible column at matrix x, or Nothing; columnIndex gets its index (-1 for none).</summary>
        Public Function GetColumnAtPoint(ByVal x As Integer, ByRef columnIndex As Integer) As MatrixColumn
            columnIndex = GetColumnIndexAtPoint(x)
            Return GetVisibleColumn(columnIndex)
        End Function

        ''' <summary>The cell at a matrix point; x and y get -1 outside the columns or rows.</summary>
        Public Sub GetCellCoordsAtPoint(ByVal p As Point, ByRef x As Integer, ByRef y As Integer)
            x = GetColumnIndexAtPoint(p.X)
            y = GetRowIndexAtPoint(p.Y)
        End Sub

        Public Function GetColumnRectangle(ByVal columnIndex As Integer) As Rectangle
            If columnIndex < 0 Then Return Rectangle.Empty
            Return New Rectangle(columnIndex * CurrentRasterSize, 0, CurrentRasterSize, RealHeight)
        End Function

        Public Function GetColumnHeaderRectangle(ByVal columnIndex As Integer) As Rectangle
            If columnIndex < 0 Then Return Rectangle.Empty
            Return New Rectangle(columnIndex * CurrentRasterSize, 0, CurrentRasterSize, HeaderHeight)
        End Function

        Public Function GetRowRectangle(ByVal rowIndex As Integer) As Rectangle
            If rowIndex < 0 Then Return Rectangle.Empty
            Return New Rectangle(0, rowIndex * CurrentRasterSize, RealWidth, CurrentRasterSize)
        End Function

        Public Function GetCellRangeRectangle(ByVal range As CellRange) As Rectangle
            If range Is Nothing Then Return Rectangle.Empty
            Return New Rectangle(range.Left * CurrentRasterSize, range.Top * CurrentRasterSize,
                                 range.CountX * CurrentRasterSize, (range.Bottom - range.Top + 1) * CurrentRasterSize)
        End Function

#End Region

#Region "Rows and columns of the bound views"

        ''' <summary>Raised through ConformationRequiredDelegate when a change needs the user's consent.</summary>
        Public Event ConformationRequired As ConformationDelegate

        Private Sub OnConformationRequired(ByVal sender As Object, ByVal e As ConformationEventArg)
            RaiseEvent ConformationRequired(sender, e)
        End Sub

        ''' <summary>A position was added to the bound position view at rowIndex.</summary>
        Public Sub InsertRow(ByVal rowIndex As Integer)
            For Each column As MechanicalColumn In Columns
                column.InsertRow(rowIndex)
            Next
        End Sub

        ''' <summary>A position was removed from the bound position view at rowIndex.</summary>
        Public Sub DeleteRow(ByVal rowIndex As Integer)
            For Each column As MechanicalColumn In Columns
                column.DeleteRow(rowIndex)
            Next
        End Sub

        ''' <summary>The functions of a position changed: the columns read their functions again.</summary>
        Public Sub RefreshFunctionsRow(ByVal rowIndex As Integer)
            For Each column As MechanicalColumn In Columns
                column.RefreshFunctions()
            Next
        End Sub

        ''' <summary>A closure was added to the bound closure view at columnIndex.</summary>
        Public Sub InsertColumn(ByVal closure As Global.PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.SchliessungenRow, ByVal columnIndex As Integer)
            Dim column As New MechanicalColumn(Me)
            column.DataBind(closure, closure)
            columnIndex = Math.Max(0, Math.Min(columnIndex, Columns.Count))
            Columns.Insert(columnIndex, column)
            RebuildVisibleColumns()
        End Sub

        ''' <summary>The closure at columnIndex of the bound closure view changed.</summary>
        Public Sub RefreshColumnHeader(ByVal columnIndex As Integer)
            If columnIndex < 0 OrElse columnIndex >= Columns.Count Then Return
            Columns(columnIndex).RefreshData()
            RebuildVisibleColumns()
        End Sub

        Public Sub RemoveColumn(ByVal columnIndex As Integer)
            If columnIndex < 0 OrElse columnIndex >= Columns.Count Then Return
            Columns(columnIndex).Dispose()
            Columns.RemoveAt(columnIndex)
            RebuildVisibleColumns()
        End Sub

        Public Sub MoveColumn(ByVal oldIndex As Integer, ByVal newIndex As Integer)
            If oldIndex < 0 OrElse oldIndex >= Columns.Count OrElse newIndex < 0 OrElse newIndex >= Columns.Count Then Return
            Dim column As MechanicalColumn = Columns(oldIndex)
            Columns.RemoveAt(oldIndex)
            Columns.Insert(newIndex, column)
            RebuildVisibleColumns()
        End Sub

        ''' <summary>Each column followed by the sub-columns its expanded state shows.</summary>
        Private Sub RebuildVisibleColumns()
            VisibleColumns.Clear()
            For Each column As MechanicalColumn In Columns
                VisibleColumns.Add(column)
                VisibleColumns.AddRange(column.VisibleSubColumns)
            Next
        End Sub

        Public Sub Dispose()
            For Each column As MechanicalColumn In Columns
                column.Dispose()
            Next
            Columns.Clear()
            VisibleColumns.Clear()
        End Sub

#End Region

#Region "Painting"

        ''' <summary>
        ''' Draws the column headers that meet the clip rectangle. The header is drawn turned by a
        ''' quarter: each column paints its bands from the bottom (SPos) up to the top (SLA).
        ''' </summary>
        Public Sub PaintHeader(ByVal g As Graphics, ByVal font As Font, ByVal clip As Rectangle, ByVal scrollPosition As Point, ByVal matrixMode As Boolean)
            Dim raster As Integer = CurrentRasterSize
            Dim height As Integer = HeaderHeight
            g.FillRectangle(SystemBrushes.Control, clip)
            If raster <= 0 Then Return

            Dim state As Drawing2D.GraphicsState = g.Save()
            Using pen As New Pen(_brush), textFormat As New StringFormat(StringFormatFlags.NoWrap)
                textFormat.LineAlignment = StringAlignment.Center
                textFormat.Trimming = StringTrimming.EllipsisCharacter
                g.TranslateTransform(scrollPosition.X, height)
                g.RotateTransform(-90)

                Dim first As Integer = Math.Max(0, (clip.X - scrollPosition.X) \ raster)
                Dim last As Integer = Math.Min(VisibleColumns.Count - 1, (clip.Right - scrollPosition.X) \ raster)
                For i As Integer = first To last
                    Dim column As MatrixColumn = VisibleColumns(i)
                    Dim isActive As Boolean = (i = ActiveHeaderColumn OrElse i = ActiveColumn)
                    Dim cellRectangle As New Rectangle(0, i * raster, height - 1, raster)
                    g.FillRectangle(If(isActive, _lightBrush, SystemBrushes.Window), cellRectangle)
                    column.Paint(g, cellRectangle, font, _brush, textFormat, pen, _lightBrush, SystemBrushes.Window,
                                 SystemBrushes.ControlLight, SystemBrushes.ControlDark, True, matrixMode, isActive)
                    PaintColumnHeaderIcon(g, cellRectangle, column)
                Next
            End Using
            g.Restore(state)
        End Sub

        ''' <summary>
        ''' Draws the cells that meet the clip rectangle: the active row and column lit, a cross for
        ''' a mechanical function, the electronic columns' own cell drawing, and the selection.
        ''' </summary>
        Public Sub PaintBody(ByVal g As Graphics, ByVal font As Font, ByVal clip As Rectangle, ByVal scrollPosition As Point, ByVal selection As CellRange)
            Dim raster As Integer = CurrentRasterSize
            g.FillRectangle(SystemBrushes.Window, clip)
            If raster <= 0 OrElse _rows Is Nothing Then Return

            Dim firstX As Integer = Math.Max(0, (clip.X - scrollPosition.X) \ raster)
            Dim lastX As Integer = Math.Min(VisibleColumns.Count - 1, (clip.Right - scrollPosition.X) \ raster)
            Dim firstY As Integer = Math.Max(0, (clip.Y - scrollPosition.Y) \ raster)
            Dim lastY As Integer = Math.Min(_rows.Count - 1, (clip.Bottom - scrollPosition.Y) \ raster)

            Using pen As New Pen(_brush), gridPen As New Pen(SystemColors.ControlDark)
                For x As Integer = firstX To lastX
                    Dim column As MatrixColumn = VisibleColumns(x)
                    For y As Integer = firstY To lastY
                        Dim cell As New Rectangle(x * raster + scrollPosition.X, y * raster + scrollPosition.Y, raster, raster)
                        If x = ActiveColumn OrElse y = ActiveRow Then g.FillRectangle(_lightBrush, cell)

                        If TypeOf column Is MechanicalColumn Then
                            If (column.GetCurrentMatrxFunction(y) And MatrixFunction.Mechanical) <> 0 Then
                                Dim mark As Rectangle = Rectangle.Inflate(cell, -raster \ 4, -raster \ 4)
                                g.DrawLine(pen, mark.Left, mark.Top, mark.Right, mark.Bottom)
                                g.DrawLine(pen, mark.Left, mark.Bottom, mark.Right, mark.Top)
                            End If
                        Else
                            column.PaintCell(g, cell, SystemBrushes.ControlLight, _brush, pen, y)
                        End If
                        g.DrawRectangle(gridPen, cell.X, cell.Y, cell.Width - 1, cell.Height - 1)
                    Next
                Next

                If selection IsNot Nothing Then
                    Dim rect As Rectangle = GetCellRangeRectangle(selection)
                    rect.Offset(scrollPosition)
                    Using selectionBrush As New SolidBrush(Color.FromArgb(64, SystemColors.Highlight)),
                          selectionPen As New Pen(SystemColors.Highlight, 2)
                        g.FillRectangle(selectionBrush, rect)
                        g.DrawRectangle(selectionPen, rect.X + 1, rect.Y + 1, rect.Width - 2, rect.Height - 2)
                    End Using
                End If
            End Using
        End Sub

#End Region

    End Class
End Namespace
