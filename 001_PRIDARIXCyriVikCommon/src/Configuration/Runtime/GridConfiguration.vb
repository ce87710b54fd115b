' Remembers the column widths of DataGridView controls in the runtime configuration, per grid and
' per column. GridConfigurationCollection maps a control ID to a GridConfiguration, which owns one
' GridColumnCollection of GridColumn entries keyed by column name; each level is created on
' demand. InitGrid first restores or records each column's widths, then listens for
' ColumnWidthChanged to store later changes by the user. A column keeps the width it first had and
' the user's width, and it is left out of the XML while the two are equal.
Imports System.Xml
Imports System.Windows.Forms

Namespace Configuration.Runtime
    Public Class GridColumn
        Inherits BaseRuntimeConfiguration

        ''' <summary>
        ''' Attribute keys for the width chosen by the user and the width the column had when it was
        ''' first seen.
        ''' </summary>
        Private Const KEY_WIDTH_USER As String = "WidthUser"
        Private Const KEY_WIDTH_INITIAL As String = "WidthInitial"

        Public Sub New()
        End Sub

        Public Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub

        ''' <summary>
        ''' The column name is stored as the node ID. ColumnName returns it later, and InitColumn
        ''' only acts on a grid column with that name.
        ''' </summary>
        Public Sub New(ByVal parent As BaseRuntimeConfiguration, ByVal gridColumnName As String)
            MyBase.New(parent)
            Me.NodeID = gridColumnName
            [AcceptChanges]()
        End Sub

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return Constants.XmlNodeNames.GridViewColumn
            End Get
        End Property

        Public ReadOnly Property ColumnName() As String
            Get
                Return MyBase.NodeID
            End Get
        End Property

        Public Property WidthUser() As Integer
            Get
                Return GetAttributeInteger(KEY_WIDTH_USER)
            End Get
            Set(ByVal value As Integer)
                SetAttribute(KEY_WIDTH_USER, value)
            End Set
        End Property

        Public Property WidthInitial() As Integer
            Get
                Return GetAttributeInteger(KEY_WIDTH_INITIAL)
            End Get
            Private Set(ByVal value As Integer)
                SetAttribute(KEY_WIDTH_INITIAL, value)
            End Set
        End Property

        ''' <summary>
        ''' A grid column with another name is ignored. When the column is first seen and no initial
        ''' width is stored, its current width becomes both the initial and the user width, and both
        ''' are accepted. When both widths exist, the stored user width is applied to the grid. When
        ''' only the initial width exists, the grid's current width becomes the user width. Example:
        ''' the first run at 100 stores 100/100; the user widens the column to 140, so WidthUser
        ''' becomes 140; at the next start the grid column is set to 140.
        ''' </summary>
        Public Sub InitColumn(ByVal gridColumn As DataGridViewColumn)
            If ColumnName <> gridColumn.Name Then
                Return
            End If
            If MyBase.AttributeExists(KEY_WIDTH_INITIAL) Then
                If MyBase.AttributeExists(KEY_WIDTH_USER) Then
                    gridColumn.Width = WidthUser
                Else
                    Me.WidthUser = gridColumn.Width
                End If
            Else
                WidthInitial = gridColumn.Width
                WidthUser = gridColumn.Width
                [AcceptChanges]()
            End If
        End Sub

        Private Shadows Property NodeID() As String
            Get
                Return MyBase.NodeID
            End Get
            Set(ByVal value As String)
                MyBase.NodeID = value
            End Set
        End Property

        ''' <summary>
        ''' Parses the two width attributes with Convert.ToInt32, which throws on non-numeric text;
        ''' other attribute names return False.
        ''' </summary>
        Protected Overrides Function ReadAttributeByName(ByVal attributeName As String, ByVal attributeValue As String) As Boolean
            Select Case attributeName
                Case KEY_WIDTH_INITIAL
                    WidthInitial = Convert.ToInt32(attributeValue)
                    Return True
                Case KEY_WIDTH_USER
                    WidthUser = Convert.ToInt32(attributeValue)
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' The width attributes are converted to Integer, so a clone holds numbers; everything else
        ''' is returned as the same object.
        ''' </summary>
        Protected Overrides Function CloneAttribute(ByVal attributeName As String, ByVal attribute As Object) As Object
            Dim result As Object = attribute
            Select Case attributeName
                Case KEY_WIDTH_INITIAL
                    result = Convert.ToInt32(attribute)
                    Return result
                Case KEY_WIDTH_USER
                    result = Convert.ToInt32(attribute)
                    Return result
            End Select
            Return result
        End Function

        ''' <summary>
        ''' A column is valid only with an ID and an initial width; the user width is optional.
        ''' </summary>
        Protected Overrides ReadOnly Property AttributesAreValid() As Boolean
            Get
                If Not MyBase.AttributeExists(Constants.XmlAttributeNames.ID) Then
                    Return False
                ElseIf Not MyBase.AttributeExists(KEY_WIDTH_INITIAL) Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns False without writing when the user width equals the initial one, for example
        ''' 100 and 100. With 100 and 140, the column is written through the base.
        ''' </summary>
        Protected Overrides Function WriteXml(ByVal xmlNode As XmlNode) As Boolean
            If AttributeExists(KEY_WIDTH_INITIAL) AndAlso AttributeExists(KEY_WIDTH_USER) AndAlso WidthInitial = WidthUser Then
                Return False
            End If
            Return MyBase.WriteXml(xmlNode)
        End Function

    End Class

    Public Class GridColumnCollection
        Inherits BaseRuntimeConfigurationCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return Constants.XmlNodeNames.GridViewColumns
            End Get
        End Property

        ''' <summary>
        ''' Creates the column entry on its first request, under its name, and passes the key to
        ''' AcceptChild, so callers always get an entry.
        ''' </summary>
        Public Function GetColumn(ByVal columnName As String) As GridColumn
            If Not MyBase.Children.ContainsKey(columnName) Then
                MyBase.Children(columnName) = New GridColumn(Me, columnName)
                MyBase.AcceptChild(columnName)
            End If
            Return CType(MyBase.Children(columnName), GridColumn)
        End Function

        Protected Overrides Function ReadAttributeByName(ByVal attributeName As String, ByVal attributeValue As String) As Boolean
            Return False
        End Function

        Protected Overrides Function CloneAttribute(ByVal attributeName As String, ByVal attribute As Object) As Object
            Return attribute
        End Function

        Protected Overrides ReadOnly Property AttributesAreValid() As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Public Class GridConfiguration
        Inherits BaseRuntimeConfiguration

        Public Sub New()
        End Sub

        Public Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub

        Public Sub New(ByVal parent As BaseRuntimeConfiguration, ByVal gridID As String)
            MyBase.New(parent)
            Me.NodeID = gridID
            [AcceptChanges]()
        End Sub

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return Constants.XmlNodeNames.GridView
            End Get
        End Property

        ''' <summary>
        ''' Created on first access and stored among the children under the GridViewColumns node
        ''' name.
        ''' </summary>
        Public ReadOnly Property Columns() As GridColumnCollection
            Get
                If Not MyBase.Children.ContainsKey(Constants.XmlNodeNames.GridViewColumns) Then
                    MyBase.Children(Constants.XmlNodeNames.GridViewColumns) = New GridColumnCollection(Me)
                    MyBase.AcceptChild(Constants.XmlNodeNames.GridViewColumns)
                End If
                Return CType(MyBase.Children(Constants.XmlNodeNames.GridViewColumns), GridColumnCollection)
            End Get
        End Property

        Protected Overrides Function ReadAttributeByName(ByVal attributeName As String, ByVal attributeValue As String) As Boolean
            Return False
        End Function

        Protected Overrides Function CloneAttribute(ByVal attributeName As String, ByVal attribute As Object) As Object
            Return attribute
        End Function

        Protected Overrides ReadOnly Property AttributesAreValid() As Boolean
            Get
                If Not AttributeExists(Constants.XmlAttributeNames.ID) Then
                    Return False
                End If
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The handler is detached while the stored widths are applied, because setting
        ''' gridColumn.Width raises ColumnWidthChanged and would otherwise write back during the
        ''' restore. Removing it first also keeps repeated InitGrid calls on the same grid from
        ''' attaching it twice.
        ''' </summary>
        Friend Sub InitGrid(ByVal grid As DataGridView)
            RemoveHandler grid.ColumnWidthChanged, AddressOf DataGridView_ColumnWidthChanged
            For Each gridColumn As DataGridViewColumn In grid.Columns
                Me.Columns.GetColumn(gridColumn.Name).InitColumn(gridColumn)
            Next
            AddHandler grid.ColumnWidthChanged, AddressOf DataGridView_ColumnWidthChanged
            [AcceptChanges]()
        End Sub

        ''' <summary>
        ''' GetColumn also creates an entry for a column that is not stored yet.
        ''' </summary>
        Public Sub DataGridView_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs)
            Me.Columns.GetColumn(e.Column.Name).WidthUser = e.Column.Width
        End Sub

    End Class

    Public Class GridConfigurationCollection
        Inherits BaseRuntimeConfigurationCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return Constants.XmlNodeNames.GridViews
            End Get
        End Property

        Protected Overrides Function ReadAttributeByName(ByVal attributeName As String, ByVal attributeValue As String) As Boolean
            Return False
        End Function

        Protected Overrides Function CloneAttribute(ByVal attributeName As String, ByVal attribute As Object) As Object
            Return attribute
        End Function

        Protected Overrides ReadOnly Property AttributesAreValid() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The key comes from BaseConfiguration.GetUniqueControlID for the grid. An unknown ID gets
        ''' a new GridConfiguration, which is stored and passed to AcceptChild before its widths are
        ''' applied.
        ''' </summary>
        Public Sub InitGrid(ByVal grid As DataGridView)
            Dim id As String = BaseConfiguration.GetUniqueControlID(grid)
            Dim gridConfig As GridConfiguration
            If MyBase.Children.ContainsKey(id) Then
                gridConfig = CType(MyBase.Children(id), GridConfiguration)
            Else
                gridConfig = New GridConfiguration(Me, id)
                MyBase.Children(id) = gridConfig
                MyBase.AcceptChild(id)
            End If
            gridConfig.InitGrid(grid)
        End Sub
    End Class
End Namespace
