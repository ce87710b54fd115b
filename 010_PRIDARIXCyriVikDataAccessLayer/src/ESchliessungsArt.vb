''' <summary>
''' None is 0, so an unassigned variable of this type reads as None.
''' </summary>
Public Enum ESchliessungsArt
    None
    Master
    Key
    Cylinder
    ' The lock of an electronic closure is its cylinder.
    Lock = Cylinder
    Keyswitch
    Sonderposition
    ' Names the order logic (004) uses.
    Einzelschlüssel
    Sperrfunktion
    ' The electronic closure SetElektronicType (004) gives a position's cylinder, which the order reads as
    ' a Cylinder (3) and gives its cylinder type. Engineering keeps its value.
    ZylinderAenderung = Cylinder
    Engineering = 9
    ' Names the Taldetra export (007) uses: the keys of an electronic group, which it writes as key codings
    ' (its import reads one back as a key, 2), and the electronic cylinders.
    ElektronikGruppe = Key
    ElektronikZyliner = Cylinder
    ' Names the AE import (007) gives its lines: K a key (2, as it stores it), C a cylinder, any
    ' other code a line of its own kind.
    eStandardHauptschlüssel = Key
    ePin = Cylinder
    eHauptschlüsselLoesch = 10
    ' Names the positions view (009) uses for the single keys whose alternative markings are checked, as the order check (004) does.
    Schluessel = Einzelschlüssel
    Alt = Einzelschlüssel
End Enum
