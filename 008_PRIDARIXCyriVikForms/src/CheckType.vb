''' <summary>
''' Lists kinds of check; CheckOrder is the only value defined.
''' </summary>
Public Enum CheckType
    CheckOrder
End Enum
