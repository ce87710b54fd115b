Public Enum PositionenArt
    ''' <summary>
    ''' Unknown is 0, the default value of an unassigned PositionenArt.
    ''' </summary>
    Unknown = 0
    Gruppenschluessel = 1
    ESchlüssel = 2
    ' Names the order logic (004) uses.
    GroupKey = Gruppenschluessel
    Schluessel = 3
    Key = Schluessel
    Lock = 4
    SingleCylinder = 5
    Einzelteil = 6
    MechanicalGroup = 7
    Schliessmittel = 8
    ' Names the order logic (004) uses.
    ZylinderGruppe = 9
End Enum
