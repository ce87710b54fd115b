''' <summary>
''' Repräsentiert alle Konvertierungsszenarien der Anlagentypen als bitweise Enumeration.
''' </summary>
<Flags()>
Public Enum AnlagenTypKonvertierung
  ''' <summary>
  ''' Keine Konvertierung
  ''' </summary>
  Keine = 0

  ''' <summary>
  ''' Verboten.
  ''' </summary>
  Verboten = 1

  ''' <summary>
  ''' Als eine mögliche Quelle ist PlusCliq zugelassen.
  ''' </summary>
  QuellePlusCliq = 2

  ''' <summary>
  ''' Als eine mögliche Quelle ist Verso zugelassen.
  ''' </summary>
  QuelleVerso = 4

  ''' <summary>
  ''' Als eine mögliche Quelle ist A5 zugelassen.
  ''' </summary>
  QuelleA5 = 8

  ''' <summary>
  ''' Alle Anlagentypen sind als Quelle zugelassen.
  ''' </summary>
  Quelle = (QuellePlusCliq Or QuelleVerso Or QuelleA5)

  ''' <summary>
  ''' Als Ziel kann PlusCliq definiert werden.
  ''' </summary>
  ZielPlusCliq = 16


  ''' <summary>
  ''' Als Ziel kann Verso definiert werden.
  ''' </summary>
  ZielVerso = 32

  ''' <summary>
  ''' Als Ziel kann A5 definiert werden.
  ''' </summary>
  ZielA5 = 64

  ''' <summary>
  ''' Alle definierten Ziel-Anlagentypen.
  ''' </summary>
  Ziel = (ZielPlusCliq Or ZielVerso Or ZielA5)

  ''' <summary>
  ''' PlusCliq kann in Verso konvertiert werden.
  ''' </summary>
  PlusCliqZuVerso = (QuellePlusCliq Or ZielVerso)

  ''' <summary>
  ''' Verso kann in A5 konvertiert werden.
  ''' </summary>
  VersoZuA5 = (QuelleVerso Or ZielA5)

  ''' <summary>
  ''' Verso kann in PlusCliq konvertiert werden.
  ''' </summary>
  VersoZuPlusCliq = (QuelleVerso Or ZielPlusCliq)

  ''' <summary>
  ''' PlusCliq kann in A5 konvertiert werden.
  ''' </summary>
  PlusCliqZuA5 = (QuellePlusCliq Or ZielA5)


  ''' <summary>
  ''' A5 kann in Verso konvertiert werden.
  ''' </summary>
  A5ZuVerso = (QuelleA5 Or ZielVerso)


  ''' <summary>
  ''' A5 kann in PlusCliq konvertiert werden.
  ''' </summary>
  A5ZuPlusCliq = (QuelleA5 Or ZielPlusCliq)


    ' Names the order logic (004) uses.
    SystemUnbekannt = 128
    SVAMAX = 256
    SVAMAX_Out = 512
    SVGalileo = 1024
    SVGalileo_Out = 2048
    SVSystem3060 = 4096
    SVSystem3060_Out = 8192
End Enum
