' Defines the abstract base for matrix columns. Columns form a tree through ChildColumns and
' ParentColumn, and the owning MatrixView keeps a flat VisibleColumns list that is drawn left to
' right. When a column is expanded and present in that list, its visible descendants follow it as
' one contiguous block in depth-first order. Expanding inserts that block, collapsing removes it,
' and adding or removing a child splices the list at the offset left by earlier siblings. Header
' and cell rectangles come from a column's position in the list times
' MatrixView.CurrentRasterSize. Derived classes supply data binding, painting, click handling and
' function storage, with DataBind driving RefreshData.
Imports System.Drawing
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.Linq
Imports system.Drawing.Drawing2D

Namespace FunctionsMatrix
Public MustInherit Class MatrixColumn

    ''' <summary>
    ''' Text returned by ToString.
    ''' </summary>
    Public Description As String = ""
    ''' <summary>
    ''' Set only by OpenClose and cleared by Dispose, Clear and RemoveElement. While it is True,
    ''' this column's visible descendants are expected to sit in Header.VisibleColumns directly
    ''' after it.
    ''' </summary>
    Private _isExpanded As Boolean = False
    Private _isKeyColumn As Boolean

    Private _isElectronicColumn As Boolean

    ''' <summary>
    ''' The view that owns the shared VisibleColumns list and supplies the raster, header and row
    ''' geometry used by the rectangle properties.
    ''' </summary>
    Protected Header As MatrixView
    Public ChildColumns As List(Of MatrixColumn)
    Public RootColumn As MechanicalColumn
    Public ParentColumn As MatrixColumn
    ''' <summary>
    ''' Set by DataBind and reset to Nothing by Dispose, so a column is unbound until DataBind
    ''' succeeds.
    ''' </summary>
    Public ColumnDataRow As DataRow
    Public SchliessungenRow As DsAuftrag.SchliessungenRow
    Public Id As Guid

    Protected AnlagenTyp As AnlagenTyp

    ''' <summary>
    ''' Only stores references and starts with no children and no bound rows. Adding the column to
    ''' the view's visible list is left to the caller.
    ''' </summary>
    Public Sub New(ByVal parentHeader As MatrixView, ByVal rootColumn As MechanicalColumn, ByVal parentColumn As MatrixColumn, ByVal isKeyColumn As Boolean, ByVal isElektronicColumn As Boolean)
        Me._isKeyColumn = isKeyColumn
        Me._isElectronicColumn = isElektronicColumn
        Me.Header = parentHeader
        Me.RootColumn = rootColumn
        Me.ParentColumn = parentColumn
        Me.ColumnDataRow = Nothing
        Me.SchliessungenRow = Nothing
        ChildColumns = New List(Of MatrixColumn)
    End Sub

