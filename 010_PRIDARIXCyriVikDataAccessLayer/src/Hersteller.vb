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
End Enum
