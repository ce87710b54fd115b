''' <summary>
''' Which rows autofill covers; AllLines, value 0, is the default.
''' </summary>
Public Enum AutoFillMode
    AllLines
    FromSelected
    AllSelected
End Enum
