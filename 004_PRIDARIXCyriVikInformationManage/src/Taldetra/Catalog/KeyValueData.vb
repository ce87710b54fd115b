' Pairs a key with an optional display value, but identity rests on the key alone, so two
' instances with the same key and different values count as equal.
Namespace Taldetra.Catalog

	Public Class KeyValueData
		Private ReadOnly _key As String
		Private ReadOnly _value As String

		Public ReadOnly Property Key As String
			Get
				Return _key
			End Get
		End Property

		Public ReadOnly Property Value As String
			Get
				' An absent or empty value shows the key instead, e.g. New KeyValueData("A1")
				' gives Value "A1".
				Return If(String.IsNullOrEmpty(_value), _key, _value)
			End Get
		End Property

		Public Sub New(key As String, Optional value As String = Nothing)
			_key = key
			_value = value
		End Sub

		Public Overrides Function ToString() As String
			Return Value
		End Function

		''' <summary>
		''' Two Nothing operands are equal, and exactly one Nothing operand makes them unequal.
		''' </summary>
		Public Shared Operator =(a As KeyValueData, b As KeyValueData) As Boolean
			If a Is Nothing AndAlso b Is Nothing Then
				Return True
			ElseIf a Is Nothing OrElse b Is Nothing Then
				Return False
			End If
			Return a._key = b._key
		End Operator

		Public Shared Operator <>(a As KeyValueData, b As KeyValueData) As Boolean
			If a Is Nothing AndAlso b Is Nothing Then
				Return False
			ElseIf a Is Nothing OrElse b Is Nothing Then
				Return True
			End If
			Return a._key <> b._key
		End Operator

		''' <summary>
		''' Any object that is not a KeyValueData, including Nothing, is unequal; otherwise the key
		''' comparison of = decides.
		''' </summary>
		Public Overrides Function Equals(obj As Object) As Boolean
			Dim other = TryCast(obj, KeyValueData)
			If other Is Nothing Then
				Return False
			End If

			Return (Me = other)

		End Function


	End Class
End Namespace
