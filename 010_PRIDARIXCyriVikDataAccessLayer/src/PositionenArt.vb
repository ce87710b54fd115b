Public Enum PositionenArt
    ''' <summary>
    ''' Unknown is 0, the default value of an unassigned PositionenArt.
    ''' </summary>
    Unknown = 0
    Gruppenschluessel = 1
    ESchlüssel = 2
    ' Names the order logic (004) uses: it adds a plain group key as Key and a delivery position
    ' as Lock, which the positions view (009) shows by the stored kinds 1 and 0.
    GroupKey = Gruppenschluessel
    ' The mechanical key position the order check tells from the electronic one: the group key (1).
    Schluessel = Gruppenschluessel
    Key = Gruppenschluessel
    Lock = Unknown
    ' A delivery position that has got a closure of its own (it stays a delivery position, 0).
    SingleCylinder = Unknown
    Einzelteil = 6
    MechanicalGroup = 7
    Schliessmittel = 8
    ' Names the order logic (004) uses.
    ZylinderGruppe = 9
    ' Names the imports and exports (007) use: the plain delivery position, which is the cylinder
    ' position (0, as the print code and the views read it; the factory export writes them as cylinders).
    Lieferposition = Unknown
    Zylinder = Unknown
    ' The position of a key closure (group key), as the Excel plan (009) and Taldetra (007) name it.
    Schliessung = Gruppenschluessel
    Normal = Unknown
    undefined = Unknown
    ' An electronic key position (2, as the print code reads it) and a position that only adds
    ' keys to its closure.
    ESchliessung = ESchlüssel
    Bestueckung = ESchlüssel
    Schliessblech = Schluessel
    ' The key and cylinder positions as the CLIQ wizard (009) names them.
    Schluesselloch = Schluessel
    Schliesszylinder = Zylinder
End Enum
