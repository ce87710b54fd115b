' Holds article shortcuts keyed by shortcut name and has no attributes of its own. GetShortCut
' looks up a name and creates the entry if it is missing. GetCompleteList returns only the entries
' that have a stored string, sorted by name. Remove deletes by name.
Imports System.Linq

Namespace Configuration.Runtime
    Public Class ArticleShortCutCollection
        Inherits BaseRuntimeConfigurationCollection

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub

        Public Overrides ReadOnly Property NodeName As String
            Get
                Return "ArticleShortCuts"
            End Get
        End Property

       
        Public Function GetShortCut(shortCutName As String) As ArticleShortCut
            If Not Children.ContainsKey(shortCutName) Then
                ' Looking up an unknown name adds it. For example, GetShortCut("F5") on an empty
                ' collection leaves one child with an empty string, which GetCompleteList omits
                ' until a string is set.
                Children(shortCutName) = New ArticleShortCut(Me, shortCutName)
                AcceptChild(shortCutName)
            End If

            Return Children.Item(shortCutName)
        End Function

        Public Function GetCompleteList() As List(Of ArticleShortCut)
            ' The Cast throws if a child is not an ArticleShortCut. The sort uses the default
            ' string comparison of the names.
            Return Children.Values.Cast(Of ArticleShortCut).Where(Function(l) l.StoredArticleString <> "").OrderBy(Function(l) l.shortCutName).ToList()
        End Function

        Protected Overrides Function ReadAttributeByName(ByVal attributeName As String, ByVal attributeValue As String) As Boolean
            ' The collection reads no attributes, so every name returns False.
            Return False
        End Function


        Protected Overrides Function CloneAttribute(ByVal attributeName As String, ByVal attribute As Object) As Object
            Return attribute
        End Function

        Protected Overrides ReadOnly Property AttributesAreValid As Boolean
            Get
                Return True
            End Get
        End Property

        Public Function Remove(ShortCut As ArticleShortCut) As Boolean
            ' Removal goes by name, so another instance with the same name removes the stored
            ' child. The result is False when the name is absent.
            If Children.ContainsKey(ShortCut.shortCutName) Then
                Children.Remove(ShortCut.shortCutName)
                Return True
            End If
            Return False
        End Function
    End Class
End Namespace
