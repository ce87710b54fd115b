''' <summary>
''' Extends IFilterSpecification with a read-write Org string value.
''' </summary>
Public Interface IFilterSpecificationOrg
    Inherits IFilterSpecification
    Property Org() As String
End Interface
