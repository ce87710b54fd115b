Imports System.Drawing
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer

Namespace FunctionsMatrix
    ''' <summary>
    ''' The function matrix of one installation: a MechanicalColumn for each closure of the bound
    ''' closure view (with its electronic sub-columns) and a row for each position of the bound
    ''' position view. The columns read their functions from the rows; the screens draw them, and the
    ''' Excel export writes them cell by cell.
    ''' </summary>
    Partial Public Class MatrixView

        ''' <summary>Heights of the header bands: the SLA band at the top, SPos and closure type at the bottom.</summary>
        Public Shared ReadOnly SlaHeaderHeight As Integer = 30
        Public Shared ReadOnly SposHeaderHeight As Integer = 30
        Public Shared ReadOnly SchlArtHeaderHeight As Integer = 20
        Public Shared ReadOnly ESlaHeaderHeight As Integer = 20
        Public Shared ReadOnly ESposHeaderHeight As Integer = 30
        Private Const DescriptionHeaderHeight As Integer = 100
        Private Const ElectronicHeaderHeight As Integer = 13

        ''' <summary>Width and height of one matrix cell, the raster the last created view uses.</summary>
        Public Shared Property CurrentRasterSize As Integer = 22

        Private ReadOnly _infManager As InfoManager
        Private ReadOnly _uiScaling As Single
        Private _rows As DataView
        Private _isElectronicSystem As Boolean

        Public Event Notification(ByVal sender As Object, ByVal e As NotificationEventArgs)

        Public Sub New(ByVal infManager As InfoManager, ByVal brush As Brush, ByVal lightBrush As Brush,
                       ByVal useAdvancedGraphics As Boolean, Optional ByVal uiScaling As Single = 1.0F)
            _infManager = infManager
            Me.UseAdvancedGraphics = useAdvancedGraphics
            _brush = brush
            _lightBrush = lightBrush
            ConformationRequiredDelegate = AddressOf OnConformationRequired
            _uiScaling = uiScaling
        End Sub

        Public ReadOnly Property InfManager As InfoManager
            Get
                Return _infManager
            End Get
        End Property

        Public Property UseAdvancedGraphics As Boolean

        ''' <summary>A matrix whose installation is already rolled out takes no changes.</summary>
        Public Property IsReadOnly As Boolean

        ''' <summary>Asked when a change of functions needs the user's consent.</summary>
        Public Property ConformationRequiredDelegate As ConformationDelegate

        Public ReadOnly Property IsElectronicSystem As Boolean
            Get
                Return _isElectronicSystem
            End Get
        End Property

        ''' <summary>One column per closure, in the order of the closure view.</summary>
        Public ReadOnly Property Columns As New List(Of MechanicalColumn)

        ''' <summary>The columns as shown: each expanded column followed by its visible sub-columns.</summary>
        Public ReadOnly Property VisibleColumns As New List(Of MatrixColumn)

        Public ReadOnly Property Rows As DataView
            Get
                Return _rows
            End Get
        End Property

        ''' <summary>The position of a matrix row, or Nothing outside the rows.</summary>
        Default Public ReadOnly Property Item(ByVal rowIndex As Integer) As DsAuftrag.PositionenRow
            Get
                If _rows Is Nothing OrElse rowIndex < 0 OrElse rowIndex >= _rows.Count Then Return Nothing
                Return CType(_rows(rowIndex).Row, DsAuftrag.PositionenRow)
            End Get
        End Property

        Public Property RasterSize As Integer
            Get
                Return CurrentRasterSize
            End Get
            Set(ByVal value As Integer)
                CurrentRasterSize = value
            End Set
        End Property

        ''' <summary>The band heights' sum, unless the header control has set its own height.</summary>
        Public Property HeaderHeight As Integer
            Set(ByVal value As Integer)
                _headerHeight = value
            End Set
            Get
                If _headerHeight > 0 Then Return _headerHeight
                Dim height As Integer = SlaHeaderHeight + DescriptionHeaderHeight + SchlArtHeaderHeight + SposHeaderHeight
                If _isElectronicSystem Then height += ElectronicHeaderHeight
                Return CInt(height * _uiScaling)
            End Get
        End Property

        Public ReadOnly Property RealHeight As Integer
            Get
                Return If(_rows Is Nothing, 0, _rows.Count) * CurrentRasterSize
            End Get
        End Property

        Public ReadOnly Property RealWidth As Integer
            Get
                Return VisibleColumns.Count * CurrentRasterSize
            End Get
        End Property

        Public ReadOnly Property HasColumns As Boolean
            Get
                Return Columns.Count > 0
            End Get
        End Property

        Public Function GetVisibleColumn(ByVal index As Integer) As MatrixColumn
            If index < 0 OrElse index >= VisibleColumns.Count Then Return Nothing
            Return VisibleColumns(index)
        End Function

        ''' <summary>
        ''' Builds a column for each closure of <paramref name="columns"/> over the positions of
        ''' <paramref name="rows"/>. Expanded columns stay expanded when their closure is bound again.
        ''' </summary>
        Public Sub DataBind(ByVal columns As DataView, ByVal rows As DataView, ByVal isElectronicSystem As Boolean)
            Dim expanded As List(Of Guid) = GetExpandedColumnIds()
            For Each column As MechanicalColumn In Me.Columns
                column.Dispose()
            Next
            Me.Columns.Clear()
            VisibleColumns.Clear()

            _rows = rows
            _isElectronicSystem = isElectronicSystem
            If columns Is Nothing Then Return

            For Each view As DataRowView In columns
                Dim closure As DsAuftrag.SchliessungenRow = CType(view.Row, DsAuftrag.SchliessungenRow)
                Dim column As New MechanicalColumn(Me)
                Me.Columns.Add(column)
                VisibleColumns.Add(column)
                column.DataBind(closure, closure)
            Next
            ExpandColumns(expanded)
        End Sub

        ''' <summary>The column of a closure, or Nothing when the matrix shows none for it.</summary>
        Public Function FindRootColumn(ByVal closure As DsAuftrag.SchliessungenRow) As MechanicalColumn
            If closure Is Nothing Then Return Nothing
            Return Columns.FirstOrDefault(Function(c) c.DataRowEquals(closure.ID))
        End Function

        Public Function GetExpandedColumnIds() As List(Of Guid)
            Return Columns.Where(Function(c) c.IsExpanded).Select(Function(c) c.Id).ToList()
        End Function

        Public Sub ExpandColumns(ByVal ids As IEnumerable(Of Guid))
            If ids Is Nothing Then Return
            For Each column As MechanicalColumn In Columns.Where(Function(c) ids.Contains(c.Id)).ToList()
                column.Expand()
            Next
        End Sub

        ''' <summary>Hands a message of a column (a function that cannot be set, ...) on to the screen.</summary>
        Public Sub OnNotification(ByVal sender As Object, ByVal e As NotificationEventArgs)
            RaiseEvent Notification(sender, e)
        End Sub

        ''' <summary>Draws the expand box of a column header; the screens' painter draws it in its style.</summary>
        Protected Overridable Sub PaintColumnHeaderIcon(ByVal g As Graphics, ByVal cellRectangle As Rectangle, ByVal hCell As MatrixColumn)
        End Sub

    End Class
End Namespace
