' Shows the positions of the current order in a grid (dgOrderPositions) beside a matrix whose
' header paints the columns from GetSchliessungenForMatrixColumns and whose body paints each
' position's functions, and keeps the grid and matrix scrolled to the same rows. LoadControl wires
' every handler once and UnloadControl removes them. ActivateControl either rebinds fully through
' DataBind, DataBindInternalWithReinitialize and DataBindInternal, or only refreshes the
' installation control and status bar. Afterwards, ListChanged events of the two bound DataViews
' reach RowsChanged and ColumnsChanged, which update the painter row by row or column by column.
' _ignoreDataChangingEvents mutes those updates during filter changes, saves, closing and
' suspended tracking, and _mustRefreshData defers the rebind of an inactive view to its next
' activation.
Imports PRIDARIX.CyriVik.Controls.Events
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.ApplicationContext.ContextSecurityHelper
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.FunctionsMatrix
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Printing.PrintManager
Imports Microsoft.Win32
Imports Microsoft.Win32.SystemEvents

''' <summary>
''' The overridden members supply the framework with this view's kind, print task, action strip,
''' status text, context menu and filter strip, while the filter behaviour itself comes from
''' PositionFilterControl.
''' </summary>
Public Class MainViewFunctions
    Inherits PositionFilterControl


#Region "Locale Properties"

    ''' <summary>
    ''' True, wenn Elektronik angezeigt wird, ansonsten False
    ''' </summary>
    Private _isElectronicSystem As Boolean = False

    ''' <summary>
    ''' Typ der Anlage, für die die Positionen in der Matrix angezeigt werden
    ''' D.h. Typ der Anlage des Auftrags
    ''' </summary>
    Private _systemType As CyriVik.Common.AnlagenTyp = CyriVik.Common.AnlagenTyp.None

    ''' <summary>
    ''' View das für die Darstellung der Zeilen an die Matrix gebunden ist
    ''' </summary>
    ''' <remarks></remarks>
    Private _positionsView As DataView = Nothing

    ''' <summary>
    ''' View das für die Darstellung der Schließungen in der KopfMatrix benutzt wird
    ''' </summary>
    ''' <remarks></remarks>
    Private _columnsView As System.Data.DataView = Nothing

    ''' <summary>
    ''' Read from the current order header in ActivateControl. Compared with Neubestellung there to
    ''' choose the EVNA substitute for an empty system type.
    ''' </summary>
    Private _orderType As Enums.AuftragsArt = Enums.AuftragsArt.StammAuftrag
    ''' <summary>
    ''' The header frame's painter, taken in LoadControl. Every incremental row and column update,
    ''' the raster size used for scrolling and the column count in the status bar go through it.
    ''' </summary>
    Private _matrixPaint As MatrixPaint
    ''' <summary>
    ''' Set in LoadControl from the matrix control. CleanUp calls its painter, so CleanUp may only
    ''' run after LoadControl and before UnloadControl disposes the frame.
    ''' </summary>
    Private _matrixHeader As MatrixHeaderFrameControl = Nothing
    ''' <summary>
    ''' Body frame of the matrix. Its scroll bars decide the margins in RefreshMargins, and its row
    ''' index is kept in step with the grid's first displayed row.
    ''' </summary>
    Private _matrixBody As MatrixBodyFrameControl = Nothing
    ''' <summary>
    ''' Cached system scroll bar sizes used as padding in RefreshMargins. They are read again on
    ''' every UserPreferenceChanged in VisualStyleChanged.
    ''' </summary>
    Private _hScrollBarHeight As Integer = SystemInformation.HorizontalScrollBarHeight
    Private _vScrollBarWidth As Integer = SystemInformation.VerticalScrollBarWidth
    ''' <summary>
    ''' While True, RowsChanged and ColumnsChanged return at once, so bulk changes to the views are
    ''' not mirrored one event at a time. Every event handler that sets it relies on a later handler
    ''' (filter end, order change, after save, resume tracking or ActivateControl) to clear it.
    ''' </summary>
    Private _ignoreDataChangingEvents As Boolean = False
    ''' <summary>
    ''' Starts True so the first ActivateControl does a full DataBind.
    ''' DataBindInternalWithReinitialize clears it, and order or filter changes seen while inactive
    ''' set it again.
    ''' </summary>
    Private _mustRefreshData As Boolean = True

    ''' <summary>
    ''' Helper für die Funktionalität die das DataGrid-Verhalten regelt.
    ''' </summary>
    ''' <remarks></remarks>
    Private _dataGridHelper As PositionenDataGridViewHelper = Nothing

    ''' <summary>
    '''Id des Modells, das vorher gebunden war.
    ''' </summary>
    ''' <remarks></remarks>
    Private _auftragsKopfId As String

#End Region

