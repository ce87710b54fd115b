''' <summary>
''' Values 4 to 10 match Hersteller codes; inserting a member shifts them.
''' </summary>
Public Enum ArtikelBu
    Unbekannt   '0
    Objekt      '1 - Bei Zuordnung analog Nemef und Lips Serie zuordnen 
    Serie       '2 - Bei Zuordnung analog Nemef und Lips Objekt zuordnen 
    Sonstiges   '3
    Nemef       '4
    Litto       '5
    Lips        '6
    Keso        '7
    EffeffFrance '8
    Vachette    '9
    AaAustria   '10
    ' Names the order logic (004) uses.
    PRIDARIX = Objekt
    SimonsVoss = 11
    SV = SimonsVoss
    ' The unit a parsed article has when nothing gives it one (ArticleParseResult, which the order items,
    ' search/replace and the cylinder express wizard write to the line): no unit of its own, PRIDARIX's
    ' catalogue, as a line without installation (bestellt).
    N = Unbekannt
    MLE = 13 ' as it was numbered after N
    ' The card of an installation of its own (Sika's VA, profile type up to 50), which the card check
    ' of the installation orders and the silent data request want; Kunde keeps its 15.
    Zylinder = VA
    Kunde = 15
    STK
    Fertigung
    EDM
    ' Sika's VA, the card of an installation of its own (profile type up to 50), is PRIDARIX's object unit, which
    ' GetArticleBuByProfile gives such a profile (as SV, above 50, is SimonsVoss); Door keeps its 20.
    VA = Objekt
    Door = 20
    ' Names the dialogs (009) use: Object and NichtDefiniert are Objekt and Unbekannt; the card New
    ' order requests an extension's plan for is one of an installation of its own (VA, as Zylinder).
    [Object] = Objekt
    NichtDefiniert = Unbekannt
    Mechatrik = VA
    Wartung = 12 ' as it was numbered after Mechatrik = SV
    ' The business unit the new-installation express wizard (009) starts with.
    ArchitecturalFinishing
    ' Names the Taldetra import (007) uses for lines ordered and lines the supplier confirmed; the
    ' configurator, the order check and the exports read them as the business unit of the plan's lines.
    bestellt = Unbekannt ' no unit of its own: PRIDARIX's catalogue, as a line without installation
    confirmed = PRIDARIX ' PRIDARIX's own unit, as the plan's key and cylinder lines carry it
    ' The security-technology unit, whose installations the CLIQ wizard (009) refuses (16, as it was
    ' numbered after the two names above).
    Sicherheitstechnik = 16
    SishNotSuitable = Sicherheitstechnik
    ' Names the key/cylinder express wizard (009) uses: a series card (GnetArt, SiZy) is SV, an
    ' installation of its own (ZylinderArt, KSA) is VA, none chosen yet is Unbekannt.
    GnetArt = SV
    SiZy = SV
    ZylinderArt = VA
    KSA = VA
    Unspecified = Unbekannt
    ' Names the positions view (009) uses: stock articles, none, and the PBS unit, whose card gives a
    ' position its series profile and closure number (Sika's SV, series).
    Stock = STK
    Lagerartikel = STK
    None = Unbekannt
    BU_PBS = SV
End Enum
