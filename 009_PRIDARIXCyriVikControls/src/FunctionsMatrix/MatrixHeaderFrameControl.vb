' Draws and handles the header strip of a function matrix: painting is handed to MatrixPainter
' with the body frame's horizontal scroll position, so the header columns line up with the body.
' Mouse moves highlight the column under the pointer, a left click on a column's expand button
' toggles it, and a right click stores that column in _columnForContextMenu and opens
' cmsMatrixHeader. When the menu opens, its items are shown or enabled from that column's type,
' the order kind, the system type and whether the order is writeable. Most commands change order
' data through row methods or OrderManager, refresh the affected root column, raise
' MatrixWithChanged and repaint the header from that column to the right edge. The menu handlers
' read _columnForContextMenu, so a right click (or HandleContextMenuKeyDown after one) must come
' before them.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports System.Runtime.InteropServices
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.FunctionsMatrix
Imports System.ComponentModel


Namespace FunctionsMatrix
    Partial Public Class MatrixHeaderFrameControl

        ''' <summary>
        ''' Raised after a change that can alter column widths or content, such as expand/collapse,
        ''' added or deleted groups and keys, renumbering, or new group-key positions, so listeners
        ''' can relayout the matrix.
        ''' </summary>
        Public Event MatrixWithChanged As EventHandler

        ''' <summary>
        ''' Raised by the "new order for GS" command with a one-entry list holding the clicked
        ''' column's closure, keyed by its ID.
        ''' </summary>
        Public Event NewOrderForGS(ByVal Schliessungen As SortedList(Of Guid, DsAuftrag.SchliessungenRow))
        ''' <summary>
        ''' Raised with the electronic group of the clicked column, or with the group of a clicked
        ''' key column.
        ''' </summary>
        Public Event NewExtensionForGroup(ByVal eGroup As DsAuftrag.EGruppenRow)

        ''' <summary>
        ''' Index of the column currently drawn as highlighted; -1 means none, and
        ''' deactivateLastActiveColumn only repaints when this is 0 or more.
        ''' </summary>
        Private _lastActiveColumn As Integer = -1
        ''' <summary>
        ''' While True, OnMouseMove and deactivateLastActiveColumn do nothing, so the column
        ''' highlighted when the context menu opened stays highlighted; cmsMatrixHeader_Closed
        ''' resets it.
        ''' </summary>
        Private _ignoreMouseMove As Boolean = False

