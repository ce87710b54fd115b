' Describes one query criterion: either a column with a value to match, exactly or through LIKE,
' or a column with a sort direction. Only the three-argument constructor rewrites the * and ? in a
' string value into SQL's % and _, and only when LIKE is requested. FilterValueContainsWildCards
' reports whether a string value holds % or _, so a caller can tell a pattern from a plain value.
Imports System.Data
Imports System.String
Imports PRIDARIX.CyriVik.Common

Public Structure SqlFilter
  Private Shared ReadOnly Wildcards() As Char = New Char() {"%"c, "_"c}

  Public Property FilterColumn() As DataColumn
  Public Property FilterValue() As Object
  Public Property UseLikeOperator() As Boolean
  Public Property OrderByColumn() As DataColumn
  Public Property SortOrder() As SortDirection

  Public Enum SortDirection
    Ascending
    Descending
  End Enum

  Public ReadOnly Property FilterValueContainsWildCards As Boolean
    Get
      If TypeOf FilterValue Is String Then
        Dim s As String = FilterValue.ToString()
        Return s.Any(Function(c) Wildcards.Contains(c))
      End If
      Return False
    End Get
  End Property

  Public Sub New(column As DataColumn, filterValue As Object)
    Me.FilterColumn = column
    Me.FilterValue = filterValue
    Me.UseLikeOperator = False
  End Sub

  Public Sub New(ByVal column As DataColumn, ByVal filterValue As Object, ByVal useLikeOperator As Boolean)
    Me.FilterColumn = column
    If (useLikeOperator) Then
      If TypeOf filterValue Is String Then
        ' Example: Ab*c? becomes Ab%c_. A literal % or _ that is already in the text passes
        ' through unchanged and also counts as a wildcard.
        Me.FilterValue = filterValue.ToString().Replace("*", "%").Replace("?", "_")
      Else
        Me.FilterValue = StringExtensionsclass.ToSqlString(filterValue)
      End If
    Else
      Me.FilterValue = filterValue
    End If
    Me.UseLikeOperator = useLikeOperator
  End Sub

  ''' <summary>
  ''' The filter properties keep their default values here, so a value built this way only sorts.
  ''' </summary>
  Public Sub New(orderByColumn As DataColumn, sortOrder As SortDirection)
    Me.OrderByColumn = orderByColumn
    Me.SortOrder = sortOrder
  End Sub

End Structure
