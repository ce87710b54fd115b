Public Enum PositionenArt
    ''' <summary>
    ''' Unknown is 0, the default value of an unassigned PositionenArt.
    ''' </summary>
    Unknown = 0
    Gruppenschluessel = 1
    ESchlüssel = 2
End Enum
