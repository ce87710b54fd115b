Public Enum Hersteller
    PRIDARIX = 0
    Nemef = 4
    Litto = 5
    Lips = 6
    Keso = 7
    effeffFrance = 8
    Vachette = 9
    AaAustria = 10
    ''' <summary>
    ''' Unknown sits far above the maker codes, and 1 to 3 are unused.
    ''' </summary>
    Unknown = 999
    ' Names the order logic (004) uses.
    Unbekannt = Unknown
    ' The house maker, whose numeric profile types the order logic maps to it (the catalogue's maker 0).
    BKS = PRIDARIX
    CES = 12
    EVVA = 13
    KGS = 14
    UHS = 15
    Zuellig = 16
    ' Name the application context (013) uses.
    Undefined = Unknown
End Enum
