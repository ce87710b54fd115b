''' <summary>
''' In UserToAuftragsAdresse, SenderAddress and EditorAddress both resolve to the branch's main
''' address.
''' </summary>
Public Enum AddressType As Integer
  EditorAddress = 0
  DeliveryAddress = 1
  BillingAddress = 2
  SenderAddress = 3
    ' The generic addresses the main window (008) gives a new order: the editor's and the sender's.
    Cgen = EditorAddress
    Kgen = SenderAddress
End Enum

Public Enum ArticleParseError As Integer
  None = 0
  Syntax = 1
  Length = 2
  ' Names the dialogs (009) use.
  WrongSyntax = Syntax
  StringTooLong = Length
  ' Names the positions grid (009) uses.
  TooLong = Length
  InvalidCombination = 3
  OneOrMoreAttributesDoNotExist = 4
End Enum

Public Enum ArticleTables As Integer
  AnlagenArt = 0
  AnlagenSystem = 1
  ProfilAusfuehrungen = 2
  SobezS = 3
  SobezZ = 4
End Enum

<Flags()>
Public Enum CopyColumn As Integer
  None = 0
  LA = 1
  LB = 2
  [OF] = 4
  Artikel = 8
  Bezeichnung1 = 16
  Bezeichnung2 = 32
  SPos = 64
  ESchliessung = 128
  EM = 256
  AnzahlS = 512
  AnzahlZ = 1024
  SchliessungsBezeichnung = 2048
  ESchliessungsSobez = 4096
  ESchliessungBezeichnung = 8192
  SobezZ = 16384
  SobezS = 32768
  Marking = 65536
  RD = 131072
  Serienprofil = 262144
  SobezSchliessung = 524288
  ' The columns the closures view copies by: the closure's designation, its Reide colour, its special designation.
  Bezeichnung = SchliessungsBezeichnung
  Reidenfarbe = RD
  Sobez = SobezSchliessung
  ' The columns the positions grid (009) copies by.
  NoColumn = None
  NewLengthA = LA
  NewLengthB = LB
  NewSurface = [OF]
  ArticleFromOrgnr = Artikel
  ArtikelNr = Artikel
  Description1 = Bezeichnung1
  ArtikelBez = Bezeichnung1
  Description2 = Bezeichnung2
  NewSPos = SPos
  NewEschlType = ESchliessung
  NewKeyQuant = AnzahlS
  AnzahlSchluessel = AnzahlS
  NewCQuant = AnzahlZ
  SobezZOrAltMarking = SobezZ
  PluscliqMarking = Marking
  LieferKlammer = 1048576
  Auftragsdatum = 2097152
  AuftragsNr = 4194304
  ''' <summary>
  ''' All is every flag except SobezSchliessung: 2^23 - 1 = 8388607, minus 524288, gives 7864319.
  ''' </summary>
  All = 7864319
End Enum

Public Enum CopyMode As Integer
  AllPositions = 0
  SelectedPositions = 1
    ' Names the order logic (004) uses.
    Normal = AllPositions
    ' Names the main window (008) uses: the whole locking plan, and the head with its addresses and
    ' contacts only (a selection of no positions).
    SplWithNewMks = AllPositions
    HeaderAdressContact = SelectedPositions
End Enum

<Flags()>
Public Enum DetailLevel As Integer
  None = 0
  Installation = 1
  Article = 2
    ' Names the order logic (004) uses.
    Position = 4
    SubGroupLevel = 8
    Type = 16
End Enum

Public Enum HandleEditOfSchliessungsInfoResult As Integer
  Success = 0
  InstallationMissmatch = 1
  UserAbort = 2
  ' Names the positions view (009) uses: the installation mismatch it answers with its message (UserAbort is the
  ' cancelled confirmation of deleting a master key position).
  MessageBoxWasShownAndCancelWasClicked = InstallationMissmatch
  WarningInstallationMismatch = InstallationMissmatch
End Enum

Public Enum ItemAddPosition As Integer
  BeforeCurrent = 0
  EndOfList = 1
    ' Names the order logic (004) uses.
    AfterSelection = 2
    ' Names the positions grid (009) uses.
    Before = BeforeCurrent
    After = AfterSelection
End Enum

Public Enum ItemAddType As Integer
  Plain = 0
  PlainWithNewSPos = 1
  PlainGroupKey = 2
  CopyWithNewSPos = 3
  CopyAll = 4
  ' Names the positions grid (009) uses.
  Normal = Plain
  CopyNextSpos = CopyWithNewSPos
  CopySamePosition = CopyAll
  Cloned = PlainWithNewSPos
End Enum

Public Enum ItemDeleteResult As Integer
  ''' <summary>
  ''' The zero default reads as not deleted. Only Deleted (2) means the item was removed.
  ''' </summary>
  NotDeleted_WrongRowState = 0
  NotDeleted_WrongItemState = 1
  Deleted = 2
