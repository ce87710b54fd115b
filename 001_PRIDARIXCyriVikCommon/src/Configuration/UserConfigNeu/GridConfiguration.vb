' Wraps one "GridView" element and ties it to a live DataGridView. InitGrid applies stored column
' widths to the grid and then subscribes to ColumnWidthChanged, so every later resize is written
' back as WidthUser. A shared weak table remembers the handler attached to each grid, so calling
' InitGrid again replaces the subscription instead of adding a second one.
Imports System.Xml.Linq
Imports System.Windows.Forms

Namespace Configuration.UserConfigNeu

    Public Class GridConfiguration
        Inherits BaseCollection

        Friend Const ElementId As String = "GridView"

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
            If Not (ElementId) = element.Name Then
                Throw New ArgumentException()
            End If
        End Sub

        Public Sub New(ByVal id As String)
            MyBase.new(id, ElementId)
        End Sub

#Region "Friend properties"

        Friend ReadOnly Property Columns As GridColumnCollection
            Get
                ' The "GridViewColumns" child is fetched or created on every access, and a new
                ' wrapper is built and stored each time.
                Dim columnsElement As XElement = GetOrAddElement(Element, GridColumnCollection.ElementId)
                Me._columnCollectionField = New GridColumnCollection(columnsElement)
                Return Me._columnCollectionField
            End Get
        End Property

#End Region

#Region "Friend methods"

        Friend Sub InitGrid(ByVal grid As DataGridView)
            Dim previousHandler As DataGridViewColumnEventHandler = Nothing
            ' The table is shared by all instances, so re-initialising a grid removes whichever
            ' handler was attached last, even one from another GridConfiguration. This also
            ' prevents ConditionalWeakTable.Add from failing on an existing key.
            If _gridHandlers.TryGetValue(grid, previousHandler) Then
                RemoveHandler grid.ColumnWidthChanged, previousHandler
                _gridHandlers.Remove(grid)
            End If

            For Each column As DataGridViewColumn In grid.Columns
                ' Each grid column gets an entry, created if missing, before its stored width is
                ' applied.
                Me.Columns(column.Name).InitColumn(column)
            Next

            Dim handler As New DataGridViewColumnEventHandler(AddressOf DataGridView_ColumnWidthChanged)
            AddHandler grid.ColumnWidthChanged, handler
            _gridHandlers.Add(grid, handler)
        End Sub

        Private Sub DataGridView_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs)
            ' Every width change, including ones made by InitColumn after the handler is attached,
            ' is stored under the column's name.
            Me.Columns(e.Column.Name).WidthUser = e.Column.Width
        End Sub

#End Region

#Region "Private members"

        Private _columnCollectionField As GridColumnCollection

        ''' <summary>
        ''' Keys are held weakly, so this table does not keep disposed grids alive.
        ''' </summary>
        Private Shared ReadOnly _gridHandlers As New System.Runtime.CompilerServices.ConditionalWeakTable(Of DataGridView, DataGridViewColumnEventHandler)()

#End Region

    End Class

End Namespace
