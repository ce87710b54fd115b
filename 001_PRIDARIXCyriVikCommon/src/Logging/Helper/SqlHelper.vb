Imports System.Data

Namespace Logging.Helper
''' <summary>
''' Helper class for predefined sql functionalities.
''' </summary>
Public Class SqlHelper
  ''' <summary>
  ''' Prevents a default instance of the <see cref="SqlHelper"></see> class from being created.
  ''' </summary>
  Private Sub New()
  End Sub

  ''' <summary>
  ''' Gets the String for column capacity
  ''' </summary>
  ''' <param name="str">The string</param>
  ''' <param name="dc">Target data column</param>
  ''' <returns>substring of the string s if length of string s is longer than the maximum allowed length of the column, otherwise returns the original string</returns>
  Public Shared Function GetStringForColumnCapacity(ByVal str As String, ByVal dc As DataColumn) As String
    If str Is Nothing Then
      Return Nothing
    Else
      ' A DataColumn reports -1 when no maximum length is set. Such a column never truncates.
      Dim maxLength As Integer = dc.MaxLength
      If maxLength >= 0 AndAlso str.Length > maxLength Then
        ' For example, with MaxLength 5, "abcdefgh" becomes "abcde".
        Return str.Substring(0, maxLength)
      Else
        Return str
      End If
    End If
  End Function

  ''' <summary>
  ''' Sets the value in a DataRow's column, if it has changed.
  ''' </summary>
  ''' <param name="row">The row.</param>
  ''' <param name="column">The column.</param>
  ''' <param name="newValue">The new value.</param>
  ''' <param name="handleEmptyAsNull"></param>
  Public Shared Sub SetValueIfNeeded(ByVal row As DataRow, ByVal column As DataColumn, ByVal newValue As String, ByVal handleEmptyAsNull As Boolean)
    ' The cell is written only when the value differs. Assigning a value marks an unchanged row as
    ' modified and raises column change events, even when nothing changed.
    If row.IsNull(column) Then
      ' When handleEmptyAsNull is set, an empty string counts as null, so a null cell stays
      ' untouched.
      If newValue IsNot Nothing AndAlso (Not handleEmptyAsNull OrElse newValue.Length <> 0) Then
        row(column) = newValue
      End If
    Else
      If newValue Is Nothing OrElse (handleEmptyAsNull AndAlso newValue.Length = 0) Then
        row(column) = DBNull.Value
      ElseIf Not row(column).Equals(newValue) Then
        row(column) = newValue
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sets the value of an nvarchar DataRow's column (cut off, if it's too long), if it has changed.
  ''' </summary>
  ''' <param name="row">The row.</param>
  ''' <param name="column">The column.</param>
  ''' <param name="newValue">The new value.</param>
  ''' <param name="handleEmptyAsNull"></param>
  Public Shared Sub SetSizedValueIfNeeded(ByVal row As DataRow, ByVal column As DataColumn, ByVal newValue As String, ByVal handleEmptyAsNull As Boolean)
    ' Truncation runs before the comparison. A value longer than the column whose first MaxLength
    ' characters match the stored text leaves the row unchanged.
    SetValueIfNeeded(row, column, GetStringForColumnCapacity(newValue, column), handleEmptyAsNull)
  End Sub



  ''' <summary>
  ''' Sets the value in a DataRow's column, if it has changed.
  ''' </summary>
  ''' <typeparam name="TValue">The type of the new value.</typeparam>
  ''' <param name="row">The row.</param>
  ''' <param name="column">The column.</param>
  ''' <param name="newValue">The new value.</param>
  ''' <remarks>
  ''' This function is used (typically for id parameters) with nullable types that may be set to nothing.
  ''' </remarks>
  Public Shared Sub SetValueIfNeeded(Of TValue)(ByVal row As DataRow, ByVal column As DataColumn, ByVal newValue As TValue)
    ' A null cell is always written, even when newValue is Nothing.
    If row.IsNull(column) Then
      row(column) = newValue
    Else
      ' The stored value is boxed, so a value of a different type (Integer against Long) never
      ' equals it and is written.
      If Not row(column).Equals(newValue) Then
        row(column) = newValue
      End If
    End If
  End Sub

  ''' <summary>
  ''' Compares the value of a column in a DataRow with the given value from a different Column (optionally ignoring case if both are strings).
  ''' </summary>
  ''' <param name="row1">The row1.</param>
  ''' <param name="column1">The column1.</param>
  ''' <param name="row2">The row2.</param>
  ''' <param name="column2">The column2.</param>
  ''' <param name="ignoreCaseIfString">if set to <c>true</c>, the comparison ignores case if both values are Strings.</param>
  ''' <returns>true, if the values are in all respects equal.</returns>
  Private Shared Function ValuesAreEqual(ByVal row1 As DataRow, ByVal column1 As DataColumn, ByVal row2 As DataRow, ByVal column2 As DataColumn, ByVal ignoreCaseIfString As Boolean) As Boolean
    ' The arguments are checked first so a missing row or column fails with its name, not with a
    ' NullReferenceException further down.
    ValidationHelper.CheckObjectIsNotNull(row1, "row1")
    ValidationHelper.CheckObjectIsNotNull(row2, "row2")
    ValidationHelper.CheckObjectIsNotNull(column1, "column1")
    ValidationHelper.CheckObjectIsNotNull(column2, "column2")

    ' Two null cells count as equal. One null cell against a value does not.
    If row1.IsNull(column1) Then
      Return row2.IsNull(column2)
    Else
      If row2.IsNull(column2) Then
        Return False
      Else
        Dim columnType As Type = column1.DataType
        ' Columns of different data types are never equal, even when their values would convert.
        If Not columnType.Equals(column2.DataType) Then
          Return False
        Else
          If columnType Is GetType(String) AndAlso ignoreCaseIfString Then
            ' Strings are compared ignoring case under the current culture, not ordinally.
            Return DirectCast(row1(column1), String).Equals(DirectCast(row2(column2), String), StringComparison.CurrentCultureIgnoreCase)
          Else
            Return (row1(column1).Equals(row2(column2)))
          End If
        End If
      End If
    End If
  End Function

End Class
End Namespace
