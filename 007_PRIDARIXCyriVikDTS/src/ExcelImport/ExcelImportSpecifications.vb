' Names the order-header and address cells expected when importing orders from Excel.
Namespace ExcelImport
Public Enum OrderHeadCellNames
    Kommission
    Kundennummer
    Hinweisfeld
    Liefertermin
End Enum

Public Enum AddressCellNames
    FirmenName
    Nachname
    Strasse
    Plz
    Ort
End Enum
End Namespace