#Region "Construction/Destruction"

    ''' <summary>
    ''' Only builds the designer controls. Matrix frames, handlers and data are attached later in
    ''' LoadControl and ActivateControl, so those members are Nothing until then.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

#End Region

#Region "Properties (Overrides)"
    Public Overrides ReadOnly Property ViewType() As MainViewBase.View
        Get
            ' Tells the framework this instance is the functions view.
            Return MainViewBase.View.Functions
        End Get
    End Property

    Public Overrides ReadOnly Property DruckAnsicht() As PrintTasks
        Get
            ' VVN and MS624 orders print through MatrixReport, and every other system type prints
            ' the functions matrix. _systemType is None until the first ActivateControl, so the
            ' fallback applies before that.
            If {CyriVik.Common.AnlagenTyp.VVN, CyriVik.Common.AnlagenTyp.MS624}.Contains(_systemType) Then
                Return PrintTasks.MatrixReport
            End If

            Return PrintTasks.FunctionsMatrix
        End Get
    End Property
    Public Overrides ReadOnly Property ViewToolStrip() As System.Windows.Forms.ToolStrip
        Get
            ' The action strip handed to the framework is tsActions, whose items LoadControl
            ' routes to HandleEvents.
            Return Me.tsActions
        End Get
    End Property

    ''' <summary>
    ''' The getter reads only the grid. The setter moves the grid with a clamped index and then sets
    ''' the body frame, whose scroll event calls back into OnMatrixScrollChanged and converts pixels
    ''' back to a row index.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden),
     System.ComponentModel.Browsable(False)>
    Public Property FirstDisplayedScrollingRowIndex() As Integer
        Get
            Return Me.dgOrderPositions.FirstDisplayedScrollingRowIndex
        End Get
        Set(ByVal value As Integer)
            ' Index für Datagrid einstellen
            SetFirstDisplayedScrollingRowIndexForDataGrid(value)
            ' Index AsyncScroll auslösend setzen
            _matrixBody.FirstDisplayedScrollingRowIndex = value
        End Set
    End Property

#End Region

#Region "Properties (Framework)"

    Protected Overrides ReadOnly Property StatusBarText() As String
        Get
            ' With no current position view the count stays 0. The column count always comes from
            ' the header painter, e.g. 12 visible positions and 5 columns give the resource text
            ' formatted with 12 and 5.
            Dim numberPositions As Integer = 0
            Dim numberColumns As Integer = Me.matrix.MatrixHeaderFrame.MatrixPainter.Columns.Count

            If CyriVikContext.CurrentPositionView.CurrentView IsNot Nothing Then
                numberPositions = CyriVikContext.CurrentPositionView.CurrentView.Count
            End If

            Return String.Format(Properties.Resources.NumberPositionsAndClosings, numberPositions, numberColumns)
        End Get
    End Property
    ''' <summary>
    ''' Liefert für die Control zugeordnetes Contextmenü oder einen Wert Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property EditMenu() As System.Windows.Forms.ToolStripDropDown
        Get
            ' cmsGrid is the same menu whose leaf items AssociateMenuItems routes to HandleEvents,
            ' so the framework's edit menu runs the same commands as the right-click menu.
            Return cmsGrid
        End Get
    End Property
#End Region

#Region "Properties (Position View)"

    Protected Overrides ReadOnly Property FilterToolStrip As FilterStripControls.FilterStrip
        Get
            ' The search strip is the filter strip the base class drives.
            Return Me.tsSearch
        End Get
    End Property

#End Region

#Region "Public Methods (Framework)"

    ''' <summary>
    ''' Runs once per load, and every handler added here is removed again in UnloadControl. A second
    ''' LoadControl without an unload in between would make each event fire its handler twice.
    ''' </summary>
    Public Overrides Sub LoadControl()
        MyBase.LoadControl()

        ' These two context events only flip _ignoreDataChangingEvents, and the resume handler
        ' also runs RefreshView to catch up with the changes skipped in between.
        AddHandler CyriVikContext.SuspendOrderChangeTrackingEvent, AddressOf OnSuspendOrderChangeTracking
        AddHandler CyriVikContext.ResumeOrderChangeTrackingEvent, AddressOf OnResumeOrderChangeTracking

        dgOrderPositions.SetDoubleBuffered(True)

        ' Bilder für ToolStripItems zuordnen
        Me.tsbShowAll.Image = My.Resources.SucheBeenden_16x16.ToBitmap()
        Me.tsbStartSearch.Image = My.Resources.Suchen_16x16.ToBitmap()

        Me.tsbAddGroupKey.Image = My.Resources.KeyAdd_16x16.ToBitmap
        Me.tsbInsertBlank.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap()
        Me.tsbInsertSomeBlank.Image = My.Resources.ZeileEinfuegenPlus.ToBitmap
        Me.tsbAddSomeBlank.Image = My.Resources.ZeileAnfuegenPlus.ToBitmap
        Me.tsbAddBlankEndOfList.Image = My.Resources.ZeileEinfuegenAmEnde_16x16.ToBitmap()
        Me.tsbMoveUp.Image = My.Resources.ArrowUp_16x16.ToBitmap()
        Me.tsbMoveDown.Image = My.Resources.ArrowDown_16x16.ToBitmap()
        Me.tsbDeleteItem.Image = My.Resources.ZeileLoeschen_16x16.ToBitmap()

        Me.tsbHideElecronic.Image = My.Resources.NurMechanik_16x16.ToBitmap()
        Me.tsbShowCylinderGroups.Image = My.Resources.CollapseGroup.ToBitmap

        ' Each toolbar item is routed to HandleEvents, which picks the command from the item's
        ' name. A toolbar button and a menu item with the same name after their three-letter
        ' prefix therefore run the same command.
        Me.associateEventHandler(Me.tsActions, AddressOf HandleEvents)
        Me.tsbCheckOrder.Image = My.Resources.CheckListTransparent.ToBitmap

        ' Bilder für MenuItems zuordnen
        Me.tmiNewItem.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap()
        ' Several menu items share one image with toolbar buttons because they run the same
        ' command in HandleEvents.
        Me.tmiAddBlankNonPridarix.Image = My.Resources.ZeileEinfuegen_16x16.ToBitmap()
        Me.tmiNewOrderFromItems.Image = My.Resources.neuerAuftrag_16x16.ToBitmap()
        Me.tmiMoveUp.Image = My.Resources.ArrowUp_16x16.ToBitmap()
        Me.tmiMoveDown.Image = My.Resources.ArrowDown_16x16.ToBitmap()
        Me.tmiDeleteItem.Image = My.Resources.ZeileLoeschen_16x16.ToBitmap()

        Me.tmiAddGroupKey.Image = My.Resources.KeyAdd_16x16.ToBitmap
        Me.tmiAddNewGroup.Image = My.Resources.Key_Group_16x16.ToBitmap()
        Me.tmiAddNewElectonicKey.Image = My.Resources.KeyAdd_16x16.ToBitmap()

        ' Only for CylinderGroups
        Me.tmiCylinderGroupFromSelection.Image = My.Resources.CylinderGroupBrackets.ToBitmap()
        Me.tmiCylinderGroupNew.Image = My.Resources.CylinderGroup_Neu.ToBitmap()
        Me.tmiCylinderGroupNewPositions.Image = My.Resources.CylinderGroupNewItem.ToBitmap()
        Me.tmiCylinderGroupDeleteGroup.Image = My.Resources.CylinderGroupDelete.ToBitmap()
        Me.tmiCylinderGroupIntegrateIntoGroup.Image = My.Resources.CylinderGroupMove.ToBitmap()

        ' MenüItem Events hinzufügen
        Me.AssociateMenuItems(cmsGrid.Items)

        'Set line color backgrounds
        Me.tmiRed.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFB5B5")
        ' These backgrounds only preview the choice. The command sent to the helper is the item's
        ' name suffix, e.g. "green", not this colour value.
        Me.tmiGreen.BackColor = System.Drawing.ColorTranslator.FromHtml("#C1FFC1")
        Me.tmiBlue.BackColor = System.Drawing.ColorTranslator.FromHtml("#B8EDFF")
        Me.tmiYellow.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFFFB7")
        Me.tmiOrange.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFC7A9")
        Me.tmiPink.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFA9FF")

        ' Datagrid-Spalten binden
        dgOrderPositions.AutoGenerateColumns = False
        With InfoManager.OrderManager.DataSetWithPridarixTables
            colPosNr.DataPropertyName = .Positionen.AuftragsPositionNrColumn.ColumnName
            colDescription1.DataPropertyName = .Positionen.Bezeichnung1Column.ColumnName
            colDescription2.DataPropertyName = .Positionen.Bezeichnung2Column.ColumnName
            colAltMarking.DataPropertyName = .Positionen.SobezZColumn.ColumnName
        End With

        'Bind your controls
        _matrixHeader = Me.matrix.MatrixHeaderFrame
        _matrixBody = Me.matrix.MatrixBodyFrame
        _matrixPaint = _matrixHeader.MatrixPainter

        'Set before or after binding data sourcce!
        Me.matrix.HeaderHeight = GetRelativeTopOffest(Me.dgOrderPositions, Me) - GetRelativeTopOffest(Me.matrix, Me) + Me.dgOrderPositions.TopLeftHeaderCell.Size.Height
        'Handlers for special matrix functionality
        'Scroll event for Datagrid
        AddHandler dgOrderPositions.CellMouseDown, AddressOf dgOrderPositions_CellMouseDown
        ' Grid scrolling, selection and right-click feed the matrix sync, the menu enable states
        ' and the context-menu target row.
        AddHandler Me.dgOrderPositions.Scroll, AddressOf dgOrderPositions_Scroll
        AddHandler Me.dgOrderPositions.SelectionChanged, AddressOf dgOrderPositions_SelectionChanged
        ' Handler für Macro-Textfeld beim Öffnen der View (Funktionenmatrix)
        AddHandler btnMacro.Click, AddressOf btnMacro_Click
        AddHandler txtMacro.KeyDown, AddressOf txtMacro_KeyDown

        'Controls changed notification
        AddHandler CyriVikContext.CurrentPositionView.FilterIsInChangingProcess, AddressOf OnFilterIsInChangingProcess

        ' Order lifecycle events. Closing and saving mute list updates, and an order change
        ' rebinds or marks the view for a later rebind.
        AddHandler CyriVikContext.CurrentOrderChanged, AddressOf OnOrderChanged
        AddHandler CyriVikContext.BeginClosingCurrentOrder, AddressOf OnBeginClosingCurrentOrder
        AddHandler CyriVikContext.BeforeSaveCurrentOrder, AddressOf OnBeforeSaveCurrentOrder
        AddHandler CyriVikContext.AfterSaveCurrentOrder, AddressOf OnAfterSaveCurrentOrder

        'System visual style changes
        AddHandler UserPreferenceChanged, AddressOf VisualStyleChanged

        'Matrix owned
        AddHandler _matrixPaint.Notification, AddressOf OnMatrixNotification
        ' Painter notifications appear in the title label, and confirmation requests open a Yes/No
        ' question that can cancel the painter's action.
        AddHandler _matrixPaint.ConformationRequired, AddressOf OnConformationRequired
        ' Matrix scrolling drives the grid and the header, and width changes recompute the body
        ' size and margins.
        AddHandler _matrixBody.AsyncScroll, AddressOf OnMatrixScrollChanged
        AddHandler _matrixBody.SelectedRowChanged, AddressOf OnSelectedRowChanged
        AddHandler _matrixHeader.MatrixWithChanged, AddressOf OnMatrixWidthChanged

        ' Help opens the keyword index of the configured help file at the functions keyword.
        Me.HelpProvider1.HelpNamespace = Configuration.CyriVikPath.CyriVikHelpFile
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, Properties.Resources.Help_Keyword_Functions)
    End Sub

    ''' <summary>
    ''' CleanUp runs first because it detaches the DataView handlers and unbinds the header painter,
    ''' which must still exist. The frames and the painter are disposed only after their handlers
    ''' are removed.
    ''' </summary>
    Public Overrides Sub UnloadControl()
        CleanUp()

        RemoveHandler dgOrderPositions.CellMouseDown, AddressOf dgOrderPositions_CellMouseDown
        RemoveHandler Me.dgOrderPositions.Scroll, AddressOf dgOrderPositions_Scroll
        RemoveHandler Me.dgOrderPositions.SelectionChanged, AddressOf dgOrderPositions_SelectionChanged
        RemoveHandler btnMacro.Click, AddressOf btnMacro_Click
        RemoveHandler txtMacro.KeyDown, AddressOf txtMacro_KeyDown

        RemoveHandler CyriVikContext.CurrentPositionView.FilterIsInChangingProcess, AddressOf OnFilterIsInChangingProcess

        RemoveHandler CyriVikContext.CurrentOrderChanged, AddressOf OnOrderChanged
        RemoveHandler CyriVikContext.BeginClosingCurrentOrder, AddressOf OnBeginClosingCurrentOrder
        RemoveHandler CyriVikContext.BeforeSaveCurrentOrder, AddressOf OnBeforeSaveCurrentOrder
        RemoveHandler CyriVikContext.AfterSaveCurrentOrder, AddressOf OnAfterSaveCurrentOrder
        RemoveHandler CyriVikContext.SuspendOrderChangeTrackingEvent, AddressOf OnSuspendOrderChangeTracking
        RemoveHandler CyriVikContext.ResumeOrderChangeTrackingEvent, AddressOf OnResumeOrderChangeTracking

        RemoveHandler UserPreferenceChanged, AddressOf VisualStyleChanged

        RemoveHandler _matrixPaint.Notification, AddressOf OnMatrixNotification
        RemoveHandler _matrixPaint.ConformationRequired, AddressOf OnConformationRequired
        RemoveHandler _matrixBody.AsyncScroll, AddressOf OnMatrixScrollChanged
        RemoveHandler _matrixBody.SelectedRowChanged, AddressOf OnSelectedRowChanged
        RemoveHandler _matrixHeader.MatrixWithChanged, AddressOf OnMatrixWidthChanged

        ' Disposal follows handler removal so no event reaches a disposed frame.
        If _matrixHeader IsNot Nothing Then
            _matrixHeader.Dispose()
        End If

        If _matrixBody IsNot Nothing Then
            _matrixBody.Dispose()
        End If

        If _matrixPaint IsNot Nothing Then
            _matrixPaint.Dispose()
        End If

        MyBase.UnloadControl()

        Me.HelpProvider1.HelpNamespace = Configuration.CyriVikPath.CyriVikHelpFile
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, Properties.Resources.Help_Keyword_Functions)

    End Sub

    ''' <summary>
    ''' On a full rebind, DataBindInternal itself calls DataBindInstallation and OnActivation(True).
    ''' The other path refreshes only those parts and keeps the painter's current binding.
    ''' </summary>
    Public Overrides Sub ActivateControl()

        MyBase.ActivateControl()

        If _mustRefreshData Then
            DataBind()
        Else
            DataBindInstallation()
            ShowStatusBarText()
            OnActivation(True)
        End If

        ' Requires a current order header row, since both values are read from it without a check.
        _orderType = CyriVikContext.CurrentAuftragsKopfRow.AuftragsArt
        _systemType = CyriVikContext.CurrentAuftragsKopfRow.AnlagenTyp

        ' An order of kind Neubestellung without a system type is handled as EVNA, which affects
        ' DruckAnsicht and the menu visibilities. The non-short-circuit And gives the same result
        ' here because both operands are plain Booleans.
        If _systemType = CyriVik.Common.AnlagenTyp.None And _orderType = Enums.AuftragsArt.Neubestellung Then
            _systemType = CyriVik.Common.AnlagenTyp.EVNA
        End If

        ' Eventuelle Locking-Redundanzen bereinigen:
        If CyriVikContext.IsCurrentOrderWriteable AndAlso
           CyriVikContext.IsCurrentOrderElectronic AndAlso
           CyriVikContext.HasCurrentOrderCylindergroups Then
            CyriVikContext.CurrentOrder.EFunktionen.DeleteAllRedundantEFunctions()
        End If

        ' Restores the row position that DeactivateControl stored in the context, so switching
        ' views keeps both grid and matrix on the same rows.
        Me.FirstDisplayedScrollingRowIndex = CyriVikContext.FirstDisplayedScrollingRowIndex
        ' The painter and the grid follow the order's write permission on every activation,
        ' because that permission can change between activations.
        _matrixBody.MatrixPainter.IsReadOnly = Not CyriVikContext.IsCurrentOrderWriteable
        dgOrderPositions.ReadOnly = Not CyriVikContext.IsCurrentOrderWriteable

        ' The position number column stays read-only even in writable orders.
        Me.colPosNr.ReadOnly = True

        ' Macros need every bit of VVN_LIKE in matrix.SystemType, which DataBind sets. On the path
        ' without a rebind the value is still the one from the last bind.
        Dim macroSupported = ((Me.matrix.SystemType And CyriVik.Common.AnlagenTyp.VVN_LIKE) = CyriVik.Common.AnlagenTyp.VVN_LIKE)
        Me.txtMacro.Enabled = CyriVikContext.IsCurrentOrderWriteable AndAlso macroSupported
        Me.btnMacro.Enabled = CyriVikContext.IsCurrentOrderWriteable AndAlso macroSupported
        Me.tsbCheckOrder.Enabled = CyriVikContext.IsCurrentOrderWriteable

        ' Zürcksetzen nach ReadOnly-Tab
        _ignoreDataChangingEvents = False

        ' Called last because it reads _systemType, _isElectronicSystem and matrix.SystemType,
        ' which are set above or by the rebind.
        SetMenuItemsVisibilities()

    End Sub

    ''' <summary>
    ''' Pending edits of the grid are ended before the base class closes the order (Send closes it without saving).
    ''' </summary>
    Public Overrides Function CloseCurrentOrder(ByVal allowCancel As Boolean, Optional ByVal save As Boolean = True) As Logging.Helper.FunctionResult
        ' Runs before the base close so a value still being typed reaches the row before the base
        ' class decides about saving.
        EndEdit()
        Return MyBase.CloseCurrentOrder(allowCancel, save)
    End Function

    Public Overrides Function SaveCurrentOrder(ByVal force As Boolean, ByVal allowCancel As Boolean) As Logging.Helper.FunctionResult
        ' The same commit as for closing, so a value typed into the grid is part of the data the
        ' base class saves.
        EndEdit()
        Return MyBase.SaveCurrentOrder(force, allowCancel)
    End Function

    ''' <summary>
    ''' The grid's EndEdit commits the cell into its row; only then does EndCurrentEdit end the row's own edit, which
    ''' under Mono the row the grid was bound on keeps: what is typed there stays its proposed value, and a save finds
    ''' no change.
    ''' </summary>
    Private Sub EndEdit()
        ' The grid commits first. Reversing the order would end the row's edit before the cell
        ' value is in it.
        dgOrderPositions.EndEdit()
        BindingContext(dgOrderPositions.DataSource, dgOrderPositions.DataMember).EndCurrentEdit()
    End Sub

    Public Overrides Function DeactivateControl() As Boolean
        ' Guarded because deactivation can run before the designer controls exist or after they
        ' are gone. After the edit handling, the grid's first displayed row is stored in the
        ' context for ActivateControl to restore.
        If Me.dgOrderPositions IsNot Nothing Then
            Me.dgOrderPositions.CancelEdit()
            ' Text still in the cell's editor is dropped; the row's own edit is ended, or a save from another view finds
            ' no change. A closed order's grid has no data source.
            If Me.dgOrderPositions.DataSource IsNot Nothing Then EndEdit()
        End If

        'Anzeige im Datagraid sichern
        CyriVikContext.FirstDisplayedScrollingRowIndex = Me.FirstDisplayedScrollingRowIndex
        ' The base class decides the result, so this view never blocks deactivation itself.
        Return MyBase.DeactivateControl()

    End Function

    Public Overrides Sub RefreshView()
        MyBase.RefreshView()
        ' The stored views are passed by value before DataBindInternal's CleanUp clears the
        ' fields, so the same views are rebound with scroll preserved. If nothing was bound,
        ' _columnsView is Nothing and the call only cleans up.
        DataBindInternal(_positionsView, _columnsView, _isElectronicSystem, True)

        ' CleanUp inside the rebind disposes the helper, and a new one exists only if a columns
        ' view was bound. That is why the helper is checked before revalidating item positions.
        If _dataGridHelper IsNot Nothing Then
            _dataGridHelper.ValidateAllItemPositions(dgOrderPositions)
        End If
    End Sub

