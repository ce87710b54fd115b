' Four header constants, implicitly numbered 0 to 3 in declaration order.
Namespace ExcelImport

    Public Enum SystemHeadCellNames

        AnlagenNr
        System
        ProfilAusfuehrung
        AnlagenArt

    End Enum
End Namespace