#Region "Properties"

    Public ReadOnly Property IsExpanded() As Boolean
        Get
            Return _isExpanded
        End Get
    End Property

    ''' <summary>
    ''' Column has children.
    ''' </summary>
    ''' <value>true/false</value>
    ''' <returns>true/false</returns>
    ''' <remarks>If true, the object can be expanded/expanded.</remarks>
    Public ReadOnly Property HasChildren() As Boolean
        Get
            Return ChildColumns.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Sums one raster cell for this column plus the expanded width of each child, but only while
    ''' this column is expanded. With raster 20, an expanded column whose first child is expanded
    ''' over one collapsed child and whose second child is collapsed gives 20 + (20 + 20) + 20 = 80.
    ''' </summary>
    Public ReadOnly Property ExpandedWidth() As Integer
        Get
            Dim width As Integer = MatrixView.CurrentRasterSize

            If Me.IsExpanded Then
                For i As Integer = 0 To Me.ChildColumns.Count - 1
                    width += Me.ChildColumns(i).ExpandedWidth
                Next
            End If

            Return width
        End Get
    End Property

    ''' <summary>
    ''' Starts from Middle and ORs in First and Last. A root column, having no parent, gets both
    ''' flags, and so does an only child, whose index is both 0 and Count - 1.
    ''' </summary>
    Protected ReadOnly Property Position() As HeaderPosition
        Get
            Dim result As HeaderPosition = HeaderPosition.Middle

            If Me.ParentColumn Is Nothing Then
                result = result Or HeaderPosition.First
                result = result Or HeaderPosition.Last
            Else
                With Me.ParentColumn.ChildColumns
                    Dim index As Integer = .IndexOf(Me)
                    If index = 0 Then
                        result = result Or HeaderPosition.First
                    End If
                    If index = .Count - 1 Then
                        result = result Or HeaderPosition.Last
                    End If
                End With
            End If

            Return result
        End Get
    End Property

    ''' <summary>
    ''' This is the same list instance the view holds, so the InsertRange and RemoveRange calls
    ''' below change the view directly.
    ''' </summary>
    Protected ReadOnly Property VisibleColumns() As List(Of MatrixColumn)
        Get
            Return Header.VisibleColumns
        End Get
    End Property

    Public ReadOnly Property IsKeyColumn() As Boolean
        Get
            Return _isKeyColumn
        End Get
    End Property

    Public ReadOnly Property IsElectronicColumn() As Boolean
        Get
            Return _isElectronicColumn
        End Get
    End Property

    ''' <summary>
    ''' Counts every visible descendant, not only direct children. It returns 0 while collapsed.
    ''' </summary>
    Public ReadOnly Property VisibleSubColumnsCount() As Integer
        Get
            Dim count As Integer = 0
            getNumberOfVisibleSubColumns(count)
            Return count
        End Get
    End Property

    ''' <summary>
    ''' Returns a new list of the visible descendants in depth-first order, the same order they take
    ''' in VisibleColumns.
    ''' </summary>
    Public ReadOnly Property VisibleSubColumns() As List(Of MatrixColumn)
        Get
            Dim cols As New List(Of MatrixColumn)
            getVisibleSubColumns(cols)
            Return cols
        End Get
    End Property

    ''' <summary>
    ''' The x position is the index in the visible list times the raster size. With raster 20 and
    ''' index 3 the rectangle starts at x 60 and is 20 wide. A column missing from the list gives
    ''' Rectangle.Empty.
    ''' </summary>
    Public ReadOnly Property HeaderColumnRectangle() As Rectangle
        Get
            If Me.Header Is Nothing Then Return Rectangle.Empty

            Dim index As Integer = Me.VisibleColumns.IndexOf(Me)
            If index < 0 Then Return Rectangle.Empty

            Return New Rectangle(index * MatrixView.CurrentRasterSize, 0, MatrixView.CurrentRasterSize, Me.Header.HeaderHeight)
        End Get
    End Property

    ''' <summary>
    ''' Same left edge as HeaderColumnRectangle, but wide enough to span the whole expanded subtree.
    ''' </summary>
    Public ReadOnly Property HeaderExpandedColumnRectangle() As Rectangle
        Get
            If Me.Header Is Nothing Then Return Rectangle.Empty

            Dim index As Integer = Me.VisibleColumns.IndexOf(Me)
            If index < 0 Then Return Rectangle.Empty

            Return New Rectangle(index * MatrixView.CurrentRasterSize, 0, Me.ExpandedWidth, Me.Header.HeaderHeight)
        End Get
    End Property


    ''' <summary>
    ''' Same as HeaderColumnRectangle but uses the view's RealHeight, so it covers the cell area as
    ''' well as the header.
    ''' </summary>
    Public ReadOnly Property ColumnRectangle() As Rectangle
        Get
            If Me.Header Is Nothing Then Return Rectangle.Empty

            Dim index As Integer = Me.VisibleColumns.IndexOf(Me)
            If index < 0 Then Return Rectangle.Empty

            Return New Rectangle(index * MatrixView.CurrentRasterSize, 0, MatrixView.CurrentRasterSize, Me.Header.RealHeight)
        End Get
    End Property

    Public ReadOnly Property ColumnExpandedRectangle() As Rectangle
        Get
            If Me.Header Is Nothing Then Return Rectangle.Empty

            Dim index As Integer = Me.VisibleColumns.IndexOf(Me)
            If index < 0 Then Return Rectangle.Empty

            Return New Rectangle(index * MatrixView.CurrentRasterSize, 0, Me.ExpandedWidth, Me.Header.RealHeight)
        End Get
    End Property

    ''' <summary>
    ''' Gives a horizontal band across the full RealWidth. Row 2 at raster 20 starts at y 40.
    ''' </summary>
    Public Function GetRowRectangle(ByVal rowIndex As Integer) As Rectangle
        If Me.Header Is Nothing Then Return Rectangle.Empty

        Return New Rectangle(0, rowIndex * MatrixView.CurrentRasterSize, Me.Header.RealWidth, MatrixView.CurrentRasterSize)
    End Function

    ''' <summary>
    ''' Calls the four-argument overload and discards its visibleColumnRemoved result.
    ''' </summary>
    Public Overloads Overridable Sub SetMatrixFunction(ByVal func As MatrixFunction, ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer)
        Dim visibleColumnRemoved As Boolean = False
        SetMatrixFunction(func, rowIndexStart, rowIndexEnd, visibleColumnRemoved)
    End Sub

