''' <summary>
''' Order-kind uses numbered 0 to 3; Unbekannt is 0, an unset variable's value.
''' </summary>
Public Enum AuftragsArtVerwendung
    Unbekannt       '0
    Schliessplan    '1
    Sonstiges       '2
    ServiceAuftrag  '3
End Enum
