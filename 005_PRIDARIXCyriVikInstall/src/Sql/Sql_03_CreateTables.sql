-- Tables of the order program. Sent as one batch by DataBaseInstaller.CreateTables.

CREATE TABLE [dbo].[Filialen] (
  [ID] uniqueidentifier NOT NULL,
  [FilialenName] nvarchar(255) NULL,
  [FilialenKurzzeichen] nvarchar(255) NULL,
  [FirmierungID] uniqueidentifier NULL,
  [AdressenID] uniqueidentifier NULL,
  [RechnungsAdressenID] uniqueidentifier NULL,
  [LieferAdressenID] uniqueidentifier NULL,
  [FreischaltCode] nvarchar(40) NULL,
  [KundeBekannt] bit NULL,
  [BestaetigteRolle] int NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Filialen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Adressen] (
  [ID] uniqueidentifier NOT NULL,
  [LandID] uniqueidentifier NULL,
  [Firmenname1] nvarchar(50) NULL,
  [Firmenname2] nvarchar(50) NULL,
  [Firmenname3] nvarchar(50) NULL,
  [Strasse] nvarchar(50) NULL,
  [PLZ] nvarchar(50) NULL,
  [Ort] nvarchar(50) NULL,
  [Tel] nvarchar(50) NULL,
  [Fax] nvarchar(50) NULL,
  [Mail] nvarchar(50) NULL,
  [Web] nvarchar(255) NULL,
  [TypID] uniqueidentifier NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Adressen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Kundennummern] (
  [FirmierungID] uniqueidentifier NOT NULL,
  [BerechtigungID] nvarchar(100) NOT NULL,
  [KundenNr] nvarchar(8) NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Kundennummern] PRIMARY KEY ([FirmierungID], [BerechtigungID])
);

CREATE TABLE [dbo].[Benutzer] (
  [ID] uniqueidentifier NOT NULL,
  [FilialenID] uniqueidentifier NULL,
  [Vorname] nvarchar(50) NULL,
  [Nachname] nvarchar(50) NULL,
  [BenutzerKurzZeichen] nvarchar(50) NULL,
  [Tel] nvarchar(50) NULL,
  [Fax] nvarchar(50) NULL,
  [Mobil] nvarchar(50) NULL,
  [Mail] nvarchar(50) NULL,
  [Anrede] nvarchar(30) NULL,
  [Admin] bit NULL,
  [Rolle] nvarchar(50) NULL,
  [Hauptkontakt] bit NULL,
  [PasswortHash] nvarchar(50) NULL,
  [AnmeldeName] nvarchar(100) NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Benutzer] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Benutzer_Berechtigung] (
  [BenutzerID] uniqueidentifier NOT NULL,
  [BerechtigungsID] nvarchar(100) NOT NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Benutzer_Berechtigung] PRIMARY KEY ([BenutzerID], [BerechtigungsID])
);

CREATE TABLE [dbo].[Berechtigungen] (
  [ID] nvarchar(100) NOT NULL,
  [BezeichnungsID] int NULL,
  CONSTRAINT [PK_Berechtigungen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Firmierungen] (
  [ID] uniqueidentifier NOT NULL,
  [AdressenID] uniqueidentifier NULL,
  [MeinHaendler] uniqueidentifier NULL,
  [KundenNr] nvarchar(8) NULL,
  [FirmenName1] nvarchar(255) NULL,
  [FirmenName2] nvarchar(255) NULL,
  [FirmenName3] nvarchar(255) NULL,
  [Firmenkurzzeichen] nvarchar(10) NULL,
  [FreischaltCode] nvarchar(40) NULL,
  [KundeBekannt] bit NULL,
  [BestaetigteRolle] int NULL,
  [Bestellrolle] int NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Firmierungen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Land] (
  [ID] uniqueidentifier NOT NULL,
  [Bezeichnung] nvarchar(50) NULL,
  [Kurzbezeichnung] nvarchar(10) NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Land] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Vertreter_Haendler] (
  [VertreterID] uniqueidentifier NOT NULL,
  [HandlerID] uniqueidentifier NOT NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Vertreter_Haendler] PRIMARY KEY ([VertreterID], [HandlerID])
);

