' Hands out ValuePair entries of the ValuePairs element by ID, appending a new entry whenever a
' requested key is missing.
Imports System.Xml.Linq

Namespace Configuration
Public Class ValuePairCollection
  Inherits BaseCollection
  Friend Const ElementId As String = "ValuePairs"

  Friend Sub New(element As XElement)
    MyBase.New(element)

    If ElementId <> element.Name Then
      Throw New ArgumentException
    End If

  End Sub

  Default Friend ReadOnly Property Item(itemId As String) As ValuePair
    Get
      Dim itemElement As XElement = GetChildElement(itemId)

      If itemElement IsNot Nothing Then
        Return New ValuePair(itemElement)
      End If

      ' Because a missing key is appended here, even a read adds that key to the saved document.
      Dim shortcut As New ValuePair(itemId)
      Element.Add(shortcut.Element)

      Return shortcut
    End Get
  End Property

End Class
End Namespace
