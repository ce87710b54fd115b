''' <summary>
''' Combinable order roles as bits, so Haendler Or Vertreter gives 5.
''' </summary>
<Flags()>
Public Enum BestellRolle
    None = 0
    Haendler = 1
    Endkunde = 2
    Vertreter = 4
End Enum
