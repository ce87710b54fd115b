' Holds SPos values parsed from text by the base area collection, which calls ParseMemeber for
' each member and ExpandMemeberArea for each range. MatchValue and Contains test a single value
' against the stored entries by FullSPos text, and GetSqlCondition turns the entries into an SQL
' IN list over one or two columns. TryParse wraps Parse so that any failure becomes False instead
' of an exception.
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Public Class SPosCollection
    Inherits AreaBaseCollection(Of SPos)

#Region "Constructor/Destructor"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(matchMethod As MatchValueMethod)
        MyBase.New(matchMethod)
    End Sub

#End Region

    Protected Overrides Function ParseMemeber(
                expressionMember As String, originalExpression As String) As SPos
        ' Any member text that SPos cannot parse throws UserErrorException naming both the member
        ' and the whole expression.
        Dim tmpSPos As SPos = Nothing
        If Not SPos.TryParse(expressionMember, tmpSPos) Then
            Throw New UserErrorException(
                        String.Format("Die Zeichenfolge '{0}' kann nicht interpretiert werden. '{1}' ist keine SPos.",
                                      originalExpression, expressionMember))
        End If

        Return tmpSPos
    End Function

    Protected Overrides Sub ExpandMemeberArea(startMember As SPos, endMember As SPos)
        ' Both ends of a range must agree on IsGroupKeyClosure; mixing them throws
        ' UserErrorException.
        If startMember.IsGroupKeyClosure <> endMember.IsGroupKeyClosure Then
            Throw New UserErrorException(
                        "Es sind keine Bereiche zwischen Gruppenschliessungen und nicht Gruppenschließungen erlaubt (z.B. A1-5 ist nicht erlaubt).")
        End If

        ' Adds one SPos per integer from the start MainPart to the end MainPart inclusive, all
        ' with the start's prefix; main parts 1 and 3 add three entries, and a start above the end
        ' adds none.
        For i As Integer = startMember.MainPart To endMember.MainPart
            Dim tmpSPos As New SPos(i)
            tmpSPos.Prefix = startMember.Prefix
            Add(tmpSPos)
        Next
    End Sub

    Public Overrides Function MatchValue(valueString As String, method As MatchValueMethod) As Boolean
        Dim valueSPos As SPos = Nothing
        ' Text that does not parse never matches; a parsed value matches when its FullSPos equals
        ' that of any entry.
        If Not SPos.TryParse(valueString, valueSPos) Then
            Return False
        End If

        For Each collSPos As SPos In Me
            If collSPos.FullSPos = valueSPos.FullSPos Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Overrides Function GetSqlCondition(columnNames() As String, method As MatchValueMethod,
                                              transactSQL As Boolean) As String
        If columnNames Is Nothing OrElse columnNames.Length = 0 OrElse Count = 0 Then
            Return String.Empty
        End If

        ' Each value is prefixed by "', '" and the first four characters are then removed.
        ' Example: A-1 and A-5 build "', 'A-1', 'A-5", which becomes "A-1', 'A-5" and then
        ' IN('A-1', 'A-5').
        Dim sInOperatorBuilder As New Text.StringBuilder() ' e.g.: {0} IN('A-1', 'A-5')

        For Each sPos As SPos In Me
            sInOperatorBuilder.AppendFormat("', '{0}", sPos.FullSPos)
        Next
        ' remove first entry
        sInOperatorBuilder.Remove(0, 4)

        ' One column gets the IN list directly; two columns are joined with + before IN; three or
        ' more throw ApplicationException.
        If columnNames.Length = 1 Then
            Return columnNames(0) & " IN('" & sInOperatorBuilder.ToString() & "')"
        ElseIf (columnNames.Length = 2) Then
            Return columnNames(0) + " + " + columnNames(1) & " IN('" & sInOperatorBuilder.ToString() & "')"
        Else
            Throw New System.ApplicationException("Can not search for SPOS in more than 2 columns")
        End If
    End Function

    Public Shared Function TryParse(spos As String, ByRef sposColl As SPosCollection) As Boolean
        ' Any exception from construction or Parse leaves sposColl as Nothing and returns False.
        Try
            sposColl = New SPosCollection()
            sposColl.Parse(spos)
            Return True
        Catch ex As Exception
            sposColl = Nothing
            Return False
        End Try
    End Function

    Public Overloads Function Contains(spos As String) As Boolean
        ' Compares FullSPos text ignoring case under the current culture, without parsing the
        ' argument as MatchValue does.
        For iIndex As Integer = 0 To MyBase.Count - 1
            If Me(iIndex).FullSPos.Equals(spos, StringComparison.CurrentCultureIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
