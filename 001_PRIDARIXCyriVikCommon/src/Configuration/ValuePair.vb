' Wraps a "ValuePair" element whose "Value" attribute holds a single setting. GetValue converts
' the stored text back to a requested type and falls back to a default. SetValue stores a value,
' but removes the whole element when the value equals the default for its type, so default
' settings are not kept in the XML.
Imports System.Xml.Linq

Imports PRIDARIX.CyriVik.Common.Configuration

Namespace Configuration

    Friend Class ValuePair
        Inherits BaseCollection

        Friend Const ElementId As String = "ValuePair"

        Friend Const Attribute_Value As String = "Value"

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
            If Not (ElementId) = element.Name Then
                Throw New ArgumentException()
            End If
        End Sub

        Public Sub New(ByVal id As String)
            MyBase.new(id, ElementId)
        End Sub

#Region "Public properties"

        Public Property Value As Object
            Get
                ' A missing attribute reads as Nothing; otherwise the attribute text is returned
                ' as a String.
                If Element.Attribute(Attribute_Value) is Nothing Then Return Nothing
                Return Element.Attribute(Attribute_Value).Value
            End Get
            Set(ByVal value As Object)
                Element.SetAttributeValue(Attribute_Value, value)
            End Set
        End Property

#End Region

#Region "Public methods"

        Public Function GetValue(Of T)(ByVal defValue As T) As T
            ' A missing or empty stored value returns the caller's default without attempting a
            ' conversion.
            If Me.Value Is Nothing OrElse Me.Value.ToString = String.Empty Then Return defValue
            Try
                If GetType(T).BaseType Is GetType([Enum]) Then
                    ' For enum types the stored text must be a defined name or value, otherwise
                    ' the default is returned.
                    If [Enum].IsDefined(GetType(T), Me.Value) Then
                        Return EnumHelper.ParseEnum(Of T)(Me.Value)
                    End If
                    Return defValue
                Else
                    ' Any failed conversion is caught below and turned into the default.
                    Return CType(Me.Value, T)
                End If
            Catch ex As Exception
                Return defValue
            End Try
        End Function

        Public Sub SetValue(ByVal val As Object)
            If val Is Nothing Then
                ' For Nothing the overload stores Nothing, which removes the Value attribute,
                ' because SetAttributeValue with Nothing deletes it.
                SetValue(val, String.Empty)
                Return
            End If

            Dim tp As Type = val.GetType()
            If tp Is GetType(String) Then
                SetValue(val, String.Empty)
                Return
            End If
            If tp Is GetType(Long) OrElse tp Is GetType(Integer) OrElse tp Is GetType(Short) Then
                ' For example, an Integer -1 equals the boxed -1 default, so the element is
                ' removed instead of storing -1.
                SetValue(val, -1)
                Return
            End If
            If tp Is GetType(Guid) Then
                SetValue(val, Guid.Empty)
                Return
            End If
            If tp Is GetType(Boolean) Then
                SetValue(val, False)
                Return
            End If
            If tp Is GetType(DateTime) Then
                SetValue(val, DateTime.MinValue)
                Return
            End If
            ' Only String, Long, Integer, Short, Guid, Boolean and DateTime are accepted; any
            ' other type throws.
            Throw New ArgumentOutOfRangeException("val")
        End Sub

        Public Sub SetValue(ByVal val As Object, ByVal defValue As Object)
            ' Equality uses the value's own Equals against the boxed default, so a match detaches
            ' the element rather than writing the value.
            If val IsNot Nothing AndAlso val.Equals(defValue) Then
                Remove()
            Else
                Me.Value = val
            End If
        End Sub

        Private Sub Remove()
            ' The element must still have a parent. Afterwards this wrapper refers to a detached
            ' element.
            Element.Remove()
        End Sub

#End Region

    End Class

End Namespace
