''' <summary>
''' Input dialog that accepts only a whole number greater than zero. It exposes the text as a Long,
''' which is zero when the text does not parse, or as an Integer, whose conversion throws
''' OverflowException outside the Int32 range.
''' </summary>
Public Class frmNumericInputBox
    Inherits frmInputBox

    Protected Overrides Function ValidateValue() As Boolean
        If txtValue.TextLength = 0 Then
            Return False
        End If
        Dim numericVal As Long = 0
        If Not Long.TryParse(Value, numericVal) Then
            Return False
        End If
        Return numericVal > 0
    End Function

    Public Property NumericValue() As Long
        Get
            Dim retValue As Long = 0
            Long.TryParse(Value, retValue)
            Return retValue
        End Get
        Set(ByVal value As Long)
            txtValue.Text = value.ToString
        End Set
    End Property

    Public ReadOnly Property NumericIntValue() As Integer
        Get
            Return Convert.ToInt32(NumericValue)
        End Get
    End Property

End Class
