''' <summary>
''' Repräsentiert alle von der PRIDARIX Matrix verwalteten Typen als bitweise Enumeration.
''' </summary>
<Flags()>
Public Enum AnlagenTyp

  ''' <summary>
  ''' Nicht erwartete bzw nicht definierte Anlage
  ''' </summary>
  Unbekannt = 0

  ''' <summary>
  ''' Anlage ist in Spalte Zylinder
  ''' </summary>
  SpalteZyl = 1

  ''' <summary>
  ''' Anlage ist in Spalte Schließung
  ''' </summary>
  SpalteSchl = 2

  ''' <summary>
  ''' Anlage (Zylinder) ist in Spalte Schl.Pos
  ''' </summary>
  SpalteSPos = 4

  ''' <summary>
  ''' Anlage ist in Spalte Marking
  ''' </summary>
  SpalteMark = 8

  ''' <summary>
  ''' Anlage ist in Spalte Org
  ''' </summary>
  SpalteOrg = 16

  ''' <summary>
  ''' Anlage ist eine eSchliessung.
  ''' </summary>
  ESchliessung = 32

  ''' <summary>
  ''' Anlage ist eine mechanische Schließung.
  ''' </summary>
  EineMechanischeSchliessung = 64

  ''' <summary>
  ''' Anlage ist ein Zyl der OnOff-Varianten
  ''' </summary>
  ZylOnOff = 128

  ''' <summary>
  ''' Anlage ist Gruppe mit über Key-Values der Lieferpositionen definiert
  ''' </summary>
  GruppeMultiLieferposition = 256

  ''' <summary>
  ''' PRIDARIX-Matrix Classic, eine Kombination aus SpalteZyl, SpalteSchl, SpalteSPos und SpalteOrg.
  ''' </summary>
  MatrixClassic = (SpalteZyl Or SpalteSchl Or SpalteSPos Or SpalteOrg)

  ''' <summary>
  ''' PRIDARIX-Matrix Plus Cliq, eine Kombination aus SpalteZyl, SpalteSchl, SpalteSPos, SpalteOrg und eSchliessung.
  ''' </summary>
  PlusCliq = (SpalteZyl Or SpalteSchl Or SpalteSPos Or SpalteOrg Or ESchliessung)

  ''' <summary>
  ''' PRIDARIX-Matrix Verso, eine Kombination aus SpalteZyl, SpalteMark, eSchliessung, ZylOnOff und GruppeMultiLieferposition.
  ''' </summary>
  Verso = (SpalteZyl Or SpalteMark Or ESchliessung Or ZylOnOff Or GruppeMultiLieferposition)

  ''' <summary>
  ''' PRIDARIX-Matrix A5, eine Kombination aus SpalteZyl, SpalteMark, eSchliessung und mechanischer Schließung.
  ''' </summary>
  A5 = (SpalteZyl Or SpalteMark Or ESchliessung Or EineMechanischeSchliessung)

  ''' <summary>
  ''' PRIDARIX-Matrix CliqGo.
  ''' </summary>
  CliqGo = 513

  ' System kinds the order code uses by name, each with a bit of its own above the column flags.
  BTSNL = &H400
  ' The CLIQ kinds are electronic systems: they carry the eSchliessung bit that Electronic tests.
  Cliq = &H800 Or ESchliessung
  ECliq = &H1000 Or ESchliessung
  EE = &H2000
  Elektronik = &H4000
  ELS = &H8000
  EMA_Schaefer = &H10000
  Key = &H20000
  LikoTec = &H40000
  MatrixOne = &H80000
  ' A mechanical installation (the kind 010's GetAnlagenTyp gives one without electronics) has the
  ' columns of the classic matrix: cylinders, keys, SPos and org. no.
  MSM = &H100000 Or MatrixClassic
  PlusCliqElektronik = &H200000
  Schliessanlage_425 = &H400000
  Tresor = &H800000
  VdsZylinder = &H1000000
  VersoCliq = &H2000000
  Verso_R12 = &H4000000
  Wasserschloss = &H8000000
  WebHosting = &H10000000
  Zylinder = &H20000000
  EXTZ = &H40000000
  EXTZElektronisch = &H80000000
  ' Plant kinds the print code tells apart by name. Every bit is taken, so each is a value of its
  ' own that no system above combines to.
  CylinderGroupMatrix = &H80000003
  MultiSchliessanlage = &H80000005
  PridarixValue = &H80000006
  SchliessungsNr = &H80000007
  SPosAnlage = &H80000009
  SPosAnlageMechatronik = &H8000000A
  ELS_Standard = &H8000000B
  ELS_AK1 = &H8000000C
  XLS_LorlaTix_Standard = &H8000000D
  XLS_LorlaTix_AK1 = &H8000000E
  ' Kinds and properties that the order logic (004) tests by name: values of their own as above,
  ' aliases of the kinds that exist, and the Or of their parts for combined kinds.
  Undefined = Unbekannt
  Nichts = Unbekannt
  ' An electronic system is one with e-closures (the eSchliessung bit of PlusCliq, Verso, A5 and the CLIQ kinds).
  Electronic = ESchliessung
  ' The same electronic system, as the positions view (009) and the order check (004) test it by name.
  Elektronisch = ESchliessung
  Zylinderanlage = Zylinder
  PRIDARIX = MatrixClassic
  HatEinzelAnlagenStruktur = &H80000020
  SchliessPlan = &H80000021
  Kabel = &H80000022
  Liftanlage = &H80000023
  Moebel = &H80000024
  Annex31 = &H80000025
  Annex9 = &H80000026
  Annex11_2014 = &H80000027
  Color = &H80000028
  Elektromech = &H80000029
  Fabergeneutralbeutel = &H8000002A
  Fabrikationstechnische_Anlage = &H8000002B
  IF20_Zusatzschloss = &H8000002C
  ILS = &H8000002D
  Individualschluessel = &H8000002E
  MSBasic = &H8000002F
  MSBlind = &H80000030
  Plombe = &H80000031
  ProfilELO = &H80000032
  SVAMAX = &H80000033
  SVGalileo = &H80000034
  SVSystem3060 = &H80000035
  SZWB = &H80000036
  Seperator = &H80000037
  Systemanlage = &H80000038
  Vereinzelt = &H80000039
  WendeComplement = &H8000003A
  Wohnungsgrundriss = &H8000003B
  Zkat_S = &H8000003C
  Zutritt = &H8000003D
  ' The kind the application context (013) names.
  MSP = &H80000047
  IndividualGS = Individualschluessel Or SpalteSchl
  PlombeZp = Plombe Or SpalteZyl
  ZutrittPL = Zutritt Or Plombe
  IF20_xCliq = IF20_Zusatzschloss Or Cliq
  DualPlusCliq = PlusCliq Or PlusCliqElektronik
  A5Zylinder = A5 Or Zylinder
  DefaultElo = ProfilELO Or Elektronik
  EK_MOBIL = ECliq Or Key
  ' Any kind at all.
  Irgendwas = -1
  ' Kinds the functions matrix (004) and the imports and exports (007) tell apart by name.
  SZWBTZ = &H8000003E
  GA_MMS = &H8000003F
  E_Matrix = &H80000040
  Verriegelungsanlage = &H80000041
  PreVeriegelung = &H80000042
  EMT3000 = &H80000043
  SQ66 = &H80000044
  MMP75 = &H80000045
  FMP1500 = &H80000046
  ' Kinds the screens (009) tell apart by name: no kind yet, and values of their own.
  Unknown = Unbekannt
  None = Unbekannt
  Keine = Unbekannt
  A5Matic = &H80000100
  A5Schliessung = &H80000101
  ABS = &H80000102
  AET1 = &H80000103
  Automatik = &H80000104
  Automatik_AutomatikTandem = &H80000105
  BKS = &H80000106
  ClxNonPridarix = &H80000107
  EC_E = &H80000108
  EC_Y = &H80000109
  EVN = &H8000010A
  EVNA = &H8000010B
  Einzelanlage = &H8000010C
  FJA = &H8000010D
  FME = &H8000010E
  FMZ = &H8000010F
  Freitext = &H80000110
  ' The maker's own (advanced) systems, whose order items take typed closure numbers (Closure no., SobezZ) and
  ' whose group keys are the maker's: every kind the program stores (MSM, ECliq, Cliq, CliqGo, Verso_R12), which
  ' share no bit; so no bit of its own, as None and Keine.
  MKS_ADVANCED = Unbekannt
  MOD_E = &H80000112
  MOnly = &H80000113
  MS624 = &H80000114
  MZ_LIKE = &H80000115
  Maschinenzuordnung = &H80000116
  NonPridarix = &H80000117
  PBS = &H80000118
  REP_CliQ = &H80000119
  REP_EF = &H8000011A
  SIP = &H8000011B
  ' A locking system whose functions the closures view's Set filter finds by SPos: a system with the SPos
  ' column (SpalteSPos, which the mechanical MSM carries).
  SchliessSystem = SpalteSPos
  ' A master-key system, whose functions the header's Set filter finds by SPos and whose header offers
  ' master keys: a system with the SPos column (the mechanical MSM carries it).
  Schluesselplan = SpalteSPos
  StammSystem_Rollwäsche = &H8000011E
  TT = &H8000011F
  VVN = &H80000120
  ' A PRIDARIX installation, as the functions view tells it from one of another make (macros, SPos column,
  ' PRIDARIX item menus): the columns of the classic matrix (PRIDARIX), which the mechanical MSM carries.
  VVN_LIKE = PRIDARIX
  VerkaufesVSV = &H80000122
  XPOS = &H80000123
  XT = &H80000124
  ZSchliessung = &H80000125
  iKS5 = &H80000126
  iKSE = &H80000127
  HL = &H8000012E

  ' Kinds the main window (008) tells apart by name: values of their own.
  FCT = &H80000128
  SLL = &H80000129
  Positionieranlage = &H8000012A
  Positionieranlage_Ecotronic = &H8000012B
  Pin = &H8000012C
  PinGK = &H8000012D
End Enum
