Namespace Interfaces
    ''' <summary>
    ''' Führt die folgenden Kriterienzusammenstellungen durch: &lt;expression1&gt;,&lt;expression2&gt;,...,&lt;expression_n&gt; und &lt;wert&gt;*
    '''
    ''' &lt;wert&gt;* kann beliebig viele Wildcards enthalten:
    ''' * - steht für eine beliebige Zeichenfolge
    ''' ? - steht für ein beliebiges Zeichen
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface IFilterMember
        ''' <summary>
        ''' This is read-only, so callers cannot switch case handling.
        ''' </summary>
        ReadOnly Property IsCaseSensitive() As Boolean
        Overloads Function ToString() As String
        Sub Parse(ByVal expression As String)
        Sub Reset()

        Property MatchMethod() As MatchValueMethod
        ReadOnly Property IsActive() As Boolean

        ''' <summary>
        ''' The second overload takes the method per call, alongside the MatchMethod property.
        ''' </summary>
        Function MatchValue(ByVal value As String) As Boolean
        Function MatchValue(ByVal value As String, ByVal method As MatchValueMethod) As Boolean

        ''' <summary>
        ''' The condition can be built over several column names at once.
        ''' </summary>
        Function GetSqlCondition(ByVal columnNames() As String) As String
        Function GetSqlCondition(ByVal columnNames() As String, ByVal transactSQL As Boolean) As String
        Function GetSqlCondition(ByVal columnNames() As String, ByVal method As MatchValueMethod) As String

        Function GetSqlCondition(ByVal columnNames() As String, ByVal method As MatchValueMethod, ByVal transactSQL As Boolean) As String

        ''' <summary>
        ''' This takes several values, matching the comma-separated expression form described above
        ''' for Parse.
        ''' </summary>
        Function CreateString(ByVal values As List(Of String)) As String
    End Interface
End Namespace