#Region "Constructor"

        ''' <summary>
        ''' Sets up drawing style, font and menu item images; the item images are assigned only
        ''' after InitializeComponent, because the menu items are created there.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' ResizeRedraw makes a resize invalidate the whole header instead of only the newly
            ' exposed area, since the painted columns depend on the full width.
            Me.SetStyle(ControlStyles.ResizeRedraw, True)

            Me.Font = New Font("Microsoft Sans Serif", 7.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

            ' Creates cmsMatrixHeader and its tmi* items; everything below uses them.
            Me.InitializeComponent()

            tmiAddNewKey.Image = My.Resources.KeyAdd_16x16.ToBitmap
            tmiAddMultipleNewKeys.Image = My.Resources.KeyAdd_16x16.ToBitmap
            tmiDeleteKey.Image = My.Resources.Key_Cancel_16x16.ToBitmap
            tmiMarkGroupAsE3.Image = My.Resources.E3Gelb.ToBitmap

            tmiAddNewGroup.Image = My.Resources.Key_Group_16x16.ToBitmap
            tmiDeleteGroup.Image = My.Resources.Key_Group_Del16x16.ToBitmap

            tmiDeleteElektronicClosure.Image = My.Resources.DeleteSmall_16x16.ToBitmap
            tmiNewPosition.Image = My.Resources.neuerAuftrag_16x16.ToBitmap
            tmiAddNewMasterkey.Image = My.Resources.KeyAdd_16x16.ToBitmap
            tmiAddGroupKeyNonPridarix.Image = My.Resources.KeyAdd_16x16.ToBitmap

            tmiInsertNewMasterkey.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap
            tmiInsertNewMasterkeyNonPridarix.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap
            tmiDeleteMasterkey.Image = My.Resources.Key_Cancel_16x16.ToBitmap

            ' This item is wired here with AddHandler instead of a Handles clause; removing this
            ' line leaves the menu item without a click action.
            AddHandler tmiNewExtensionForElectronicGroup.Click, AddressOf tmiNewExtensionForElectronicGroup_Click
        End Sub

#End Region

        ''' <summary>
        ''' Invalidates only the given client rectangle so that just that part of the header is
        ''' repainted, and marks the cached menu visibility as stale so the next menu opening
        ''' recomputes it.
        ''' </summary>
        Public Sub Repaint(ByVal rect As Rectangle)
            ' RECT is built from left, top, right and bottom, so the Rectangle's Right and Bottom
            ' are passed instead of its width and height.
            Dim r As New RECT(rect.X, rect.Y, rect.Right, rect.Bottom)

            'Force a WM_PAINT message after invalidation. the false allows optimisations.
            Try
                ' If the native call is not available, the Catch falls back to the managed
                ' Invalidate on the same rectangle.
                NativeMethods.InvalidateRect(New HandleRef(Me, Handle), r, False)
            Catch ex As Exception When NativeMethods.IsMissing(ex)
                Invalidate(rect)
            End Try
            ' Every repaint forces SetMenuItemsEnabilityStatus to call
            ' SetMenuItemsVisibilityStatus again on the next menu opening.
            _cmsVisbibiltyWasSet = False
        End Sub

        ''' <summary>
        ''' Keeps the header in step with the body when it scrolls horizontally: the existing client
        ''' pixels are shifted by -value and only the uncovered strip needs painting, so value is
        ''' taken as the scroll change in pixels.
        ''' </summary>
        Friend Sub HScrollChanged(ByVal value As Integer)
            ' The whole client area is used both as the area to scroll and as the clip rectangle.
            Dim rccli As Rectangle = Me.ClientRectangle
            Dim rect As New RECT(rccli.X, rccli.Y, rccli.Right, rccli.Bottom)
            Dim rectClip As New RECT(rccli.X, rccli.Y, rccli.Right, rccli.Bottom)
            Try
                NativeMethods.ScrollWindowEx( _
                    New HandleRef(Me, Handle), _
                    -value, _
                    0, _
                    Nothing, _
                    rect, _
                    NativeMethods.NullHandleRef, _
                    rectClip, _
                    7)
            Catch ex As Exception When NativeMethods.IsMissing(ex)
                ' OnPaint draws the columns at the body's scroll position, so repainting all of
                ' the header shows them shifted.
                Invalidate()
            End Try
        End Sub


        ''' <summary>
        ''' Keeps MatrixPainter's header height equal to this control's height; the update is
        ''' skipped before the window handle exists.
        ''' </summary>
        Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
            If IsHandleCreated Then
                MatrixPainter.HeaderHeight = Me.Height
            End If

            ' The base call comes after the height update, so resize handlers and the ResizeRedraw
            ' repaint already see the new header height.
            MyBase.OnResize(e)
        End Sub

        ' Painting
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' Nothing is painted while the control has no parent form or the form is minimised.
            If Me.ParentForm IsNot Nothing AndAlso Me.ParentForm.WindowState <> FormWindowState.Minimized Then
                ' The background is cleared first, so with no columns the header shows as an empty
                ' strip.
                e.Graphics.Clear(Me.BackColor)
                If MatrixPainter.HasColumns Then
                    ' Columns are drawn at the body frame's AutoScrollPosition, which is what
                    ' keeps the header aligned with the scrolled body.
                    MatrixPainter.PaintHeader(e.Graphics, Me.Font, e.ClipRectangle, MatrixContainer.MatrixBodyFrame.AutoScrollPosition, Me.MatrixMode)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Value of MatrixPainter.IsElectronicSystem when the menu visibility was last computed; a
        ''' change forces the visibility to be recomputed.
        ''' </summary>
        Private _showElectronic As Boolean

        ''' <summary>
        ''' Decides which menu items appear at all, from the order and system type, not from the
        ''' clicked column. It needs _columnForContextMenu to be set, because the order's data set
        ''' is reached through its closure row. In an order whose SPL header is read-only, the
        ''' editing items are hidden and only the GS order and extension commands, filter and
        ''' navigation items can show.
        ''' </summary>
        Private Sub SetMenuItemsVisibilityStatus()
            _showElectronic = MatrixPainter.IsElectronicSystem
            ' True when the system type contains every bit of AnlagenTyp.Schluesselplan.
            Dim isMasterkeySystemType = (MatrixContainer.SystemType And AnlagenTyp.Schluesselplan) = AnlagenTyp.Schluesselplan

            Dim isSplOrder = _columnForContextMenu.SchliessungenRow.MyDataSet.AuftragsKopf(0).IsReadOnlySpl
            ' AuftragsArt 1 lets group renumbering appear in electronic systems; it also appears
            ' for system-based extensions whatever the system.
            Dim isgsOrder = _columnForContextMenu.SchliessungenRow.MyDataSet.Kopf.AuftragsArt = 1

            tmiAddNewGroup.Visible = (Not isSplOrder) AndAlso _showElectronic
            tmiAddMultipleGroups.Visible = (Not isSplOrder) AndAlso _showElectronic
            tmiRenumberGroups.Visible = (_showElectronic AndAlso isgsOrder) OrElse _columnForContextMenu.SchliessungenRow.MyDataSet.IsSystemBasedExtension
            tmiMarkGroupAsE3.Visible = (Not isSplOrder) AndAlso _showElectronic
            tmiDeleteGroup.Visible = (Not isSplOrder) AndAlso _showElectronic
            sepGroups.Visible = (Not isSplOrder) AndAlso _showElectronic

            tmiAddNewKey.Visible = (Not isSplOrder) AndAlso _showElectronic
            tmiAddMultipleNewKeys.Visible = (Not isSplOrder) AndAlso _showElectronic
            tmiDeleteKey.Visible = (Not isSplOrder) AndAlso _showElectronic
            sepKeys.Visible = (Not isSplOrder) AndAlso _showElectronic

            ' Deleting the electronic part of a closure is offered only in electronic systems that
            ' are not machine assignments.
            tmiDeleteElektronicClosure.Visible = (Not isSplOrder) AndAlso _showElectronic AndAlso MatrixContainer.SystemType <> AnlagenTyp.Maschinenzuordnung
            sepElectroniClosure.Visible = (Not isSplOrder) AndAlso _showElectronic AndAlso MatrixContainer.SystemType <> AnlagenTyp.Maschinenzuordnung


            tmiNewPosition.Visible = (Not isSplOrder) AndAlso MatrixContainer.SystemType <> AnlagenTyp.Maschinenzuordnung
            tmiChangeQuantity.Visible = (Not isSplOrder) AndAlso MatrixContainer.SystemType <> AnlagenTyp.Maschinenzuordnung

            ' If(isSplOrder, False, x) has the same effect as (Not isSplOrder) AndAlso x.
            tmiAddNewMasterkey.Visible = If(isSplOrder, False, isMasterkeySystemType)
            tmiAddMultipleMasterkeys.Visible = If(isSplOrder, False, isMasterkeySystemType)
            tmiAddGroupKeyNonPridarix.Visible = False
            ' Adding several non-PRIDARIX group keys and inserting one are offered only for the
            ' MOnly system type; the single-add item is always hidden.
            tmiAddMultipleGroupKeysNonPridarix.Visible = (Not isSplOrder) AndAlso MatrixContainer.SystemType = AnlagenTyp.MOnly
            tmiInsertNewMasterkey.Visible = If(isSplOrder, False, isMasterkeySystemType)
            tmiInsertNewMasterkeyNonPridarix.Visible = (Not isSplOrder) AndAlso MatrixContainer.SystemType = AnlagenTyp.MOnly
            tmiDeleteMasterkey.Visible = (Not isSplOrder) AndAlso MatrixContainer.SystemType <> AnlagenTyp.Maschinenzuordnung
            sepMasterKeys.Visible = (Not isSplOrder) AndAlso MatrixContainer.SystemType <> AnlagenTyp.Maschinenzuordnung

            tmiSetFilter.Visible = Not MatrixContainer.SystemType = AnlagenTyp.Maschinenzuordnung
            ' Here the condition is reversed: the GS order item shows only in a read-only SPL
            ' order, and only for master key plan systems.
            tmiNewOrderForGS.Visible = If(Not isSplOrder, False, isMasterkeySystemType)
            ' Likewise, a new extension for an electronic group is offered only in a read-only SPL
            ' order of an electronic system.
            tmiNewExtensionForElectronicGroup.Visible = isSplOrder AndAlso _showElectronic
            tmiGotoOrderPosition.Visible = _showElectronic
            sepFilter.Visible = _showElectronic
            tmiExpandGroups.Visible = _showElectronic
            tmiExpandAll.Visible = _showElectronic
            tmiCollapseAll.Visible = _showElectronic
            ' Caches the result until Repaint clears the flag or the electronic setting changes.
            _cmsVisbibiltyWasSet = True

        End Sub

        ''' <summary>
        ''' The header column the context menu refers to; a right click sets it, and the menu
        ''' handlers and HandleContextMenuKeyDown read it.
        ''' </summary>
        Private _columnForContextMenu As MatrixColumn = Nothing
        ''' <summary>
        ''' True while the visibility computed by SetMenuItemsVisibilityStatus is still current.
        ''' </summary>
        Private _cmsVisbibiltyWasSet As Boolean = False

        ''' <summary>
        ''' Enables or disables the menu items for the clicked column, recomputing visibility first
        ''' when needed. A non-writeable order disables every editing item. The group and key items
        ''' depend on whether the column is a mechanical, electronic group or electronic key column,
        ''' and the master key items on the mechanical column's closure usage. It ends by scanning
        ''' the visible columns to decide the three expand/collapse commands.
        ''' </summary>
        Private Sub SetMenuItemsEnabilityStatus(ByVal col As MatrixColumn)
            _columnForContextMenu = col
            If Not _cmsVisbibiltyWasSet OrElse _showElectronic <> MatrixPainter.IsElectronicSystem Then
                SetMenuItemsVisibilityStatus()
            End If

            Dim isMechanicalColumn = TypeOf (_columnForContextMenu) Is MechanicalColumn
            Dim isEGroupColumn = TypeOf (_columnForContextMenu) Is EGroupColumn
            Dim isEKeyColumn = TypeOf (_columnForContextMenu) Is EKeyColumn
            ' Unlike the variable of the same name in SetMenuItemsVisibilityStatus, this one is
            ' about the clicked column: it is True only for a mechanical column whose closure is
            ' used as a master key.
            Dim isMasterkeySystemType = isMechanicalColumn AndAlso CType(_columnForContextMenu, MechanicalColumn).SchliessungsArtVerwendung = SchliessungsArtVerwendung.MasterKey
            Dim isExisting = _columnForContextMenu.SchliessungenRow.IsExisting
            Dim isOrderWriteable = CyriVikContext.IsCurrentOrderWriteable

            tmiAddNewGroup.Enabled = isOrderWriteable AndAlso If(isMechanicalColumn, True, isEGroupColumn)
            tmiAddMultipleGroups.Enabled = isOrderWriteable AndAlso If(isMechanicalColumn, True, isEGroupColumn)
            tmiRenumberGroups.Enabled = isOrderWriteable AndAlso isEGroupColumn
            ' Marking as E3 is allowed only for a group whose AuftragsKennzeichenID is "U" or "N".
            tmiMarkGroupAsE3.Enabled = isOrderWriteable AndAlso isEGroupColumn AndAlso {"U", "N"}.Contains(DirectCast(_columnForContextMenu.ColumnDataRow, DsAuftrag.EGruppenRow).AuftragsKennzeichenID)
            tmiDeleteGroup.Enabled = isOrderWriteable AndAlso isEGroupColumn AndAlso Not _columnForContextMenu.IsDisabled

            tmiAddNewKey.Enabled = isOrderWriteable AndAlso If(isEGroupColumn, True, isEKeyColumn)
            tmiAddMultipleNewKeys.Enabled = isOrderWriteable AndAlso If(isEGroupColumn, True, isEKeyColumn)
            tmiDeleteKey.Enabled = isOrderWriteable AndAlso isEKeyColumn AndAlso Not _columnForContextMenu.IsDisabled

            tmiDeleteElektronicClosure.Enabled = isOrderWriteable AndAlso isMechanicalColumn AndAlso _columnForContextMenu.IsElectronicColumn AndAlso Not DirectCast(_columnForContextMenu, MechanicalColumn).HasDisabledEKeys
            ' A new group key position is offered when the master key column has no mechanical
            ' keys yet, and changing the quantity only once it has some, so at most one of the two
            ' is enabled.
            tmiNewPosition.Enabled = isOrderWriteable AndAlso isMasterkeySystemType AndAlso DirectCast(_columnForContextMenu, MechanicalColumn).KeyCountMechanik = 0
            tmiChangeQuantity.Enabled = isOrderWriteable AndAlso isMasterkeySystemType AndAlso DirectCast(_columnForContextMenu, MechanicalColumn).KeyCountMechanik > 0
            tmiAddNewMasterkey.Enabled = isOrderWriteable
            tmiAddMultipleMasterkeys.Enabled = isOrderWriteable
            tmiAddGroupKeyNonPridarix.Enabled = False
            tmiAddMultipleGroupKeysNonPridarix.Enabled = True
            ' Inserting a new master key before this one is blocked for closures flagged as
            ' existing.
            tmiInsertNewMasterkey.Enabled = isOrderWriteable AndAlso isMasterkeySystemType AndAlso Not isExisting
            tmiInsertNewMasterkeyNonPridarix.Enabled = isOrderWriteable AndAlso isMasterkeySystemType AndAlso Not isExisting
            tmiDeleteMasterkey.Enabled = isOrderWriteable AndAlso isMasterkeySystemType AndAlso Not _columnForContextMenu.IsDisabled
            tmiSetFilter.Enabled = True
            ' A GS order needs a master key column whose closure already has a closure number.
            tmiNewOrderForGS.Enabled = isMasterkeySystemType AndAlso Not _columnForContextMenu.SchliessungenRow.IsSchliessungsNrNull
            tmiNewExtensionForElectronicGroup.Enabled = If(isEGroupColumn, True, isEKeyColumn)
            tmiGotoOrderPosition.Enabled = If(isEGroupColumn, True, isEKeyColumn)

            ' The three flags follow the menu texts, not the state words: hasExpanded means some
            ' column is collapsed and can be expanded, hasMechanicalExpanded means "expand groups"
            ' has work (a collapsed mechanical column or an expanded group column), and
            ' hasmechanicalcollapsed means an expanded mechanical column exists.
            Dim hasMechanicalExpanded As Boolean = False
            Dim hasExpanded As Boolean = False
            Dim hasmechanicalcollapsed As Boolean = False

            For Each col2 As MatrixColumn In MatrixPainter.VisibleColumns
                Dim cres = col2.IsColumnExpanded()
                ' A column whose IsColumnExpanded has no value cannot be expanded or collapsed and
                ' is skipped.
                If col2.IsColumnExpanded.HasValue Then
                    If Not cres.Value Then
                        hasExpanded = True
                        If TypeOf (col2) Is MechanicalColumn Then
                            hasMechanicalExpanded = True
                        End If
                        ' The loop stops early once the flags it checks are set, because later
                        ' columns cannot change the result; with no expandable columns all three
                        ' items end up disabled.
                        If hasmechanicalcollapsed AndAlso hasMechanicalExpanded Then
                            Exit For
                        End If
                    Else
                        If TypeOf (col2) Is MechanicalColumn Then
                            hasmechanicalcollapsed = True
                            If hasExpanded AndAlso hasMechanicalExpanded Then
                                Exit For
                            End If
                        ElseIf TypeOf (col2) Is EGroupColumn Then
                            ' An expanded group column counts for "expand groups" because
                            ' tmiExpandGroups_Click collapses such columns again.
                            hasMechanicalExpanded = True
                            If hasExpanded Then
                                If hasmechanicalcollapsed Then Exit For
                            End If
                        End If
                    End If
                End If
            Next
            tmiExpandGroups.Enabled = hasMechanicalExpanded
            tmiExpandAll.Enabled = hasExpanded 'allesAusklappen
            tmiCollapseAll.Enabled = hasmechanicalcollapsed

            'Die RoutingBar und die E-Gruppe(n) sollen auch angeklickt werden.
            _ignoreMouseMove = (_showElectronic) OrElse isMasterkeySystemType
        End Sub

        ''' <summary>
        ''' Converts the click to matrix coordinates before the hit test, so a click on a scrolled
        ''' header finds the column actually under the pointer. The base handler runs only when a
        ''' column was hit, so MouseClick subscribers never see clicks beside the columns.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim p As Point = toMatrixPoint(e.Location)
            Dim colIdx As Integer = 0
            Dim col As MatrixColumn = MatrixPainter.GetColumnAtPoint(p.X, colIdx)

            If col IsNot Nothing Then

                If e.Button = System.Windows.Forms.MouseButtons.Left Then
                    ' If the user clicked on the expand/collapse button, toggle expanded state of column
                    If col.ProcessHeaderClick(p.Y) = ClickAction.Header Then
                        ' ToggleExpanded returns False when nothing changed, and then neither the
                        ' event nor the repaint happens.
                        If col.ToggleExpanded() Then
                            RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)

                            ' Redraw.
                            invalidateColumnsAfterOne(col)
                        End If
                    End If
                ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then

                    ' If the user right clicked on the header, show the context menu
                    _columnForContextMenu = col
                    ' Showing the menu raises Opening, where the item states are computed for the
                    ' column stored just before.
                    cmsMatrixHeader.Show(Me, e.Location)
                End If
                MyBase.OnMouseClick(e)

            End If

        End Sub

        ''' <summary>
        ''' Refreshes the root column of each given closure and repaints once, from the leftmost
        ''' affected column to the right edge, since a change in width there shifts every column
        ''' after it. For example, closures whose root columns sit at indices 7, 3 and 5 lead to one
        ''' repaint starting at column 3. Closures without a root column are skipped. A null or
        ''' empty array does nothing, but with at least one closure MatrixWithChanged is raised even
        ''' when no column was found.
        ''' </summary>
        Public Sub RefreshClosures(ByVal closures() As DsAuftrag.SchliessungenRow)
            If closures IsNot Nothing AndAlso closures.Length > 0 Then
                Dim leftmostColumnIndex As Integer = -1
                Dim leftMostColumn As MechanicalColumn = Nothing

                For counter As Integer = 0 To closures.Length - 1
                    Dim columnClosure As DsAuftrag.SchliessungenRow = closures(counter)
                    Dim col As MechanicalColumn = MatrixPainter.FindRootColumn(columnClosure)
                    If col IsNot Nothing Then
                        Dim colIdx As Integer = MatrixPainter.Columns.IndexOf(col)

                        ' The first column found is always taken, even with index -1; a later
                        ' column with a valid, smaller index replaces it.
                        If leftmostColumnIndex = -1 Then
                            leftmostColumnIndex = colIdx
                            leftMostColumn = col
                        ElseIf colIdx > -1 Then
                            If colIdx < leftmostColumnIndex Then
                                leftmostColumnIndex = colIdx
                                leftMostColumn = col
                            End If
                        End If
                        col.RefreshData()
                    End If

                Next
                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                If leftMostColumn IsNot Nothing Then
                    invalidateColumnsAfterOne(leftMostColumn)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Recomputes visibility and enabled state just before the menu appears; without a stored
        ''' column the items keep their previous state.
        ''' </summary>
        Private Sub cmsMatrixHeader_Opening( _
            ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsMatrixHeader.Opening

            If _columnForContextMenu IsNot Nothing Then
                SetMenuItemsEnabilityStatus(_columnForContextMenu)
            End If

        End Sub

        ''' <summary>
        ''' Same path as adding several groups, with a count of 1; AddEGroups does the checks.
        ''' </summary>
        Private Sub tmiAddNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiAddNewGroup.Click
            AddEGroups(1)
        End Sub

        ''' <summary>
        ''' Works from a mechanical column or from the mechanical parent of a group column; other
        ''' columns do nothing. The dialog adds the groups to the closure row itself, and after it
        ''' closes the column is refreshed and repainted, also when the dialog was cancelled or
        ''' reported an error.
        ''' </summary>
        Private Sub tmiAddMultipleGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmiAddMultipleGroups.Click
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    Dim col As MechanicalColumn = TryCast(_columnForContextMenu, MechanicalColumn)
                    If col Is Nothing Then
                        Dim eCol As EGroupColumn = TryCast(_columnForContextMenu, EGroupColumn)
                        If eCol IsNot Nothing Then
                            col = TryCast(eCol.ParentColumn, MechanicalColumn)
                        End If
                    End If
                    If col IsNot Nothing Then
                        Try
                            Dim numericInputBox As New frmMultipleNewEGroups(col.SchliessungenRow)
                            numericInputBox.ShowDialog()
                        Catch exc As UserInformationException
                            ' A UserInformationException is shown to the user through
                            ' MatrixPainter's notification instead of being thrown on.
                            MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
                        End Try

                        col.RefreshData()
                        RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                        invalidateColumnsAfterOne(col)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Adds numberOfGroups electronic groups to the closure of the mechanical column (or of a
        ''' group column's parent), then refreshes that column and repaints from it. A count of 0 or
        ''' less adds nothing but still refreshes. If adding throws a UserInformationException
        ''' partway through, the groups already added stay, and the refresh and event are skipped.
        ''' </summary>
        Private Sub AddEGroups(numberOfGroups As Long)
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    Dim col As MechanicalColumn = TryCast(_columnForContextMenu, MechanicalColumn)
                    If col Is Nothing Then
                        Dim eCol As EGroupColumn = TryCast(_columnForContextMenu, EGroupColumn)
                        If eCol IsNot Nothing Then
                            col = TryCast(eCol.ParentColumn, MechanicalColumn)
                        End If
                    End If

                    If col IsNot Nothing Then
                        Try
                            For i As Long = 1 To numberOfGroups
                                col.SchliessungenRow.AddElectronicGroup(Nothing)
                            Next i
                            col.RefreshData()
                            RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                            invalidateColumnsAfterOne(col)
                        Catch exc As UserInformationException
                            MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
                        End Try
                    End If
                End If
            End If
        End Sub

        'MarkGroupAsE3
        Private Sub TmiMarkGroupAsE3_Click(sender As Object, e As EventArgs) Handles tmiMarkGroupAsE3.Click
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    Dim gRow As DsAuftrag.EGruppenRow = TryCast(_columnForContextMenu.ColumnDataRow, DsAuftrag.EGruppenRow)
                    Select Case gRow.FactoryEgroupType
                        Case "", "Normal"
                            gRow.FactoryEgroupType = "Dynamic"
                        Case "Dynamic"
                            gRow.FactoryEgroupType = "Normal"
                    End Select

                    RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                    Dim rootCol As MechanicalColumn = _columnForContextMenu.RootColumn
                    rootCol.RefreshData()
                    invalidateColumnsAfterOne(rootCol)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Deletion goes through OrderManager with the painter's confirmation delegate; the view is
        ''' refreshed only when DeleteElectronicGroup returns True.
        ''' </summary>
        Private Sub tmiDeleteGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiDeleteGroup.Click
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    Dim gRow As DsAuftrag.EGruppenRow = TryCast(_columnForContextMenu.ColumnDataRow, DsAuftrag.EGruppenRow)
                    Dim col As MechanicalColumn = _columnForContextMenu.RootColumn
                    If gRow IsNot Nothing AndAlso col IsNot Nothing Then
                        Try
                            If MatrixPainter.InfManager.OrderManager.DeleteElectronicGroup(gRow, MatrixPainter.ConformationRequiredDelegate) Then
                                col.RefreshData()
                                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                                invalidateColumnsAfterOne(col)
                            End If
                        Catch exc As UserInformationException
                            MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
                        End Try
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Adds one electronic key through AddEKeys.
        ''' </summary>
        Private Sub tmiAddNewKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiAddNewKey.Click
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    AddEKeys(1)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Asks for a key count preset to 1; nothing happens unless the dialog returns OK.
        ''' </summary>
        Private Sub tmiAddMultipleNewKeys_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiAddMultipleNewKeys.Click
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    Dim numericInputBox As New frmNumericInputBox()

                    numericInputBox.Initialize(Properties.Resources.Matrix_EnterNumberOfNewKeys, Nothing)
                    numericInputBox.NumericValue = 1

                    If numericInputBox.ShowDialog() = DialogResult.OK Then
                        AddEKeys(numericInputBox.NumericValue)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Finds the target group: the clicked group column itself, or the parent of a clicked key
        ''' column. It calls AddKey on that group's row numberOfKeys times, then refreshes and
        ''' repaints the root mechanical column. For example, a right click on a key column and an
        ''' entered count of 3 adds three keys to that key's group. A count of 0 adds nothing but
        ''' still refreshes.
        ''' </summary>
        Private Sub AddEKeys(numberOfKeys As Long)
            Dim col As EGroupColumn = TryCast(_columnForContextMenu, EGroupColumn)

            If col Is Nothing Then
                col = TryCast(_columnForContextMenu.ParentColumn, EGroupColumn)
            End If

            If col IsNot Nothing Then
                Dim gRow As DsAuftrag.EGruppenRow = TryCast(col.ColumnDataRow, DsAuftrag.EGruppenRow)
                Dim mCol As MechanicalColumn = _columnForContextMenu.RootColumn

                If gRow IsNot Nothing AndAlso mCol IsNot Nothing Then
                    Try
                        For i As Long = 1 To numberOfKeys
                            gRow.AddKey()
                        Next i
                        mCol.RefreshData()
                        RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                        invalidateColumnsAfterOne(mCol)
                    Catch exc As UserInformationException
                        MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Needs the key row, its root column and its key order position; if any of them is
        ''' missing, nothing happens.
        ''' </summary>
        Private Sub tmiDeleteKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiDeleteKey.Click
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    Dim eRow As DsAuftrag.ESchliessungenRow = TryCast(_columnForContextMenu.ColumnDataRow, DsAuftrag.ESchliessungenRow)
                    Dim col As MechanicalColumn = _columnForContextMenu.RootColumn

                    If eRow IsNot Nothing AndAlso col IsNot Nothing AndAlso eRow.ESchluesselAuftragsPosition IsNot Nothing Then
                        Try
                            If MatrixPainter.InfManager.OrderManager.DeleteElectronicKey(eRow, MatrixPainter.ConformationRequiredDelegate) Then
                                col.RefreshData()
                                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                                invalidateColumnsAfterOne(col)
                            End If
                        Catch exc As UserInformationException
                            MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
                        End Try
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Deletes the electronic part of the clicked column's closure through OrderManager, with
        ''' the painter's confirmation delegate.
        ''' </summary>
        Private Sub tmiDeleteElektronicClosure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiDeleteElektronicClosure.Click
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    Try
                        MatrixPainter.InfManager.OrderManager.DeleteElectronicClosure(_columnForContextMenu.SchliessungenRow, MatrixPainter.ConformationRequiredDelegate)
                    Catch exc As UserInformationException
                        MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Adds group key positions for the clicked master key closure. With bit 256 clear in
        ''' SystemType, the closure's single group key position (fetched or created) gets the
        ''' entered quantity, and the closure's SLA is set to the same value. With that bit set, one
        ''' position is added per entered key, so entering 3 adds three positions, and the column is
        ''' refreshed.
        ''' </summary>
        Private Sub tmiNewPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiNewPosition.Click
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    Try
                        Dim numericInputBox As New frmNumericInputBox()
                        numericInputBox.Initialize(Properties.Resources.Matrix_EnterNumberOfNewKeys, Nothing)
                        If numericInputBox.ShowDialog() <> DialogResult.OK Then
                            Exit Sub
                        End If
                        If (CInt(SystemType) And 256) = 0 Then
                            MatrixPainter.InfManager.OrderManager.AddOrGetGroupKeyPositionBySchliessung(_columnForContextMenu.SchliessungenRow).AnzahlS = numericInputBox.NumericIntValue
                            _columnForContextMenu.SchliessungenRow.SLA = numericInputBox.NumericIntValue
                        Else
                            For count = 0 To numericInputBox.NumericValue - 1
                                MatrixPainter.InfManager.OrderManager.AddGroupKeyPositionBySchliessung(_columnForContextMenu.SchliessungenRow)
                            Next count
                            _columnForContextMenu.RefreshData()
                        End If
                        MatrixPainter.OnNotification(Me, New NotificationEventArgs(Properties.Resources.GSPositionAdded))
                    Catch exc As UserInformationException
                        MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Sets the key quantity of the clicked master key closure. With bit 256 clear, it works
        ''' like tmiNewPosition_Click on the single position. With the bit set, the count of
        ''' delivery positions is brought to the entered number: for example, five positions and an
        ''' entry of 3 delete positions 4 and 3 (the last ones) and set SLA to 3, while two
        ''' positions and an entry of 4 add two positions.
        ''' </summary>
        Private Sub tmiChangeQuantity_Click(sender As Object, e As EventArgs) Handles tmiChangeQuantity.Click
            If _columnForContextMenu IsNot Nothing Then
                If Not MatrixPainter.IsReadOnly Then
                    Try
                        Dim numericInputBox As New frmNumericInputBox()
                        numericInputBox.Initialize(Properties.Resources.Matrix_EnterNumberOfKeys, Nothing)
                        If numericInputBox.ShowDialog() <> DialogResult.OK Then
                            Exit Sub
                        End If
                        If (CInt(SystemType) And 256) = 0 Then
                            MatrixPainter.InfManager.OrderManager.AddOrGetGroupKeyPositionBySchliessung(_columnForContextMenu.SchliessungenRow).AnzahlS = numericInputBox.NumericIntValue
                            _columnForContextMenu.SchliessungenRow.SLA = numericInputBox.NumericIntValue
                        Else
                            Dim GsPositionRows = _columnForContextMenu.SchliessungenRow.GetGroupKeyDeliveryItems()
                            If GsPositionRows.Length > numericInputBox.NumericValue Then
                                _columnForContextMenu.SchliessungenRow.SLA = numericInputBox.NumericIntValue
                                ' Deletes from the end backwards, so the indices still to be
                                ' deleted keep pointing at the same rows.
                                For i As Long = GsPositionRows.Length - 1 To numericInputBox.NumericValue Step -1
                                    MatrixPainter.InfManager.OrderManager.DeletePosition(GsPositionRows(CInt(i)))
                                Next
                            ElseIf GsPositionRows.Length < numericInputBox.NumericValue Then

                                For count As Long = GsPositionRows.Length To numericInputBox.NumericValue - 1
                                    MatrixPainter.InfManager.OrderManager.AddGroupKeyPositionBySchliessung(_columnForContextMenu.SchliessungenRow)
                                Next count
                            End If
                        End If
                        MatrixPainter.OnNotification(Me, New NotificationEventArgs(Properties.Resources.GSPositionAdded))
                    Catch exc As UserInformationException
                        MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Shared by the master key and non-PRIDARIX group key items; the dialog gives a
        ''' designation and a key count, and any result other than Cancel adds one master key with
        ''' them.
        ''' </summary>
        Public Sub tmiAddNewMasterkey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiAddNewMasterkey.Click, tmiAddGroupKeyNonPridarix.Click
            Dim closureDescription As String = String.Empty
            Dim numbereKeys As Integer = 0

            Dim numericInputBox As New frm2InputBoxes()
            numericInputBox.Initialize(Properties.Resources.Matrix_EnterNumberOfNewPositionsAndDesignation, Nothing)
            numericInputBox.ShowDialog()

            If numericInputBox.DialogResult <> DialogResult.Cancel Then
                closureDescription = numericInputBox.ValueText1
                numbereKeys = numericInputBox.ValueText2
                AddMasterkey(closureDescription, numbereKeys)
            End If

        End Sub

        ''' <summary>
        ''' Shared by both "add multiple" items: asks for a count (preset to 1) and adds that many
        ''' master keys without designation and with 0 keys; a count of 0 or a non-OK result adds
        ''' nothing.
        ''' </summary>
        Public Sub tmiAddMultipleMasterkeys_Click(sender As Object, e As EventArgs) Handles tmiAddMultipleMasterkeys.Click, tmiAddMultipleGroupKeysNonPridarix.Click
            Dim numericInputBox As New frmNumericInputBox()

            numericInputBox.Initialize(Properties.Resources.Matrix_EnterNumberOfNewKeys, Nothing)
            numericInputBox.NumericValue = 1

            If numericInputBox.ShowDialog() = DialogResult.OK AndAlso numericInputBox.NumericValue <> 0 Then
                For i As Long = 1 To numericInputBox.NumericValue
                    AddMasterkey(String.Empty, 0)
                Next
            End If
        End Sub


        ''' <summary>
        ''' Creates a new master key closure in the current order in one of three ways, then sets
        ''' its designation (if one was given) and its SLA to the sum of AnzahlS over the positions
        ''' created. For example, 3 keys in a system with bit 256 set give three positions with
        ''' AnzahlS 1 that share one closure, and SLA 3. For MOnly with 0 keys, only a mechanical
        ''' "GS" closure is created with no positions, so SLA is 0. Any other case gives one
        ''' position with AnzahlS = numberKeys.
        ''' </summary>
        Private Sub AddMasterkey(closureDescription As String, numberKeys As Integer)
            Try
                Dim currentOrder = CyriVikContext.CurrentOrder
                Dim newGsPositions As List(Of DsAuftrag.PositionenRow) = New List(Of DsAuftrag.PositionenRow)
                Dim newGsPosition As DsAuftrag.PositionenRow = Nothing
                Dim newClosure As DsAuftrag.SchliessungenRow = Nothing
                If CInt(MatrixContainer.SystemType) = CInt(AnlagenTyp.MOnly) AndAlso numberKeys = 0 Then
                    'Add mechanic closure
                    newClosure = currentOrder.Schliessungen.AddNewSchliessungenRow(currentOrder.AnlagenKopf(0).ID, Nothing, Nothing, Nothing, "GS", "N")
                    ' A closure created without an SPos gets the next free SPos and its indicator
                    ' from the order's closure table.
                    If newClosure.IsSPosNull Then
                        Dim fr As FullSPos = currentOrder.Schliessungen.GetNextFreeSpos(True)
                        newClosure.SPos = fr.Spos
                        newClosure.SposKennzeichen = fr.Indicator
                    End If
                ElseIf numberKeys > 1 AndAlso ((CInt(MatrixContainer.SystemType) And 256) = 256) Then
                    Dim numOfKeys As Integer = numberKeys
                    For counter As Integer = 1 To numOfKeys
                        newGsPosition = InfoManager.OrderManager.AddDeliveryItem(currentOrder, currentOrder.AuftragsKopf(0), currentOrder.GetSuitableInstallation(Nothing), Nothing, Nothing, Nothing, InformationManager.ItemAddPosition.EndOfList, InformationManager.ItemAddType.PlainGroupKey)
                        newGsPositions.Add(newGsPosition)
                        newGsPosition.AnzahlS = 1
                        ' The first position takes the next free SPos, and the closure it then
                        ' points to becomes the shared closure; later positions are linked to that
                        ' closure by ID instead of getting their own.
                        If newClosure Is Nothing Then
                            InfoManager.OrderManager.ChangeSPosToNextFree(currentOrder, newGsPosition, Nothing)
                            newClosure = newGsPosition.SchliessungenRow
                        Else
                            newGsPosition.SchliessungenID = newClosure.ID
                        End If
                    Next counter
                Else
                    'Add GS position
                    newGsPosition = InfoManager.OrderManager.AddDeliveryItem(currentOrder, currentOrder.AuftragsKopf(0), currentOrder.GetSuitableInstallation(Nothing), Nothing, Nothing, Nothing, InformationManager.ItemAddPosition.EndOfList, InformationManager.ItemAddType.PlainGroupKey)
                    newGsPositions.Add(newGsPosition)
                    InfoManager.OrderManager.ChangeSPosToNextFree(currentOrder, newGsPosition, Nothing)
                    newClosure = newGsPosition.SchliessungenRow
                    newGsPosition.AnzahlS = numberKeys

                End If

                If Not String.IsNullOrEmpty(closureDescription) Then
                    newClosure.Bezeichnung = closureDescription
                End If
                ' SLA is rebuilt from the positions just created, not added to an earlier value.
                newClosure.SLA = 0
                For Each GsPosition In newGsPositions
                    newClosure.SLA += GsPosition.AnzahlS
                Next
                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                MatrixPainter.OnNotification(Me, New NotificationEventArgs(Properties.Resources.GSPositionAdded))
            Catch exc As UserInformationException
                MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
            End Try

        End Sub

        ''' <summary>
        ''' The confirmation delegate is passed only when the closure has electronic closures;
        ''' otherwise DeleteMasterKey gets Nothing for it. Any exception, not only
        ''' UserInformationException, is shown as a notification.
        ''' </summary>
        Private Sub tmiDeleteMasterkey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiDeleteMasterkey.Click
            Try
                If _columnForContextMenu.SchliessungenRow.GetESchliessungenRows.Length > 0 Then
                    InfoManager.OrderManager.DeleteMasterKey(_columnForContextMenu.SchliessungenRow, MatrixPainter.ConformationRequiredDelegate)
                Else
                    InfoManager.OrderManager.DeleteMasterKey(_columnForContextMenu.SchliessungenRow, Nothing)
                End If
                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
            Catch ex As Exception
                MatrixPainter.OnNotification(Me, New NotificationEventArgs(ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Inserts a master key relative to the clicked closure through
        ''' OrderManager.InsertMasterKey, which hands back the new closure and order position
        ''' through its ByRef arguments. Those are used only when it returns True: the designation
        ''' is applied, and with bit 256 set the entered key count becomes that many positions with
        ''' AnzahlS 1 on the closure (the returned one plus count - 1 new ones). Otherwise the
        ''' single position gets the whole count, and SLA is set to the count either way.
        ''' </summary>
        Private Sub tmiInsertNewMasterkey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiInsertNewMasterkey.Click, tmiInsertNewMasterkeyNonPridarix.Click
            Try
                Dim closureDescription As String = String.Empty
                Dim numbereKeys As Integer = 0

                Dim numericInputBox As New frm2InputBoxes()
                numericInputBox.Initialize(Properties.Resources.Matrix_EnterNumberOfNewPositionsAndDesignation, Nothing)
                numericInputBox.ShowDialog()

                If numericInputBox.DialogResult = DialogResult.Cancel Then
                    Exit Sub
                End If
                closureDescription = numericInputBox.ValueText1
                numbereKeys = numericInputBox.ValueText2
                Dim newOrderPosition As DsAuftrag.PositionenRow = Nothing
                Dim currentClosure As DsAuftrag.SchliessungenRow = Nothing
                ' The second argument is True unless SystemType is exactly 425 and no keys were
                ' entered.
                If InfoManager.OrderManager.InsertMasterKey(_columnForContextMenu.SchliessungenRow, CInt(SystemType) <> 425 OrElse numbereKeys > 0, currentClosure, newOrderPosition) Then
                    If Not String.IsNullOrEmpty(closureDescription) Then
                        currentClosure.Bezeichnung = closureDescription
                    End If

                    If numbereKeys > 0 Then
                        If (CInt(SystemType) And 256) = 256 Then
                            newOrderPosition.AnzahlS = 1
                            ' Starts at 2 because the position returned by InsertMasterKey already
                            ' stands for the first key.
                            For index = 2 To numbereKeys
                                newOrderPosition = InfoManager.OrderManager.AddDeliveryItem(currentClosure.Table.DataSet, newOrderPosition.AuftragsKopfRow, currentClosure.AnlagenKopfRow, Nothing, Nothing, Nothing, InformationManager.ItemAddPosition.EndOfList, InformationManager.ItemAddType.PlainGroupKey)
                                newOrderPosition.AnzahlS = 1
                                newOrderPosition.SchliessungenID = currentClosure.ID
                            Next
                        Else
                            newOrderPosition.AnzahlS = numbereKeys
                        End If
                    End If
                    currentClosure.SLA = numbereKeys
                End If

                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
            Catch ex As Exception
                MatrixPainter.OnNotification(Me, New NotificationEventArgs(ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' RenumberEGroups returns the closures whose groups got new numbers; RefreshClosures
        ''' refreshes and repaints their columns.
        ''' </summary>
        Private Sub tmiRenumberGroups_Click(sender As Object, e As EventArgs) Handles tmiRenumberGroups.Click
            Try
                Dim renumberClosures = DirectCast(_columnForContextMenu.SchliessungenRow.Table.DataSet, DsAuftrag).RenumberEGroups
                RefreshClosures(renumberClosures)
                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
            Catch exc As Exception
                MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Filters the position view by the clicked column and switches to it. For a mechanical
        ''' column, the filter value comes from the GS value when SposKennzeichen is "A" and from
        ''' the Zz value otherwise. It is applied as an SPos filter in master key plan systems and
        ''' as a closure number filter in MOnly systems, and any other system type sets no filter.
        ''' Group and key columns filter by their position number. Errors are not reported.
        ''' </summary>
        Private Sub tmiSetFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiSetFilter.Click
            If MatrixContainer.SystemType <> AnlagenTyp.Maschinenzuordnung Then
                Try
                    Dim auftrag As DsAuftrag = DirectCast(_columnForContextMenu.SchliessungenRow.Table.DataSet, DsAuftrag)
                    Dim filterValue As String = String.Empty
                    If TypeOf (_columnForContextMenu) Is MechanicalColumn Then
                        If _columnForContextMenu.SchliessungenRow.SposKennzeichen = "A" Then
                            filterValue = _columnForContextMenu.SchliessungenRow.GetFunctionFilterValueByGS(MatrixContainer.SystemType)
                        Else
                            filterValue = _columnForContextMenu.SchliessungenRow.GetFunctionFilterValueByZz(MatrixContainer.SystemType)
                        End If
                        If (CInt(MatrixContainer.SystemType) And CInt(AnlagenTyp.Schluesselplan)) = CInt(AnlagenTyp.Schluesselplan) Then
                            CyriVikContext.CurrentPositionView.SetSposFilter(filterValue)
                        ElseIf MatrixContainer.SystemType = AnlagenTyp.MOnly Then
                            CyriVikContext.CurrentPositionView.SetClosureNrFilter(filterValue)
                        End If
                    Else
                        If TypeOf (_columnForContextMenu) Is EGroupColumn Then
                            filterValue = DirectCast(_columnForContextMenu.ColumnDataRow, DsAuftrag.EGruppenRow).GetPosNoByEGroup
                        Else
                            filterValue = DirectCast(_columnForContextMenu.ColumnDataRow, DsAuftrag.ESchliessungenRow).GetPosNoByEKey
                        End If
                        CyriVikContext.CurrentPositionView.SetPositionNoFilter(filterValue)
                    End If
                    CyriVikContext.OnSwitchToView(MainViewBase.View.Positions)
                Catch ex As Exception

                End Try
            End If
        End Sub

        ''' <summary>
        ''' Handler added in the constructor; a clicked key column resolves to its parent group, and
        ''' the event is raised only when that column's data row is an electronic group.
        ''' </summary>
        Private Sub tmiNewExtensionForElectronicGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            ' The group of a key column is its parent column.
            Dim groupColumn As MatrixColumn = If(TypeOf _columnForContextMenu Is EKeyColumn, _columnForContextMenu.ParentColumn, _columnForContextMenu)
            Dim eGroup As DsAuftrag.EGruppenRow = TryCast(groupColumn.ColumnDataRow, DsAuftrag.EGruppenRow)
            If eGroup IsNot Nothing Then RaiseEvent NewExtensionForGroup(eGroup)
        End Sub

        Private Sub tmiNewOrderForGS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmiNewOrderForGS.Click
            ' Capacity 1, since only the clicked closure is sent.
            Dim schliessungen As New SortedList(Of Guid, DsAuftrag.SchliessungenRow)(1)
            schliessungen.Add(_columnForContextMenu.SchliessungenRow.ID, _columnForContextMenu.SchliessungenRow)
            RaiseEvent NewOrderForGS(schliessungen)
        End Sub

        ''' <summary>
        ''' Expands every collapsed mechanical column and collapses every expanded group column
        ''' among the visible columns. The indices are collected first and then handled from the
        ''' highest down, so if expanding or collapsing changes the columns after an index, the
        ''' lower stored indices stay valid. The event and the full repaint happen only if something
        ''' changed.
        ''' </summary>
        Private Sub tmiExpandGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiExpandGroups.Click
            Dim columnToExpandIndices As New List(Of Integer)
            Dim expandInvert As New List(Of Boolean)
            For colIdx = 0 To MatrixPainter.VisibleColumns.Count - 1
                If TypeOf (MatrixPainter.VisibleColumns.Item(colIdx)) Is MechanicalColumn Then
                    Dim expanded = MatrixPainter.VisibleColumns.Item(colIdx).IsColumnExpanded()
                    If expanded.HasValue AndAlso Not expanded.Value Then
                        columnToExpandIndices.Add(colIdx)
                        expandInvert.Add(expanded.Value)
                    End If
                ElseIf TypeOf (MatrixPainter.VisibleColumns.Item(colIdx)) Is EGroupColumn Then
                    Dim expanded = MatrixPainter.VisibleColumns.Item(colIdx).IsColumnExpanded()
                    If expanded.HasValue AndAlso expanded.Value Then
                        columnToExpandIndices.Add(colIdx)
                        expandInvert.Add(expanded.Value)
                    End If
                End If
            Next
            If columnToExpandIndices.Count > 0 Then
                For i = columnToExpandIndices.Count - 1 To 0 Step -1
                    ' The stored flag is the column's expanded state: True means collapse, False
                    ' means expand.
                    If expandInvert.Item(i) Then
                        MatrixPainter.VisibleColumns.Item(columnToExpandIndices.Item(i)).Collapse()
                    Else
                        MatrixPainter.VisibleColumns.Item(columnToExpandIndices.Item(i)).Expand()
                    End If
                Next
                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                Repaint(ClientRectangle)
            End If
        End Sub

        ''' <summary>
        ''' Expands every visible column that is collapsed; mechanical columns use ExpandAll, so
        ''' their nested levels open too. Reversed order for the same index reason as above.
        ''' </summary>
        Private Sub tmiExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiExpandAll.Click
            Dim columnToExpandIndices As New List(Of Integer)
            For colIdx = 0 To MatrixPainter.VisibleColumns.Count - 1
                Dim expanded = MatrixPainter.VisibleColumns.Item(colIdx).IsColumnExpanded()
                If expanded.HasValue AndAlso Not expanded.Value Then
                    columnToExpandIndices.Add(colIdx)
                End If
            Next
            If columnToExpandIndices.Count > 0 Then
                columnToExpandIndices.Reverse()
                For Each colIdx As Integer In columnToExpandIndices
                    If TypeOf (MatrixPainter.VisibleColumns.Item(colIdx)) Is MechanicalColumn Then
                        DirectCast(MatrixPainter.VisibleColumns.Item(colIdx), MechanicalColumn).ExpandAll()
                    Else
                        MatrixPainter.VisibleColumns.Item(colIdx).Expand()
                    End If
                Next
                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                Repaint(ClientRectangle)
            End If
        End Sub

        ''' <summary>
        ''' Collapses every expanded column in MatrixPainter.Columns, not only the visible ones,
        ''' working from the highest index down.
        ''' </summary>
        Private Sub tmiCollapseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiCollapseAll.Click
            Dim columnToCollapseIndices As New List(Of Integer)
            For colIdx = 0 To MatrixPainter.Columns.Count - 1
                Dim expanded = CType(MatrixPainter.Columns.Item(colIdx), MatrixColumn).IsColumnExpanded()
                If expanded.HasValue AndAlso expanded.Value Then
                    columnToCollapseIndices.Add(colIdx)
                End If
            Next
            If columnToCollapseIndices.Count > 0 Then
                columnToCollapseIndices.Reverse()
                For Each colIdx In columnToCollapseIndices
                    MatrixPainter.Columns.Item(colIdx).CollapseAll()
                Next
                RaiseEvent MatrixWithChanged(Me, EventArgs.Empty)
                Repaint(ClientRectangle)
            End If
        End Sub

        ''' <summary>
        ''' Asks the context to edit the key identified by the clicked column's Id; a failure is
        ''' shown as a notification.
        ''' </summary>
        Private Sub tmiGotoOrderPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmiGotoOrderPosition.Click
            Try
                CyriVikContext.OnStartEditKey(_columnForContextMenu.Id)
            Catch exc As Exception
                MatrixPainter.OnNotification(Me, New NotificationEventArgs(exc.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Repaints from the column's left edge to the control's right edge, since a change in one
        ''' column's width moves all columns to its right. For example, a header at matrix x 300
        ''' with the body scrolled by 100 pixels starts at client x 200, and the width becomes Width
        ''' - 200.
        ''' </summary>
        Private Sub invalidateColumnsAfterOne(ByVal column As MatrixColumn)
            Dim rect As Rectangle = fromMatrixRectangle(column.HeaderColumnRectangle)
            rect.Width = Me.Width - rect.X
            Repaint(rect)
        End Sub

        ''' <summary>
        ''' AutoScrollPosition is negative when scrolled, so subtracting it adds the scroll offset:
        ''' with the body scrolled 100 pixels right, client x 20 becomes matrix x 120. Y is
        ''' unchanged, since the header only scrolls horizontally.
        ''' </summary>
        Private Function toMatrixPoint(ByVal [p] As Point) As Point
            Dim pscroll As Point = MatrixContainer.MatrixBodyFrame.AutoScrollPosition
            Return New Point(p.X - pscroll.X, p.Y)
        End Function

        ''' <summary>
        ''' Inverse of toMatrixPoint: matrix x 120 with a scroll of -100 becomes client x 20.
        ''' </summary>
        Private Function fromMatrixPoint(ByVal [p] As Point) As Point
            Dim pscroll As Point = MatrixContainer.MatrixBodyFrame.AutoScrollPosition
            Return New Point(p.X + pscroll.X, p.Y)
        End Function

        Private Function toMatrixRectangle(ByVal [rect] As Rectangle) As Rectangle
            Dim pscroll As Point = MatrixContainer.MatrixBodyFrame.AutoScrollPosition
            Return New Rectangle(rect.X - pscroll.X, rect.Y, rect.Width, rect.Height)
        End Function

        ''' <summary>
        ''' Converts a matrix rectangle to client coordinates and cuts its width at the control's
        ''' right edge; for example, a left edge at client x 700 on an 800-pixel-wide header keeps
        ''' at most 100 pixels of width.
        ''' </summary>
        Private Function fromMatrixRectangle(ByVal [rect] As Rectangle) As Rectangle
            Dim pscroll As Point = MatrixContainer.MatrixBodyFrame.AutoScrollPosition
            Dim left As Integer = rect.X + pscroll.X
            Dim top As Integer = rect.Y
            Dim width As Integer = Math.Min(rect.Width, Me.Width - left)
            Dim height As Integer = rect.Height
            Return New Rectangle(left, top, width, height)
        End Function

        ''' <summary>
        ''' _ignoreMouseMove is cleared before deactivating; otherwise deactivateLastActiveColumn
        ''' would still be blocked and the highlight would stay after the menu closes.
        ''' </summary>
        Private Sub cmsMatrixHeader_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles cmsMatrixHeader.Closed
            _ignoreMouseMove = False
            deactivateLastActiveColumn()
        End Sub

        ''' <summary>
        ''' Moves the highlight to columnIndex: the old column is unhighlighted, the painter gets
        ''' the new index, and only the new column's header rectangle is repainted. A negative index
        ''' only clears the highlight. An unchanged index does nothing, which avoids repainting on
        ''' every mouse move within one column.
        ''' </summary>
        Public Sub ActivateColumn(ByVal columnIndex As Integer)
            If MatrixPainter.ActiveHeaderColumn <> columnIndex Then
                deactivateLastActiveColumn()

                MatrixPainter.ActiveHeaderColumn = columnIndex

                If columnIndex >= 0 Then
                    Dim colRectangle As Rectangle = fromMatrixRectangle(MatrixPainter.GetColumnHeaderRectangle(columnIndex))
                    If Not colRectangle.IsEmpty Then
                        Repaint(colRectangle)
                    End If

                    ' Remembered so that deactivateLastActiveColumn can repaint exactly this
                    ' column later.
                    _lastActiveColumn = columnIndex
                End If
            End If
        End Sub

        ''' <summary>
        ''' Hover highlighting runs only while ActiveSelection is set and the menu is not holding
        ''' the highlight; in other cases the base handler is not called either, so MouseMove
        ''' subscribers get nothing.
        ''' </summary>
        Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
            If ActiveSelection AndAlso Not _ignoreMouseMove Then
                Dim p As Point = toMatrixPoint(e.Location)
                Dim colIdx As Integer = 0
                ' The result of GetColumnIndexAtPoint replaces colIdx; ActivateColumn treats a
                ' negative result as "no column".
                colIdx = MatrixPainter.GetColumnIndexAtPoint(p.X, colIdx)
                ActivateColumn(colIdx)
                MyBase.OnMouseMove(e)
            End If
        End Sub

        ''' <summary>
        ''' Clears the highlight when the pointer leaves the header.
        ''' </summary>
        Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
            deactivateLastActiveColumn()

            MyBase.OnMouseLeave(e)
        End Sub

        ''' <summary>
        ''' Clears the painter's active column and repaints the previously highlighted header. This
        ''' happens only while ActiveSelection is set, the menu is not holding the highlight and a
        ''' column is highlighted.
        ''' </summary>
        Private Sub deactivateLastActiveColumn()
            If ActiveSelection AndAlso Not _ignoreMouseMove AndAlso _lastActiveColumn >= 0 Then
                MatrixPainter.ActiveHeaderColumn = -1
                Dim colRectangle As Rectangle = fromMatrixRectangle(MatrixPainter.GetColumnHeaderRectangle(_lastActiveColumn))
                If Not colRectangle.IsEmpty Then
                    Repaint(colRectangle)
                End If
                _lastActiveColumn = -1
            End If
        End Sub

        ''' <summary>
        ''' Lets a key press run a context menu command without showing the menu. It finds the item
        ''' whose shortcut matches the key, recomputes the item states through the Opening handler
        ''' for the last stored column, and clicks the item only if it is enabled. It returns True
        ''' only when a command ran, so the caller can mark the key as handled.
        ''' </summary>
        Public Function HandleContextMenuKeyDown(ByVal key As System.Windows.Forms.KeyEventArgs) As Boolean
            Dim item As ToolStripMenuItem = GetMenuItemByShortCut(cmsMatrixHeader, key)

            If item IsNot Nothing Then
                ' Needed because item states are otherwise computed only when the menu opens;
                ' without it, Enabled could reflect an earlier column.
                cmsMatrixHeader_Opening(Me, New System.ComponentModel.CancelEventArgs())

                If item.Enabled Then
                    item.PerformClick()
                    Return True
                End If
            End If

            Return False
        End Function

    End Class

End Namespace
