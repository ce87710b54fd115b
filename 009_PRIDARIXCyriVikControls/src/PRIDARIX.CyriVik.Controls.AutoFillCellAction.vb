''' <summary>
''' Entscheidung der Autoausfüllfunktion für diese Zelle
''' </summary>
''' <remarks></remarks>
Public Enum AutoFillCellAction
    SetValue
    SkipCell
    ''' <summary>
    ''' Per the summary, this is decided for each cell: SkipCell leaves one cell, ExitAutoFill
    ''' ends the run.
    ''' </summary>
    ExitAutoFill
End Enum
