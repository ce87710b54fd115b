''' <summary>
''' One allowed attribute value with its description, default flag and validity flag.
''' </summary>
Public Class AttributeValueInformation
    Public Value As String
    Public Description As String
    Public IsDefault As Boolean
    Public Valid As Boolean
End Class
