' Wraps the "GridViewColumns" element and gives access to its column entries by id. Lookups create
' missing entries, and Columns wraps each child element.
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports System.Linq
Imports System.Collections.Generic

Namespace Configuration.UserConfigNeu

    Public Class GridColumnCollection
        Inherits BaseCollection

        Friend Const ElementId As String = "GridViewColumns"

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
            If Not (ElementId) = element.Name Then
                Throw New ArgumentException()
            End If
        End Sub

#Region "Friend properties"

        Default Friend ReadOnly Property Item(ByVal itemId As String) As GridColumn
            Get
                ' An unknown column id appends a new GridColumn element with WidthUser -1, so
                ' reading the indexer can grow the XML.
                Dim childElement As XElement = GetChildElement(itemId)
                If childElement Is Nothing Then
                    Dim newChildItem = New GridColumn(itemId)
                    Element.Add(newChildItem.Element)
                    Return newChildItem
                End If
                Return New GridColumn(childElement)
            End Get
        End Property

        Friend ReadOnly Property Columns() As IEnumerable(Of GridColumn)
            Get
                ' Enumeration is lazy and returns a new wrapper per child element on each pass.
                Return From column As XElement In Element.Elements Select New GridColumn(column)
            End Get
        End Property

#End Region

    End Class

End Namespace
