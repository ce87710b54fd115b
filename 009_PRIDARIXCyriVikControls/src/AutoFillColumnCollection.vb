' Defines which DataGridView columns take part in auto fill and collects them in a list tied to a
' single grid. Every Add and AddRange overload fills in defaults and funnels into the
' five-argument Add, which is the only place that checks and stores a column. The first column
' added records the owning grid. Each later column must share that grid, and when that grid has a
' DataSource each column also needs a value-setter delegate. Each accepted column is wrapped in an
' AutoFillColumnDefinition holding its type and optional delegates.
Imports System.Windows.Forms

''' <summary>
''' One registered column plus its auto fill type and delegates; the unused delegates stay Nothing.
''' </summary>
Public Class AutoFillColumnDefinition
    Public [Column] As DataGridViewColumn
    Public [Type] As AutoFillColumnType
    Public [SetCellValueDelegate] As AutoFillSetCellValueDelegate
    Public [AutoFillCellActionCheck] As AutoFillCellActionCheckDelegate
    Public [AutoFillCellValueValidation] As AutoFillCellValueValidationDelegate
End Class

Public Class AutoFillColumnCollection
    Inherits Generic.List(Of AutoFillColumnDefinition)

    ''' <summary>
    ''' Set only by the first successful Add, while the list is empty.
    ''' </summary>
    Private _grid As DataGridView

    Public ReadOnly Property Grid As DataGridView
        Get
            Return _grid
        End Get
    End Property

    ''' <summary>
    ''' Reads the grid's DataSource at the moment of the call, so it reflects binding at that moment
    ''' rather than when earlier columns were added.
    ''' </summary>
    Public ReadOnly Property IsDataBound As Boolean
        Get
            Return _grid.DataSource IsNot Nothing
        End Get
    End Property

    Public Overloads Sub AddRange(ByVal ParamArray columns() As DataGridViewColumn)
        For Each col As DataGridViewColumn In columns
            Me.Add(col)
        Next
    End Sub


    ''' <summary>
    ''' The same setter delegate is shared by every column passed in.
    ''' </summary>
    Public Overloads Sub AddRange(ByVal cellValueSetterDelegate As AutoFillSetCellValueDelegate, _
                                  ByVal ParamArray columns() As DataGridViewColumn)
        For Each col As DataGridViewColumn In columns
            Me.Add(col, cellValueSetterDelegate)
        Next
    End Sub

    Public Overloads Sub AddRange(ByVal cellActionCheckDelegate As AutoFillCellActionCheckDelegate, _
                                  ByVal autoFillCellValueValidation As AutoFillCellValueValidationDelegate, _
                                  ByVal ParamArray columns() As DataGridViewColumn)
        For Each col As DataGridViewColumn In columns
            Me.Add(col, cellActionCheckDelegate, autoFillCellValueValidation)
        Next
    End Sub

    Public Overloads Function Add(ByVal column As DataGridViewColumn) As AutoFillColumnDefinition
        ' Add(col) becomes Add(col, Alphanumeric, Nothing, Nothing, Nothing), so on a data-bound
        ' grid it throws for lack of a setter.
        Return Add(column, AutoFillColumnType.Alphanumeric)
    End Function

    Public Overloads Function Add(ByVal column As DataGridViewColumn, ByVal type As AutoFillColumnType) As AutoFillColumnDefinition
        Return Add(column, type, Nothing, Nothing, Nothing)
    End Function

    Public Overloads Function Add(ByVal column As DataGridViewColumn, _
                                  ByVal cellValueSetterDelegate As AutoFillSetCellValueDelegate) As AutoFillColumnDefinition
        Return Add(column, AutoFillColumnType.Alphanumeric, cellValueSetterDelegate)
    End Function

    Public Overloads Function Add(ByVal column As DataGridViewColumn, _
                                  ByVal type As AutoFillColumnType, _
                                  ByVal cellValueSetterDelegate As AutoFillSetCellValueDelegate) As AutoFillColumnDefinition
        Return Add(column, type, cellValueSetterDelegate, Nothing, Nothing)
    End Function

    Public Overloads Function Add(ByVal column As DataGridViewColumn, _
                                  ByVal cellActionCheckDelegate As AutoFillCellActionCheckDelegate, _
                                  ByVal autoFillCellValueValidation As AutoFillCellValueValidationDelegate) As AutoFillColumnDefinition
        ' With four arguments, this resolves to the overload that takes type, action check and
        ' validation, leaving the setter Nothing.
        Return Add(column, AutoFillColumnType.Alphanumeric, cellActionCheckDelegate, autoFillCellValueValidation)
    End Function

    Public Overloads Function Add(ByVal column As DataGridViewColumn, _
                                  ByVal type As AutoFillColumnType, _
                                  ByVal cellActionCheckDelegate As AutoFillCellActionCheckDelegate, _
                                  ByVal autoFillCellValueValidation As AutoFillCellValueValidationDelegate) As AutoFillColumnDefinition
        Return Add(column, type, Nothing, cellActionCheckDelegate, autoFillCellValueValidation)
    End Function

    Public Overloads Function Add(ByVal column As DataGridViewColumn, _
                                  ByVal type As AutoFillColumnType, _
                                  ByVal cellValueSetterDelegate As AutoFillSetCellValueDelegate, _
                                  ByVal cellActionCheckDelegate As AutoFillCellActionCheckDelegate, _
                                  Optional ByVal validationDelegate As AutoFillCellValueValidationDelegate = Nothing) As AutoFillColumnDefinition
        ' While the list is empty, the incoming column's grid becomes the owner that all later
        ' columns are compared against.
        If Me.Count = 0 Then
            _grid = column.DataGridView
        End If

        ' This check runs before the owner check, so a column from another, data-bound grid fails
        ' here first with the setter message.
        If IsDataBound AndAlso cellValueSetterDelegate Is Nothing Then
            Throw New InvalidOperationException("Cell Value setter delegate is required for databound columns")
        End If

        ' Compares against the grid captured by the first Add; a column from any other grid is
        ' rejected and nothing is stored.
        If Not column.DataGridView.Equals(_grid) Then
            Throw New InvalidOperationException("All auto fill columns must be owned by the same DataGridView")
        End If

        Dim newColumn As New AutoFillColumnDefinition
        newColumn.Column = column
        newColumn.Type = type
        newColumn.SetCellValueDelegate = cellValueSetterDelegate
        newColumn.AutoFillCellActionCheck = cellActionCheckDelegate
        newColumn.AutoFillCellValueValidation = validationDelegate
        MyBase.Add(newColumn)

        Return newColumn
    End Function
End Class
