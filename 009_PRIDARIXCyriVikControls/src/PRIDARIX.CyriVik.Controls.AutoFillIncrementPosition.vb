''' <summary>
''' Where an autofill counter goes relative to the text; BrforeText is 0.
''' </summary>
Public Enum AutoFillIncrementPosition
    BrforeText
    AfterText
    Custom
End Enum
