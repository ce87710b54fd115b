' Wraps a single "ArticleShortCut" XML element and exposes its stored article string as an
' attribute.
Imports System.Xml.Linq

Namespace Configuration.UserConfigNeu

    Public Class ArticleShortCut
        Inherits BaseCollection

        Friend Const ElementId As String = "ArticleShortCut"

        Friend Const Attribute_StoredArticleString As String = "StoredArticleString"

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
            ' The element name must match exactly; any other element throws ArgumentException.
            If Not (ElementId) = element.Name Then
                Throw New ArgumentException()
            End If
        End Sub

        Public Sub New(ByVal id As String)
            MyBase.new(id, ElementId)

            ' Writing an empty string ensures the attribute exists, because the getter reads its
            ' Value without a null check.
            StoredArticleString = String.Empty
        End Sub

#Region "Public properties"

        Public Property StoredArticleString As String
            Get
                Return Element.Attribute(Attribute_StoredArticleString).Value
            End Get
            Set(ByVal value As String)
                Element.SetAttributeValue(Attribute_StoredArticleString, value)
            End Set
        End Property

#End Region

    End Class

End Namespace
