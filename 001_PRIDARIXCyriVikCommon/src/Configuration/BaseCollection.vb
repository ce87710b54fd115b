' Base for configuration sections, each wrapping one XElement whose children are identified by an
' ID attribute. Subclasses either wrap an element already in a document or create a detached one
' that carries a name and an ID. The shared helper finds or creates a named child under any parent
' element.
Imports System.Xml.Linq
Namespace Configuration
Public Class BaseCollection

  Friend ReadOnly Element As XElement

  Private Const Attribute_ID As String = "ID"

  Protected Sub New(element As XElement)
    Me.Element = element
  End Sub

  Protected Sub New(id As String, name As String)
    Element = New XElement(name)
    Me.Id = id
  End Sub

  Protected Function GetChildElement(elementId As String) As XElement
    ' The ID is compared ignoring case. SingleOrDefault throws when two children share an ID, and
    ' every child must carry an ID attribute, because .Value is read on each one.
    Return Element.Elements().SingleOrDefault(Function(el) el.Attribute(Attribute_ID).Value.Equals(elementId, StringComparison.OrdinalIgnoreCase))
  End Function

  Public Property Id() As String
    Get
      If Element.Attribute(Attribute_ID) Is Nothing Then Return String.Empty
      Return Element.Attribute(Attribute_ID).Value
    End Get
    Protected Set

      Element.SetAttributeValue(Attribute_ID, value)
    End Set
  End Property


  ''' <summary>
  ''' Returns the first child with that name. When none exists, an empty one is added first and then
  ''' returned.
  ''' </summary>
  Friend Shared Function GetOrAddElement(parentElement As XElement, elementName As String) As XElement
    Dim contents As XElement = parentElement.Elements(elementName).FirstOrDefault

    If contents Is Nothing Then
      parentElement.Add(New XElement(elementName))
      contents = parentElement.Elements(elementName).FirstOrDefault
    End If

    Return contents
  End Function


  Friend Function Contains(itemId As String) As Boolean
    Return Element.Elements(itemId).Any()
  End Function

  Friend ReadOnly Property HasElements As Boolean
    Get
      Return Element.Elements.Any
    End Get
  End Property

End Class
End Namespace
