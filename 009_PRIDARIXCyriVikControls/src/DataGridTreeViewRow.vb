Imports PRIDARIX.CyriVik.Common.Interfaces

''' <summary>
''' Diese Klasse realisiert die Zeile eine TreeDataGrid
''' </summary>
Public Class DataGridTreeViewRow
    Inherits DataGridViewRow
    Implements ITreeViewDisplayRow

#Region "Member"
    ''' <summary>Der DisplayStyle für diese Zeile.</summary>
    Private _rowStyle As New DataGridTreeViewStyle("RowStyle", AddressOf OnStyleChanged)

    ''' <summary>Wird wärend der Initialisierung gesetzt um unnötige Zugriffe zu unterbinden </summary>
    Private _initializing As Boolean = False
#End Region

#Region "Property"

    ''' <summary>
    ''' Gibt das Treehandler für diese Zeile zurück
    ''' </summary>
    Friend ReadOnly Property DataHandler() As ITreeViewHandlerItem
        Get
            ' Resolved by the current Index on every access, so after inserts or removals the row
            ' follows the handler item now at its position.
            Return DirectCast(DataGridView, DataGridTreeView).GetDataHandler(Me.Index)
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' The grid makes its new rows as copies of its row template. Mono copies a row member by member,
    ''' so the copy would share the template's style, whose change reaches the template (a row of no
    ''' grid); .NET makes a new row with a style of its own, and the copy gets one here too.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim row = DirectCast(MyBase.Clone(), DataGridTreeViewRow)
        If row._rowStyle Is _rowStyle Then
            row._rowStyle = New DataGridTreeViewStyle("RowStyle", AddressOf row.OnStyleChanged)
        End If
        Return row
    End Function

    Public Sub Init() Implements ITreeViewDisplayRow.Init
        ' While set, Refresh and ReadValues do nothing, so changes made by InitDisplayRow do not
        ' trigger extra reads.
        _initializing = True

        Dim treeHandlerItem As ITreeViewHandlerItem = Me.DataHandler

        '-----------------------------
        ' Update Dynamische DataSource
        For Each dyachangeInfoDynSource As IDataGridDynDataSourceColumn In DirectCast(Me.DataGridView, IDataGridDynDataSourceHandlerControl).DynDataSourceColumns
            ' Data sources are assigned before the values are read, so dynamic cells have their
            ' list before receiving a value. If dynamic columns exist, the handler item must
            ' implement IDataGridDynDataSourceHandlerItem.
            DirectCast(Me.Cells(dyachangeInfoDynSource.DynDataSourceColumIndex), IDataGridDynDataSourceCell).DataSource = DirectCast(treeHandlerItem, IDataGridDynDataSourceHandlerItem).GetDataSource(dyachangeInfoDynSource.DynDataSourcePropertyName)
        Next

        ReadValues(treeHandlerItem)
        treeHandlerItem.InitDisplayRow(Me)

        _initializing = False
    End Sub

    ''' <summary>
    ''' Gibt den DisplayStyle für diese Zeile zurück oder setzt es
    ''' </summary>
    Public ReadOnly Property RowStyle() As ITreeViewDisplayStyle Implements ITreeViewDisplayRow.RowStyle
        Get
            Return _rowStyle
        End Get

    End Property

    Public ReadOnly Property IsVisible() As Boolean Implements ITreeViewDisplayRow.IsVisible
        Get
            Return Me.Visible
        End Get
    End Property


    Public Sub Show(ByVal show As Boolean) Implements ITreeViewDisplayRow.Show
        Me.Visible = show
    End Sub

    ''' <summary>Aktualisiert Zellen Werte.</summary>
    Public Shadows Sub Refresh() Implements ITreeViewDisplayRow.Refresh
        ' Shadows the base Refresh: it re-reads values instead of repainting.
        If Not _initializing Then
            ReadValues()
        End If
    End Sub

    Public Sub ReadValues() Implements ITreeViewDisplayRow.ReadValues
        If Not _initializing Then

            Dim treeHandlerItem As ITreeViewHandlerItem = Me.DataHandler
            ReadValues(treeHandlerItem)

        End If
    End Sub

    Private Sub ReadValues(ByVal handler As ITreeViewHandlerItem)
        Dim handlerType As Type = handler.GetType

        '-------------------------
        ' Read Data Source Values
        For Each column As DataGridViewColumn In Me.DataGridView.Columns
            Dim dataPropertyName As String = column.DataPropertyName

            If Not String.IsNullOrEmpty(dataPropertyName) Then
                Dim propInfo As Reflection.PropertyInfo = handlerType.GetProperty(dataPropertyName)

                ' Columns without a matching public property keep their current value.
                If propInfo IsNot Nothing Then
                    Me.Cells(column.Index).Value = propInfo.GetValue(handler, Nothing)
                End If
                
            End If
        Next

    End Sub

#End Region

#Region "Private Methods"

    Private Sub OnStyleChanged(ByVal changedInfo As DisplayStyleChanedNotification)

        ' Notifications for other style ids are ignored.
        If changedInfo.StyleId = _rowStyle.StyleID Then

            Select Case changedInfo.PropertyName
                Case "BackColor"
                    ' Each cell's own Style overrides the row default, so both are set.
                    DefaultCellStyle.BackColor = _rowStyle.BackColor

                    For Each cell As DataGridViewCell In Cells
                        cell.Style.BackColor = _rowStyle.BackColor
                    Next

                Case "TextColor"
                    DefaultCellStyle.ForeColor = _rowStyle.TextColor

                    For Each cell As DataGridViewCell In Cells
                        cell.Style.ForeColor = _rowStyle.TextColor
                    Next

            End Select

            ' Any property change re-reads the values. During Init this does nothing.
            Refresh()
        End If

    End Sub

#End Region

End Class
