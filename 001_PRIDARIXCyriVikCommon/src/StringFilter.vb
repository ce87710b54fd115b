Imports PRIDARIX.CyriVik.Common.Interfaces

''' <summary>
''' Stellt ein Mitglied einer zusammengesetzten Auswahlbedingung dar.
''' </summary>
Public Class StringFilter

  Implements IFilterMember

#Region "Member"
  Private _originalExpression As String
  Private _matchMethod As MatchValueMethod
#End Region

#Region "Ctor"
  Public Sub New()
    Me.New(MatchValueMethod.Exact)
  End Sub

  ''' <summary>
  ''' Initializes a new instance of the <see cref="StringFilter" /> class. That filter will then check
  ''' matches according to the given rule.
  ''' </summary>
  ''' <param name="matchMethod">Rule to be applied while searching matches.</param>
  Public Sub New(ByVal matchMethod As MatchValueMethod)
    _matchMethod = matchMethod
  End Sub
#End Region

#Region "Properties"
  ''' <summary>
  ''' Always False; MatchValue lowercases both sides instead.
  ''' </summary>
  Public ReadOnly Property IsCaseSensitive As Boolean Implements IFilterMember.IsCaseSensitive
    Get
      Return False
    End Get
  End Property

#End Region

#Region "Methods"

  Public Shadows Function ToString() As String Implements IFilterMember.ToString
    Return _originalExpression
  End Function

  Public Sub Parse(ByVal expression As String) Implements IFilterMember.Parse
    _originalExpression = expression
  End Sub

  ''' <summary>
  ''' Reset the filter, so no conditions are given anymore.
  ''' </summary>
  Public Sub Reset() Implements IFilterMember.Reset
    _originalExpression = Nothing
  End Sub

  Public Property MatchMethod As MatchValueMethod Implements IFilterMember.MatchMethod
    Get
      Return _matchMethod
    End Get
    Set(ByVal value As MatchValueMethod)
      _matchMethod = value
    End Set
  End Property


  ''' <summary>
  ''' Determines if the filter is active or not. Active means that it exposes conditions to match other variables against.
  ''' When not active the filter expects everything to match.
  ''' </summary>
  ''' <returns><c>True</c> if the filter exposes any conditions; <c>false</c> otherwise.</returns>
  Public ReadOnly Property IsActive As Boolean Implements IFilterMember.IsActive
    Get
      ' Nothing and empty text both count as inactive, and Reset sets Nothing.
      Return (Not String.IsNullOrEmpty(_originalExpression))
    End Get
  End Property

  ''' <summary>
  ''' Check if the value given matches the filter conditions. The match rule is given by the filter property <see cref="MatchMethod" />.
  ''' </summary>
  ''' <param name="value">Actual value to compare.</param>
  ''' <returns><c>True</c> when match exists; <c>false</c> otherwise.</returns>
  Public Function MatchValue(ByVal value As String) As Boolean Implements IFilterMember.MatchValue
    Return MatchValue(value, _matchMethod)
  End Function

  ''' <summary>
  ''' Check if the value given matches the filter conditions. The match rule is given by the parameter method.
  ''' </summary>
  ''' <param name="value">Actual value to compare.</param>
  ''' <param name="method">Match rule used to validate the match.</param>
  ''' <returns><c>True</c> when match exists; <c>false</c> otherwise.</returns>
  Public Function MatchValue(ByVal value As String, ByVal method As MatchValueMethod) As Boolean Implements IFilterMember.MatchValue
    ' An empty or Nothing value never matches, whatever the filter holds.
    If String.IsNullOrEmpty(value) Then
      Return False
    End If
    If Not IsActive Then
      Return True
    End If
    Dim pattern As String = _originalExpression.ToLower
    value = value.ToLower
    ' Only the Contains bit is tested, so Unsharp behaves the same and any other value compares
    ' for equality.
    If (method And MatchValueMethod.Contains) <> 0 Then
      Return value.Contains(pattern)
    End If
    Return (value = pattern)
  End Function

  Public Function GetSqlCondition(ByVal columnNames As String()) As String Implements IFilterMember.GetSqlCondition
    Return GetSqlCondition(columnNames, False)
  End Function

  Public Function GetSqlCondition(ByVal columnNames As String(), ByVal transactSQL As Boolean) As String Implements IFilterMember.GetSqlCondition
    Return GetSqlCondition(columnNames, MatchMethod, transactSQL)
  End Function


  Public Function GetSqlCondition(ByVal columnNames As String(), ByVal method As MatchValueMethod) As String Implements IFilterMember.GetSqlCondition
    Return GetSqlCondition(columnNames, method, False)
  End Function

  ''' <summary>
  ''' Returns empty text when there are no columns or no expression. Otherwise each column gets
  ''' the same test, joined by OR and not wrapped in parentheses, so a caller adding AND must
  ''' bracket it. Example: columns {"A","B"} with expression O'Neil under Contains gives "A LIKE
  ''' '%O''Neil%' OR B LIKE '%O''Neil%'".
  ''' </summary>
  Public Function GetSqlCondition(ByVal columnNames As String(), ByVal method As MatchValueMethod, ByVal transactSQL As Boolean) As String Implements IFilterMember.GetSqlCondition
    If (columnNames Is Nothing OrElse columnNames.Length = 0 OrElse String.IsNullOrEmpty(_originalExpression)) Then
      Return String.Empty
    End If
    If (method And MatchValueMethod.Contains) <> 0 Then
      ' Doubling each single quote keeps the text inside the SQL string literal.
      Dim filter As String = String.Format(" LIKE '%{0}%'", _originalExpression.Replace("'", "''"))
      Return String.Join((filter & " OR "), columnNames) & filter
    End If
    Dim filter2 As String = String.Format(" = '{0}'", _originalExpression.Replace("'", "''"))
    Return String.Join((filter2 & " OR "), columnNames) & filter2
  End Function

  Public Function CreateString(ByVal values As List(Of String)) As String Implements IFilterMember.CreateString
    Return String.Join(" ", values.ToArray)
  End Function

#End Region

End Class