CREATE TABLE [dbo].[Positionen] (
  [ID] uniqueidentifier NOT NULL,
  [AuftragsKopfID] uniqueidentifier NULL,
  [AnlagenKopfId] uniqueidentifier NULL,
  [SchliessungenID] uniqueidentifier NULL,
  [ESchliessungenID] uniqueidentifier NULL,
  [AdressenID] uniqueidentifier NULL,
  [AuftragskennzeichenID] nvarchar(2) NULL,
  [SobezKennzahlSID] nvarchar(5) NULL,
  [SobezKennzahlZID] nvarchar(5) NULL,
  [ArtikelNr] nvarchar(10) NULL,
  [ArtikelBU] int NULL,
  [ArtikelIstAlias] bit NULL,
  [PositionenArt] int NULL,
  [AuftragsPositionNr] int NULL,
  [PRIDARIXAuftragsNr] int NULL,
  [PRIDARIXAuftragsDatum] datetime NULL,
  [SeiteZeile] nvarchar(10) NULL,
  [Bezeichnung1] nvarchar(18) NULL,
  [Bezeichnung2] nvarchar(18) NULL,
  [Kommission] nvarchar(18) NULL,
  [SobezZ] nvarchar(12) NULL,
  [SobezS] nvarchar(12) NULL,
  [AnzahlZ] int NULL,
  [AnzahlS] int NULL,
  [SikaErforderlich] bit NULL,
  [Serienprofil] nvarchar(10) NULL,
  [Reihenfolge] int NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Positionen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[AuftragsKopf] (
  [ID] uniqueidentifier NOT NULL,
  [MatrixAuftragsNr] int NULL,
  [Kommission] nvarchar(30) NULL,
  [HBN] nvarchar(20) NULL,
  [AuftragsDatum] datetime NULL,
  [BestellDatum] datetime NULL,
  [WunschTermin] datetime NULL,
  [Hinweis] nvarchar(130) NULL,
  [VersandArtID] nvarchar(10) NULL,
  [AuftragsArtID] nvarchar(2) NULL,
  [KDAuftrStatusID] uniqueidentifier NULL,
  [PRIDARIXAuftrStatusID] nvarchar(4) NULL,
  [PRIDARIXAuftragsNr] int NULL,
  [PridarixStatusDatum] datetime NULL,
  [PridarixStatusHinweis] nvarchar(200) NULL,
  [Erledigt] bit NULL,
  [KundenNr] nvarchar(8) NULL,
  [AbweichendeKdNr] nvarchar(10) NULL,
  [KundeBekannt] bit NULL,
  [BestellRolle] int NULL,
  [BearbeiterAdressenID] uniqueidentifier NULL,
  [AbsenderAdressenID] uniqueidentifier NULL,
  [ALAAdressenID] uniqueidentifier NULL,
  [RechnungsAdressenID] uniqueidentifier NULL,
  [FuerKundeAdressenID] uniqueidentifier NULL,
  [InstallNr] uniqueidentifier NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_AuftragsKopf] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Schliessungen] (
  [ID] uniqueidentifier NOT NULL,
  [AnlagenKopfID] uniqueidentifier NULL,
  [SchliessungsArtID] nvarchar(5) NULL,
  [SPos] int NULL,
  [SposKennzeichen] nvarchar(255) NULL,
  [SchliessungsNr] nvarchar(10) NULL,
  [Bezeichnung] nvarchar(18) NULL,
  [Sobez] nvarchar(12) NULL,
  [AuftragskennzeichenID] nvarchar(2) NULL,
  [SLA] int NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Schliessungen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[AuftragsKopf_AnlagenKopf] (
  [AuftragsKopfId] uniqueidentifier NOT NULL,
  [AnlagenKopfId] uniqueidentifier NOT NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_AuftragsKopf_AnlagenKopf] PRIMARY KEY ([AuftragsKopfId], [AnlagenKopfId])
);

CREATE TABLE [dbo].[Funktionen] (
  [ID] uniqueidentifier NOT NULL,
  [SchliessungsArtID] nvarchar(5) NULL,
  [XSchlID] uniqueidentifier NULL,
  [YSchlID] uniqueidentifier NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Funktionen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Merkmale] (
  [MerkmalID] uniqueidentifier NOT NULL,
  [AuftragsKopfID] uniqueidentifier NULL,
  [AnlagenKopfId] uniqueidentifier NULL,
  [AuftragsPositionenID] uniqueidentifier NULL,
  [SchliessungenID] uniqueidentifier NULL,
  [EGruppenID] uniqueidentifier NULL,
  [ESchliessungenID] uniqueidentifier NULL,
  [Merkmal] nvarchar(30) NULL,
  [Auspraegung] nvarchar(100) NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_Merkmale] PRIMARY KEY ([MerkmalID])
);

