' A catalog item that owns its attribute collections and restriction rules and belongs to one
' platform. Item strings are built from the selected attribute values in one of two ways, chosen
' by the coding system: attribute masks are laid over the item mask, or ",key=value" pairs are
' appended to the name. Rules are run against a set of values, and each failing rule yields a
' check error.
Imports System.Text

Namespace Taldetra.Catalog

    Public Class Item

        Friend Shared ReadOnly ElectronicKeyId As New Guid("59710d2d-ebd6-421d-ab31-29830c971773")

        Private ReadOnly _attributes As New List(Of ItemAttributeCollection)

        Private _platform As Platform
        Private ReadOnly _rules As New List(Of RestrictionRule)

#Region "Properties"

        ''' <summary>
        ''' Gibt die EINDEUTIGE Positions-ID an
        ''' </summary>
        Friend Property ItemId As Guid

        Friend Property Name As String

        Friend Property DisplayName As String

        ''' <summary>
        ''' Moving the item first removes it from the old platform and then adds it to the new one,
        ''' so platform membership follows this property. Assigning Nothing only detaches the item.
        ''' </summary>
        Friend Property Platform As Platform
            Get
                Return _platform
            End Get
            Set(val As Platform)
                If _platform IsNot Nothing Then
                    _platform.Remove(Me)
                End If
                _platform = val
                If _platform IsNot Nothing Then
                    _platform.Add(Me)
                End If
            End Set
        End Property

        Friend Property DefKeys As Short?

        Friend Property Mask As String
        Friend ReadOnly Property Attributes As IEnumerable(Of ItemAttributeCollection)
            Get
                Return _attributes
            End Get
        End Property

        Public Property Type As ItemType
        Public ReadOnly Property Rules As IEnumerable(Of RestrictionRule)
            Get
                Return _rules
            End Get
        End Property

#End Region

        ''' <summary>
        ''' A collection whose Name is already present is ignored. Only a collection that is
        ''' actually added gets this item as its owner.
        ''' </summary>
        Friend Sub Add(col As ItemAttributeCollection)
            If Not _attributes.Any(Function(ac) ac.Name = col.Name) Then
                _attributes.Add(col)
                col.SetOwner(Me)
            End If
        End Sub

        ''' <summary>
        ''' Rules are unique by Id. A second rule with the same Id is silently dropped.
        ''' </summary>
        Friend Sub Add(rule As RestrictionRule)
            If Not _rules.Any(Function(r) r.Id = rule.Id) Then
                _rules.Add(rule)
            End If
        End Sub

        ''' <summary>
        ''' MaskedItemString takes the mask route. Otherwise the name is followed by one
        ''' ",key=value" per selected attribute, in dictionary order; for example, Name "K1" with
        ''' {"C":"red"} gives "K1,C=red".
        ''' </summary>
        Friend Function BuildItemString(selectedAttributes As Dictionary(Of String, String), Optional coding As CodingSystemType = Nothing) As String

            If IsNothing(coding) Then
                coding = _platform.Manufactorer.CodingType
            End If

            If coding = CodingSystemType.MaskedItemString Then
                Return ReplaceMask(selectedAttributes)
            Else
                Dim builder As New StringBuilder(Name)

                For Each selectedAttribute As KeyValuePair(Of String, String) In selectedAttributes

                    builder.Append(GetAttributeString(selectedAttribute))
                Next

                Return builder.ToString()
            End If

        End Function

        ''' <summary>
        ''' Starts from the item mask and overwrites part of it for each selected value whose
        ''' attribute defines a mask. Values without a mask, or not found in this item, are appended
        ''' after the result as ",key=value".
        ''' </summary>
        Private Function ReplaceMask(selectedAttributes As Dictionary(Of String, String)) As String
            Dim additionalData As New StringBuilder

            Dim itemString = Me.Mask

            For Each selectedAttribute As KeyValuePair(Of String, String) In selectedAttributes

                Dim hasActionCode As Boolean = False

                Dim attributeCollection = _attributes.FirstOrDefault(Function(ac) ac.Name = selectedAttribute.Key)

                If attributeCollection IsNot Nothing Then

                    Dim attribute = attributeCollection.FirstOrDefault(Function(a) a.Value = selectedAttribute.Value)

                    If attribute IsNot Nothing Then
                        If Not String.IsNullOrEmpty(attribute.Mask) Then

                            ' Leading "#" characters count the characters to keep before the
                            ' overlay, and trailing "#" characters are dropped. For example, item
                            ' mask "ABCDEFGH" with attribute mask "##XY" gives padCount 2, length
                            ' 2 and "ABXYEFGH", while "XY##" gives "XYCDEFGH".
                            Dim attributeMask = attribute.Mask.TrimStart("#"c)
                            Dim padCount = attribute.Mask.Length - attributeMask.Length
                            attributeMask = attributeMask.TrimEnd("#"c)
                            Dim atMaskLength = attributeMask.Length

                            If padCount = 0 Then
                                itemString = attributeMask & itemString.Substring(atMaskLength)
                            Else
                                ' When the overlay reaches or passes the end, the rest of the mask
                                ' is cut off. For example, "######XYZ" on "ABCDEFGH" gives 6+3 >=
                                ' 8 and so "ABCDEFXYZ".
                                If padCount + atMaskLength >= itemString.Length Then
                                    itemString = itemString.Substring(0, padCount) & attributeMask
                                Else
                                    itemString = itemString.Substring(0, padCount) & attributeMask & itemString.Substring(padCount + atMaskLength)
                                End If

                            End If

                            hasActionCode = True
                        End If
                    End If
                End If

                If Not hasActionCode Then
                    additionalData.Append(GetAttributeString(selectedAttribute))
                End If


            Next

            Return itemString & additionalData.ToString()
        End Function

        Private Shared Function GetAttributeString(selectedAttribute As KeyValuePair(Of String, String)) As String
            Return $",{selectedAttribute.Key}={selectedAttribute.Value}"
        End Function

        ''' <summary>
        ''' Only mandatory collections that have a DefaultValue contribute, each as ",Name=value",
        ''' for example ",Color=red". With none, the result is empty.
        ''' </summary>
        Friend Function GetAttributeStringForStandartValues() As String
            Dim result = String.Empty

            For Each attr In Attributes.Where(Function(p) p.Mandatory).ToList()
                If Not IsNothing(attr.DefaultValue) Then
                    result += $",{attr.Name}={attr.DefaultValue.Value}"
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' Returns Nothing rather than an empty sequence when no collection has that name.
        ''' Otherwise it returns the entries of the first match.
        ''' </summary>
        Friend Function GetAttributeValues(attribute As String) As IEnumerable(Of ItemAttribute)
            Dim def = Attributes.Where(Function(a) a.Name = attribute)
            If def Is Nothing OrElse Not def.Any Then
                Return Nothing
            End If
            Return def(0).entries
        End Function

        ''' <summary>
        ''' Lazy, so nothing runs until the result is enumerated. The values are turned into an
        ''' array once, reusing an array if one is passed in, so every rule sees the same snapshot.
        ''' Each rule that returns False yields its error information.
        ''' </summary>
        Friend Iterator Function ValidateAttributeValues(allValues As IEnumerable(Of KeyValuePair(Of String, String))) As IEnumerable(Of AttributeCheckError)
            Dim values = If(TryCast(allValues, KeyValuePair(Of String, String)()), allValues.ToArray())
            For Each r As RestrictionRule In _rules.Where(Function(rule) Not rule.ValidateAttributeValues(values))
                Yield r.GetErrorInformation()
            Next
        End Function

    End Class

End Namespace
