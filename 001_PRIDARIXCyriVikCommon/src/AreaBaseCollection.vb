Imports System.Collections.ObjectModel
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.Common.Interfaces

''' <summary>
''' A filter member that holds a list of values, parsed from an expression such as "1, 3-5; 8".
''' Members are separated by commas, semicolons or blanks; "a-b" is an area from a to b. Each
''' collection parses one member (ParseMemeber) and expands an area (ExpandMemeberArea); matching,
''' SQL output and string creation may be refined.
''' </summary>
Public MustInherit Class AreaBaseCollection(Of T)
    Inherits Collection(Of T)
    Implements IFilterMember

    Private Shared ReadOnly MemberSeparators As Char() = {","c, ";"c, " "c}
    Private Const AreaSeparator As Char = "-"c

    Private _matchMethod As MatchValueMethod
    Private _originalExpression As String

#Region "Constructor"

    Protected Sub New()
        Me.New(MatchValueMethod.Exact)
    End Sub

    Protected Sub New(matchMethod As MatchValueMethod)
        _matchMethod = matchMethod
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The text last parsed. It is dropped when the members change afterwards, so ToString then
    ''' lists the members.
    ''' </summary>
    Protected Property OriginalExpression As String
        Get
            Return _originalExpression
        End Get
        Set(value As String)
            _originalExpression = value
        End Set
    End Property

    Public ReadOnly Property IsCaseSensitive As Boolean Implements IFilterMember.IsCaseSensitive
        Get
            Return False
        End Get
    End Property

    Public Property MatchMethod As MatchValueMethod Implements IFilterMember.MatchMethod
        Get
            Return _matchMethod
        End Get
        Set(value As MatchValueMethod)
            _matchMethod = value
        End Set
    End Property

    Public ReadOnly Property IsActive As Boolean Implements IFilterMember.IsActive
        Get
            Return Count > 0
        End Get
    End Property

#End Region

#Region "Parsing"

    ''' <summary>
    ''' Turns one member of the expression into a value; throws when it is not one.
    ''' </summary>
    Protected MustOverride Function ParseMemeber(expressionMember As String, originalExpression As String) As T

    ''' <summary>
    ''' Adds the values of the area from startMember to endMember.
    ''' </summary>
    Protected MustOverride Sub ExpandMemeberArea(startMember As T, endMember As T)

    ''' <summary>
    ''' Replaces the members by those of the expression. Blanks around "-" belong to the area, so
    ''' "3 - 5" is the area 3-5; a leading "-" is part of the member.
    ''' </summary>
    Public Overridable Sub Parse(expression As String) Implements IFilterMember.Parse
        Reset()
        If String.IsNullOrEmpty(expression) Then Exit Sub

        Dim normalized As String = Regex.Replace(expression, "\s*-\s*", "-")
        For Each member As String In normalized.Split(MemberSeparators, StringSplitOptions.RemoveEmptyEntries)
            Dim areaIndex As Integer = member.IndexOf(AreaSeparator, 1)
            If areaIndex > 0 AndAlso areaIndex < member.Length - 1 Then
                ExpandMemeberArea(ParseMemeber(member.Substring(0, areaIndex), expression),
                                  ParseMemeber(member.Substring(areaIndex + 1), expression))
            Else
                Add(ParseMemeber(member, expression))
            End If
        Next

        OriginalExpression = expression
    End Sub

    Public Sub Reset() Implements IFilterMember.Reset
        Clear()
        _originalExpression = Nothing
    End Sub

    Public Sub AddRange(values As IEnumerable(Of T))
        For Each value As T In values
            Add(value)
        Next
    End Sub

    Public Sub AddUniqeElement(value As T)
        If Not Contains(value) Then Add(value)
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As T)
        MyBase.InsertItem(index, item)
        _originalExpression = Nothing
    End Sub

    Protected Overrides Sub SetItem(index As Integer, item As T)
        MyBase.SetItem(index, item)
        _originalExpression = Nothing
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        MyBase.RemoveItem(index)
        _originalExpression = Nothing
    End Sub

#End Region

#Region "Matching"

    Public Function MatchValue(value As String) As Boolean Implements IFilterMember.MatchValue
        Return MatchValue(value, _matchMethod)
    End Function

    ''' <summary>
    ''' True when the value equals a member, or with Contains holds one, ignoring case.
    ''' </summary>
    Public Overridable Function MatchValue(value As String, method As MatchValueMethod) As Boolean Implements IFilterMember.MatchValue
        If String.IsNullOrEmpty(value) Then Return False

        Dim lowerValue As String = value.ToLower()
        For Each member As T In Me
            Dim lowerMember As String = Convert.ToString(member).ToLower()
            If (method And MatchValueMethod.Contains) <> 0 Then
                If lowerValue.Contains(lowerMember) Then Return True
            ElseIf lowerValue = lowerMember Then
                Return True
            End If
        Next

        Return False
    End Function

#End Region

#Region "SQL and strings"

    Public Function GetSqlCondition(columnName As String) As String
        Return GetSqlCondition(New String() {columnName})
    End Function

    Public Function GetSqlCondition(columnNames() As String) As String Implements IFilterMember.GetSqlCondition
        Return GetSqlCondition(columnNames, _matchMethod, False)
    End Function

    Public Function GetSqlCondition(columnNames() As String, transactSQL As Boolean) As String Implements IFilterMember.GetSqlCondition
        Return GetSqlCondition(columnNames, _matchMethod, transactSQL)
    End Function

    Public Function GetSqlCondition(columnNames() As String, method As MatchValueMethod) As String Implements IFilterMember.GetSqlCondition
        Return GetSqlCondition(columnNames, method, False)
    End Function

    ''' <summary>
    ''' Empty without columns or members. Otherwise "(A IN ('x', 'y') OR B IN ('x', 'y'))", or with
    ''' Contains "(A LIKE '%x%' OR A LIKE '%y%' OR B LIKE ...)".
    ''' </summary>
    Public Overridable Function GetSqlCondition(columnNames() As String, method As MatchValueMethod, transactSQL As Boolean) As String Implements IFilterMember.GetSqlCondition
        If columnNames Is Nothing OrElse columnNames.Length = 0 OrElse Count = 0 Then Return String.Empty

        Dim parts As New List(Of String)
        For Each column As String In columnNames
            If (method And MatchValueMethod.Contains) <> 0 Then
                For Each member As T In Me
                    parts.Add(String.Format("{0} LIKE '%{1}%'", column, Convert.ToString(member).Replace("'", "''")))
                Next
            Else
                parts.Add(String.Format("{0} IN ({1})", column, ToSqlString()))
            End If
        Next

        Return "(" & String.Join(" OR ", parts) & ")"
    End Function

    ''' <summary>
    ''' The members as a list for SQL IN, e.g. "'a', 'b'".
    ''' </summary>
    Public Function ToSqlString() As String
        Return String.Join(", ", Me.Select(Function(m) ToSqlValue(m)))
    End Function

    Protected Overridable Function ToSqlValue(member As T) As String
        Return "'" & Convert.ToString(member).Replace("'", "''") & "'"
    End Function

    Public Overridable Function CreateString(values As List(Of String)) As String Implements IFilterMember.CreateString
        Return String.Join(",", values.ToArray())
    End Function

    ''' <summary>
    ''' The expression last parsed, or the members joined by commas once they were changed.
    ''' </summary>
    Public Overrides Function ToString() As String Implements IFilterMember.ToString
        If _originalExpression IsNot Nothing Then Return _originalExpression
        Return String.Join(",", Me.Select(Function(m) Convert.ToString(m)))
    End Function

#End Region

End Class