#End Region

    ''' <summary>
    ''' Dispose runs first, so any earlier binding and all child columns are dropped even when the
    ''' checks below throw.
    ''' </summary>
    Public Sub DataBind(ByVal schliessungenRow As SchliessungenRow, ByVal columnRow As DataRow)
        Dispose()

        If columnRow Is Nothing OrElse schliessungenRow Is Nothing Then
            Throw New InvalidOperationException("columnRow or schliessungenRow is Nothing.")
        End If

        Dim supportedType As Type = SupportedDataRowType
        ' The check is an exact type match, so a row of a derived type is rejected as well.
        If Not columnRow.GetType() Is SupportedDataRowType Then
            Throw New InvalidCastException(String.Format("The Type of the row '{0}' is not supported. Supported Type is '{1}'.", columnRow.GetType().Name, supportedType.Name))
        End If

        ' RefreshData runs only after both rows and AnlagenTyp are assigned, because the derived
        ' class reads them.
        Try
            Me.SchliessungenRow = schliessungenRow
            Me.AnlagenTyp = schliessungenRow.AnlagenTyp
            Me.ColumnDataRow = columnRow
            RefreshData()
        Catch
            Dispose()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Releases all allocated resources of the object.
    ''' </summary>
    ''' <remarks>After calling this method, the objects is in unbound state.</remarks>
    Public Overridable Sub Dispose()
        ' Clear must run before ChildColumns is replaced, so that the old children's entries are
        ' removed from the view's visible list first.
        Me.ColumnDataRow = Nothing
        Me.SchliessungenRow = Nothing
        Clear()
        _isExpanded = False
        ChildColumns = New List(Of MatrixColumn)
    End Sub

    ''' <summary>
    ''' Toggles the current state.
    ''' </summary>
    ''' <returns>boolean value</returns>
    ''' <remarks>True will be returned, if the state was changed. Otherwise false will be returned.</remarks>
    Public Overridable Function ToggleExpanded() As Boolean
        Return OpenClose(Not _isExpanded)
    End Function

    Public Overridable Function Expand() As Boolean
        Return OpenClose(True)
    End Function

    Public Overridable Function Collapse() As Boolean
        Return OpenClose(False)
    End Function

    ''' <summary>
    ''' Retrieves the status of the column.
    ''' </summary>
    ''' <returns>true/false</returns>
    ''' <remarks>True will be returned if the column is in expanded state. No, the method will return false.</remarks>
    Public Overridable Function IsColumnExpanded() As Boolean?
        ' Returns Nothing instead of False for columns that cannot expand, so callers can tell
        ' such columns from collapsed ones.
        If Not Me.CanExpand Then Return Nothing

        Return _isExpanded
    End Function

    ''' <summary>
    ''' Opens or closes the column.
    ''' </summary>
    ''' <param name="open">true = Open the column., false = Close the column.</param>
    ''' <returns>
    ''' True will be returned if the value was changed (closed or opened). If te value doesn't changed, false will be returned. 
    ''' (Exampel: the method with the open = false is called and the column is already in closed state, then the method will return false.)
    ''' </returns>
    Protected Overridable Function OpenClose(ByVal open As Boolean) As Boolean
        'Check column and check if it can be expanded/collapsed.
        If Not Me.CanExpand Then Return False
        ' The column has to be in the visible list, because its descendants are spliced in or out
        ' relative to its own index.
        Dim lst As List(Of MatrixColumn) = Me.VisibleColumns
        Dim index As Integer = lst.IndexOf(Me)
        If index < 0 Then Return False
        ' Asking for the state the column already has changes nothing and returns False.
        If open = _isExpanded Then Return False

        If open Then
            ' The flag is set before collecting, because getVisibleSubColumns yields nothing while
            ' the column is collapsed.
            _isExpanded = True
            Dim subColumns As New List(Of MatrixColumn)
            getVisibleSubColumns(subColumns)
            lst.InsertRange(index + 1, subColumns)
        Else
            ' The block is counted while still expanded and only then is the flag cleared.
            ' Swapping the order would count 0 and leave the descendants in the list.
            Dim colCount As Integer = 0
            getNumberOfVisibleSubColumns(colCount)
            lst.RemoveRange(index + 1, colCount)
            _isExpanded = False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Appends to the end of ChildColumns. It shows in the view only if this column is expanded and
    ''' visible.
    ''' </summary>
    Public Overridable Sub AddElement(ByVal element As MatrixColumn)
        If element Is Nothing Then Exit Sub

        ChildColumns.Add(element)
        addChildElementToVisibleCollection(element, ChildColumns.Count - 1)
    End Sub

    Public Overridable Sub InsertElement(ByVal element As MatrixColumn, ByVal index As Integer)
        If element Is Nothing Then Exit Sub

        Dim columnsCount As Integer = ChildColumns.Count()

        ' A negative index is clamped to 0, and any index at or past the end falls through to
        ' AddElement.
        If index < 0 Then
            index = 0
        End If

        If index >= columnsCount Then
            AddElement(element)
        Else
            ChildColumns.Insert(index, element)
            addChildElementToVisibleCollection(element, index)
        End If
    End Sub

    ''' <summary>
    ''' The child is removed from the tree first. Its visible block is then located from the
    ''' siblings before it, which the removal does not shift.
    ''' </summary>
    Public Overridable Sub RemoveElement(ByVal element As MatrixColumn)
        If element Is Nothing Then Exit Sub

        Dim index As Integer = ChildColumns.IndexOf(element)
        ChildColumns.RemoveAt(index)

        If Me.IsExpanded Then
            Dim visibleColumns As List(Of MatrixColumn) = Me.VisibleColumns
            Dim parentColumnIndex As Integer = visibleColumns.IndexOf(Me)
            If parentColumnIndex < 0 Then Exit Sub

            ' Starts at 1 so the removed child itself is counted along with its visible
            ' descendants.
            Dim colCount As Integer = 1
            element.getNumberOfVisibleSubColumns(colCount)
            ' Parent index plus the visible entries of earlier siblings gives the slot just before
            ' the child. With the parent at 5 and one collapsed earlier sibling this is 6, so
            ' RemoveRange starts at 7.
            Dim elementIndex As Integer = parentColumnIndex + getNumberOfVisibleSubColumnsUpToIndex(index - 1)
            visibleColumns.RemoveRange(elementIndex + 1, colCount)
        End If

        ' A column left with no children cannot stay expanded.
        If ChildColumns.Count = 0 Then
            _isExpanded = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the visible descendants from the view before dropping the children, because the
    ''' count depends on the children still being present.
    ''' </summary>
    Public Overridable Sub Clear()
        If ChildColumns.Count = 0 Then
            Exit Sub
        End If

        If Me.IsExpanded Then
            Dim visibleColumns As List(Of MatrixColumn) = Me.VisibleColumns
            Dim columnIndex As Integer = visibleColumns.IndexOf(Me)
            If columnIndex > -1 Then
                Dim colCount As Integer = 0
                getNumberOfVisibleSubColumns(colCount)
                visibleColumns.RemoveRange(columnIndex + 1, colCount)
            End If
        End If

        ChildColumns.Clear()
        _isExpanded = False
    End Sub

    ''' <summary>
    ''' Grows the array by one and leaves a default element at index, shifting the later items
    ''' right. {a,b,c} at index 1 becomes {a,_,b,c}. An index at or past the end just appends a
    ''' slot.
    ''' </summary>
    Protected Sub InsertRowInternal(ByRef arr() As Char, ByVal index As Integer)
        If index >= arr.Length Then
            ' ReDim to an upper bound of the old Length adds exactly one element and keeps the
            ' rest.
            ReDim Preserve arr(arr.Length)
        Else
            Dim newArr(arr.Length) As Char
            Array.Copy(arr, newArr, index)
            Array.Copy(arr, index, newArr, index + 1, arr.Length - index)
            arr = newArr
        End If
    End Sub

    ''' <summary>
    ''' Same shifting as the Char overload, applied to EFunction arrays.
    ''' </summary>
    Protected Sub InsertRowInternal(ByRef arr() As EFunction, ByVal index As Integer)
        If index >= arr.Length Then
            ReDim Preserve arr(arr.Length)
        Else
            Dim newArr(arr.Length) As EFunction
            Array.Copy(arr, newArr, index)
            Array.Copy(arr, index, newArr, index + 1, arr.Length - index)
            arr = newArr
        End If
    End Sub

    ''' <summary>
    ''' Removes one element and shifts the later ones left. Out-of-range indexes are ignored.
    ''' {a,b,c,d} at index 1 becomes {a,c,d}, and a one-element array becomes empty through ReDim to
    ''' bound -1.
    ''' </summary>
    Protected Sub DeleteRowInternal(ByRef arr() As Char, ByVal index As Integer)
        Dim ub As Integer = arr.Length - 1
        If index < 0 OrElse index > ub Then
            Return
        End If
        If index = ub Then
            ReDim Preserve arr(ub - 1)
        Else
            ' The new array has upper bound ub - 1, one element shorter. The second copy moves the
            ' ub - index items after the removed one down by one.
            Dim newArr(ub - 1) As Char
            Array.Copy(arr, newArr, index)
            Array.Copy(arr, index + 1, newArr, index, ub - index)
            arr = newArr
        End If
    End Sub

    ''' <summary>
    ''' Same removal as the Char overload, for EFunction arrays.
    ''' </summary>
    Protected Sub DeleteRowInternal(ByRef arr() As EFunction, ByVal index As Integer)
        Dim ub As Integer = arr.Length - 1
        If index < 0 OrElse index > ub Then
            Return
        End If
        If index = ub Then
            ReDim Preserve arr(ub - 1)
        Else
            Dim newArr(ub - 1) As EFunction
            Array.Copy(arr, newArr, index)
            Array.Copy(arr, index + 1, newArr, index, ub - index)
            arr = newArr
        End If
    End Sub

    Public Overrides Function ToString() As String
        Return Me.Description
    End Function

    Protected Sub SetIsKeyColumn(ByVal newValue As Boolean)
        _isKeyColumn = newValue
    End Sub

    Protected Sub SetIsElectronicColumn(ByVal newValue As Boolean)
        _isElectronicColumn = newValue
    End Sub

    ''' <summary>
    ''' A row counts as usable only when it is present and neither Deleted nor Detached.
    ''' </summary>
    Protected Function ColumnDataRowIsValid() As Boolean
        If Me.ColumnDataRow Is Nothing Then Return False
        Select Case Me.ColumnDataRow.RowState
            Case DataRowState.Deleted, DataRowState.Detached
                Return False
            Case Else
                Return True
        End Select
    End Function

#Region "Private Methods"

    ''' <summary>
    ''' Adds to count instead of returning a value, so callers can seed it. RemoveElement starts at
    ''' 1 to include the element itself. Each child adds one plus its own visible descendants, and
    ''' collapsed columns add nothing.
    ''' </summary>
    Private Sub getNumberOfVisibleSubColumns(ByRef count As Integer)
        If Me.IsExpanded Then
            For i As Integer = 0 To Me.ChildColumns.Count - 1
                count += 1
                Me.ChildColumns(i).getNumberOfVisibleSubColumns(count)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Counts the number of visivle sub columns up to a given index.
    ''' </summary>
    ''' <param name="toIndex">The index, where to stop counting.</param>
    ''' <returns>Number of visible sub columns.</returns>
    Private Function getNumberOfVisibleSubColumnsUpToIndex(ByVal toIndex As Integer) As Integer
        ' A collapsed column contributes no visible entries, so the offset is 0.
        If Not Me.IsExpanded Then Return 0

        ' The upper index is clamped to the last child. A negative toIndex, as passed for the
        ' first child, skips the loop and returns 0.
        toIndex = Math.Min(Me.ChildColumns.Count - 1, toIndex)
        Dim count As Integer = 0
        For i As Integer = 0 To toIndex
            count += 1
            Me.ChildColumns(i).getNumberOfVisibleSubColumns(count)
        Next
        Return count
    End Function

    ''' <summary>
    ''' Appends in depth-first preorder, each child followed by its own visible subtree. This
    ''' matches the contiguous layout in the view's list.
    ''' </summary>
    Private Sub getVisibleSubColumns(ByVal cols As List(Of MatrixColumn))
        If Me.IsExpanded Then
            For i As Integer = 0 To Me.ChildColumns.Count - 1
                cols.Add(Me.ChildColumns(i))
                Me.ChildColumns(i).getVisibleSubColumns(cols)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds the given element to the flat collection of visible columns.
    ''' </summary>
    ''' <param name="element">The column to be added.</param>
    Private Sub addChildElementToVisibleCollection(ByVal element As MatrixColumn, ByVal elementIndex As Integer)
        ' Called after the element is already in ChildColumns at elementIndex. Nothing is shown
        ' unless this column is both expanded and in the visible list.
        If Not Me.IsExpanded Then Exit Sub

        'add visible column only, if parent column is visible and expanded
        Dim lst As List(Of MatrixColumn) = Me.VisibleColumns
        Dim pColIndex As Integer = lst.IndexOf(Me)
        If pColIndex < 0 Then Exit Sub

        Dim colList As New List(Of MatrixColumn)
        colList.Add(element)
        element.getVisibleSubColumns(colList)

        ' Skips past the visible blocks of the siblings before the new element, so the element and
        ' its visible subtree land right after them.
        Dim elIndex As Integer = pColIndex + Me.getNumberOfVisibleSubColumnsUpToIndex(elementIndex - 1)

        lst.InsertRange(elIndex + 1, colList)
    End Sub

#End Region

#Region "MustOverride"
    ''' <summary>
    ''' DataBind rejects any column row whose runtime type is not exactly this type.
    ''' </summary>
    Public MustOverride ReadOnly Property SupportedDataRowType As Type
    ''' <summary>
    ''' Gates OpenClose and IsColumnExpanded.
    ''' </summary>
    Public MustOverride ReadOnly Property CanExpand As Boolean
    Public MustOverride ReadOnly Property ColumnDataRowId As Guid

    Public MustOverride Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle, _
                                  ByVal textFont As Font, ByVal textBrush As Brush, ByVal textFormat As StringFormat, ByVal pen As Pen, _
                                  ByVal activeBrush As Brush, ByVal normalBrush As Brush, _
                                  ByVal eGroupBackgroundColor As Brush, ByVal eLockBackgroungColor As Brush, _
                                  ByVal drawBackground As Boolean, ByVal matrixMode As Boolean, ByVal isActiveColumn As Boolean)

    Public MustOverride Sub PaintCell(ByVal g As Graphics, ByVal rect As RectangleF, ByVal backgroundBrush As Brush, ByVal activeBackgroundBrush As Brush, ByVal cellPenActive As Pen, ByVal rowIndex As Integer)

    Public MustOverride ReadOnly Property IsDisabled As Boolean
    
    Public MustOverride Function ProcessHeaderClick(ByVal y As Integer) As ClickAction

    Public MustOverride Function ProcessCellClick(ByVal cellIndex As Integer) As ProcessCellClickResult

    Public MustOverride Function GetMechanicalFunctions() As Char()

    ''' <summary>
    ''' Called by DataBind after the rows are assigned. An exception here unbinds the column.
    ''' </summary>
    Public MustOverride Sub RefreshData()

    Public MustOverride Function DataRowEquals(ByVal id As Guid) As Boolean

    Public MustOverride Sub RefreshFunctions()

    Public MustOverride Sub SetElectronicFunction(ByVal f As EFunction, ByVal index As Integer)

    Public MustOverride Function GetElectronicFunction(ByVal index As Integer) As EFunction

    Public MustOverride Sub InsertRow(ByVal index As Integer)

    Public MustOverride Sub DeleteRow(ByVal index As Integer)

    Public MustOverride Sub ResetFunction(ByVal index As Integer)

    ''' <summary>
    ''' Overridden by derived classes and reached through the three-argument wrapper.
    ''' </summary>
    Public MustOverride Overloads Sub SetMatrixFunction(ByVal func As MatrixFunction, ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer, ByRef visibleColumnRemoved As Boolean)

    Public MustOverride Function GetCurrentMatrxFunction(ByVal cellIndex As Integer) As MatrixFunction

    Public MustOverride Function GetAllowedMatrixFunction(ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer, ByVal allowed As MatrixFunction) As MatrixFunction

#End Region

    ''' <summary>
    ''' Bit 1 maps to ElInside and bit 2 to ElOutside. If the result then shares any flag with
    ''' ElBoth, Mechanical is added too, so an input with both bits set yields ElInside, ElOutside
    ''' and Mechanical.
    ''' </summary>
    Public Shared Function ToMatrixFunction(ByVal eFunc As EFunction) As MatrixFunction
        Dim result As MatrixFunction = MatrixFunction.None
        If ((CInt(eFunc) And 1) = 1) Then
            result = result Or MatrixFunction.ElInside
        End If
        If ((CInt(eFunc) And 2) = 2) Then
            result = result Or MatrixFunction.ElOutside
        End If
        If (result And MatrixFunction.ElBoth) <> MatrixFunction.None Then
            result = result Or MatrixFunction.Mechanical
        End If
        Return result
    End Function

    ''' <summary>
    ''' Keeps only the ElInside and ElOutside flags. Mechanical and any other flags in the input are
    ''' dropped.
    ''' </summary>
    Public Shared Function ToEFunction(ByVal mFunc As MatrixFunction) As EFunction
        Dim result As EFunction = 0
        If ((mFunc And MatrixFunction.ElInside) = MatrixFunction.ElInside) Then
            result = result Or EFunction.ElInside
        End If
        If ((mFunc And MatrixFunction.ElOutside) = MatrixFunction.ElOutside) Then
            result = result Or EFunction.ElOutside
        End If
        Return result
    End Function

    ''' <summary>
    ''' Looks up the position row for the matrix row through the view's indexer. With quiet False,
    ''' each of the two failure cases raises its own notification on the view before returning
    ''' Nothing.
    ''' </summary>
    Public Overridable Function GetZeileESchliessung(ByVal rowIndex As Integer, ByVal quiet As Boolean) As ESchliessungenRow
        Dim positionRow As PositionenRow = Header(rowIndex)
        If positionRow Is Nothing Then Return Nothing

        Dim zeile As ESchliessungenRow = positionRow.ESchliessungenRow
        ' A position with no SchliessungenID is reported before the missing electronic row, even
        ' if that row is also absent.
        If positionRow.IsSchliessungenIDNull Then
            If Not quiet Then
                Header.OnNotification(Me, New NotificationEventArgs(Localisation.Properties.Resources.Matrix_NoSPosSet))
            End If
            Return Nothing
        End If

        If zeile Is Nothing Then
            If Not quiet Then
                Header.OnNotification(Me, New NotificationEventArgs(Localisation.Properties.Resources.Matrix_NoElectronicPosition))
            End If
            Return Nothing
        End If


        Return zeile
    End Function

    ''' <summary>
    ''' This overload never raises notifications.
    ''' </summary>
    Public Overridable Function GetECylinderType(ByVal rowIndex As Integer) As ECylinderType
        Return GetECylinderType(rowIndex, True)
    End Function

    Public Overridable Function GetECylinderType(ByVal rowIndex As Integer, ByVal quiet As Boolean) As ECylinderType
        Dim zeile As ESchliessungenRow = Me.GetZeileESchliessung(rowIndex, quiet)
        Return Me.GetECylinderType(zeile)
    End Function

    Public Overridable Function GetECylinderType(ByVal zeile As ESchliessungenRow) As ECylinderType
        If zeile Is Nothing Then Return Nothing

        Return CType(zeile.ZylinderTyp, ECylinderType)
    End Function

    ''' <summary>
    ''' Created once on first use and shared by every instance. The active blend reverses the
    ''' colours of the normal one.
    ''' </summary>
    Private Shared _specialEMarkBlend As ColorBlend = Nothing
    Private Shared _specialEMarkBlendActive As ColorBlend = Nothing

    Protected Sub DrawSpecialElectronicHeaderMark(ByVal g As Graphics, ByVal cellRectangle As Rectangle, ByVal x As Integer, _
                                                  ByVal y1 As Integer, ByVal correctionTop As Integer, ByVal correctionBottom As Integer, _
                                                  ByVal isActiveColumn As Boolean)

        With g
            Dim elSpecialInside As Color = Color.PaleGoldenrod
            ' Only the first call builds the blends, and later calls reuse them.
            If _specialEMarkBlend Is Nothing Then
                Dim elSpecialOutside As Color = Color.Goldenrod
                _specialEMarkBlend = New ColorBlend(3)
                _specialEMarkBlend.Colors = {elSpecialOutside, elSpecialInside, elSpecialInside, elSpecialInside, elSpecialOutside}
                _specialEMarkBlend.Positions = {0.0F, 0.3F, 0.5F, 0.7F, 1.0F}

                _specialEMarkBlendActive = New ColorBlend(3)
                _specialEMarkBlendActive.Colors = {elSpecialInside, elSpecialOutside, elSpecialOutside, elSpecialOutside, elSpecialInside}
                _specialEMarkBlendActive.Positions = {0.0F, 0.3F, 0.5F, 0.7F, 1.0F}
            End If


            ' The gradient runs vertically across cellRectangle, not across the filled area, so
            ' the colour at each y is taken from the cell's span.
            Dim elSpecialBrush As LinearGradientBrush = New LinearGradientBrush(cellRectangle, elSpecialInside, elSpecialInside, LinearGradientMode.Vertical)
            If isActiveColumn Then
                elSpecialBrush.InterpolationColors = _specialEMarkBlendActive
            Else
                elSpecialBrush.InterpolationColors = _specialEMarkBlend
            End If

            ' The mark is drawn left of x by 13 pixels plus its own width, moved up by
            ' correctionTop, and made correctionBottom taller than one raster cell. The brush is
            ' disposed right after use because it is created on every call.
            g.FillRectangle(elSpecialBrush, x - 13 - MatrixView.ESlaHeaderHeight, y1 - correctionTop, MatrixView.ESlaHeaderHeight, MatrixView.CurrentRasterSize + correctionBottom)
            elSpecialBrush.Dispose()
        End With
    End Sub

End Class
End Namespace
