' Splits search text into bare words and single-quoted phrases, keeping the quotes so later steps
' can tell the two kinds apart. MatchValue tests a value against them: quoted entries only match
' exactly, while bare words may also match by containment when the Contains flag is set.
' GetSqlCondition builds one SQL template with a {0} placeholder for the column, then repeats it
' for every column joined by OR. CreateString joins values into the quoted form that Parse reads.
Imports System.Text

Public Class WordAndPhraseCollection
    Inherits StringCollection

#Region "Constructor/Destructor"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(matchMethod As MatchValueMethod)
        MyBase.New(matchMethod)
    End Sub

#End Region

    Public Overrides Sub Parse(expression As String)
        Dim wordList As New List(Of String)
        Dim phrase As String = String.Empty

        ' Splits only on single spaces, so doubled spaces give empty tokens, which are dropped
        ' unless a phrase is open.
        Dim words() As String = expression.Split(New String() {" "}, StringSplitOptions.None)
        For Each word As String In words
            ' A token starting and ending with a quote is added as it stands; one that only starts
            ' with a quote opens a phrase. A lone "'" both starts and ends, so it is added as is.
            If word.StartsWith("'") Then
                If word.EndsWith("'") Then
                    wordList.Add(word)
                    phrase = String.Empty
                Else
                    phrase = word
                End If
            Else
                ' A token ending with a quote closes the open phrase. Example: "'red car' x" gives
                ' the tokens 'red, car' and x, producing "'red car'" and "x".
                If word.EndsWith("'") Then
                    If phrase.Length > 0 Then
                        phrase &= " "
                    End If
                    wordList.Add(phrase & word)
                    phrase = String.Empty
                ElseIf phrase.Length > 0 Then
                    phrase &= " " & word
                Else
                    If Not String.IsNullOrEmpty(word) Then
                        wordList.Add(word)
                    End If
                End If
            End If
        Next

        ' Previous entries are replaced; a phrase still open at the end is discarded, so "'red
        ' car" adds nothing.
        Reset()
        AddRange(wordList.ToArray())

        OriginalExpression = expression
    End Sub

    Public Overrides Function MatchValue(value As String, method As MatchValueMethod) As Boolean
        ' Empty or Nothing values never match.
        If String.IsNullOrEmpty(value) Then
            Return False
        End If

        Dim lowerValue As String = value.ToLower()

        ' search for all stopwords
        Dim wordList As New List(Of String)
        Dim phraseList As New List(Of String)

        For Each strItem As String In Me
            Dim lowerItem As String = strItem.ToLower()

            ' Quotes are stripped from quoted entries, which are then compared exactly and in
            ' lower case.
            If strItem.Length > 1 AndAlso strItem.StartsWith("'") AndAlso strItem.EndsWith("'") Then
                phraseList.Add(lowerItem.Substring(1, strItem.Length - 2))
            Else
                ' With no flags set, bare words are also compared exactly.
                If CInt(method) = 0 Then
                    phraseList.Add(lowerItem)
                Else
                    wordList.Add(strItem.ToLower())
                    ' With the Contains flag, the first bare word found anywhere in the value
                    ' returns True; e.g. entry red matches "dark red".
                    If (method And MatchValueMethod.Contains) <> 0 AndAlso lowerValue.Contains(lowerItem) Then
                        Return True
                    End If
                End If
            End If
        Next

        ' Once containment has failed, only an exact phrase match remains under Contains;
        ' otherwise an exact match against either list succeeds.
        Dim bPhraseFound As Boolean = phraseList.Contains(lowerValue)
        If (method And MatchValueMethod.Contains) <> 0 Then
            Return bPhraseFound
        Else
            Return bPhraseFound OrElse wordList.Contains(lowerValue)
        End If
    End Function

    ''' <summary>
    ''' Doubles quotes for SQL, and braces because the built part is later used as a format string.
    ''' </summary>
    Private Shared Function EscapeText(text As String) As String
        Return text.Replace("'", "''").Replace("{", "{{").Replace("}", "}}")
    End Function

    Public Overrides Function GetSqlCondition(
                columnNames() As String, method As MatchValueMethod, transactSQL As Boolean) As String
        If columnNames Is Nothing OrElse columnNames.Length = 0 OrElse Count = 0 Then
            Return String.Empty
        End If

        Dim sPartBuilder As New StringBuilder()
        Dim sInOperatorBuilder As New StringBuilder() ' e.g.: {0} IN('word1 ', 'word2')

        ' Example with Contains and entries red and 'blue car': the template becomes "{0} LIKE
        ' '%red%' OR {0} = 'red' OR {0} IN('blue car')".
        Dim bContains As Boolean = ((method And MatchValueMethod.Contains) <> 0)

        Dim phrasePrefix As String = String.Empty
        For Each stopword As String In Me
            If stopword.Length > 1 AndAlso stopword.StartsWith("'") AndAlso stopword.EndsWith("'") Then
                ' for words and phrases in quotes:
                ' we only do exact checks and no contains check for quoted values
                ' and we check "IN" only of all entries
                sInOperatorBuilder.AppendFormat(
                    "', '{0}", EscapeText(stopword.Substring(1, stopword.Length - 2)))
            ElseIf bContains Then
                ' search for each expression when using contains method
                sPartBuilder.AppendFormat(
                    "{0}{{0}} LIKE '%{1}%' OR {{0}} = '{1}'", phrasePrefix, EscapeText(stopword))
                phrasePrefix = " OR "
            Else
                ' for words without phrases
                sInOperatorBuilder.AppendFormat("', '{0}", EscapeText(stopword))
            End If
        Next

        ' The first four characters are the leading "', '" separator added before the first value.
        If sInOperatorBuilder.Length > 0 Then
            ' remove first entry
            sInOperatorBuilder = sInOperatorBuilder.Remove(0, 4)

            If sPartBuilder.Length > 0 Then
                sPartBuilder.Append(" OR ")
            End If
            ' Doubled braces stay literal here so the template keeps a {0} placeholder for the
            ' column pass below.
            sPartBuilder.AppendFormat("{{0}} IN('{0}')", sInOperatorBuilder)
        End If

        Dim sAllBuilder As New StringBuilder("(")

        phrasePrefix = String.Empty
        For Each column As String In columnNames
            ' Each column is substituted for {0}, with OR between columns. Example: columns A and
            ' B with template {0} IN('x') give "(A IN('x') OR B IN('x'))".
            sAllBuilder.AppendFormat(phrasePrefix & sPartBuilder.ToString(), column)
            phrasePrefix = " OR "
        Next

        sAllBuilder.Append(")")

        Return sAllBuilder.ToString()
    End Function

    Public Overrides Function CreateString(values As List(Of String)) As String
        ' Wraps each value in quotes separated by a space: a and b give "'a' 'b'", which Parse
        ' reads back as two quoted entries.
        Return "'" & String.Join("' '", values.ToArray()) & "'"
    End Function
End Class