CREATE TABLE [dbo].[AuftragsStatus] (
  [ID] nvarchar(4) NOT NULL,
  [DatumBenoetigt] bit NULL,
  [BezeichnungsID] int NULL,
  [IstGesperrt] bit NOT NULL DEFAULT 0,
  CONSTRAINT [PK_AuftragsStatus] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[VersandArt] (
  [ID] nvarchar(10) NOT NULL,
  [BezeichnungsID] int NULL,
  [IstGesperrt] bit NOT NULL DEFAULT 0,
  CONSTRAINT [PK_VersandArt] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[AuftragsArt] (
  [ID] nvarchar(2) NOT NULL,
  [Verwendung] int NULL,
  [BezeichnungsID] int NULL,
  [IstGesperrt] bit NOT NULL DEFAULT 0,
  CONSTRAINT [PK_AuftragsArt] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Auftragskennzeichen] (
  [ID] nvarchar(2) NOT NULL,
  [BezeichnungsID] int NULL,
  [IstGesperrt] bit NOT NULL DEFAULT 0,
  CONSTRAINT [PK_Auftragskennzeichen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[ImportFehler] (
  [ID] uniqueidentifier NOT NULL,
  [AuftragsKopfID] uniqueidentifier NULL,
  [AnlagenKopfID] uniqueidentifier NULL,
  [TabellenName] nvarchar(50) NULL,
  [SpaltenName] nvarchar(50) NULL,
  [OriginalWert] nvarchar(255) NULL,
  [ErsetzterWert] nvarchar(255) NULL,
  [Fehlermeldung] nvarchar(255) NULL,
  [Fehlernummer] int NULL,
  [CreateUser] nvarchar(255) NULL,
  CONSTRAINT [PK_ImportFehler] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[EFunktionen] (
  [ID] uniqueidentifier NOT NULL,
  [XESchlissungenID] uniqueidentifier NULL,
  [XEGruppenID] uniqueidentifier NULL,
  [YESchliessungenID] uniqueidentifier NULL,
  [Verbot] bit NULL,
  [SchliesstInnen] bit NULL,
  [SchliesstAussen] bit NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_EFunktionen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[SchliessungsArt] (
  [ID] nvarchar(5) NOT NULL,
  [Verwendung] int NULL,
  [BezeichnungsID] int NULL,
  [IstGesperrt] bit NOT NULL DEFAULT 0,
  CONSTRAINT [PK_SchliessungsArt] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[EGruppen] (
  [ID] uniqueidentifier NOT NULL,
  [SchliessungenID] uniqueidentifier NULL,
  [Bezeichnung] nvarchar(20) NULL,
  [PositionNr] int NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_EGruppen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[AuftragsAdressen] (
  [ID] uniqueidentifier NOT NULL,
  [BenutzerAnrede] nvarchar(50) NULL,
  [BenutzerVorname] nvarchar(50) NULL,
  [BenutzerNachname] nvarchar(50) NULL,
  [BenutzerKurzZeichen] nvarchar(50) NULL,
  [BenutzerFirmenname1] nvarchar(50) NULL,
  [BenutzerFirmenname2] nvarchar(50) NULL,
  [BenutzerFirmenname3] nvarchar(50) NULL,
  [BenutzerStrasse] nvarchar(50) NULL,
  [BenutzerPLZ] nvarchar(50) NULL,
  [BenutzerOrt] nvarchar(50) NULL,
  [BenutzerLand] nvarchar(50) NULL,
  [BenutzerTel] nvarchar(50) NULL,
  [BenutzerFax] nvarchar(50) NULL,
  [BenutzerMail] nvarchar(50) NULL,
  [BenutzerMobil] nvarchar(50) NULL,
  [FirmierungsFirmenname1] nvarchar(50) NULL,
  [FirmierungsFirmenname2] nvarchar(50) NULL,
  [FirmierungsFirmenname3] nvarchar(50) NULL,
  [FirmierungsStrasse] nvarchar(50) NULL,
  [FirmierungsPLZ] nvarchar(50) NULL,
  [FirmierungsOrt] nvarchar(50) NULL,
  [FirmierungsLand] nvarchar(50) NULL,
  [FirmierungsTel] nvarchar(50) NULL,
  [FirmierungsFax] nvarchar(50) NULL,
  [FimierungsMail] nvarchar(50) NULL,
  [FimierungsWeb] nvarchar(255) NULL,
  [BestellRolle] int NULL,
  [KundeBekannt] bit NULL,
  [AdresseMerken] bit NULL,
  [BenutzerID] uniqueidentifier NULL,
  [FilialenID] uniqueidentifier NULL,
  [FirmierungID] uniqueidentifier NULL,
  [AdressenID] uniqueidentifier NULL,
  [CreateUser] nvarchar(50) NULL,
  [ChangeUser] nvarchar(50) NULL,
  CONSTRAINT [PK_AuftragsAdressen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[TechnischenWerte] (
  [ID] uniqueidentifier NOT NULL,
  [SchliessungenID] uniqueidentifier NULL,
  [TYP] nvarchar(50) NULL,
  [Merkmal] nvarchar(50) NULL,
  [Wert] nvarchar(50) NULL,
  CONSTRAINT [PK_TechnischenWerte] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Laender] (
  [ID] nvarchar(50) NOT NULL,
  [BezeichnungsID] int NULL,
  CONSTRAINT [PK_Laender] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[AuftragsDaten] (
  [ID] uniqueidentifier NOT NULL,
  [AuftragsID] uniqueidentifier NULL,
  [Schluessel] nvarchar(30) NULL,
  [Wert] nvarchar(100) NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_AuftragsDaten] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[SikaStrings] (
  [ID] uniqueidentifier NOT NULL,
  [AuftragsKopfID] uniqueidentifier NULL,
  [SiKaString] nvarchar(100) NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_SikaStrings] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[KundenAuftragsStatus] (
  [ID] uniqueidentifier NOT NULL,
  [Bezeichnung] nvarchar(100) NULL,
  [Kurzbezeichnung] nvarchar(10) NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_KundenAuftragsStatus] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[ESchliessungen] (
  [ID] uniqueidentifier NOT NULL,
  [SchliessungenID] uniqueidentifier NULL,
  [EGruppenID] uniqueidentifier NULL,
  [ESPos] int NULL,
  [ESPosKennzeichen] nvarchar(5) NULL,
  [ZylinderTyp] int NULL,
  [SchliessungsNr] nvarchar(10) NULL,
  [SLA] int NULL,
  [ESchliessungsArt] int NULL,
  [Bezeichnung] nvarchar(18) NULL,
  [Sobez] nvarchar(12) NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_ESchliessungen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[AnlagenKopf] (
  [ID] uniqueidentifier NOT NULL,
  [AnlagenArt] nvarchar(50) NULL,
  [ProfilAusfuehrung] nvarchar(50) NULL,
  [AnlagenSystem] nvarchar(50) NULL,
  [SobezKennzahlS] nvarchar(5) NULL,
  [SobezKennzahlZ] nvarchar(5) NULL,
  [AnlagenNr] nvarchar(8) NULL,
  [KWDDatum] datetime NULL,
  [AnlagenDatum] datetime NULL,
  [AnlageMitKarte] bit NOT NULL DEFAULT 0,
  [SikaAusfuehrung] int NULL,
  [Elektronik] bit NOT NULL DEFAULT 0,
  [VorlageAnlagenKopfID] uniqueidentifier NULL,
  [ERestriktion] bit NOT NULL DEFAULT 0,
  [AdressenID] uniqueidentifier NULL,
  [CreateUser] nvarchar(255) NULL,
  [ChangeUser] nvarchar(255) NULL,
  CONSTRAINT [PK_AnlagenKopf] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Artikel] (
  [Id] nvarchar(50) NOT NULL,
  [Bu] int NOT NULL,
  [AlternativeArtikelGruppenID] nvarchar(50) NULL,
  [HatEanAlias] bit NULL,
  CONSTRAINT [PK_Artikel] PRIMARY KEY ([Id], [Bu])
);

CREATE TABLE [dbo].[AlternativeArtikelGruppen] (
  [ID] nvarchar(50) NOT NULL,
  [Bild] nvarchar(100) NULL,
  [Masszeichnung] nvarchar(100) NULL,
  [Bezeichnung] nvarchar(100) NULL,
  [ZuUebersetzen] bit NULL,
  CONSTRAINT [PK_AlternativeArtikelGruppen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[ArtikelMerkmalsBezeichnungen] (
  [ArtikelID] nvarchar(50) NOT NULL,
  [ArtikelBU] int NOT NULL,
  [Merkmal] nvarchar(20) NOT NULL,
  [Bezeichnung] nvarchar(100) NULL,
  [ZuUebersetzen] bit NULL,
  CONSTRAINT [PK_ArtikelMerkmalsBezeichnungen] PRIMARY KEY ([ArtikelID], [ArtikelBU], [Merkmal])
);

CREATE TABLE [dbo].[ArtikelMerkmale] (
  [Merkmal] nvarchar(20) NOT NULL,
  [Wert] nvarchar(50) NOT NULL,
  [ArtikelID] nvarchar(50) NOT NULL,
  [ArtikelBU] int NOT NULL,
  [IstInklusiv] bit NULL,
  [IstPflicht] bit NULL,
  [IstStandard] bit NULL,
  [Aufpreis] decimal(18,2) NULL,
  [Bezeichnung] nvarchar(100) NULL,
  [ZuUebersetzen] bit NULL,
  CONSTRAINT [PK_ArtikelMerkmale] PRIMARY KEY ([Merkmal], [Wert], [ArtikelID], [ArtikelBU])
);

CREATE TABLE [dbo].[EANAliasse] (
  [ArtikelId] nvarchar(50) NOT NULL,
  [ArtikelBu] int NOT NULL,
  [Merkmal] nvarchar(20) NOT NULL,
  [Wert] nvarchar(50) NOT NULL,
  [EAN] nvarchar(10) NOT NULL,
  CONSTRAINT [PK_EANAliasse] PRIMARY KEY ([Merkmal], [Wert], [EAN], [ArtikelId], [ArtikelBu])
);

CREATE TABLE [dbo].[AnlagenMerkmale] (
  [Merkmal] nvarchar(50) NOT NULL,
  [Wert] nvarchar(50) NOT NULL,
  [ProfilAusfuehrungenID] nvarchar(50) NOT NULL,
  CONSTRAINT [PK_AnlagenMerkmale] PRIMARY KEY ([Merkmal], [Wert], [ProfilAusfuehrungenID])
);

CREATE TABLE [dbo].[AnlagenArt] (
  [ID] nvarchar(50) NOT NULL,
  [BezeichnungsID] int NULL,
  [FuerNeuanlagen] bit NOT NULL DEFAULT 1,
  CONSTRAINT [PK_AnlagenArt] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[ProfilAusfuehrungen] (
  [ID] nvarchar(50) NOT NULL,
  [BezeichnungsID] int NULL,
  CONSTRAINT [PK_ProfilAusfuehrungen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[SobezKennzahlenS] (
  [ID] nvarchar(5) NOT NULL,
  [BezeichnungsID] int NULL,
  CONSTRAINT [PK_SobezKennzahlenS] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[SobezKennzahlenZ] (
  [ID] nvarchar(5) NOT NULL,
  [BezeichnungsID] int NULL,
  CONSTRAINT [PK_SobezKennzahlenZ] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[AnlagenSystem] (
  [ID] nvarchar(50) NOT NULL,
  [BezeichnungsID] int NULL,
  CONSTRAINT [PK_AnlagenSystem] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Autokorrektur] (
  [Typ] nvarchar(3) NOT NULL,
  [ZuErsetzen] nvarchar(100) NOT NULL,
  [ErsetzenDurch] nvarchar(10) NULL,
  CONSTRAINT [PK_Autokorrektur] PRIMARY KEY ([Typ], [ZuErsetzen])
);

CREATE TABLE [dbo].[SubKapitel] (
  [Nr] int NOT NULL,
  [KapitelNr] int NOT NULL,
  [Bezeichnung] nvarchar(100) NULL,
  [ZuUebersetzen] bit NULL,
  CONSTRAINT [PK_SubKapitel] PRIMARY KEY ([Nr], [KapitelNr])
);

CREATE TABLE [dbo].[Kapitel] (
  [Nr] int NOT NULL,
  [Katalog] nvarchar(100) NULL,
  [KatalogKapitel] nvarchar(2) NULL,
  [Bezeichnung] nvarchar(100) NULL,
  [ZuUebersetzen] bit NULL,
  CONSTRAINT [PK_Kapitel] PRIMARY KEY ([Nr])
);

CREATE TABLE [dbo].[KundenArtikel] (
  [KundenNr] nvarchar(8) NOT NULL,
  [KundenArtikelNr] nvarchar(50) NOT NULL,
  [KundenArtikelBez] nvarchar(100) NULL,
  CONSTRAINT [PK_KundenArtikel] PRIMARY KEY ([KundenNr], [KundenArtikelNr])
);

CREATE TABLE [dbo].[Preise] (
  [Id] int IDENTITY(1,1) NOT NULL,
  [ArtikelId] nvarchar(50) NULL,
  [ArtikelBu] int NULL,
  [AnlagenArtId] nvarchar(50) NULL,
  [ProfilAusfuehrungenId] nvarchar(50) NULL,
  [AnlagenSystemId] nvarchar(50) NULL,
  [Preis] decimal(18,2) NULL,
  [NurNeuAnlage] bit NULL,
  [SchluesselAnzahl] int NULL,
  CONSTRAINT [PK_Preise] PRIMARY KEY ([Id])
);

CREATE TABLE [dbo].[ArtikelGruppen] (
  [ID] nvarchar(50) NOT NULL,
  [Kapitel] int NULL,
  [SubKapitel] int NULL,
  [Hersteller] nvarchar(50) NULL,
  [Bild] nvarchar(100) NULL,
  [Masszeichnung] nvarchar(100) NULL,
  [Bezeichnung] nvarchar(100) NULL,
  [ZuUebersetzen] bit NULL,
  CONSTRAINT [PK_ArtikelGruppen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[ArtikelGruppen_Artikel] (
  [ArtikelGruppenId] nvarchar(50) NOT NULL,
  [ArtikelId] nvarchar(50) NOT NULL,
  [ArtikelBu] int NOT NULL,
  CONSTRAINT [PK_ArtikelGruppen_Artikel] PRIMARY KEY ([ArtikelGruppenId], [ArtikelId], [ArtikelBu])
);

CREATE TABLE [dbo].[OrderTracking] (
  [ID] uniqueidentifier NOT NULL,
  [KdNr] nvarchar(50) NULL,
  [ADNr] nvarchar(50) NULL,
  [PRIDARIXAuftrNr] nvarchar(50) NULL,
  [MatrixAuftrID] uniqueidentifier NULL,
  [Kommission] nvarchar(50) NULL,
  [HBN] nvarchar(50) NULL,
  [AuftrDatum] datetime NULL,
  [EingangPRIDARIX] datetime NULL,
  [Freigabe] datetime NULL,
  [LieferTermin] datetime NULL,
  [VersandDatum] datetime NULL,
  [PackStNr] nvarchar(50) NULL,
  [FertigungEnde] datetime NULL,
  [VorraussLT] datetime NULL,
  [VersandArt] nvarchar(50) NULL,
  [KundenName] nvarchar(100) NULL,
  [Bemerkung] nvarchar(100) NULL,
  CONSTRAINT [PK_OrderTracking] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Sprachen] (
  [ID] int NOT NULL,
  [Bezeichnung] nvarchar(50) NULL,
  [ISOBezeichnung] nvarchar(10) NULL,
  CONSTRAINT [PK_Sprachen] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[Bezeichnungen] (
  [ID] int NOT NULL,
  [SpracheID] int NOT NULL,
  [Wert] nvarchar(255) NULL,
  CONSTRAINT [PK_Bezeichnungen] PRIMARY KEY ([ID], [SpracheID])
);

CREATE TABLE [dbo].[AuftragsSperren] (
  [AuftragsKopfID] uniqueidentifier NOT NULL,
  [InstallationsNr] uniqueidentifier NULL,
  [SessionID] uniqueidentifier NULL,
  [BenutzerID] uniqueidentifier NULL,
  CONSTRAINT [PK_AuftragsSperren] PRIMARY KEY ([AuftragsKopfID])
);

CREATE TABLE [dbo].[StoredSikas] (
  [ID] uniqueidentifier NOT NULL,
  [Anlagennummer] nvarchar(50) NULL,
  [SikaString] nvarchar(max) NULL,
  [EinleseDatum] datetime NULL,
  [Verbraucht] bit NULL,
  CONSTRAINT [PK_StoredSikas] PRIMARY KEY ([ID])
);

CREATE TABLE [dbo].[DatabaseInfo] (
  [Schluessel] nvarchar(50) NOT NULL,
  [Wert] nvarchar(50) NULL,
  CONSTRAINT [PK_DatabaseInfo] PRIMARY KEY ([Schluessel])
);
