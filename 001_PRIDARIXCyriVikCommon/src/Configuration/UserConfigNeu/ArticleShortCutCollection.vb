' Wraps the "ArticleShortCuts" element and manages its shortcut child elements by id. The indexer
' creates missing entries, enumeration wraps every child, and Remove detaches one child.
Imports System.Xml.Linq
Imports System.Linq
Imports System.Collections.Generic

Namespace Configuration.UserConfigNeu

    Public Class ArticleShortcutCollection
        Inherits BaseCollection

        Friend Const ElementId As String = "ArticleShortCuts"

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
            If Not (ElementId) = element.Name Then
                Throw New ArgumentException()
            End If
        End Sub

#Region "Public methods"

        Default Public ReadOnly Property Item(ByVal shortCutId As String) As ArticleShortCut
            Get
                ' Reading the indexer changes the XML: an unknown id appends a new shortcut
                ' element. Each call returns a fresh wrapper over the same underlying element.
                Dim shortCutElement As XElement = GetChildElement(shortCutId)
                If shortCutElement Is Nothing Then
                    Dim newShortCut = New ArticleShortCut(shortCutId)
                    Element.Add(newShortCut.Element)
                    Return newShortCut
                End If
                Return New ArticleShortCut(shortCutElement)
            End Get
        End Property

        Public Function GetShortCuts() As IEnumerable(Of ArticleShortCut)
            ' Enumeration is lazy, and every child element is wrapped; a child not named
            ' "ArticleShortCut" makes the constructor throw during enumeration.
            Return From el As XElement In Element.Elements Select New ArticleShortCut(el)
        End Function

        Public Sub Remove(ByVal shortCut As ArticleShortCut)
            ' Lookup is by the shortcut's Id; an id with no matching child does nothing.
            Dim shortCutElement As XElement = GetChildElement(shortCut.Id)
            If shortCutElement IsNot Nothing Then
                shortCutElement.Remove()
            End If
        End Sub

#End Region

    End Class

End Namespace
