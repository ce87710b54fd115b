' Column whose cells are DataGridDynDataSourceCell and are edited through a list control of a
' configurable type, ComboBox by default. The column subscribes to its grid's CellBeginEdit and
' CellEndEdit events. For events in its own column, it creates a control when the cell has none
' and forwards to the cell's BeginEdit and EndEdit. Cells read DisplayMember and ValueMember when
' binding and formatting.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports PRIDARIX.CyriVik.Common.Interfaces

Public Class DataGridDynDataSourceColumn
    Inherits DataGridViewColumn
    Implements IDataGridDynDataSourceColumn

#Region "Member"

    ''' <summary>
    ''' Must name a ListControl type with a public parameterless constructor, because CellBeginEdit
    ''' creates it with Activator.CreateInstance and casts it.
    ''' </summary>
    Private _controlType As Type = GetType(ComboBox)
    Private _displayMember As String
    Private _valueMember As String
    ''' <summary>
    ''' The grid the handlers are attached to, kept so they can be detached after the column moves
    ''' to another grid or is removed.
    ''' </summary>
    Private _grid As DataGridView

#End Region

#Region "Constructor"

#End Region

#Region "Properties"

    <Browsable(False)>
    Public Property ControlType() As Type
        Get
            Return _controlType
        End Get
        Set(ByVal value As Type)
            _controlType = value
        End Set
    End Property

    <Browsable(False)>
    Public Property DisplayMember() As String
        Get
            Return _displayMember
        End Get
        Set(ByVal value As String)
            _displayMember = value
        End Set
    End Property

    <Browsable(False)>
    Public Property ValueMember() As String
        Get
            Return _valueMember
        End Get
        Set(ByVal value As String)
            _valueMember = value
        End Set
    End Property

#End Region

#Region "Methods"

#End Region

#Region "Event handlers"

    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()

        ' Detaching from the previous grid first stops events from a grid the column has left, and
        ' avoids a second subscription when it is re-added.
        If _grid IsNot Nothing Then
            RemoveHandler _grid.CellBeginEdit, AddressOf CellBeginEdit
            RemoveHandler _grid.CellEndEdit, AddressOf CellEndEdit
        End If
        _grid = DataGridView

        If DataGridView IsNot Nothing Then
            ' Handlers are added each time the column is attached to a grid, after being removed
            ' from the grid the column was previously attached to.
            AddHandler DataGridView.CellBeginEdit, AddressOf CellBeginEdit
            AddHandler DataGridView.CellEndEdit, AddressOf CellEndEdit
        End If
    End Sub

    ''' <summary>
    ''' Ignores other columns and edits already cancelled by another handler, and assumes the cell
    ''' is a DataGridDynDataSourceCell. A control is created only when the cell has none. If the
    ''' cell has no data source, BeginEdit returns False and the edit is cancelled.
    ''' </summary>
    Private Sub CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs)
        If e.ColumnIndex = Index Then
            If Not e.Cancel Then
                Dim cell As DataGridDynDataSourceCell = CType(DataGridView.Rows(e.RowIndex).Cells(Index), DataGridDynDataSourceCell)
                Dim ctrl As ListControl = Nothing
                If Not cell.HasControl Then
                    ctrl = CType(Activator.CreateInstance(_controlType), ListControl)
                End If
                e.Cancel = Not cell.BeginEdit(ctrl)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the end of an edit in this column to the cell, which stores the control's selected
    ''' value.
    ''' </summary>
    Private Sub CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.ColumnIndex = Index Then
            Dim cell As DataGridDynDataSourceCell = CType(DataGridView.Rows(e.RowIndex).Cells(Index), DataGridDynDataSourceCell)
            cell.EndEdit()
        End If
    End Sub

#End Region

#Region "Interface implementations"

#Region "IDataGridDynDataSourceColumn"

    ''' <summary>
    ''' Exposes the column's position in the grid through the interface.
    ''' </summary>
    Public ReadOnly Property DynDataSourceColumIndex() As Integer Implements IDataGridDynDataSourceColumn.DynDataSourceColumIndex
        Get
            Return Index
        End Get
    End Property

    ''' <summary>
    ''' Maps the interface's property name directly onto the column's DataPropertyName.
    ''' </summary>
    Property DynDataSourcePropertyName() As String Implements IDataGridDynDataSourceColumn.DynDataSourcePropertyName
        Get
            Return DataPropertyName
        End Get
        Set(ByVal Value As String)
            DataPropertyName = Value
        End Set
    End Property
#End Region

#End Region

End Class
