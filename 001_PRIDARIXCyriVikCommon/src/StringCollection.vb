''' <summary>
''' Filter member holding texts, e.g. closure or organisation numbers.
''' </summary>
Public Class StringCollection
    Inherits AreaBaseCollection(Of String)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(matchMethod As MatchValueMethod)
        MyBase.New(matchMethod)
    End Sub

    Protected Overrides Function ParseMemeber(expressionMember As String, originalExpression As String) As String
        Return expressionMember.Trim()
    End Function

    ''' <summary>
    ''' Texts have no order to fill an area with, so "K-12" stays one entry.
    ''' </summary>
    Protected Overrides Sub ExpandMemeberArea(startMember As String, endMember As String)
        Add(startMember & "-" & endMember)
    End Sub
End Class
