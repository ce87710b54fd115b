''' <summary>
''' Four strings that together key a row of the mass determination: installation type, profile,
''' system and the article (or article string). ToString joins them, so equal parts give equal
''' keys.
''' </summary>
Public Class QuattroStringMember

    Private Const Separator As String = "|"

    Public Sub New(member1 As String, member2 As String, member3 As String, member4 As String)
        Me.Member1 = If(member1, String.Empty)
        Me.Member2 = If(member2, String.Empty)
        Me.Member3 = If(member3, String.Empty)
        Me.Member4 = If(member4, String.Empty)
    End Sub

    Public ReadOnly Property Member1 As String
    Public ReadOnly Property Member2 As String
    Public ReadOnly Property Member3 As String
    Public ReadOnly Property Member4 As String

    Public Overrides Function ToString() As String
        Return String.Join(Separator, Member1, Member2, Member3, Member4)
    End Function

End Class
