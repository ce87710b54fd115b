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
    ZM_Schliessung = KeyAndLock
    ' The closures view's filters: group keys and ZM closures.
    GS = Gruppenschluessel
    MZ = ZM_Schliessung
    LokalApp_Schlüsseldaten = KeyAndLock
    ' Names the functions matrix (004) tells its columns apart by: group keys and keys are key
    ' columns; Z and M closures (key and lock, 4 in the closure kinds) have a function on themselves.
    Gruppenschliesselfunktion = Gruppenschluessel
    Schliesselfunktion = KeyOnly
    Selbstfunktion = KeyAndLock
    ' Names the AE import (007) finds closures by: its C lines' closures are of kind E (2), its
    ' K lines' of kind GS (1).
    Electronical = KeyOnly
    Mechanical = Gruppenschluessel
End Enum
