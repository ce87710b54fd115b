' Wraps one "GridViewColumn" element that stores a user width and an initial width for a grid
' column. InitColumn copies the stored user width onto a matching DataGridViewColumn.
Imports System.Xml.Linq
Imports System.Windows.Forms

Namespace Configuration.UserConfigNeu

    Public Class GridColumn
        Inherits BaseCollection

        Friend Const ElementId As String = "GridViewColumn"

        Private Const Attribute_WidthUser As String = "WidthUser"
        Private Const Attribute_WidthInitial As String = "WidthInitial"

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
            If Not (ElementId) = element.Name Then
                Throw New ArgumentException()
            End If
        End Sub

        Public Sub New(ByVal id As String)
            MyBase.new(id, ElementId)

            ' A new column starts with WidthUser -1, which InitColumn treats as "no stored width"
            ' and ignores.
            WidthUser = -1
        End Sub

#Region "Public properties"

        Public Property WidthUser As Integer
            Get
                ' A missing attribute yields 0 because CInt of Nothing is 0; a non-numeric value
                ' makes CInt throw.
                Return CInt(Element.Attribute(Attribute_WidthUser)?.Value)
            End Get
            Set(ByVal value As Integer)
                Element.SetAttributeValue(Attribute_WidthUser, value)
            End Set
        End Property

        Public Property WidthInitial As Integer
            Get
                Return CInt(Element.Attribute(Attribute_WidthInitial)?.Value)
            End Get
            Set(ByVal value As Integer)
                Element.SetAttributeValue(Attribute_WidthInitial, value)
            End Set
        End Property

#End Region

        Private ReadOnly Property AttributesAreValid As Boolean
            Get
                ' Valid only with a non-empty Id and a positive stored width.
                Return Id.Length > 0 AndAlso WidthUser > 0
            End Get
        End Property

#Region "Public methods"

        Public Sub InitColumn(ByVal gridColumn As DataGridViewColumn)
            ' The width is applied only when the column name matches this entry's Id and the
            ' stored width is positive. For example, a stored 120 sets the column to 120, while
            ' the default -1 leaves it unchanged.
            If Id = gridColumn.Name AndAlso AttributesAreValid AndAlso WidthUser > 0 Then
                gridColumn.Width = WidthUser
            End If
        End Sub

#End Region

    End Class

End Namespace
