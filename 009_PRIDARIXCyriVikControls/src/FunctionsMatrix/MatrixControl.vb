' Builds a matrix display from a header frame and a body frame that share one painter, and draws
' the expand/collapse glyphs on column headers. MatrixControl creates the MatrixPaint in its
' constructor and hands it to both frames through Initialize. It also passes the frames' key
' presses and their order and extension events on to its own callers. The frames read the system
' type back through their container reference. MatrixPaint uses themed tree-view glyphs where
' visual styles offer them and bitmap resources otherwise.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager.FunctionsMatrix
Imports PRIDARIX.CyriVik.InformationManager

Namespace FunctionsMatrix
    Partial Public Class MatrixControl
        Inherits CyriVikControlBase

        Public Sub New()
            MyBase.New()

            'Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            ' Set before the painter is built, because the painter and the body frame take their
            ' initial mode from this field rather than from the property setter.
            _useAdvancedGraphics = True

            ' The second brush is a lighter tint of ForeColor, with each channel moved about
            ' halfway toward 255 by CalculateBrightness.
            MatrixPainter = New MatrixPaint(InfoManager, New SolidBrush(Me.ForeColor), _
                New SolidBrush(System.Drawing.Color.FromArgb(CalculateBrightness(Me.ForeColor.R), CalculateBrightness(Me.ForeColor.G), CalculateBrightness(Me.ForeColor.B))), _useAdvancedGraphics, UIScaling)
            ' Twice 11 pixels, scaled: 22 at a scaling of 1.0, 33 at 1.5.
            MatrixPainter.RasterSize = CInt(11.0F * 2 * UIScaling)

            ' Both frames get the same painter instance, so a RasterSize change made through this
            ' control reaches both of them.
            Me.MatrixHeaderFrame.Initialize(Me, MatrixPainter)
            Me.MatrixBodyFrame.Initialize(Me, MatrixPainter)

            Me.MatrixBodyFrame.ActiveSelection = _useAdvancedGraphics
        End Sub

        ''' <summary>
        ''' CInt rounds halves to even, so a channel of 0 gives 0 + CInt(127.5) = 128, 100 gives 100
        ''' + CInt(77.5) = 178, and 255 stays 255.
        ''' </summary>
        Private Shared Function CalculateBrightness(ByVal rOrGOrB As Integer) As Integer
            Dim brighterValue As Integer = CInt((255 - rOrGOrB) / 2.0)
            Return (rOrGOrB + brighterValue)
        End Function

        Private _useAdvancedGraphics As Boolean

        <DefaultValue(True)> _
        Public Property UseAdvancedGraphics() As Boolean
            Get
                Return _useAdvancedGraphics
            End Get
            Set(ByVal value As Boolean)
                ' Returning on an unchanged value skips the repaint of both frames.
                If value = _useAdvancedGraphics Then Return

                _useAdvancedGraphics = value

                If Not MatrixPainter Is Nothing Then
                    MatrixPainter.UseAdvancedGraphics = value
                End If

                Me.MatrixBodyFrame.ActiveSelection = value

                Me.MatrixHeaderFrame.Invalidate()
                Me.MatrixBodyFrame.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The frames treat Automatik and Automatik_AutomatikTandem as matrix mode; every other
        ''' value does not count as matrix mode.
        ''' </summary>
        Private _systemType As AnlagenTyp = AnlagenTyp.Automatik

        <Browsable(False)> _
        Public Property SystemType() As AnlagenTyp
            Get
                Return _systemType
            End Get
            Set(ByVal value As AnlagenTyp)
                _systemType = value
            End Set
        End Property

        Public MatrixPainter As MatrixPaint = Nothing

        <Browsable(False)> _
        Public Property RasterSize() As Integer
            Get
                ' There is no backing field; the value is read from and written to the shared
                ' painter.
                Return MatrixPainter.RasterSize
            End Get
            Set(ByVal value As Integer)
                MatrixPainter.RasterSize = value
            End Set
        End Property

        <Browsable(False)> _
        Public Property HeaderHeight() As Integer
            Get
                ' Reports one pixel more than the panel height; setting 30 makes the panel 29
                ' high, and reading then gives 30 again.
                Return pnHeaderContainer.Height + 1
            End Get
            Set(ByVal value As Integer)
                pnHeaderContainer.Height = value - 1
            End Set
        End Property

        ''' <summary>
        ''' Re-raised so that consumers subscribe on this control instead of on the inner frame.
        ''' </summary>
        Private Sub MatrixHeaderFrame_NewOrderForGS(ByVal Schliessungen As System.Collections.Generic.SortedList(Of System.Guid, DsAuftrag.SchliessungenRow)) Handles MatrixHeaderFrame.NewOrderForGS
            RaiseEvent NewOrderForGS(Schliessungen)
        End Sub

        Public Event NewOrderForGS(ByVal Schliessungen As System.Collections.Generic.SortedList(Of System.Guid, DsAuftrag.SchliessungenRow))

        ''' <summary>
        ''' The header frame gets the key first; the body frame is asked only when the header
        ''' returns False, and the result is True if either one handled it.
        ''' </summary>
        Public Function HandleContextMenuKeyDown(ByVal key As KeyEventArgs) As Boolean
            Dim retVal As Boolean = MatrixHeaderFrame.HandleContextMenuKeyDown(key)

            If Not retVal Then
                retVal = MatrixBodyFrame.HandleContextMenuKeyDown(key)
            End If

            Return retVal
        End Function

        ''' <summary>
        ''' Unhandled key presses from either frame are routed through this control's own OnKeyDown.
        ''' </summary>
        Private Sub MatrixChildFrame_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MatrixBodyFrame.KeyDown, MatrixHeaderFrame.KeyDown
            If Not e.Handled Then
                Me.OnKeyDown(e)
            End If
        End Sub

        Private Sub MatrixHeaderFrame_NewExtensionForGroup(ByVal eGroup As DataAccessLayer.DsAuftrag.EGruppenRow) Handles MatrixHeaderFrame.NewExtensionForGroup
            RaiseEvent NewExtensionForGroup(eGroup)
        End Sub

        Public Event NewExtensionForGroup(ByVal eGroup As DataAccessLayer.DsAuftrag.EGruppenRow)
    End Class

    Public Class MatrixFrameControlBase
        Inherits CyriVikControlBase

        Friend MatrixContainer As MatrixControl = Nothing
        Friend MatrixPainter As MatrixPaint = Nothing

        ''' <summary>
        ''' The container keeps this flag equal to UseAdvancedGraphics for the body frame.
        ''' </summary>
        Public ActiveSelection As Boolean = True

        Public Sub New()
            MyBase.New()
            ' Opaque with UserPaint means the frame paints its whole area itself with no
            ' background erase, and double buffering keeps that from flickering.
            Me.DoubleBuffered = True
            Me.SetStyle(ControlStyles.UserMouse Or _
                ControlStyles.Opaque Or _
                ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.SupportsTransparentBackColor, False)
        End Sub

        ''' <summary>
        ''' MatrixMode and SystemType dereference MatrixContainer, so Initialize has to run before
        ''' either one is read.
        ''' </summary>
        Public Overridable Sub Initialize(ByVal matrixContainer As MatrixControl, ByVal matrixPainter As MatrixPaint)
            Me.MatrixContainer = matrixContainer
            Me.MatrixPainter = matrixPainter
        End Sub

        Protected ReadOnly Property MatrixMode() As Boolean
            Get
                Return MatrixContainer.SystemType = AnlagenTyp.Automatik OrElse _
                    MatrixContainer.SystemType = AnlagenTyp.Automatik_AutomatikTandem
            End Get
        End Property

        Protected ReadOnly Property SystemType() As AnlagenTyp
            Get
                Return MatrixContainer.SystemType
            End Get
        End Property
    End Class

    Public Class MatrixPaint
        Inherits InformationManager.FunctionsMatrix.MatrixView

        Private _plus_Opened As VisualStyles.VisualStyleRenderer
        Private _plus_Closed As VisualStyles.VisualStyleRenderer

        Public Sub New(ByVal infManager As InfoManager, ByVal brush As Brush, ByVal lightBrush As Brush, ByVal useAdvancedGraphics As Boolean, ByVal uiScaling As Single)
            MyBase.New(infManager, brush, lightBrush, useAdvancedGraphics, uiScaling)

            ' Loads the glyph renderers at once, so the first paint already knows whether to use
            ' themed glyphs or bitmaps.
            RefreshGraphics(RefreshReason.VisualStylesChanged)
        End Sub

        Public Sub RefreshGraphics(ByVal reason As RefreshReason)
            ' The reason is tested as a bit flag; any other bits in it are ignored.
            If (reason And RefreshReason.VisualStylesChanged) = RefreshReason.VisualStylesChanged Then
                refreshVisualRenderer()
            End If
        End Sub

        Protected Overrides Sub PaintColumnHeaderIcon(ByVal g As Graphics, ByVal cellRectangle As System.Drawing.Rectangle, ByVal hCell As MatrixColumn)
            ' Only expandable columns get a glyph.
            If Not hCell.CanExpand Then Return

            Dim boxRectangle As Rectangle

            If hCell.ParentColumn Is Nothing Then
                ' With a raster of 22, (22 - 13) \ 2 + 1 = 5, so X is cellRectangle.Y + 5; a
                ' top-level column's box starts at 1 - HeaderHeight, and a child column's box is
                ' placed 13 pixels lower.
                boxRectangle = New Rectangle(cellRectangle.Y + (MatrixView.CurrentRasterSize - 13) \ 2 + 1, 0 - HeaderHeight + 1, 13, 13)
            Else
                boxRectangle = New Rectangle(cellRectangle.Y + (MatrixView.CurrentRasterSize - 13) \ 2 + 1, 0 - HeaderHeight + 14, 13, 13)
            End If

            If hCell.IsExpanded Then
                If _plus_Opened Is Nothing Then
                    ' The bitmap path swaps and negates the box coordinates: x = -box.Y - 12 and y
                    ' = box.X - 1.
                    g.DrawImage(My.Resources.minus, -boxRectangle.Y - 13 + 1, boxRectangle.X - 1)
                Else
                    _plus_Opened.DrawBackground(g, boxRectangle)
                End If
            Else
                If _plus_Closed Is Nothing Then
                    g.DrawImage(My.Resources.plus, -boxRectangle.Y - 13 + 1, boxRectangle.X - 1)
                Else
                    _plus_Closed.DrawBackground(g, boxRectangle)
                End If
            End If
        End Sub

        Private Sub refreshVisualRenderer()
            ' Both renderers are cleared first, so none is left over when visual styles are
            ' switched off.
            _plus_Opened = Nothing
            _plus_Closed = Nothing

            If Application.RenderWithVisualStyles Then
                Dim vseOpened As VisualStyles.VisualStyleElement = VisualStyles.VisualStyleElement.TreeView.Glyph.Opened
                Dim vseClosed As VisualStyles.VisualStyleElement = VisualStyles.VisualStyleElement.TreeView.Glyph.Closed

                ' Each element is checked separately, so one glyph can be themed while the other
                ' falls back to its bitmap.
                If VisualStyles.VisualStyleRenderer.IsElementDefined(vseOpened) Then
                    _plus_Opened = New VisualStyles.VisualStyleRenderer(vseOpened)
                End If

                If VisualStyles.VisualStyleRenderer.IsElementDefined(vseClosed) Then
                    _plus_Closed = New VisualStyles.VisualStyleRenderer(vseClosed)
                End If
            End If
        End Sub
    End Class
End Namespace
