' Eleven position constants, implicitly numbered 0 (PosNummer) to 10 (LaengeB) by declaration
' order, so reordering changes their values.
Namespace ExcelImport

    Public Enum PositionColumnNames

        PosNummer
        Bezeichnung1
        Bezeichnung2
        SPos
        Sobez
        AnzahlZ
        AnzahlS
        ArtikelNr
        Oberflaeche
        LaengeA
        LaengeB

    End Enum
End Namespace
