''' <summary>
''' Holds the outcome of parsing an article: its text, its ArtikelBu kind, an alias flag left
''' Nothing until known, sorted attributes and an error code. The event argument type carries a
''' string of removed attributes.
''' </summary>
Public Class ArticleParseResult

    Public Article As String = Nothing

    Public ArticleBu As CyriVik.DataAccessLayer.ArtikelBu = CyriVik.DataAccessLayer.ArtikelBu.N
    Public IsAlias As Boolean? = Nothing

    Public ReadOnly Attributes As New SortedDictionary(Of String, String)

    Public ParseError As ArticleParseError = ArticleParseError.None

End Class

Public Class AttributesRemovedEventArgs
    Inherits EventArgs

    Private _RemovedAttributes As String

    Public Sub New(removedAttributes As String)
        _RemovedAttributes = removedAttributes
    End Sub

    Public ReadOnly Property RemovedAttributes As String
        Get
            Return _RemovedAttributes
        End Get
    End Property

End Class
