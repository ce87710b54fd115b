''' <summary>
''' Kapselt die mögliche Verwendungen einer Schließunganlage.
''' </summary>
<Flags()>
Public Enum SchliessungsArtVerwendung
    ''' <summary>
    ''' Powers of two, so uses combine: KeyOnly Or XFunction is 10.
    ''' </summary>
    None = 0
    Gruppenschluessel = 1
    KeyOnly = 2
    KeyAndLock = 4
    XFunction = 8
    ' Uses the print code tells apart by name.
    Zylinder = 16
    StueckSchliessungen = 32
    ' Names the order logic (004) uses.
    MasterKey = Gruppenschluessel
    Masterschlüssel = Gruppenschluessel
    ZM_Schliessung = 64
    LokalApp_Schlüsseldaten = 128
End Enum
