''' <summary>
''' None is 0, so an unassigned variable of this type reads as None.
''' </summary>
Public Enum ESchliessungsArt
    None
    Master
    Key
    Cylinder
End Enum