#End Region

#Region "Public Methods"

    Public Sub DataBind()

        ' A full bind always starts with electronic columns shown, so the hide toggle is reset to
        ' match IsCurrentOrderElectronic.
        tsbHideElecronic.Checked = False
        If CyriVikContext.CurrentAuftragsKopfRow IsNot Nothing Then
            Me.matrix.SystemType = CyriVikContext.CurrentAuftragsKopfRow.AnlagenTyp
            ' IIf evaluates both resource strings and returns Object, hence the DirectCast.
            ' Systems that contain every VVN_LIKE bit get the GroupKey_AddNew text, and all others
            ' get the NonPridarix text.
            tsbAddGroupKey.ToolTipText = DirectCast(IIf((Me.matrix.SystemType And CyriVik.Common.AnlagenTyp.VVN_LIKE) = CyriVik.Common.AnlagenTyp.VVN_LIKE,
                                                   Properties.Resources.GroupKey_AddNew,
                                                   Properties.Resources.GroupKey_AddNewNonPridarix), String)
            ' Daten immer neu laden. Sonst bleiben Änderungen an fremden Text-Objekten unberücksichtigt.
            DataBindInternalWithReinitialize(CyriVikContext.IsCurrentOrderElectronic)
        End If

    End Sub

    ''' <summary>
    ''' Pads the grid's bottom by the horizontal scroll bar height when the matrix body shows that
    ''' bar, so the last grid row ends level with the last matrix row. For example, a visible
    ''' 17-pixel bar sets pnGridMargin to 17, and a hidden bar sets it to 0.
    ''' </summary>
    Public Sub RefreshMargins()

        Dim height As Integer = 0
        If _matrixBody.HorizontalScroll.Visible Then
            height = _hScrollBarHeight
        End If

        If pnGridMargin.Height <> height Then
            Me.pnGridMargin.Height = height
        End If

        Dim width As Integer = 0
        If _matrixBody.VerticalScroll.Visible Then
            width = _vScrollBarWidth
        End If

        ' The header offset gets the vertical scroll bar width so header columns stay above their
        ' body columns. Both sizes are assigned only when they differ, which avoids needless
        ' layout passes.
        If Me.matrix.pnMatrixHeaderOffset.Width <> width Then
            Me.matrix.pnMatrixHeaderOffset.Width = width
        End If

    End Sub

    Public Sub InvalidateMatrix()
        ' Inactive views skip painting. A later activation rebinds or repaints through
        ' OnActivation and DataBindInternal.
        If Not IsActive Then Exit Sub
        matrix.MatrixHeaderFrame.Invalidate()
        matrix.MatrixBodyFrame.Invalidate()
    End Sub

    Public Sub InvalidateMatrixBody()
        If Not IsActive Then Exit Sub
        matrix.MatrixBodyFrame.Invalidate()
    End Sub

    Public Sub InvalidateMatrixHeader()
        If Not IsActive Then Exit Sub
        matrix.MatrixHeaderFrame.Invalidate()
    End Sub

#End Region

#Region "Protected Methods"

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' Margins are recalculated only with a handle and a visible, non-minimized parent form,
        ' while the base resize runs in every case.
        If IsHandleCreated Then
            If ParentForm Is Nothing OrElse ParentForm.WindowState = FormWindowState.Minimized Then
                Exit Sub
            End If

            RefreshMargins()
        End If

        MyBase.OnResize(e)
    End Sub

#End Region

#Region "Events"

#Region "Tool & Menu Strip Hanlding"

    ''' <summary>
    ''' Sets visibility by order kind and system type only. Selection-dependent enabling is done by
    ''' SetMenuItemEnableProperty. IsReadOnlySpl switches between two menu sets: editing items when
    ''' False, and reorder, extension and return items when True.
    ''' </summary>
    Private Sub SetMenuItemsVisibilities()

        ' True only when every VVN_LIKE bit is set, the same test as macroSupported in
        ' ActivateControl.
        Dim isPridarixAnlage As Boolean = (matrix.SystemType And CyriVik.Common.AnlagenTyp.VVN_LIKE) = CyriVik.Common.AnlagenTyp.VVN_LIKE
        Dim isReadOnlySpl As Boolean = CyriVikContext.CurrentAuftragsKopfRow.IsReadOnlySpl
        ' Electronic group and key items are offered for every system type except MS624 and VVN.
        Dim showClosureButtons As Boolean = (_systemType <> CyriVik.Common.AnlagenTyp.MS624 AndAlso _systemType <> CyriVik.Common.AnlagenTyp.VVN)
        Dim isDocuOrder As Boolean = CyriVikContext.CurrentAuftragsKopfRow.AuftragsArt = Enums.AuftragsArt.DokuAuftrag
        Dim isVuhrOrder As Boolean = CyriVikContext.CurrentAuftragsKopfRow.AuftragsArt = Enums.AuftragsArt.Vuhr
        ' Row colouring is offered only for writable-spl documentation or Vuhr orders.
        Dim isSelectionBackColorEnabled As Boolean = Not isReadOnlySpl AndAlso (isDocuOrder OrElse isVuhrOrder)
        Dim isHasESystem As Boolean = Not isReadOnlySpl AndAlso _isElectronicSystem
        ' Extended cylinder group items need an electronic view, which the hide-electronic toggle
        ' can switch off through _isElectronicSystem.
        Dim showExtendedCylindergroups As Boolean = isHasESystem

        'Delete menu items which are not needed for current system
        '=========================================
        ' Add blank row
        '=========================================
        Me.tsbAddGroupKey.Visible = Not isReadOnlySpl AndAlso Me.matrix.SystemType <> CyriVik.Common.AnlagenTyp.VVN
        ' In read-only spl mode the row editing buttons are hidden as a block.
        Me.tsbInsertBlank.Visible = Not isReadOnlySpl
        Me.tsbInsertSomeBlank.Visible = Not isReadOnlySpl
        Me.tsbAddSomeBlank.Visible = Not isReadOnlySpl
        Me.tsbAddBlankEndOfList.Visible = Not isReadOnlySpl

        Me.tsbDeleteItem.Visible = Not isReadOnlySpl

        Me.tsbMoveUp.Visible = Not isReadOnlySpl
        Me.tsbMoveDown.Visible = Not isReadOnlySpl
        Me.tsbCheckOrder.Visible = Not isReadOnlySpl

        Me.tmiMoveUp.Visible = Not isReadOnlySpl
        Me.tmiMoveDown.Visible = Not isReadOnlySpl
        Me.sepMove.Visible = Not isReadOnlySpl

        ' The new-item entry and the non-VVN_LIKE blank-row entry exclude each other through
        ' isPridarixAnlage, so at most one of them shows.
        Me.tmiNewItem.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage

        Me.tmiAddBlankNonPridarix.Visible = Not isReadOnlySpl AndAlso Not isPridarixAnlage
        Me.tmiCopyToMemory.Visible = Not isReadOnlySpl
        Me.tmiCountForward.Visible = Not isReadOnlySpl
        Me.tmiCopyAboveField.Visible = Not isReadOnlySpl
        Me.tmiCopyAboveRow.Visible = Not isReadOnlySpl
        Me.tmiCopy.Visible = Not isReadOnlySpl
        Me.tmiCopyNextSPosNonPridarix.Visible = Not isReadOnlySpl AndAlso Not isPridarixAnlage
        Me.tmiCopySameSPos.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage
        Me.tmiCopyNextSPos.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage
        Me.tmiPasteItems.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage
        ' Creating a new order from positions is offered only in read-only spl mode, alongside the
        ' reorder and extension entries below.
        Me.tmiNewOrderFromItems.Visible = isReadOnlySpl

        ' The reorder entries and their separator need both read-only spl mode and a VVN_LIKE
        ' system. The plain extension entry is the non-VVN_LIKE alternative.
        Me.tmiNewReorderWithClosure.Visible = isReadOnlySpl AndAlso isPridarixAnlage
        Me.tmiNewReorderWithClosureKeyReorder.Visible = isReadOnlySpl AndAlso isPridarixAnlage
        Me.sepReorder.Visible = isReadOnlySpl AndAlso isPridarixAnlage
        Me.tmiNewExtension.Visible = isReadOnlySpl AndAlso Not isPridarixAnlage
        Me.tmiNewExtensionNextSPosCopyFunctions.Visible = isReadOnlySpl AndAlso isPridarixAnlage
        Me.sepExtension.Visible = isReadOnlySpl AndAlso isPridarixAnlage
        Me.tmiCreateReturnAnnouncment.Visible = isReadOnlySpl
        ' Its visibility comes from MayDocumentSVA rather than from the read-only flag.
        Me.tmiCreateNewDocuonlyOrder.Visible = MayDocumentSVA()

        ' Hidden together with the toolbar delete button in read-only spl mode.
        Me.tmiDeleteItem.Visible = Not isReadOnlySpl

        'Set the visibilty of the separator before message item
        Me.sepEditPos.Visible = Not isReadOnlySpl OrElse isPridarixAnlage OrElse isReadOnlySpl

        '=========================================
        ' Locking - Menü: Closure
        '=========================================
        Me.tmiConvertToZClosure.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage
        ' Z and M conversions are offered only for writable-spl VVN_LIKE systems.
        Me.tmiConvertToMClosure.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage
        ' PlusCliq requires a writable-spl documentation or Vuhr order, an electronic view, a
        ' VVN_LIKE system and system type ABS or EVNA.
        Me.tmiApplyPlusCliqClosure.Visible = Not isReadOnlySpl AndAlso (isDocuOrder OrElse isVuhrOrder) _
                        AndAlso _isElectronicSystem AndAlso isPridarixAnlage AndAlso (_systemType = CyriVik.Common.AnlagenTyp.ABS OrElse _systemType = CyriVik.Common.AnlagenTyp.EVNA)
        ' These two conversions are hidden unconditionally here, and SetMenuItemEnableProperty
        ' also disables them.
        Me.tmiConvertToElectronic.Visible = False
        Me.tmiConvertToMechanical.Visible = False

        '=========================================
        ' Locking - Menü: Anlage
        '=========================================
        Me.sepEditLocking.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage
        ' Tested against _systemType, which may hold the EVNA substitute from ActivateControl,
        ' while the toolbar button above tests matrix.SystemType.
        Me.tmiAddGroupKey.Visible = Not isReadOnlySpl AndAlso _systemType <> CyriVik.Common.AnlagenTyp.VVN
        Me.tmiAddNewGroup.Visible = Not isReadOnlySpl AndAlso _isElectronicSystem AndAlso showClosureButtons
        Me.tmiAddNewElectonicKey.Visible = Not isReadOnlySpl AndAlso _isElectronicSystem AndAlso showClosureButtons
        ' AndAlso binds tighter than OrElse. For example, a mechanical-only EVNA view still shows
        ' the separator because the system type is not VVN.
        Me.sepSuperiorClosures.Visible = Not isReadOnlySpl AndAlso (_isElectronicSystem AndAlso showClosureButtons OrElse _systemType <> CyriVik.Common.AnlagenTyp.VVN)
        '=========================================
        ' Cylinder Group
        '=========================================
        Me.tmiCylinderGroupDeleteGroup.Visible = Not isReadOnlySpl AndAlso showExtendedCylindergroups
        ' All cylinder group entries share one condition: writable spl and an electronic view.
        Me.tmiCylinderGroupFromSelection.Visible = Not isReadOnlySpl AndAlso showExtendedCylindergroups
        Me.tmiCylinderGroupIntegrateIntoGroup.Visible = Not isReadOnlySpl AndAlso showExtendedCylindergroups
        Me.tmiCylinderGroupNew.Visible = Not isReadOnlySpl AndAlso showExtendedCylindergroups
        Me.tmiCylinderGroupNewPositions.Visible = Not isReadOnlySpl AndAlso showExtendedCylindergroups
        Me.sepCylGroups.Visible = Not isReadOnlySpl AndAlso showExtendedCylindergroups

        '=========================================
        ' Sonstiges
        '=========================================
        Me.tmiSetSPosToNextFree.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage
        ' Renumbering is offered for documentation orders only, a new start for Vuhr orders only,
        ' and organisation renumbering for both.
        Me.tmiRenumberSPos.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage AndAlso isDocuOrder
        Me.tmiNewStartSPos.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage AndAlso isVuhrOrder
        Me.tmiRenumberOrgNr.Visible = Not isReadOnlySpl AndAlso isPridarixAnlage AndAlso (isDocuOrder OrElse isVuhrOrder)
        ' The separator depends only on the read-only flag, not on which numbering items are
        ' visible.
        Me.sepSposHandling.Visible = Not isReadOnlySpl

        '=========================================
        ' Zeilen einfärben
        '=========================================
        Me.tmiSetLineColor.Enabled = isSelectionBackColorEnabled
        ' Enabling here depends on the order kind, but SetMenuItemEnableProperty later re-enables
        ' the colour items by selection alone on every selection change.
        Me.tmiRed.Enabled = isSelectionBackColorEnabled
        Me.tmiGreen.Enabled = isSelectionBackColorEnabled
        Me.tmiBlue.Enabled = isSelectionBackColorEnabled
        Me.tmiYellow.Enabled = isSelectionBackColorEnabled
        Me.tmiOrange.Enabled = isSelectionBackColorEnabled
        Me.tmiPink.Enabled = isSelectionBackColorEnabled
        Me.tmiNoColor.Enabled = isSelectionBackColorEnabled
        ' The colour submenu is hidden whenever colouring is not allowed, so its sub-items cannot
        ' be reached then.
        Me.tmiSetLineColor.Visible = isSelectionBackColorEnabled

        ' Filtering from the selection is offered in every mode.
        Me.tmiFilterFromSelection.Visible = True

    End Sub

    ''' <summary>
    ''' Runs on every grid selection change while active. It enables items from the selection shape
    ''' (none, one, several, top or bottom row), the cylinder group summary from
    ''' PositionenDataGridViewHelper and the order's write state.
    ''' </summary>
    Private Sub SetMenuItemEnableProperty()


        Dim dataGrid As DataGridView = CType(dgOrderPositions, DataGridView)
        Dim oneOrMoreRowsAreSelected As Boolean = dataGrid.SelectedRows.Count > 0
        Dim atLeastTwoRowsAreSelected As Boolean = dataGrid.SelectedRows.Count > 1
        Dim exactlyOneRowIsSelected As Boolean = oneOrMoreRowsAreSelected AndAlso Not atLeastTwoRowsAreSelected
        ' AndAlso keeps the row lookups safe on an empty grid: with no selected rows, Rows(0) and
        ' Rows(RowCount - 1), which would be Rows(-1), are never read.
        Dim topRowIsSelected As Boolean = oneOrMoreRowsAreSelected AndAlso dataGrid.Rows(0).Selected
        Dim bottomRowIsSelected As Boolean = oneOrMoreRowsAreSelected AndAlso dataGrid.Rows(dataGrid.RowCount - 1).Selected
        Dim anyPositionIsCopyable = CyriVikContext.CopiedPositionsCount > 0
        ' Summarises the selected rows (cylinder group membership, closure kinds, SchlNr presence,
        ' origin), which the cylinder group and conversion items below test.
        Dim positionInfos As PositionenDataGridViewHelper.SelectedRowsResult = PositionenDataGridViewHelper.GetSelectedRowsResult(dgOrderPositions)
        Dim isWriteable = CyriVikContext.IsCurrentOrderWriteable
        ' An order without Anlage counts as not SVA, so the docu-only order entry stays disabled.
        Dim isCurrentOrderSVA = CyriVikContext.CurrentOrder.Anlage IsNot Nothing AndAlso CyriVikContext.CurrentOrder.Anlage.IsSVA
        Dim isDocuOrder = CurrentAuftrag.AuftragsArt = Enums.AuftragsArt.DokuAuftrag
        Dim isVuhrOrder = CurrentAuftrag.AuftragsArt = Enums.AuftragsArt.Vuhr
        Dim isReadOnlySpl As Boolean = CurrentAuftrag.IsReadOnlySpl
        ' CylinderGroups
        Dim hasCylGroups As Boolean = CyriVikContext.HasCurrentOrderCylindergroups
        ' Needs writable spl, electronic columns not hidden, and a documentation or Vuhr order.
        ' And here is non-short-circuit, which makes no difference for Booleans.
        Dim hasExtendedCylGroups As Boolean = (Not isReadOnlySpl And Not tsbHideElecronic.Checked) AndAlso (isDocuOrder OrElse isVuhrOrder)

        tsbAddGroupKey.Enabled = isWriteable
        ' Inserting blanks inside the list is blocked as soon as the order has any cylinder group,
        ' while appending after a row or at the end stays allowed.
        tsbInsertBlank.Enabled = isWriteable AndAlso exactlyOneRowIsSelected AndAlso Not hasCylGroups
        tsbInsertSomeBlank.Enabled = isWriteable AndAlso exactlyOneRowIsSelected AndAlso Not hasCylGroups
        tsbAddSomeBlank.Enabled = isWriteable AndAlso exactlyOneRowIsSelected
        tsbAddBlankEndOfList.Enabled = isWriteable
        tsbDeleteItem.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected AndAlso Not positionInfos.AnyRowsCylinderGroups
        ' Moving needs a selection that is free of cylinder group rows and not already at the list
        ' edge. For example, selecting rows 0 and 3 disables Move Up because row 0 is selected.
        tsbMoveUp.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected AndAlso Not topRowIsSelected AndAlso positionInfos.NoRowsAreInCylinderGroups
        tsbMoveDown.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected AndAlso Not bottomRowIsSelected AndAlso positionInfos.NoRowsAreInCylinderGroups
        tsbCheckOrder.Enabled = isWriteable
        tmiMoveUp.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected AndAlso Not topRowIsSelected AndAlso positionInfos.NoRowsAreInCylinderGroups
        tmiMoveDown.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected AndAlso Not bottomRowIsSelected AndAlso positionInfos.NoRowsAreInCylinderGroups
        tmiNewItem.Enabled = isWriteable AndAlso exactlyOneRowIsSelected
        tmiAddBlankNonPridarix.Enabled = isWriteable AndAlso exactlyOneRowIsSelected AndAlso Not positionInfos.AllRowsAreInCylinderGroups AndAlso Not positionInfos.AnyRowsCylinderGroups
        tmiCopyToMemory.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected
        tmiCountForward.Enabled = isWriteable AndAlso exactlyOneRowIsSelected
        tmiCopyAboveField.Enabled = isWriteable AndAlso exactlyOneRowIsSelected AndAlso Not topRowIsSelected
        tmiCopyAboveRow.Enabled = isWriteable AndAlso exactlyOneRowIsSelected AndAlso Not topRowIsSelected
        tmiCopy.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected
        ' Pasting needs exactly one target row, something in the copy memory and an order without
        ' cylinder groups. HandleEvents updates the paste item right after copying, because
        ' copying does not change the selection.
        tmiCopyNextSPosNonPridarix.Enabled = isWriteable AndAlso exactlyOneRowIsSelected AndAlso anyPositionIsCopyable AndAlso Not hasCylGroups
        tmiCopySameSPos.Enabled = isWriteable AndAlso exactlyOneRowIsSelected AndAlso anyPositionIsCopyable AndAlso Not hasCylGroups
        tmiCopyNextSPos.Enabled = isWriteable AndAlso exactlyOneRowIsSelected AndAlso anyPositionIsCopyable AndAlso Not hasCylGroups
        tmiPasteItems.Enabled = isWriteable AndAlso exactlyOneRowIsSelected AndAlso anyPositionIsCopyable AndAlso Not hasCylGroups
        tmiNewOrderFromItems.Enabled = oneOrMoreRowsAreSelected
        ' The reorder and return entries do not test isWriteable; they are shown only in read-only
        ' spl mode, and the helper's selection summary decides them.
        tmiNewReorderWithClosure.Enabled = positionInfos.AllRowsHaveSchlNr
        tmiNewReorderWithClosureKeyReorder.Enabled = positionInfos.AllRowsHaveSchlNr
        tmiNewExtension.Enabled = oneOrMoreRowsAreSelected
        tmiNewExtensionNextSPosCopyFunctions.Enabled = oneOrMoreRowsAreSelected
        tmiCreateReturnAnnouncment.Enabled = positionInfos.AllRowsPridarixOriginated
        tmiCreateNewDocuonlyOrder.Enabled = oneOrMoreRowsAreSelected AndAlso isCurrentOrderSVA
        tmiDeleteItem.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected AndAlso Not positionInfos.AnyRowsCylinderGroups
        tmiNewOrderFromItems.Enabled = oneOrMoreRowsAreSelected
        tmiConvertToZClosure.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected AndAlso positionInfos.AllRowsAreIorMClosure
        tmiConvertToMClosure.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected AndAlso (positionInfos.AllRowsAreIClosure Or positionInfos.AllRowsAreZClosure)
        tmiApplyPlusCliqClosure.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected
        tmiConvertToElectronic.Enabled = False
        tmiConvertToMechanical.Enabled = False
        tmiAddGroupKey.Enabled = isWriteable
        tmiAddNewGroup.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected
        tmiAddNewElectonicKey.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected
        ' Deleting a group needs exactly one selected cylinder group row that is not an existing
        ' cylinder group. Building a group needs electronic rows outside any group.
        tmiCylinderGroupDeleteGroup.Enabled = hasExtendedCylGroups AndAlso exactlyOneRowIsSelected AndAlso positionInfos.AllRowsCylinderGroups AndAlso Not positionInfos.AnyRowExistingCylinderGroup
        tmiCylinderGroupFromSelection.Enabled = hasExtendedCylGroups AndAlso oneOrMoreRowsAreSelected AndAlso positionInfos.AllRowsElectronic AndAlso positionInfos.NoRowsAreInCylinderGroups
        tmiCylinderGroupIntegrateIntoGroup.Enabled = hasExtendedCylGroups AndAlso oneOrMoreRowsAreSelected AndAlso hasCylGroups AndAlso Not positionInfos.AnyRowsCylinderGroups
        tmiCylinderGroupNew.Enabled = hasExtendedCylGroups AndAlso positionInfos.NewCylinderGroupsAllowedHere
        tmiCylinderGroupNewPositions.Enabled = hasExtendedCylGroups AndAlso exactlyOneRowIsSelected AndAlso positionInfos.AllRowsCylinderGroups
        tmiSetSPosToNextFree.Enabled = isWriteable AndAlso exactlyOneRowIsSelected
        tmiRenumberSPos.Enabled = isWriteable
        tmiNewStartSPos.Enabled = isWriteable
        ' The conditions are checked left to right, so the order's E-closures are enumerated only
        ' when the order is writable, electronic columns are shown and the system type has every
        ' MOD_E bit.
        tmiRenumberOrgNr.Enabled = isWriteable AndAlso Not Me.tsbHideElecronic.Checked AndAlso (Me.matrix.SystemType And CyriVik.Common.AnlagenTyp.MOD_E) = CyriVik.Common.AnlagenTyp.MOD_E AndAlso CyriVikContext.CurrentOrder.GetCylinderESchliessungen().Any()

        ' These colour items depend on the selection alone and overwrite the order-kind enabling
        ' from SetMenuItemsVisibilities, but the parent entry below also needs a writable order
        ' and no cylinder group rows.
        tmiRed.Enabled = oneOrMoreRowsAreSelected
        tmiGreen.Enabled = oneOrMoreRowsAreSelected
        tmiBlue.Enabled = oneOrMoreRowsAreSelected
        tmiYellow.Enabled = oneOrMoreRowsAreSelected
        tmiOrange.Enabled = oneOrMoreRowsAreSelected
        tmiPink.Enabled = oneOrMoreRowsAreSelected
        tmiNoColor.Enabled = oneOrMoreRowsAreSelected

        Me.tmiSetLineColor.Enabled = isWriteable AndAlso oneOrMoreRowsAreSelected AndAlso Not positionInfos.AnyRowsCylinderGroups

        Me.tmiFilterFromSelection.Enabled = oneOrMoreRowsAreSelected

    End Sub

    ''' <summary>
    ''' The command is the item name without its first three characters, in lower case:
    ''' "tmiCopyToMemory" gives "copytomemory" and "tsbCheckOrder" gives "checkorder". Unlisted
    ''' commands go to the helper. Apart from checkorder and an empty filter selection, every
    ''' command ends with a status bar update and a full RefreshView.
    ''' </summary>
    Private Sub HandleEvents(ByVal sender As Object, ByVal e As EventArgs)

        Dim commandEvent As String = CType(sender, ToolStripItem).Name.Substring(3).ToLower
        Select Case commandEvent
            Case "addgroupkey"
                ' Eine leere Zeile mit neuem Anlagenschlüssel hinzufügen
                Me.matrix.MatrixHeaderFrame.tmiAddNewMasterkey_Click(Me.matrix.MatrixHeaderFrame.tmiAddNewMasterkey, EventArgs.Empty)
            Case "copytomemory"
                If _dataGridHelper IsNot Nothing Then
                    _dataGridHelper.HandleEvents(sender)
                End If
                ' Copying does not change the selection, so the paste item is updated here rather
                ' than waiting for SelectionChanged.
                SetEnabledPropertyForMenuItem(Me.tmiPasteItems, CyriVikContext.IsCurrentOrderWriteable AndAlso Me.dgOrderPositions.SelectedRows.Count = 1 AndAlso CyriVikContext.CopiedPositionsCount > 0)
            Case "cylindergroupdeletegroup"
                ' The cylinder group commands call the helper without a Nothing check; they rely
                ' on the menu enabling, which requires a bound order for which DataBindInternal
                ' created the helper.
                Me._dataGridHelper.CylinderGroupDeleteGroup(Me.dgOrderPositions)
            Case "cylindergroupfromselection"
                Me._dataGridHelper.CylinderGroupFromSelection(Me.dgOrderPositions)
            Case "cylindergroupintegrateintogroup"
                Me._dataGridHelper.CylinderGroupIntegrateIntoGroup(Me.dgOrderPositions)
            Case "cylindergroupnew"
                Me._dataGridHelper.CylinderGroupNew(Me.dgOrderPositions)
            Case "cylindergroupnewpositions"
                Me._dataGridHelper.CylinderGroupNewPositions(Me.dgOrderPositions)
            Case "addnewgroup"
                ' Each distinct selected closure gets one group. A UserInformationException stops
                ' only that closure and appears in the title label, and the loop continues with
                ' the next one. Afterwards the header refreshes exactly those closures and the
                ' grid repaints.
                Dim selectedClosures = GetSelectedUniqueClosures()
                For Each selectedClosure In selectedClosures
                    Try
                        selectedClosure.AddElectronicGroup(Nothing)
                    Catch eX As UserInformationException
                        OnMatrixNotification(Me, New NotificationEventArgs(eX.Message))
                    End Try
                Next

                Me._matrixHeader.RefreshClosures(selectedClosures.ToArray)
                Me.dgOrderPositions.Invalidate()

            Case "addnewelectonickey"
                ' Same flow as addnewgroup, but each distinct selected closure receives a new
                ' electronic key.
                Dim selectedClosures = GetSelectedUniqueClosures()
                For Each selectedClosure In selectedClosures
                    Try
                        selectedClosure.AddElectronicKey()
                    Catch eX As UserInformationException
                        OnMatrixNotification(Me, New NotificationEventArgs(eX.Message))
                    End Try
                Next

                Me._matrixHeader.RefreshClosures(selectedClosures.ToArray)
                Me.dgOrderPositions.Invalidate()

            Case "checkorder"
                ' Eine Prüfung der Verbindungen und Sortierung der Spalten veranlassen
                Dim nevm = New ParentFormMethodInvokerEventArgs(ParentFormMethodInvokerEventArgs.Method.CheckOrder)
                OnMethodInvoked(Me, nevm)
                Return
            Case "red", "green", "blue", "yellow", "orange", "pink", "nocolor"
                ' The colour name itself is passed on, e.g. "nocolor", so menu item names must
                ' match what SetLineColor expects.
                If _dataGridHelper IsNot Nothing Then
                    _dataGridHelper.SetLineColor(Me.dgOrderPositions, commandEvent)
                End If

            Case "filterfromselection"

                ' Builds a comma list of position numbers from the selected rows. For example,
                ' numbers 3 and 7 give "3, 7, ", then Trim gives "3, 7," and Trim(",") gives "3,
                ' 7", which becomes the position filter.
                If Me.dgOrderPositions.SelectedRows.Count <> 0 Then

                    Dim spos As String
                    spos = String.Empty

                    For Each row As DataGridViewRow In Me.dgOrderPositions.SelectedRows
                        spos += DirectCast(DirectCast(row.DataBoundItem, DataRowView).Row, PositionenRow).AuftragsPositionNr & ", "
                    Next

                    spos = spos.Trim().Trim(","c)

                    CyriVikContext.CurrentPositionView.SetPositionNoFilter(spos)

                Else
                    ' Nothing is selected, so nothing is filtered and the refresh below is
                    ' skipped.
                    Exit Sub
                End If

            Case "copynextspos"
                ' After the helper copies to the next SPos, a full DataBind reloads the data, and
                ' RefreshView below rebinds once more with scroll preserved.
                If _dataGridHelper IsNot Nothing Then
                    _dataGridHelper.HandleEvents(sender)
                End If
                ' Anzeige update erforderlich
                DataBind()
            Case Else
                ' All other commands, e.g. "moveup" from tsbMoveUp or tmiMoveUp, go to the helper
                ' when one exists.
                If _dataGridHelper IsNot Nothing Then
                    _dataGridHelper.HandleEvents(sender)
                End If
        End Select

        ' Commands can add, remove or recolour rows, so the counts and the whole matrix are
        ' rebuilt after each one.
        ShowStatusBarText()
        RefreshView()

    End Sub
    Private Sub dgOrderPositions_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Selection changes on an inactive view would read order state that may belong to another
        ' view, so they are ignored until activation.
        If IsActive Then
            SetMenuItemEnableProperty()
        End If

    End Sub
    Private Shared Sub dgOrderPositions_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
        ' A right-click on a cell that is not already selected replaces the selection with that
        ' cell, so the context menu acts on the clicked row. A right-click inside an existing
        ' multi-row selection keeps it, and header clicks (index -1) are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso e.Button = MouseButtons.Right Then
            Dim dataGrid As DataGridView = CType(sender, DataGridView)
            If Not dataGrid.Rows(e.RowIndex).Selected Then
                dataGrid.ClearSelection()
                dataGrid(e.ColumnIndex, e.RowIndex).Selected = True
            End If
        End If
    End Sub

    Private Sub dgOrderPositions_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
        ' Only vertical grid scrolling is mirrored; the new first row index goes to the matrix
        ' body, and the helper revalidates the item positions for the rows now shown.
        If e.ScrollOrientation <> ScrollOrientation.HorizontalScroll Then
            _matrixBody.FirstDisplayedScrollingRowIndex = e.NewValue
            If Not IsNothing(_dataGridHelper) Then
                _dataGridHelper.ValidateAllItemPositions(dgOrderPositions)
            End If
        End If
    End Sub
#End Region

#Region "Event Handler (Data changes in position view & order)"

    Private Sub OnFilterIsInChangingProcess(ByVal sender As Object, ByVal e As StateChangedEventArgs)

        ' True marks the start of a filter change, during which the view raises many list events;
        ' they are muted until the change ends.
        If e.NewState Then
            _ignoreDataChangingEvents = True
            Return
        End If

        ' An active view rebinds the filtered views at once, keeping the scroll position. An
        ' inactive one leaves the flag set until ActivateControl clears it and rebinds because
        ' _mustRefreshData is True.
        If Me.IsActive Then
            DataBindInternal(_positionsView, _columnsView, _isElectronicSystem, True)
            _matrixBody.Invalidate()
            _ignoreDataChangingEvents = False
        Else
            _mustRefreshData = True
        End If


    End Sub

    ''' <summary>
    ''' An inactive view only records that it must rebind on its next activation.
    ''' The view lets go of a closed order's lists (a new order binds them again): Send order saves
    ''' the closed order on its worker thread, whose list resets rebound the view there, off the
    ''' window's thread, and Mono's drawing did not survive it.
    ''' </summary>
    Private Sub OnOrderChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Unbinding the grid and calling CleanUp leaves neither the grid nor the DataView handlers
        ' attached to the closed order's lists.
        If CyriVikContext.CurrentOrder Is Nothing Then
            dgOrderPositions.DataSource = Nothing
            CleanUp()
        End If
        ' An active view rebinds to the new order and repaints. An inactive view rebinds on its
        ' next ActivateControl.
        If Me.IsActive Then
            DataBind()
            InvalidateMatrix()
            _ignoreDataChangingEvents = False
        Else
            _mustRefreshData = True
        End If
    End Sub

    Protected Sub OnBeginClosingCurrentOrder(ByVal sender As Object, ByVal e As EventArgs)
        ' Closing mutes list updates; OnOrderChanged or a later activation clears the flag again.
        _ignoreDataChangingEvents = True
    End Sub

    Protected Sub OnBeforeSaveCurrentOrder(ByVal sender As Object, ByVal e As EventArgs)
        ' Saving can raise many list changes; they are muted here and OnAfterSaveCurrentOrder
        ' clears the flag afterwards.
        _ignoreDataChangingEvents = True
    End Sub

    Protected Sub OnAfterSaveCurrentOrder(ByVal sender As Object, ByVal e As EventArgs)
        _ignoreDataChangingEvents = False
    End Sub

    ''' <summary>
    ''' Zuständig für das Öffnen der Dialogs zum Setzen Schliessung und Funktion
    ''' </summary>
    ''' <param name="sender">Der Auslöser des Events (hier Button)</param>
    ''' <param name="e">EventArgument</param>
    ''' <remarks></remarks>
    Private Sub btnMacro_Click(sender As Object, e As EventArgs)

        ' SetFunktionenByMacro fills warnings by reference; any warning text is shown as
        ' information before the rebind. An exception shows an error, and the view is then not
        ' refreshed.
        Try
            Dim warnings As String = String.Empty
            Me.InfoManager.OrderManager.SetFunktionenByMacro(CyriVikContext.CurrentOrder, Me.txtMacro.Text, warnings)
            If warnings.Length > 0 Then
                Common.ExceptionHandler.ShowInformation(warnings, "", Nothing, MessageBoxButtons.OK, "")
            End If
            RefreshView()
        Catch ex As Exception
            Common.ExceptionHandler.ShowError(ex.Message, ex)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Zuständig für das Anzeigen der Elektronik-Schliessungen
    ''' </summary>
    ''' <param name="sender">Der Auslöser des Events (hier Button)</param>
    ''' <param name="e">EventArgument</param>
    ''' <remarks></remarks>
    Private Sub tsbHideElecronic_Click(sender As Object, e As EventArgs) Handles tsbHideElecronic.Click

        ' A checked button means electronic columns are hidden, so the electronic flag is its
        ' negation. The columns view is rebuilt for that flag, the filter broker is told, and the
        ' menu visibilities are recomputed from the new flag.
        _isElectronicSystem = Not tsbHideElecronic.Checked
        DataBindInternalWithReinitialize(_isElectronicSystem)
        Me.PositionFilterBroker.CurrentlyShowElectronic = _isElectronicSystem

        SetMenuItemsVisibilities()

    End Sub

    Private Sub txtMacro_KeyDown(sender As Object, e As KeyEventArgs)
        ' Enter in the macro box runs the same path as the button, including its enabled check
        ' through PerformClick.
        If e.KeyCode = Keys.Enter Then
            btnMacro.PerformClick()
        End If
    End Sub

    Private Sub OnMatrixNotification(ByVal sender As Object, ByVal e As NotificationEventArgs)
        ' Notifications from the painter and from the helper end up in the view title label.
        Me.LblViewTitle.SetNotificationText(e.Notification, 1500, True)
    End Sub

    Private Sub HandleChangeCellColor(sender As Object, e As ChangeCellColorEventArgs)
        Try
            ' Indices outside the grid return without change, and any exception while styling is
            ' logged instead of reaching the helper.
            If dgOrderPositions Is Nothing OrElse dgOrderPositions.Rows.Count - 1 < e.RowIndex OrElse
                dgOrderPositions.Rows(e.RowIndex).Cells.Count - 1 < e.ColumnIndex Then Return

            If e.ColumnIndex < 0 Then Return

            Dim cell As DataGridViewCell = dgOrderPositions.Rows(e.RowIndex).Cells(e.ColumnIndex)
            ' Selection colours are set to the same values, so a marked cell keeps its colours
            ' while selected and its tooltip carries the message.
            cell.Style.BackColor = e.BackColor
            cell.Style.SelectionBackColor = e.BackColor
            cell.Style.ForeColor = e.ForeColor
            cell.Style.SelectionForeColor = e.ForeColor
            cell.ToolTipText = e.Message
        Catch ex As Exception
            If Log.IsErrorEnabled Then Log.Error(ex.Message & Environment.NewLine & ex.StackTrace)
        End Try
    End Sub

    Private Shared Sub OnConformationRequired(ByVal sender As Object, ByVal e As ConformationEventArg)
        ' Any answer other than Yes, including closing the dialog, cancels the requesting action.
        If Common.ExceptionHandler.ShowQuestion(e.Message, Properties.Resources.DialogTitle_Conformation, MessageBoxButtons.YesNo, Nothing, "") <> DialogResult.Yes Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Scroll wurde in einem angekoppelten Matrix-Frame geändert. 
    ''' </summary>
    ''' <param name="sender">Der Auslöser des Events</param>
    ''' <param name="e">EventArgument</param>
    ''' <remarks></remarks>
    Public Sub OnMatrixScrollChanged(ByVal sender As Object, ByVal e As ScrollEventArgs)

        'Scroll the headers
        If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then
            ' Horizontal matrix scrolling shifts only the header, by the change in pixels. For
            ' example, an old value of 40 and a new value of 100 move it by 60, and the grid is
            ' not touched.
            _matrixHeader.HScrollChanged(e.NewValue - e.OldValue)
            Exit Sub
        End If

        'Scroll the Datagrid
        Dim firstScrollIndex As Integer = e.NewValue \ _matrixPaint.RasterSize

        ' Vertical pixels become a row index by integer division by the raster size. For example,
        ' NewValue 250 with RasterSize 22 gives 11, which
        ' SetFirstDisplayedScrollingRowIndexForDataGrid then clamps to the grid's rows.
        SetFirstDisplayedScrollingRowIndexForDataGrid(firstScrollIndex)
    End Sub

    Private Shared Sub OnSelectedRowChanged(ByVal sender As Object, ByVal e As IndexChangedEventArgs)

    End Sub

    Private Sub OnMatrixWidthChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The size is recalculated first because a new width can show or hide the body's scroll
        ' bars, which RefreshMargins then reads.
        _matrixBody.RecalculateSize()
        RefreshMargins()
    End Sub

    ''' <summary>
    ''' Mirrors position view changes into the matrix body one row at a time. A Reset rebinds
    ''' everything and returns early, because the rebind repaints on its own.
    ''' </summary>
    Private Sub RowsChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)

        ' InvalidRowState returns False for an index outside the view. For example, deleting the
        ' last of 5 rows gives NewIndex 4 against Count 4, and DeleteRow(4) still runs.
        If _ignoreDataChangingEvents OrElse InvalidRowState(DirectCast(sender, DataView), e.NewIndex) Then
            Exit Sub
        End If

        Select Case e.ListChangedType
            Case System.ComponentModel.ListChangedType.ItemAdded
                ' A new row is inserted into the painter before its functions are drawn, then the
                ' body size grows and the status bar counts update through OnActivation(False).
                _matrixPaint.InsertRow(e.NewIndex)
                _matrixPaint.RefreshFunctionsRow(e.NewIndex)
                _matrixBody.RecalculateSize()
                OnActivation(False)
            Case System.ComponentModel.ListChangedType.ItemChanged
                _matrixPaint.RefreshFunctionsRow(e.NewIndex)
                ' Refresh-DataGrid to ensure that changes in functions-matrix will be updated in DataGrid too.
                Me.dgOrderPositions.Invalidate()
            Case System.ComponentModel.ListChangedType.ItemDeleted
                _matrixPaint.DeleteRow(e.NewIndex)
                _matrixBody.RecalculateSize()
                OnActivation(False)
            Case System.ComponentModel.ListChangedType.ItemMoved
                ' A move redraws both affected rows rather than shifting the painter's rows.
                _matrixPaint.RefreshFunctionsRow(e.OldIndex)
                _matrixPaint.RefreshFunctionsRow(e.NewIndex)
            Case System.ComponentModel.ListChangedType.Reset
                DataBindInternal(_positionsView, _columnsView, _isElectronicSystem, True)
                Exit Sub
        End Select

        InvalidateMatrixBody()

    End Sub

    Private Sub ColumnsChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)

        If _ignoreDataChangingEvents Then
            Exit Sub
        End If

        ' Mirrors column view changes into the header painter. Added columns are taken from the
        ' view at the new index as SchliessungenRow.
        Dim dataView As System.Data.DataView = CType(sender, System.Data.DataView)
        If InvalidRowState(dataView, e.NewIndex) Then
            Exit Sub
        End If

        Dim column As SchliessungenRow
        Select Case e.ListChangedType
            Case System.ComponentModel.ListChangedType.ItemAdded

                column = CType(dataView(e.NewIndex).Row, SchliessungenRow)
                _matrixPaint.InsertColumn(column, e.NewIndex)
                _matrixBody.RecalculateSize()
                OnActivation(False)
            Case System.ComponentModel.ListChangedType.ItemChanged
                _matrixPaint.RefreshColumnHeader(e.NewIndex)
                _matrixBody.RecalculateSize()
                OnActivation(False)

            Case System.ComponentModel.ListChangedType.ItemDeleted
                _matrixPaint.RemoveColumn(e.NewIndex)
                _matrixBody.RecalculateSize()
                OnActivation(False)

                ' Removing a column also repaints the grid, since grid cells can depend on the
                ' removed column.
                Me.dgOrderPositions.Invalidate()

            Case System.ComponentModel.ListChangedType.ItemMoved
                ' Moved columns are reordered in the painter without resizing the body.
                _matrixPaint.MoveColumn(e.OldIndex, e.NewIndex)
            Case System.ComponentModel.ListChangedType.Reset
                DataBindInternal(_positionsView, _columnsView, _isElectronicSystem, True)
                Exit Sub
        End Select

        ' Column changes affect both header and body, so both frames repaint, unless the view is
        ' inactive.
        InvalidateMatrix()

    End Sub

    ''' <summary>
    ''' Collects the closures of the selected positions without duplicates, keyed by ID and in the
    ''' order first seen; positions without a closure are skipped. For example, rows with closures
    ''' A, A and B give [A, B]. The dictionary serves only as a set.
    ''' </summary>
    Private Function GetSelectedUniqueClosures() As List(Of SchliessungenRow)

        Dim processedClostureIds As New Dictionary(Of Guid, Object)
        Dim uniqueClosures As New List(Of SchliessungenRow)

        For i As Integer = 0 To dgOrderPositions.SelectedRows.Count - 1

            Dim zeile As PositionenRow = DirectCast(DirectCast(dgOrderPositions.SelectedRows(i).DataBoundItem, DataRowView).Row, PositionenRow)
            Dim closure = zeile.SchliessungenRow
            If closure IsNot Nothing Then
                If Not processedClostureIds.ContainsKey(closure.ID) Then
                    processedClostureIds.Add(closure.ID, Nothing)
                    uniqueClosures.Add(closure)
                End If
            End If
        Next

        Return uniqueClosures

    End Function

    Private Sub OnSuspendOrderChangeTracking()
        ' Muted until the resume event, which also rebinds.
        _ignoreDataChangingEvents = True
    End Sub

    Private Sub OnResumeOrderChangeTracking()
        ' The rebind catches up with every change skipped while tracking was suspended.
        _ignoreDataChangingEvents = False
        RefreshView()
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Only orders with at least one AnlagenKopf row feed the installation control, which gets the
    ''' first header row's order kind and the first AnlagenKopf row.
    ''' </summary>
    Private Sub DataBindInstallation()
        Dim order = CyriVikContext.CurrentOrder
        If order IsNot Nothing AndAlso order.AnlagenKopf.Rows.Count > 0 Then
            Me.ctlInstallation.OrderType = order.AuftragsKopf(0).AuftragsArt
            Me.ctlInstallation.Initialize(order.AnlagenKopf(0), order.Kopf.CliqGo)
        End If


    End Sub


    ''' <summary>
    ''' Alle Daten binden, wenn sich die Static Datenbasis geändert hat
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DataBindInternalWithReinitialize(ByVal isElectronicSystem As Boolean)

        Dim positionen As DataView = Nothing
        Dim spalten As DataView = Nothing

        ' CBool is True when any VVN_LIKE bit is set, a weaker test than the full-bit match used
        ' for macros and menus.
        Me.colSPos.Visible = CBool((Me.matrix.SystemType And CyriVik.Common.AnlagenTyp.VVN_LIKE))
        ' The positions view comes from the context's position view. The column view exists only
        ' for orders with an AnlagenKopf row and is filtered by the electronic flag.
        DataBindInstallation()

        Dim order = CyriVikContext.CurrentOrder
        Dim positionView = CyriVikContext.CurrentPositionView
        If positionView IsNot Nothing Then
            positionen = positionView.CurrentView
        End If
        If order IsNot Nothing AndAlso order.AnlagenKopf.Rows.Count > 0 Then
            spalten = order.AnlagenKopf(0).GetSchliessungenForMatrixColumns(isElectronicSystem)
        End If

        'Datagrid neu binden um sicher zu gehen, dass gelöschte Datagridspalten wieder vorhanden sind
        Me.dgOrderPositions.DataSource = Nothing
        ' When there is no position view, the grid stays unbound and shows no rows.
        Me.dgOrderPositions.DataSource = positionen

        'Get current zoom to initialize datasource.
        'Initialization is done in the datagrid bound event
        If dgOrderPositions.Rows.Count > 0 Then
            ' The matrix row height is set to the grid's first row height so both controls scroll
            ' in the same pixel steps. With no rows, the previous raster size remains.
            Me.matrix.RasterSize = dgOrderPositions.Rows(0).Height
        End If

        ' A full reinitialize starts at the top-left (preserveAutoscroll False).
        DataBindInternal(positionen, spalten, isElectronicSystem, False)

        ' Cleared even when no columns view could be built, so the next activation does not retry
        ' a full bind.
        _mustRefreshData = False

    End Sub

    Private Sub DataBindInternal(ByVal zeilenRows As DataView, ByVal spaltenRows As DataView, ByVal isElectronicSystem As Boolean, ByVal preserveAutoscroll As Boolean)

        ' Rebinds the header painter to the given rows and columns and rebuilds the helper and
        ' list handlers. With spaltenRows Nothing it only leaves the view cleaned up and unbound.
        Dim scrollPosition As Point

        Try
            Me.SuspendLayout()

            If preserveAutoscroll Then
                ' The body's current scroll offset is captured before CleanUp unbinds the painter,
                ' and after rebinding it is restored through ScrollTo once RecalculateSize has set
                ' the new range.
                scrollPosition.X = _matrixBody.AutoScrollPosition.X
                scrollPosition.Y = _matrixBody.AutoScrollPosition.Y
            Else
                scrollPosition.X = 0
                scrollPosition.Y = 0
            End If

            Dim kopfId As String = String.Empty
            If CyriVikContext.CurrentAuftragsKopfRow IsNot Nothing Then
                kopfId = CyriVikContext.CurrentAuftragsKopfRow.ID.ToString()
            End If

            ' The expanded columns are kept only when rebinding the same order header. VB string =
            ' treats Nothing as empty, so a first bind without a header row also counts as the
            ' same.
            Dim isSameAnlagenKopfId As Boolean = _auftragsKopfId = kopfId
            _auftragsKopfId = kopfId

            Dim selectedKeys As List(Of Guid) = Nothing
            If isSameAnlagenKopfId Then
                selectedKeys = _matrixHeader.MatrixPainter.GetExpandedColumnIds()
            End If

            ' CleanUp detaches the old handlers and the helper and unbinds the painter. It also
            ' resets the _positionsView, _columnsView and _isElectronicSystem fields, which is why
            ' they are assigned again from the parameters below.
            CleanUp()

            ' Without columns the view stays unbound. The fields are then Nothing, so later
            ' RefreshView calls bind nothing either.
            If spaltenRows IsNot Nothing Then

                _positionsView = zeilenRows
                _columnsView = spaltenRows
                _isElectronicSystem = isElectronicSystem
                ' The rows view is bound before the expanded columns are restored, and the body
                ' size is recalculated before scrolling so the restored offset lies within the
                ' range.
                _matrixHeader.MatrixPainter.DataBind(_columnsView, zeilenRows, isElectronicSystem)

                _matrixHeader.MatrixPainter.ExpandColumns(selectedKeys)

                _matrixBody.RecalculateSize()
                _matrixBody.ScrollTo(scrollPosition)

                ' Forced so the margins, filters and status bar refresh even while the view is not
                ' yet marked active.
                OnActivation(True)

                ' A new helper is created on every bind because CleanUp disposed the previous one.
                ConfigureFataGridHelper()

                Me.InvalidateMatrix()

                ' List handlers are attached last so events raised during binding do not patch a
                ' half-built painter.
                AddHandler _positionsView.ListChanged, AddressOf RowsChanged
                AddHandler _columnsView.ListChanged, AddressOf ColumnsChanged
            End If

        Catch ex As Exception
            ' A failed bind leaves the view unbound rather than partly bound, and the exception is
            ' rethrown. The Finally block always resumes layout.
            CleanUp()
            Throw

        Finally

            Me.ResumeLayout()
        End Try

    End Sub

    Private Sub VisualStyleChanged(sender As Object, e As UserPreferenceChangedEventArgs)
        ' Graphics are rebuilt only when the visual style changes, but the scroll bar sizes are
        ' reread on every preference change because other categories can change them too.
        If e.Category = UserPreferenceCategory.VisualStyle Then
            _matrixHeader.MatrixPainter.RefreshGraphics(RefreshReason.VisualStylesChanged)
            InvalidateMatrix()
        End If

        _hScrollBarHeight = SystemInformation.HorizontalScrollBarHeight
        _vScrollBarWidth = SystemInformation.VerticalScrollBarWidth

        If Me.IsActive Then
            Me.RefreshMargins()
        End If
    End Sub

    Private Sub SetFirstDisplayedScrollingRowIndexForDataGrid(ByVal index As Integer)

        ' Clamps the index into the grid's rows; an empty grid is left alone. For example, with 10
        ' rows an index of 15 becomes 9 and -3 becomes 0.
        If dgOrderPositions.RowCount = 0 Then Return

        If index < 0 Then
            index = 0
        End If

        Dim maxIndex As Integer = dgOrderPositions.RowCount - 1
        If index > maxIndex Then
            index = maxIndex
        End If

        dgOrderPositions.FirstDisplayedScrollingRowIndex = index

    End Sub

    Private Sub CleanUp()


        ' Every step checks for Nothing, so CleanUp can run repeatedly. Unbinding the painter at
        ' the end needs _matrixHeader from LoadControl.
        If _positionsView IsNot Nothing Then
            RemoveHandler _positionsView.ListChanged, AddressOf RowsChanged
            _positionsView = Nothing
        End If

        If _columnsView IsNot Nothing Then
            RemoveHandler _columnsView.ListChanged, AddressOf ColumnsChanged
            _columnsView = Nothing
        End If

        If _dataGridHelper IsNot Nothing Then
            RemoveHandler _dataGridHelper.ConformationRequired, AddressOf OnConformationRequired
            RemoveHandler _dataGridHelper.MatrixNotification, AddressOf OnMatrixNotification
            _dataGridHelper.Dispose()
            _dataGridHelper = Nothing
        End If

        ' Reset so a bind without columns does not keep the previous order's electronic state.
        _isElectronicSystem = False

        _matrixHeader.MatrixPainter.DataBind(Nothing, Nothing, False)

    End Sub

    Private Sub OnActivation(ByVal forceActions As Boolean)

        ' forceActions True runs the refresh even for an inactive view, as after a bind. List
        ' changes pass False, so they only refresh an active view.
        If IsActive OrElse forceActions Then

            matrix.UseAdvancedGraphics = True
            RefreshSpecialFilter()
            RefreshMargins()
            ShowStatusBarText()
            ' The filter broker gets the current header row and the electronic flag, so filter
            ' buttons match the order just bound.
            PositionFilterBroker.RefreshFilterAppearance(CyriVikContext.CurrentAuftragsKopfRow, _isElectronicSystem)

            _matrixBody.Focus()

        End If

    End Sub

    Private Sub RefreshSpecialFilter()

        ' Any MZ_LIKE bit shows the MZ filter. Hiding electronic columns is offered only for
        ' electronic orders that are neither MS624 nor VVN.
        tsbFilterMZClosures.Visible = CBool((matrix.SystemType And CyriVik.Common.AnlagenTyp.MZ_LIKE))

        tsbHideElecronic.Visible = CyriVikContext.IsCurrentOrderElectronic _
            AndAlso matrix.SystemType <> CyriVik.Common.AnlagenTyp.MS624 _
            AndAlso matrix.SystemType <> CyriVik.Common.AnlagenTyp.VVN

        tsbFilterECylinder.Visible = CyriVikContext.IsCurrentOrderElectronic

        tsbShowCylinderGroups.Visible = CyriVikContext.HasCurrentOrderCylindergroups

        ' The special label and separator appear when any of the three filter buttons shows; the
        ' cylinder group button does not count.
        tslSpecial.Visible = tsbFilterMZClosures.Visible OrElse tsbHideElecronic.Visible OrElse tsbFilterECylinder.Visible
        ToolStripSeparator3.Visible = tsbFilterMZClosures.Visible OrElse tsbHideElecronic.Visible OrElse tsbFilterECylinder.Visible

    End Sub

    ''' <summary>
    ''' Ermittelt, ob die Zeile am angegebenen Index gelöscht oder abgetrennt ist.
    ''' </summary>
    ''' <param name="dv">Dataview in der die Position überprüft wird.</param>
    ''' <param name="index">Index der zu überprüfenden Position in der DataView.</param>
    ''' <returns>True wenn Zeile gelöscht ist.</returns>
    Private Shared Function InvalidRowState(ByVal dv As DataView, ByVal index As Integer) As Boolean

        ' Nothing, negative or out-of-range indices count as valid, so the list event handlers go
        ' on with the update.
        If dv Is Nothing OrElse index < 0 OrElse index > dv.Count - 1 Then
            Return False
        End If

        ' Only Deleted or Detached rows count as invalid; the event handlers skip those events.
        Dim state As DataRowState = dv(index).Row.RowState
        Return state = DataRowState.Deleted OrElse state = DataRowState.Detached

    End Function

    Private Sub AssociateMenuItems(ByVal items As ToolStripItemCollection)

        For Each item As ToolStripItem In items

            ' Separators and other non-menu items are skipped, and submenus are walked
            ' recursively.
            If TypeOf (item) Is ToolStripMenuItem Then
                If CType(item, ToolStripMenuItem).HasDropDownItems Then
                    AssociateMenuItems(CType(item, ToolStripMenuItem).DropDownItems)
                Else
                    AddHandler item.Click, AddressOf HandleEvents
                End If
            End If

        Next

    End Sub

    Private Sub ConfigureFataGridHelper()

        ' Constructed with the current _isElectronicSystem, which DataBindInternal has just set.
        _dataGridHelper = New PositionenDataGridViewHelper(Nothing, Me.dgOrderPositions, InfoManager, _isElectronicSystem, NewOrderDelegate)

        Dim sposcolIndex As Integer = Me.colSPos.Index
        Dim closcolIndex As Integer = Me.colClosureNr.Index
        Dim altMarkCol As Integer = -1

        'Handle PRIDARIX vs NON-PRIDARIX constellation
        If ((Me.matrix.SystemType And CyriVik.Common.AnlagenTyp.VVN_LIKE) <> CyriVik.Common.AnlagenTyp.VVN_LIKE) Then
            'No PRIDARIX Anlage
            sposcolIndex = -1
            ' Systems without every VVN_LIKE bit have no SPos column (-1), use the marking column
            ' in place of the closure number column and add the alternative marking column.
            closcolIndex = Me.colMarking.Index
            altMarkCol = Me.colAltMarking.Index

            'Hide unneeded columns. Note, this change MUST be applied only for CURRENT session. It has its
            'effects only for user settings, not for columns itself (no designer).

            Me.colClosureNr.Visible = False

        Else
            'PRIDARIX Anlage
            Me.colMarking.Visible = False
            ' VVN_LIKE systems hide both marking columns and keep SPos and the closure number
            ' columns.
            Me.colAltMarking.Visible = False
        End If

        'Ist anderen Index von sPosColIndex & Schliessungscoll, muss die Funktion erweitert werden.
        'Andernfalls sortiert oder scrollt matrix falsch
        _dataGridHelper.InitializeColumns(dgOrderPositions.Width, -1, -1, -1, -1, sposcolIndex, closcolIndex, -1, -1, -1, _
                                          Me.colPosNr.Index, Me.colDescription1.Index, Me.colDescription2.Index, _
                                          Me.colESchliessung.Index, Me.colEMarking.Index, altMarkCol, _
                                          -1, -1, -1, -1, -1, -1, -1, -1, -1, -1)

        'Notification events and conformation request
        AddHandler _dataGridHelper.ConformationRequired, AddressOf OnConformationRequired
        ' The helper's notifications and confirmations use the same handlers as the painter's, so
        ' both sources show messages in the title label and ask through the same Yes/No dialog.
        AddHandler _dataGridHelper.MatrixNotification, AddressOf OnMatrixNotification
        AddHandler _dataGridHelper.ChangeCellColor, AddressOf HandleChangeCellColor

    End Sub

    Private Sub matrix_NewOrderForGS(positionen As SortedList(Of Guid, SchliessungenRow)) Handles matrix.NewOrderForGS
        ' Needs a bound order, since the helper exists only after DataBindInternal found a columns
        ' view.
        _dataGridHelper.NewReorderWithClosure(positionen)
    End Sub

    Private Sub MainView_Functions_KeyDown(sender As Object, e As KeyEventArgs) Handles matrix.KeyDown, dgOrderPositions.KeyDown, Me.KeyDown

        ' Keys already handled by another handler are left alone.
        If e.Handled Then
            Exit Sub
        End If

        ' Only Alt or Ctrl combinations are offered to the matrix's context menu shortcuts. When
        ' one is used, KeyPress is suppressed so the key does not also reach a grid cell.
        If e.Alt OrElse e.Control Then
            e.Handled = Me.matrix.HandleContextMenuKeyDown(e)
            e.SuppressKeyPress = e.Handled
        End If

    End Sub

    Private Sub matrix_NewExtensionForGroup(eGroup As DataAccessLayer.DsAuftrag.EGruppenRow) Handles matrix.NewExtensionForGroup

        ' A new extension for the electronic group is requested from the parent form through the
        ' method-invoked event, with the group passed along.
        Dim evargs As New NewLockingExtensionEventArgs(NewLockingExtensionEventArgs.Method.NewExtensionForElectronicGroup, eGroup)
        OnMethodInvokedNewLockingExtension(Me, evargs)

    End Sub

#End Region

End Class
