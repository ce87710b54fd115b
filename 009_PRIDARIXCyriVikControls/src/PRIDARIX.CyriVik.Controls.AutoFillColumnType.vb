''' <summary>
''' Kinds of autofill column content: Alphanumeric 0, Numeric 1, Item 2.
''' </summary>
Public Enum AutoFillColumnType
    Alphanumeric = 0
    Numeric = 1
    Item = 2
End Enum
