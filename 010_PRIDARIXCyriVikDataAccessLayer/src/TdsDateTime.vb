''' <summary>
''' Holds a date-time as two integers, a day count and a time value.
''' </summary>
Friend Structure TdsDateTime
    Dim days As Integer
    Dim time As Integer
End Structure
