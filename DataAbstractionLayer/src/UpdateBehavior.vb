''' <summary>
''' How <see cref="Database.UpdateDataRows"/> treats a row that fails.
''' </summary>
Public Enum UpdateBehavior
    ''' <summary>The update stops at the first failing row; rows sent before it stay saved.</summary>
    Standard
End Enum