End Enum

<Flags()>
Public Enum LengthPart As Integer
  None = 0
  LengthA = 1
  LengthB = 2
  ''' <summary>
  ''' Both is LengthA Or LengthB (1 + 2).
  ''' </summary>
  Both = 3
  ' Names the search and replace (009) uses.
  Part1 = LengthA
  Part2 = LengthB
End Enum

Public Enum OrderMetaKeys As Integer
  Unknown = 0
  InstallationId = 1
End Enum

Public Enum OrderTables As Integer
  AuftragsStatus = 0
  VersandArt = 1
  AuftragsArt = 2
  SchliessungsArt = 3
  AuftragsKennzeichen = 4
End Enum

Public Enum PasteTarget As Integer
  SourceOrder = 0
  NewOrder = 1
  NewOrder_Reorder = 2
  NewOrder_LockingExtension = 3
  NewOrder_Reklamation = 4
  NewOrderDocuOnly = 5
  NewCloneOrder = 6
  ' Other names of the same targets: the views' and the controller's. Callers use the names above.
  ' The main window's File > Duplicate order: a new order from the whole order (PasteAsNewOrder).
  SamePRIDARIXOrderNewArticle = NewOrder
  ReOrder = NewOrder_Reorder
  ReorderCyl = NewOrder_Reorder
  ' The closures view's Reorder keys: a reorder of the selected group keys.
  SpecGroup = NewOrder_Reorder
  LockExt = NewOrder_LockingExtension
  Extension = NewOrder_LockingExtension
  ComplaintOrder = NewOrder_Reklamation
  ReturnCyl = NewOrder_Reklamation
  DocuWithNewSc = NewOrderDocuOnly
  NewDocuOnly = NewOrderDocuOnly
  AddenOrder = NewCloneOrder
  CloneOrder = NewCloneOrder
End Enum

Public Enum PasteType As Integer
  WithClosureInformationSameSpos = 0
  WithClosureInformationSameSposKeyReorder = 1
  WithClosureInformationNextFreeSpos = 2
  PositionsOnly = 3
  Copy = 4
  ' Other names of the same kinds: the views' and the controller's. Callers use the names above.
  [Default] = WithClosureInformationSameSpos
  KeyReorder = WithClosureInformationSameSposKeyReorder
  ExtensionQuick = WithClosureInformationSameSpos
  ExtensionCloned = WithClosureInformationNextFreeSpos
  NewSctoSc = WithClosureInformationNextFreeSpos
  NewMkstoSc = WithClosureInformationSameSpos
  ' The closures view's Reorder keys: the selected group keys with their closures, as Order items' new reorder with closure.
  Value = WithClosureInformationSameSpos
End Enum

Public Enum SchliessungsInfoType As Integer
  SPos = 0
  SPosWithSPosKennzeichen = 1
  Schliessungsnummer = 2
    ' Names the order logic (004) uses: the plain SPos number (OrderManager.HandleEditOfSchliessungsInfo reads it as a number).
    SposWithSpos2 = SPos
    ' Names the positions view (009) uses: a key found by its SPos and marker, a closure by its number.
    KEY = SPosWithSPosKennzeichen
    SchlN = Schliessungsnummer
    ClosureNumber = Schliessungsnummer
End Enum
