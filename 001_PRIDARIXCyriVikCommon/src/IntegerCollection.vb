Imports System.Globalization
Imports PRIDARIX.CyriVik.Common.Exceptions

''' <summary>
''' Filter member holding whole numbers, e.g. position numbers; "3-5" gives 3, 4 and 5.
''' </summary>
Public Class IntegerCollection
    Inherits AreaBaseCollection(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(matchMethod As MatchValueMethod)
        MyBase.New(matchMethod)
    End Sub

    Protected Overrides Function ParseMemeber(expressionMember As String, originalExpression As String) As Integer
        Dim value As Integer
        ' Overflow also fails here, so "99999999999" is reported like "x"; the message names both
        ' the whole text and the failing member.
        If Not Integer.TryParse(expressionMember, value) Then
            Throw New UserErrorException(
                String.Format("The text '{0}' cannot be read: '{1}' is not a number.", originalExpression, expressionMember))
        End If
        Return value
    End Function

    Protected Overrides Sub ExpandMemeberArea(startMember As Integer, endMember As Integer)
        ' Counts upward only: "5-3" adds nothing, and duplicates stay, so "3-5,4" gives 3, 4, 5,
        ' 4.
        For i As Integer = startMember To endMember
            Add(i)
        Next
    End Sub

    Protected Overrides Function ToSqlValue(member As Integer) As String
        ' Unquoted invariant digits, so an IN list reads "3, 4, 5" and -2 stays "-2".
        Return member.ToString(CultureInfo.InvariantCulture)
    End Function
End Class
