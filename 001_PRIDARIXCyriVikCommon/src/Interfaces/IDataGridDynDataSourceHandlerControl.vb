' Declares how a grid control reaches the data behind it: it fetches each row's handler item by
' index, lists its dynamic columns by property name and column index, and lets a cell hold a data
' source object and edit it through a list control.
Namespace Interfaces
    Public Interface IDataGridDynDataSourceHandlerControl

        Function GetDynDataSourceHandlerItem(ByVal index As Integer) As IDataGridDynDataSourceHandlerItem

        ReadOnly Property DynDataSourceColumns() As IEnumerable(Of IDataGridDynDataSourceColumn)

    End Interface

    Public Interface IDataGridDynDataSourceHandlerItem
        Function GetDataSource(ByVal dataPropertyName As String) As Object
    End Interface

    Public Interface IDataGridDynDataSourceColumn
        Property DynDataSourcePropertyName() As String
        ReadOnly Property DynDataSourceColumIndex() As Integer
    End Interface

    Public Interface IDataGridDynDataSourceCell
        Property DataSource() As Object
        Function BeginEdit(ByVal ctrl As Windows.Forms.ListControl) As Boolean
        Sub EndEdit()
        Sub SetValue(ByVal val As Object)
    End Interface
End Namespace
