<Flags()>
Public Enum EFunction
    None
    Inside
    Outside
    ''' <summary>
    ''' Implicit values: Both is 3, equal to Inside Or Outside; NotSet is 4.
    ''' </summary>
    Both
    NotSet
    ' Names the functions matrix (004) draws and sets by: the electronic inside and outside bits
    ' (the left and right half of a cell), no function, and a key function not set at its level.
    ElInside = Inside
    ElOutside = Outside
    Closed = Inside
    Opened = Outside
    Auswertung = Inside
    Anregung = Outside
    F0 = None
    UnSet = NotSet
End Enum
