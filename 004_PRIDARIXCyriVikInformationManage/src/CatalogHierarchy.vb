''' <summary>
''' Groups four public fields, two integers and two strings, which the constructor sets in one call
''' from its matching parameters.
''' </summary>
Public Structure CatalogHierarchy
    Public Chapter As Integer
    Public SubChapter As Integer
    Public ArticleGroup As String
    Public Article As String

    Public Sub New(chapter As Integer, subChapter As Integer, articleGroup As String, article As String)
        Me.Chapter = chapter
        Me.SubChapter = subChapter
        Me.ArticleGroup = articleGroup
        Me.Article = article
    End Sub

End Structure
