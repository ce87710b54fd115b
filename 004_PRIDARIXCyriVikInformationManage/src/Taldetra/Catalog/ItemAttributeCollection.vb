' A catalog attribute with its named list of selectable values, each carrying a mask, supplement
' code, price and description. Values are unique by Id, and enumerating the collection walks them
' in insertion order. The owning item is set from outside through SetOwner, which Item.Add calls
' when it accepts the collection.
Namespace Taldetra.Catalog

    Public Class ItemAttribute
        Public Property Id As Guid
        Public Property Value As String
        Public Property Mask As String
        Public Property SupplementCode As String
        Public Property Price As Decimal
        Public Property Description As String
    End Class

    Public Class ItemAttributeCollection
        Implements IEnumerable(Of ItemAttribute)

        Private _owner As Item
        ''' <summary>
        ''' Public list, so entries added to it directly bypass the Id check in Add.
        ''' </summary>
        Public ReadOnly entries As New List(Of ItemAttribute)

        Public Property Name As String
        Public Property Id As Guid
        Public Property ListId As Guid
        Public Property DefaultValue As ItemAttribute
        Public Property Mandatory As Boolean
        Public Property DisplayName As String
        ReadOnly Property Owner As Item
            Get
                Return _owner
            End Get
        End Property

        ''' <summary>
        ''' Returns False and leaves the list unchanged when an entry with the same valueId exists.
        ''' Entries with the same Value but different Ids are both kept.
        ''' </summary>
        Public Function Add(valueId As Guid, value As String, mask As String, supplementCode As String, price As Decimal, description As String) As Boolean
            If entries.Any(Function(ia) ia.Id = valueId) Then
                Return False
            Else
                Dim itemattribute As New ItemAttribute With {.Id = valueId, .Value = value, .Mask = mask, .SupplementCode = supplementCode, .Price = price, .Description = description}
                entries.Add(itemattribute)
                Return True
            End If
        End Function

        Public Function IEnumerable_GetEnumerator() As Collections.Generic.IEnumerator(Of ItemAttribute) Implements Collections.Generic.IEnumerable(Of ItemAttribute).GetEnumerator
            Return entries.GetEnumerator
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return IEnumerable_GetEnumerator()
        End Function

        Public Sub SetOwner(it As Item)
            _owner = it
        End Sub

    End Class

End Namespace
