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
    ZylinderAenderung
    Engineering
    ' Names the Taldetra export (007) uses: the electronic group and its cylinders.
    ElektronikGruppe = Master
    ElektronikZyliner = Cylinder
End Enum
