Namespace Configuration.Runtime

    ''' <summary>
    ''' Support for a collection of children objects.
    ''' </summary>
    ''' <remarks>
    ''' <para>
    ''' This serves as a base class for all collection types of CommonObjects.
    ''' </para>
    ''' </remarks>
    Public MustInherit Class BaseRuntimeConfigurationCollection
        Inherits BaseRuntimeConfiguration

#Region " Constructors "

        ''' <summary>
        ''' This creates an orphaned node without parent.
        ''' </summary>
        ''' <remarks>
        ''' Only "incorporated" collections can have children.
        ''' </remarks>
        Protected Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' This creates a new collection as part of an "incorporated" collection.
        ''' </summary>
        ''' <param name="parent">Its parent collection.</param>
        ''' <remarks>
        ''' Only "incorporated" collections can have children.
        ''' </remarks>
        Protected Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub

#End Region

#Region " Properties "


        ''' <summary>
        ''' Collections have no ID: the getter always returns Nothing and the setter discards the
        ''' value. A collection is identified only by its NodeName.
        ''' </summary>
        Protected Overrides Property NodeID() As String
            Get
                Return Nothing
            End Get
            Set(value As String)
            End Set
        End Property

        ''' <summary>
        ''' A Collection is always valud once it has at least one child (and no parent).
        ''' </summary>
        ''' <value>True or False.</value>
        ''' <remarks>
        ''' <para>
        ''' This property serves to determine if a collection is not valid (that is: it
        ''' has no children). Such collections cannot be committed or made part of a parent's
        ''' collection but are simply discarded in the InCorporate method. Collections having
        ''' at least two children are never invalid (since removing any children causes that
        ''' child to be detached [or moved] from the collection and thus reduces collection's
        ''' children count by one).
        ''' </para>
        ''' </remarks>
        Protected Overrides ReadOnly Property IsValid() As Boolean
            Get
                ' An empty collection is invalid even when every base check passes. Both
                ' conditions must hold.
                Return (Children.Count > 0) AndAlso MyBase.IsValid
            End Get
        End Property

#End Region

#Region " Child Functions "

        ''' <summary>
        ''' Find a child according to given value
        ''' </summary>
        ''' <param name="attributeName"></param>
        ''' <param name="attributeValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overridable Function FindChildByAttribute(ByVal attributeName As String, ByVal attributeValue As String) As BaseRuntimeConfiguration
            ' Scans linearly and returns the first match in Children.Values order. Children
            ' without the attribute are skipped, and the rest are compared by the ToString text of
            ' the attribute. Returns Nothing when none match.
            For Each child As BaseRuntimeConfiguration In Children.Values
                Dim value As Object = child.GetAttribute(attributeName)
                If value IsNot Nothing Then
                    If value.ToString() = attributeValue Then
                        Return child
                    End If
                End If
            Next
            Return Nothing
        End Function

#End Region


    End Class
End Namespace
