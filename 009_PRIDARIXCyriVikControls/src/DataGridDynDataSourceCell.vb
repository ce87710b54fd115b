' Edits a grid cell through a list control that the cell owns and lays over itself, with a data
' source set for each cell. The owning DataGridDynDataSourceColumn handles the grid's edit events
' and calls BeginEdit. On first use BeginEdit adds the control to the grid, binds it with the
' column's DisplayMember and ValueMember, and shows it. EndEdit copies SelectedValue back into
' Value and hides the control. For display, GetFormattedValue maps the stored value to the display
' member of the matching data-source item, and the control is kept between edits until the cell
' leaves its grid or is disposed.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports System.Reflection

Public Class DataGridDynDataSourceCell
    Inherits DataGridViewTextBoxCell
    Implements IDataGridDynDataSourceCell


#Region "Member"

    ''' <summary>
    ''' Handed in by the column on the first BeginEdit and reused afterwards; Nothing before that
    ''' and after ReleaseControl.
    ''' </summary>
    Private _ctrl As ListControl
    ''' <summary>
    ''' Must be IEnumerable, since GetFormattedValue enumerates it; while it is Nothing, BeginEdit
    ''' refuses to start an edit.
    ''' </summary>
    Private _dataSource As Object

#End Region

#Region "Constructor"

#End Region

#Region "Properties"

    Private ReadOnly Property Column() As DataGridDynDataSourceColumn
        Get
            Return CType(DataGridView.Columns(ColumnIndex), DataGridDynDataSourceColumn)
        End Get
    End Property

#Region "IDataGridDynDataSourceCell"

    Property DataSource() As Object Implements IDataGridDynDataSourceCell.DataSource
        Get
            Return _dataSource
        End Get
        Set(ByVal Value As Object)
            _dataSource = Value

            ' The selection is cleared before rebinding, and the cell's own Value is left
            ' unchanged.
            If _ctrl IsNot Nothing Then
                _ctrl.SelectedIndex = -1
                _ctrl.DataSource = Value
            End If
        End Set
    End Property

#End Region

    Public ReadOnly Property HasControl() As Boolean
        Get
            Return _ctrl IsNot Nothing
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Only in display context, each item's ValueMember property is read by reflection and compared
    ''' with Equals, and the first match returns its DisplayMember property. Example: with
    ''' ValueMember "Id" and DisplayMember "Name", a value of 3 shows the Name of the item whose Id
    ''' is 3. Without a match, the base text formatting is used.
    ''' </summary>
    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, _
            ByRef cellStyle As DataGridViewCellStyle, _
            ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, _
            ByVal context As DataGridViewDataErrorContexts) As Object

        If (context And DataGridViewDataErrorContexts.Display) <> 0 Then
            If _dataSource IsNot Nothing Then
                For Each el As Object In CType(_dataSource, IEnumerable)
                    If el.[GetType]().GetProperty(Column.ValueMember).GetValue(el, Nothing).Equals(value) Then
                        Return el.[GetType]().GetProperty(Column.DisplayMember).GetValue(el, Nothing)
                    End If
                Next
            End If
        End If
        Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
    End Function

    Public Overrides Sub PositionEditingControl(ByVal setLocation As Boolean, _
            ByVal setSize As Boolean, ByVal cellBounds As Rectangle, _
            ByVal cellClip As Rectangle, ByVal cellStyle As DataGridViewCellStyle, _
            ByVal singleVerticalBorderAdded As Boolean, ByVal singleHorizontalBorderAdded As Boolean, _
            ByVal isFirstDisplayedColumn As Boolean, ByVal isFirstDisplayedRow As Boolean)

        MyBase.PositionEditingControl( _
            setLocation, setSize, cellBounds, cellClip, cellStyle, _
            singleVerticalBorderAdded, singleHorizontalBorderAdded, _
            isFirstDisplayedColumn, isFirstDisplayedRow)
        ' Keeps the owned control aligned with the cell whenever the grid positions its editing
        ' control.
        SetControlPositionAndSize()
    End Sub

    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()
        ' When the cell leaves its grid, the owned control is removed and released.
        If DataGridView Is Nothing Then
            ReleaseControl()
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ReleaseControl()
        End If
        MyBase.Dispose(disposing)
    End Sub


#End Region

#Region "Event handlers"

#Region "IDataGridDynDataSourceCell"

    ''' <summary>
    ''' On the first call, ctrl must be a new control; it is hidden while it is added and bound,
    ''' with DisplayMember and ValueMember set before DataSource. Later calls ignore ctrl. A False
    ''' result makes the column cancel the edit.
    ''' </summary>
    Public Function BeginEdit(ByVal ctrl As ListControl) As Boolean Implements IDataGridDynDataSourceCell.BeginEdit
        ' BeginEdit liefert True, wenn die Zelle in Bearbeitung genommen werden kann.
        ' Edit kann gestartet werden, wenn eine Datenquelle vorhanden ist.
        If _dataSource Is Nothing Then
            Return False
        End If

        If _ctrl Is Nothing Then
            ctrl.Visible = False
            _ctrl = ctrl
            DataGridView.Controls.Add(ctrl)

            _ctrl.SelectedIndex = -1
            _ctrl.DisplayMember = Column.DisplayMember
            _ctrl.ValueMember = Column.ValueMember

            _ctrl.DataSource = _dataSource
            ' ComboBoxes become non-editable drop-down lists, so only existing items can be
            ' chosen.
            If TypeOf (_ctrl) Is ComboBox Then
                DirectCast(_ctrl, ComboBox).FlatStyle = FlatStyle.Standard
                DirectCast(_ctrl, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList
            End If
        End If

        _ctrl.SelectedValue = Value
        SetControlPositionAndSize()

        _ctrl.Visible = True

        Return True
    End Function

    ''' <summary>
    ''' Requires the control to exist; it stays attached, but hidden, for the next edit.
    ''' </summary>
    Public Sub EndEdit() Implements IDataGridDynDataSourceCell.EndEdit
        Value = _ctrl.SelectedValue
        _ctrl.Visible = False
    End Sub

    ''' <summary>
    ''' While the control is shown, the value only changes its selection and reaches Value on
    ''' EndEdit; otherwise Value is set directly.
    ''' </summary>
    Public Sub SetValue(ByVal val As Object) Implements IDataGridDynDataSourceCell.SetValue
        If _ctrl IsNot Nothing AndAlso _ctrl.Visible Then
            _ctrl.SelectedValue = val
        Else
            Value = val
        End If
    End Sub
#End Region

#End Region

#Region "Privates"

    Private Sub SetControlPositionAndSize()
        If _ctrl IsNot Nothing Then
            ' Uses the top-left of the cell's display rectangle, clipped at the grid edge, while
            ' the size is the cell's full Size.
            _ctrl.Location = DataGridView.GetCellDisplayRectangle(ColumnIndex, RowIndex, True).Location
            _ctrl.Size = Size
        End If
    End Sub

    ''' <summary>
    ''' Clearing the field afterwards makes HasControl False, so the column supplies a new control
    ''' on the next edit.
    ''' </summary>
    Private Sub ReleaseControl()
        If _ctrl IsNot Nothing Then
            If _ctrl.Parent IsNot Nothing Then
                _ctrl.Parent.Controls.Remove(_ctrl)
            End If
            _ctrl.Dispose()
            _ctrl = Nothing
        End If
    End Sub

#End Region

End Class
