Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.SqlClient
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAbstractionLayer

''' <summary>
''' Provides data access logic for all order related tables.
''' Currently loads all master data at once (related to one order).
''' </summary>
Public Class DbOrderManager
    Inherits DbManagerBase

    ''' <summary>
    ''' Shared column list for every address query. It names only columns of alias aa and ends with
    ''' a space, so each query below can append its FROM clause directly. All seven parts of the
    ''' UNION further down, and the inline copy in GetOrder, start with this text, and UNION needs
    ''' the same column count and order in every part, so any change here applies to all of them at
    ''' once.
    ''' </summary>
    Const select_Adressen As String =
                "SELECT aa.ID, aa.BenutzerAnrede, aa.BenutzerVorname, " &
                "aa.BenutzerNachname, aa.BenutzerKurzZeichen, aa.BenutzerFirmenname1, " &
                "aa.BenutzerFirmenname2, aa.BenutzerFirmenname3," &
                "aa.BenutzerStrasse, aa.BenutzerPLZ, aa.BenutzerOrt, aa.BenutzerLand, " &
                "aa.BenutzerTel, aa.BenutzerFax, aa.BenutzerMail, aa.BenutzerMobil, " &
                    "aa.FirmierungsFirmenname1, aa.FirmierungsFirmenname2, aa.FirmierungsFirmenname3, " &
                "aa.FirmierungsStrasse, aa.FirmierungsPLZ, aa.FirmierungsOrt, aa.FirmierungsLand, " &
                "aa.FirmierungsTel, aa.FirmierungsFax, aa.FimierungsMail, aa.FimierungsWeb, " &
                "aa.BestellRolle, aa.KundeBekannt, aa.AdresseMerken, " &
                "aa.BenutzerID, aa.FilialenID, aa.FirmierungID, aa.AdressenID, " &
                "aa.CreateUser, aa.ChangeUser "

    ''' <summary>
    ''' Address referenced by the header's BearbeiterAdressenId. {0} is the order id and sits inside
    ''' quotes, so the formatted value must be GUID text. If the header's column is NULL, the inner
    ''' join returns no row rather than a row of NULLs.
    ''' </summary>
    Const select_BearbeiterAdressenByID As String = select_Adressen &
           "FROM  AuftragsKopf ak " &
           "INNER JOIN AuftragsAdressen aa ON ak.BearbeiterAdressenId = aa.Id " &
           "WHERE ak.id = '{0}'"

    ''' <summary>
    ''' Same shape as the query above, joined on AbsenderAdressenId. The next three queries differ
    ''' only in the header column used for the join.
    ''' </summary>
    Const select_AbsenderAdressenByID As String = select_Adressen &
           "FROM  AuftragsKopf ak " &
           "INNER JOIN AuftragsAdressen aa ON ak.AbsenderAdressenId = aa.Id " &
           "WHERE ak.id = '{0}'"

    Const select_AlaAdressenByID As String = select_Adressen &
           "FROM  AuftragsKopf ak " &
           "INNER JOIN AuftragsAdressen aa ON ak.AlaAdressenId = aa.Id " &
           "WHERE ak.id = '{0}'"

    ''' <summary>
    ''' The join on RechnungsAdressenId follows the same rule: a header without that id adds nothing
    ''' to the address result.
    ''' </summary>
    Const select_RechnungsAdressenByID As String = select_Adressen &
           "FROM  AuftragsKopf ak " &
           "INNER JOIN AuftragsAdressen aa ON ak.RechnungsAdressenId = aa.Id " &
           "WHERE ak.id = '{0}'"

    Const select_FuerKundeAdressenByID As String = select_Adressen &
           "FROM  AuftragsKopf ak " &
           "INNER JOIN AuftragsAdressen aa ON ak.FuerKundeAdressenId = aa.Id " &
           "WHERE ak.id = '{0}'"

    ''' <summary>
    ''' Installation addresses come from the header, through the link table
    ''' AuftragsKopf_AnlagenKopf, to AnlagenKopf.AdressenId. That gives one row per linked
    ''' installation that has an address, and two installations sharing an address give two
    ''' identical rows.
    ''' </summary>
    Const select_AnlagenAdressenByID As String = select_Adressen &
           "FROM AuftragsKopf aufk " &
           "INNER JOIN AuftragsKopf_AnlagenKopf akak ON aufk.id = akak.AuftragsKopfId " &
           "INNER JOIN    AnlagenKopf anlk ON anlk.id = akak.AnlagenKopfId " &
           "INNER JOIN    AuftragsAdressen aa ON anlk.AdressenId = aa.Id " &
           "WHERE aufk.id = '{0}'"

    ''' <summary>
    ''' Addresses referenced by order positions via Positionen.AdressenId. Many positions with the
    ''' same address repeat the same row here, and the UNION below collapses those repeats.
    ''' </summary>
    Const select_PositionsAdressenByID As String = select_Adressen &
           "FROM  AuftragsKopf aufk " &
           "INNER JOIN Positionen p ON aufk.id = p.AuftragsKopfId " &
           "INNER JOIN AuftragsAdressen aa ON p.AdressenId = aa.Id " &
           "WHERE aufk.id = '{0}'"

    ''' <summary>
    ''' Combines all seven address sources of one order. UNION (not UNION ALL) removes duplicate
    ''' rows, so an address that is both sender and billing address is returned once. Every part
    ''' keeps its own '{0}', and a single String.Format call fills all seven with the same order id.
    ''' </summary>
    Const select_AuftragsAdressenByID As String =
                select_BearbeiterAdressenByID & " UNION " &
                select_AbsenderAdressenByID & " UNION " &
                select_AlaAdressenByID & " UNION " &
                select_RechnungsAdressenByID & " UNION " &
                select_FuerKundeAdressenByID & " UNION " &
                select_AnlagenAdressenByID & " UNION " &
                select_PositionsAdressenByID

    ''' <summary>
    ''' Header row by id. Unlike the header selects built in GetOrder and GetSQLCommands(filter),
    ''' this one always includes the five role address id columns, so rows loaded through it carry
    ''' the ids that point to the addresses loaded by the UNION above.
    ''' </summary>
    Private Const select_AuftragskopfByID As String =
                "SELECT ID, MatrixAuftragsNr, Kommission, HBN, AuftragsDatum, BestellDatum, " &
                "WunschTermin, Hinweis, VersandArtID, AuftragsArtID, KDAuftrStatusID, " &
                    "PRIDARIXAuftrStatusID, PRIDARIXAuftragsNr, PridarixStatusDatum, PridarixStatusHinweis, " &
                "Erledigt, KundenNr, AbweichendeKdNr, KundeBekannt, BestellRolle, " &
                    "BearbeiterAdressenID, AbsenderAdressenID, ALAAdressenID, RechnungsAdressenID, " &
                    "FuerKundeAdressenID, InstallNr, CreateUser, ChangeUser FROM  AuftragsKopf " &
                "WHERE ID = '{0}'"

    ''' <summary>
    ''' AuftragsDaten are key/value rows (Schluessel, Wert) of an order. Here the order id is
    ''' compared with AuftragsID, not with an AuftragsKopfID column as in the other tables.
    ''' </summary>
    Private Const select_AuftragsdatenByID As String =
                "SELECT ID, AuftragsID, Schluessel, Wert, CreateUser, ChangeUser FROM " &
                "AuftragsDaten " &
                "WHERE  AuftragsID = '{0}'"

    ''' <summary>
    ''' SikaStrings reference the order directly through AuftragsKopfID, so no link table is
    ''' involved.
    ''' </summary>
    Private Const select_SikastringsByID As String =
                "SELECT ID, AuftragsKopfID, SiKaString, CreateUser, ChangeUser FROM " &
                "SikaStrings " &
                "WHERE AuftragsKopfID = '{0}'"

    ''' <summary>
    ''' Installations belong to an order only through the link table. The query starts at
    ''' AuftragsKopf_AnlagenKopf and filters on its AuftragsKopfId, so an installation linked to two
    ''' orders is found for each of them.
    ''' </summary>
    Private Const select_AnlagenkopfByID As String =
                "SELECT anlk.ID, anlk.AnlagenArt, anlk.ProfilAusfuehrung, anlk.AnlagenSystem, " &
                "anlk.SobezKennzahlS, anlk.SobezKennzahlZ, anlk.AnlagenNr, " &
                    "anlk.KWDDatum, anlk.AnlagenDatum, anlk.AnlageMitKarte, " &
                    "anlk.SikaAusfuehrung, anlk.Elektronik, anlk.VorlageAnlagenKopfID, " &
                    "anlk.ERestriktion, anlk.AdressenID, anlk.CreateUser, anlk.ChangeUser FROM  " &
                    "AuftragsKopf_AnlagenKopf akak" &
                " INNER JOIN AnlagenKopf anlk on anlk.Id = akak.AnlagenKopfId " &
                "WHERE akak.AuftragsKopfId = '{0}'"

    ''' <summary>
    ''' Loads the link rows themselves, separately from AnlagenKopf, so the dataset gets both the
    ''' installations and the pairs that tie them to the order.
    ''' </summary>
    Private Const select_AuftragsAnlagenkopfByID As String =
                "SELECT AuftragsKopfId, AnlagenKopfId, " &
                "CreateUser, ChangeUser FROM AuftragsKopf_AnlagenKopf " &
                "WHERE	AuftragsKopfId = '{0}'"

    ''' <summary>
    ''' Schliessungen hang off AnlagenKopf, so the order id reaches them only through the link table
    ''' and the installation. The same three-table path recurs in every query below that serves a
    ''' deeper level.
    ''' </summary>
    Private Const select_SchliessungenByID As String =
                "SELECT s.ID, s.AnlagenKopfID, s.SchliessungsArtID, s.SPos, s.SposKennzeichen, " &
                    "s.SchliessungsNr, " &
                    "s.Bezeichnung, s.Sobez, s.AuftragskennzeichenID, s.SLA, s.CreateUser, " &
                    "s.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                " INNER JOIN  AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                " INNER JOIN Schliessungen s ON s.AnlagenKopfId = anlk.id WHERE akak.AuftragsKopfId = '{0}'"

    ''' <summary>
    ''' Same path one level deeper, read from the TechnischenWerte side. This select takes no
    ''' CreateUser or ChangeUser columns, unlike its neighbours.
    ''' </summary>
    Private Const select_TechnischenWerteByID As String =
                "SELECT tw.ID, tw.TYP, tw.SchliessungenID, tw.Wert , tw.Merkmal" &
                " FROM TechnischenWerte tw" &
                " INNER JOIN	Schliessungen s ON s.ID = tw.SchliessungenID" &
                " INNER JOIN	AnlagenKopf anlk ON anlk.ID = s.AnlagenKopfId" &
                " INNER JOIN	AuftragsKopf_AnlagenKopf akak ON akak.AnlagenKopfId = anlk.Id" &
                " WHERE akak.AuftragsKopfId = '{0}'"

    ''' <summary>
    ''' EGruppen under the order's Schliessungen, sorted by PositionNr, so rows enter the dataset
    ''' table in position order.
    ''' </summary>
    Private Const select_EGruppenByID As String =
                "SELECT eg.ID, eg.SchliessungenID, eg.Bezeichnung, " &
                    "eg.PositionNr, eg.CreateUser, eg.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                " INNER JOIN    AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                " INNER JOIN	  Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                " INNER JOIN EGruppen eg ON eg.SchliessungenId = s.Id" &
                " WHERE akak.AuftragsKopfId = '{0}' ORDER BY PositionNr"

    ''' <summary>
    ''' ESchliessungen sorted by ESPos. Both EGruppenID and SchliessungenID are selected, but the
    ''' join that finds them uses SchliessungenID only, so an ESchliessung without a group is still
    ''' loaded.
    ''' </summary>
    Private Const select_EschliessungenByID As String =
                "SELECT es.ID, es.SchliessungenID, es.EGruppenID, es.ESPos, es.ESPosKennzeichen, es.ZylinderTyp, " &
                    "es.SchliessungsNr, " &
                    "es.SLA, es.ESchliessungsArt, " &
                    "es.Bezeichnung, es.Sobez, es.CreateUser, es.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                " INNER JOIN AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                " INNER JOIN Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                " INNER JOIN ESchliessungen es ON es.SchliessungenID = s.Id" &
                " WHERE akak.AuftragsKopfId = '{0}' ORDER BY ESPos"

    ''' <summary>
    ''' EFunktionen are reached through their Y side, YESchliessungenId. A row whose Y side belongs
    ''' to another order's ESchliessung is not loaded, even when its X side belongs to this order.
    ''' </summary>
    Private Const select_EFunktionenByID As String =
                "SELECT ef.ID, ef.XESchlissungenID, ef.XEGruppenID, ef.YESchliessungenID, ef.Verbot, ef.SchliesstInnen, ef.SchliesstAussen," &
                " ef.CreateUser, ef.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                " INNER JOIN  AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                " INNER JOIN Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                " INNER JOIN  ESchliessungen es ON es.SchliessungenID = s.Id" &
                " INNER JOIN	EFunktionen ef ON ef.YESchliessungenId = es.Id" &
                " WHERE akak.AuftragsKopfId = '{0}'"

    ''' <summary>
    ''' Funktionen are reached through XSchlId only. YSchlID is loaded as stored and may point to a
    ''' Schliessung outside the loaded set.
    ''' </summary>
    Private Const select_FunktionenByID As String =
                "SELECT f.ID, f.SchliessungsArtID, f.XSchlID, f.YSchlID, f.CreateUser, f.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                " INNER JOIN AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                " INNER JOIN	Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                " INNER JOIN	Funktionen f ON f.XSchlId = s.Id" &
                " WHERE akak.AuftragsKopfId = '{0}'"

    ''' <summary>
    ''' Positions reference the order directly via AuftragsKopfID and come back ordered by
    ''' AuftragsPositionNr. Their installation, Schliessung, ESchliessung and address ids are
    ''' selected as stored, with no join.
    ''' </summary>
    Private Const select_PositionenByID As String =
                "SELECT	p.ID, p.AuftragsKopfID, p.AnlagenKopfId, p.SchliessungenID, p.ESchliessungenID, p.AdressenID," &
                " p.AuftragskennzeichenID, p.SobezKennzahlSID, p.SobezKennzahlZID," &
                " p.ArtikelNr, p.ArtikelBU, p.ArtikelIstAlias, p.PositionenArt, p.AuftragsPositionNr," &
                " p.PRIDARIXAuftragsNr, p.PRIDARIXAuftragsDatum, p.SeiteZeile, p.Bezeichnung1, p.Bezeichnung2," &
                " p.Kommission, p.SobezZ, p.SobezS, p.AnzahlZ, p.AnzahlS," &
                " p.SikaErforderlich, p.Serienprofil, p.Reihenfolge, p.CreateUser, p.ChangeUser" &
                " FROM positionen p" &
                " WHERE p.AuftragsKopfID = '{0}'" &
                " ORDER BY p.AuftragsPositionNr"

    ''' <summary>
    ''' Merkmale carry the order id directly, plus optional ids of the level they describe.
    ''' GetOrderHeader appends ' AND ...' to this text before formatting, so WHERE must remain its
    ''' last clause.
    ''' </summary>
    Private Const select_MerkmaleByID As String =
                "SELECT m.MerkmalID, m.AuftragsKopfID, m.AnlagenKopfId, m.AuftragsPositionenID," &
                " m.SchliessungenID, m.EGruppenID, m.ESchliessungenID, m.Merkmal, m.Auspraegung," &
                " m.CreateUser, m.ChangeUser FROM Merkmale m" &
                " WHERE m.AuftragsKopfID = '{0}'"

    ''' <summary>
    ''' Full customer order status table with no lock filter and no language lookup, unlike the
    ''' status queries that follow.
    ''' </summary>
    Private Const select_KundenauftragsStatus As String =
                "SELECT ID, Bezeichnung, Kurzbezeichnung, CreateUser, ChangeUser FROM KundenAuftragsStatus"

    ''' <summary>
    ''' {0} is a language id. The correlated subquery picks the Bezeichnungen text for that language
    ''' and yields NULL when no text exists in it. Only rows with IstGesperrt = 0 are returned. The
    ''' next four queries follow the same pattern for their own tables.
    ''' </summary>
    Private Const select_Auftragsstatus As String =
                "SELECT ID,(select wert from Bezeichnungen where Bezeichnungen.ID = AuftragsStatus.BezeichnungsID and SpracheID={0}) " &
                 " AS Bezeichnung,DatumBenoetigt FROM  AuftragsStatus WHERE IstGesperrt = 0"

    ''' <summary>
    ''' Same lookup pattern for VersandArt; only the Bezeichnung is added to the id.
    ''' </summary>
    Private Const select_Versandart As String =
                 "SELECT ID, (select wert from Bezeichnungen where Bezeichnungen.ID = VersandArt.BezeichnungsID and SpracheID={0}) " &
                 "AS Bezeichnung FROM  VersandArt WHERE IstGesperrt = 0 "

    Private Const select_Auftragsart As String =
                 "SELECT ID, (select wert from Bezeichnungen where Bezeichnungen.ID = AuftragsArt.BezeichnungsID and SpracheID={0})" &
                 " AS Bezeichnung, Verwendung FROM  AuftragsArt WHERE IstGesperrt = 0 "

    Private Const select_AuftragsKennzeichen As String =
                 "SELECT ID,(select wert from Bezeichnungen where Bezeichnungen.ID = Auftragskennzeichen.BezeichnungsID and SpracheID={0})" &
                " AS Bezeichnung FROM  Auftragskennzeichen WHERE IstGesperrt = 0 "

    Private Const select_Schliessungsart As String =
                 "SELECT ID, (select wert from Bezeichnungen where Bezeichnungen.ID = SchliessungsArt.BezeichnungsID and SpracheID={0})" &
                " AS Bezeichnung, Verwendung FROM  SchliessungsArt WHERE IstGesperrt = 0"
    Private Const select_SystemPosen As String =
                "SELECT ID, AnlagenSystemID, ProfilAusfuehrungID, PositionsArt, PositionsNr, Name," &
                " VariationsTyp, SchliesslogikID, VariationsWert, GrundWert, AnzZeichen, Ausrichtung" &
                " FROM SystemPositionen"

    ''' <summary>
    ''' Variation values with no filter. Like the unfiltered Profile, ZylinderwerteDefault and
    ''' Schliesslogiktabelle selects below, it returns the whole table.
    ''' </summary>
    Private Const select_VariationenKerbensysteme As String =
                "SELECT Id, VariationsID, GrundWert, Wert FROM VariationsKerbenSystem"

    Private Const select_Profile As String =
                "SELECT Id, SchliesslogikId, Wert, LfNr, ProfilLevel, Profiltyp FROM " &
                " Profile"

    Private Const select_ZylinderDefaultwerte As String =
                "SELECT  Id, SchliesslogikId, NormSchluessel, Zylinderwert FROM  ZylinderwerteDefault"

    Private Const select_Schliesslogik As String =
                "SELECT  Id, SchliesslogikID, Schluesselwert, Zylinderwert FROM  Schliesslogiktabelle"

    ''' <summary>
    ''' {0} is an AnlagenSystemID and {1} a ProfilAusfuehrungID, both quoted. A row is kept when its
    ''' SchliesslogikID occurs in SystemPositionen for that pair, or when it is in the fixed id
    ''' list, which is included whatever pair is given.
    ''' </summary>
    Private Const select_schliesslogikBySysPA As String =
                    "SELECT  Id, SchliesslogikID, Schluesselwert, Zylinderwert FROM" &
                    " Schliesslogiktabelle WHERE SchliesslogikID IN (select distinct schliesslogikID from" &
                    " SystemPositionen WHERE AnlagenSystemID='{0}' and ProfilAusfuehrungID='{1}') OR SchliesslogikID in (26,36,37,44,45,46)"

    ''' <summary>
    ''' Same selection rule applied to ZylinderwerteDefault, with its own fixed list of two ids
    ''' added to the ids of the pair.
    ''' </summary>
    Private Const select_ZylinderDefaultwerteBySysPa As String =
                "SELECT  Id, SchliesslogikId, NormSchluessel, Zylinderwert FROM " &
                " ZylinderwerteDefault WHERE SchliesslogikID IN (select distinct schliesslogikID from" &
                " SystemPositionen WHERE AnlagenSystemID='{0}' and ProfilAusfuehrungID='{1}') OR SchliesslogikID IN (47,48)"

    ''' <summary>
    ''' Same rule as the Schliesslogik query, applied to Profile with the same fixed id list.
    ''' </summary>
    Private Const select_ProfileBySysPa As String =
           "SELECT Id, SchliesslogikId, Wert, LfNr, ProfilLevel, Profiltyp FROM " &
           " Profile WHERE SchliesslogikID IN (select distinct schliesslogikID from" &
           " SystemPositionen WHERE AnlagenSystemID='{0}' and ProfilAusfuehrungID='{1}') OR SchliesslogikID in (26,36,37,44,45,46)"

#Region "Delete Orders"
    ''' <summary>
    ''' Deletes EFunktionen whose Y side lies under the order. The id set is computed inside the
    ''' DELETE by joining through the link table, so this statement must run while ESchliessungen,
    ''' Schliessungen and the link rows still exist.
    ''' </summary>
    Private Const delete_EFunctionenByAuftrID As String =
                    "DELETE FROM EFunktionen WHERE id IN " &
                                  "(SELECT	ef.ID FROM AuftragsKopf_AnlagenKopf akak" &
                                 " INNER JOIN AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                 " INNER JOIN	Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                 " INNER JOIN ESchliessungen es ON es.SchliessungenID = s.Id" &
                                 " INNER JOIN	EFunktionen ef ON ef.YESchliessungenId = es.Id" &
                                 " WHERE akak.AuftragsKopfId = '{0}')"

    ''' <summary>
    ''' Variant that walks nested IN subqueries instead of joins and matches EFunktionen by their X
    ''' side, XESchlissungenID, not by the Y side.
    ''' </summary>
    Private Const delete_EfunctionenByAuftrID2 As String =
                    "DELETE FROM EFunktionen WHERE XESchlissungenID IN (SELECT ID from ESchliessungen where" &
                    " SchliessungenID in (SELECT ID FROM Schliessungen WHERE AnlagenKopfID IN ( SELECT anlagenkopfID FROM" &
                    " AuftragsKopf_AnlagenKopf WHERE AuftragsKopfId='{0}'" &
                    ")))"

    ''' <summary>
    ''' Funktionen under the order's Schliessungen, matched by XSchlId. Like every join-based delete
    ''' here, it finds rows only while the link rows are still present.
    ''' </summary>
    Private Const delete_FunctionenByAuftrID As String =
                    "DELETE FROM Funktionen WHERE id IN " &
                                 "(SELECT f.ID FROM		AuftragsKopf_AnlagenKopf akak" &
                                 " INNER JOIN	AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                 " INNER JOIN	Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                 " INNER JOIN	Funktionen f ON f.XSchlId = s.Id" &
                                 " WHERE akak.AuftragsKopfId = '{0}')"

    ''' <summary>
    ''' Subquery form of the Funktionen delete, going through AnlagenKopfID and the link table
    ''' instead of joins.
    ''' </summary>
    Private Const delete_FunctionenByAuftrID2 As String =
                    " DELETE FROM Funktionen WHERE XSchlID IN (SELECT ID FROM Schliessungen WHERE " &
                    "AnlagenKopfID IN ( SELECT anlagenkopfID FROM AuftragsKopf_AnlagenKopf WHERE AuftragsKopfId='{0}' ))"

    ''' <summary>
    ''' Merkmale carry the order id directly, so this delete works even after the link rows are
    ''' gone.
    ''' </summary>
    Private Const delete_MerkmaleByAuftrID As String =
                    "DELETE FROM	merkmale WHERE AuftragsKopfID = '{0}'"

    ''' <summary>
    ''' Positions also carry the order id directly, so this delete does not depend on the link
    ''' table.
    ''' </summary>
    Private Const delete_PositionenByAuftrID As String =
                    "DELETE FROM positionen WHERE AuftragsKopfID = '{0}'	"

    ''' <summary>
    ''' Removes LieferPositionenMerkmale through their LieferPositionen. It must run before the
    ''' LieferPositionen delete below, because afterwards the subquery finds no ids.
    ''' </summary>
    Private Const delete_LieferposMerkmaleByAuftrID As String =
                   "DELETE FROM LieferPositionenMerkmale WHERE LieferPositionenID IN ( SELECT ID FROM LieferPositionen WHERE AuftragskopfID='{0}')	"

    ''' <summary>
    ''' LieferPositionen of the order, matched directly by AuftragsKopfID.
    ''' </summary>
    Private Const delete_LieferPosByAuftrID As String =
                  "DELETE FROM LieferPositionen WHERE AuftragsKopfID = '{0}'	"

    ''' <summary>
    ''' ESchliessungen under the order's Schliessungen. This has to happen before the Schliessungen
    ''' delete, since the join starts from them.
    ''' </summary>
    Private Const delete_EschliessungenByAuftrID As String =
                    "DELETE FROM ESchliessungen WHERE id IN " &
                                "(SELECT es.ID FROM AuftragsKopf_AnlagenKopf akak" &
                                " INNER JOIN AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                " INNER JOIN	 Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                " INNER JOIN ESchliessungen es ON es.SchliessungenID = s.Id" &
                                " WHERE akak.AuftragsKopfId = '{0}')"

    ''' <summary>
    ''' Subquery form of the ESchliessungen delete, going from Schliessungen through the link table.
    ''' </summary>
    Private Const delete_EschliessungenByAuftrID2 As String =
             "DELETE FROM ESchliessungen WHERE SchliessungenID IN (SELECT ID FROM Schliessungen WHERE " &
             "AnlagenKopfID IN ( SELECT anlagenkopfID FROM AuftragsKopf_AnlagenKopf WHERE AuftragsKopfId='{0}' ))"

    ''' <summary>
    ''' EGruppen under the order's Schliessungen, found by the same join chain as the ESchliessungen
    ''' delete.
    ''' </summary>
    Private Const delete_EGruppenByAuftrID As String =
                    "DELETE FROM	EGruppen WHERE id IN" &
                    " (SELECT eg.ID FROM AuftragsKopf_AnlagenKopf akak" &
                                " INNER JOIN AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                " INNER JOIN	 Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                " INNER JOIN EGruppen eg ON eg.SchliessungenId = s.Id" &
                                " WHERE akak.AuftragsKopfId = '{0}')"

    ''' <summary>
    ''' Subquery form of the EGruppen delete.
    ''' </summary>
    Private Const delete_EGruppenByAuftrID2 As String =
             "DELETE FROM EGruppen WHERE SchliessungenID IN (SELECT ID FROM Schliessungen WHERE " &
             "AnlagenKopfID IN ( SELECT anlagenkopfID FROM AuftragsKopf_AnlagenKopf WHERE AuftragsKopfId='{0}' ))"

    ''' <summary>
    ''' TechnischenWerte via their Schliessungen. This statement must precede the Schliessungen
    ''' delete, or the subquery returns nothing.
    ''' </summary>
    Private Const delete_TechWerteByAuftrID As String =
                    "DELETE FROM TechnischenWerte WHERE SchliessungenID IN (SELECT s.ID FROM AuftragsKopf_AnlagenKopf akak" &
                                " INNER JOIN AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                " INNER JOIN	 Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                " WHERE akak.AuftragsKopfId = '{0}')"

    ''' <summary>
    ''' Subquery form of the TechnischenWerte delete.
    ''' </summary>
    Private Const delete_TechWerteByAuftrID2 As String =
                  "DELETE FROM TechnischenWerte WHERE SchliessungenID IN (SELECT ID FROM Schliessungen WHERE " &
                  "AnlagenKopfID IN ( SELECT anlagenkopfID FROM AuftragsKopf_AnlagenKopf WHERE AuftragsKopfId='{0}' ))"

    ''' <summary>
    ''' Deletes the order's Schliessungen after their children (EGruppen, ESchliessungen,
    ''' Funktionen, TechnischenWerte) have been removed by the statements GETSQLCommandsDelete
    ''' places before it.
    ''' </summary>
    Private Const delete_SchließungenByAuftrID As String =
                    "DELETE FROM	Schliessungen WHERE id IN" &
                    " (SELECT s.ID FROM	AuftragsKopf_AnlagenKopf akak" &
                                " INNER JOIN AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                " INNER JOIN Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                " WHERE	akak.AuftragsKopfId = '{0}')"

    ''' <summary>
    ''' Subquery form of the Schliessungen delete, without the AnlagenKopf join.
    ''' </summary>
    Private Const delete_SchließungenByAuftrID2 As String =
                    "DELETE FROM Schliessungen WHERE AnlagenKopfID IN ( SELECT anlagenkopfID FROM AuftragsKopf_AnlagenKopf WHERE AuftragsKopfId='{0}' )"


    ''' <summary>
    ''' SikaStrings carry the order id directly, so they can go at any point in the sequence.
    ''' </summary>
    Private Const delete_SikaStringsByAuftrID As String =
                    "DELETE FROM	SikaStrings WHERE AuftragsKopfId = '{0}'"

    ''' <summary>
    ''' AuftragsDaten are matched through AuftragsId, the same column the select uses.
    ''' </summary>
    Private Const delete_AuftragsdatenByAuftrID As String =
                    "DELETE FROM AuftragsDaten WHERE AuftragsId = '{0}'"

    ''' <summary>
    ''' Removes the link rows. Every join-based delete above depends on them, so this statement
    ''' comes after all of those.
    ''' </summary>
    Private Const delete_AuftrAnlageByAuftrID As String =
                    "DELETE FROM AuftragsKopf_AnlagenKopf WHERE AuftragsKopfId = '{0}'"

    ''' <summary>
    ''' {0} is a ready comma-separated list of quoted ids built by GETSQLCommandsDelete, not a
    ''' single id. An empty list would produce 'IN ()', which SQL rejects, so the builder leaves
    ''' this statement out when it has no ids.
    ''' </summary>
    Private Const delete_AnlagenkopfByIDs As String =
                    "DELETE FROM	AnlagenKopf WHERE ID IN ({0})"

    ''' <summary>
    ''' Deletes the header itself, after every table that references the order id.
    ''' </summary>
    Private Const delete_AuftragKopfByAuftrID As String =
                    "DELETE FROM	AuftragsKopf WHERE	ID = '{0}'"

    ''' <summary>
    ''' Same list form as the installation delete. It holds the order's role addresses and its
    ''' installations' addresses, collected before the header and installations were deleted.
    ''' </summary>
    Private Const delete_AuftrAdressenByIDs As String =
                    "DELETE FROM AuftragsAdressen WHERE	Id IN ({0})"

#End Region

    'Delete Order
    Private Const select_AuftragsadressIDbyAuftrID As String =
            "SELECT BearbeiterAdressenID, AbsenderAdressenID,ALAAdressenID,RechnungsAdressenID,FuerKundeAdressenID" &
            " from AuftragsKopf WHERE ID='{0}' "

    ''' <summary>
    ''' Installation ids of the order. They are read before the link rows are deleted, so the
    ''' AnlagenKopf rows can still be addressed by id after the link rows are gone.
    ''' </summary>
    Private Const select_AnlagenIDsByAuftrID As String =
           "SELECT anlk.ID FROM AnlagenKopf anlk" &
           " 	INNER JOIN  AuftragsKopf_AnlagenKopf akak ON akak.AnlagenKopfId = anlk.Id" &
           " WHERE	akak.AuftragsKopfId ='{0}'"

    ''' <summary>
    ''' Address ids of the order's installations, read from column 0. NULL ids print as empty and
    ''' are dropped by the builder.
    ''' </summary>
    Private Const select_AnlagenadressIDsByAuftrID As String =
           "SELECT anlk.AdressenID FROM AnlagenKopf anlk INNER JOIN AuftragsKopf_AnlagenKopf akak ON akak.AnlagenKopfId = anlk.Id" &
           " WHERE	akak.AuftragsKopfId ='{0}'"

    ''' <summary>
    ''' Lock row of one order, with its installation, session and user ids.
    ''' </summary>
    Private Const select_SperreByAuftrID As String =
               "SELECT AuftragsKopfID,InstallationsNr,SessionID ,BenutzerID  FROM AuftragsSperren" &
               " WHERE AuftragsKopfID='{0}'"

    ''' <summary>
    ''' {0} is inserted into the text without quotes, unlike the order-id queries.
    ''' </summary>
    Private Const select_AnlagenkopfByAnlNr As String =
              "select anlagenNr from anlagenkopf where AnlagenNr={0}"

    ''' <summary>
    ''' {0} is the order id and {1} the new status id. Both are quoted, and the two format arguments
    ''' must be passed in that order.
    ''' </summary>
    Private Const Update_PridarixAuftragsStatusByAuftrID As String =
                    "Update Auftragskopf Set PRIDARIXAuftrStatusID='{1}' Where ID='{0}'"
    ''' <summary>
    ''' Returns ids of orders linked to an installation with the given AnlagenNr that also have an
    ''' AuftragsDaten entry with key 'InfoAZ' and value 'Nein'. {0} is unquoted, as in the
    ''' installation-number query above.
    ''' </summary>
    Private Const select_AZNeinInfoByAnlNr As String =
                    "select AuftragsID from AuftragsDaten where AuftragsID in ( select AuftragskopfID from AuftragsKopf_AnlagenKopf where AnlagenKopfId in(select Id from AnlagenKopf where AnlagenNr={0})) and Schluessel='InfoAZ' and Wert='Nein'"
    'Orders
    Private Shared _referenceDataSet As New DsAuftrag

    ''' <summary>
    ''' Ordered names of the order tables. The local list in UpdateOrderNeu holds the same 23 names
    ''' in the same order. GetSQLCommands walks such a list forward for inserts and updates and
    ''' backward for deletes, so a table must stay after the tables its id columns point to. Names
    ''' without a matching dataset table are passed over.
    ''' </summary>
    Public Auftragstabellen As New List(Of String) From {"AuftragsAdressen", "AuftragsKopf", "AnlagenKopf", "AuftragsKopf_AnlagenKopf", "SikaStrings",
                                             "AuftragsDaten", "Schliessungen", "EGruppen", "ESchliessungen",
                                             "Funktionen", "EFunktionen", "Positionen", "Merkmale",
                                             "TechnischenWerte", "AnlagenKopfTechnischeWertePlanung", "AnlagenKopfTechnischeWerte",
                                             "Variationen", "VariationenTechnischeWerte", "SchliessungenPlanung",
                                             "SchliessungenVariationen", "VariationenAnlage", "LieferPositionen", "LieferPositionenMerkmale"}

#Region "Fill"

    ''' <summary>
    ''' Only hands the database and language id to DbManagerBase. The shared reference dataset and
    ''' the public table list are the class's own state.
    ''' </summary>
    Friend Sub New(database As DataAbstractionLayer.Database, languageId As Integer)
        MyBase.New(database, languageId)
    End Sub

#Region "General Tables"

    ''' <summary>
    ''' Lookup fills pass the caller's own table and True to GetDefaultCommandCollection. The
    ''' order-table fills further down pass the shared reference dataset's table and False. The next
    ''' four lookup fills repeat the pattern of this one.
    ''' </summary>
    Friend Sub FillAuftragsStatus(ByVal table As DsAuftrag.AuftragsStatusDataTable, ByVal connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(table, True)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillVersandArt(ByVal table As DsAuftrag.VersandArtDataTable, ByVal connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(table, True)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillAuftragsArt(ByVal table As DsAuftrag.AuftragsArtDataTable, ByVal connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(table, True)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillAuftragskennzeichen(ByVal table As DsAuftrag.AuftragskennzeichenDataTable, ByVal connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(table, True)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillSchliessungsArt(ByVal table As DsAuftrag.SchliessungsArtDataTable, ByVal connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(table, True)
        FillTable(table, commandCollection, connection)
    End Sub

    ''' <summary>
    ''' Public, unlike the other lookup fills, but called from NewDataSetWithPreFilledTables in the
    ''' same way.
    ''' </summary>
    Public Sub FillLaender(ByVal table As DsAuftrag.LaenderDataTable, ByVal connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(table, True)
        FillTable(table, commandCollection, connection)
    End Sub
#End Region

#Region "Orders"

    ''' <summary>
    ''' The commands are derived from the shared reference table, not from the table being filled.
    ''' The ByAuftragsKopfId variant below derives them from the target table and the order id
    ''' instead.
    ''' </summary>
    Friend Sub FillAuftragsKopf(ByVal table As DsAuftrag.AuftragsKopfDataTable, ByVal connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AuftragsKopf, False)
        FillTable(table, commandCollection, connection)
    End Sub

    ''' <summary>
    ''' The base helper receives both the target table and the order id. Every ByAuftragsKopfId fill
    ''' below follows the same pattern.
    ''' </summary>
    Friend Sub FillAuftragsKopfByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.AuftragsKopfDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    ''' <summary>
    ''' One stored procedure fills three tables. AddOrderFilterParameter turns the filter fields
    ''' into its parameters, and the tables are handed to FillTables in the order header,
    ''' installation, link.
    ''' </summary>
    Friend Sub FillAuftragsKopfWithFilter(ByVal filter As Common.TransferObjects.OrderFilter, ByVal ds As DsAuftrag, ByVal connection As DbConnection)
        Dim commandCollection = CreateCommandCollection(New TableMapperResult("dbo.Auftrag_AuftragsKopf_AnlagenKopf_SelectWithFilterEx"))
        AddOrderFilterParameter(filter, commandCollection.SelectCommand)

        FillTables(commandCollection,
                   connection, ds,
                   ds.AuftragsKopf, ds.AnlagenKopf, ds.AuftragsKopf_AnlagenKopf)
    End Sub

    Friend Sub FillAuftragsDaten(ByVal table As DsAuftrag.AuftragsDatenDataTable, ByVal connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AuftragsDaten, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillAuftragsDatenByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.AuftragsDatenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillSikaStrings(ByVal table As DsAuftrag.SikaStringsDataTable, ByVal connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.SikaStrings, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillSikaStringsByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.SikaStringsDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillKundenAuftragsStatus(ByVal table As DsAuftrag.KundenAuftragsStatusDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.KundenAuftragsStatus, False)
        FillTable(table, commandCollection, connection)
    End Sub

    ''' <summary>
    ''' ImportFehler uses the reference dataset like the order tables, although
    ''' NewDataSetWithPreFilledTables does not fill it.
    ''' </summary>
    Friend Sub FillImportFehler(ByVal table As DsAuftrag.ImportFehlerDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.ImportFehler, False)
        FillTable(table, commandCollection, connection)
    End Sub

#End Region

#Region "Orderpositions"

#Region "Tables"
    Friend Sub FillAuftragsAdressen(ByVal table As DsAuftrag.AuftragsAdressenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AuftragsAdressen, False)
        FillTable(table, commandCollection, connection)
    End Sub

    ''' <summary>
    ''' Uses a named stored procedure instead of the default commands. GetAddressBook returns
    ''' exactly the rows this fill produces.
    ''' </summary>
    Friend Sub FillAuftragsAdressenForAddressBook(ByVal table As DsAuftrag.AuftragsAdressenDataTable, connection As DbConnection)
        Dim commandCollection = CreateCommandCollection(New TableMapperResult("dbo.Auftrag_AuftragsAdressen_SelectAddressBook"))
        FillTable(table, commandCollection, connection)
    End Sub

    ''' <summary>
    ''' Fills addresses for one order through the base helper rather than through the UNION
    ''' constants above. The order loader that uses it is LoadOrderByAuftragsKopfId.
    ''' </summary>
    Friend Sub FillAuftragsAdressenByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.AuftragsAdressenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillAuftragsKopf_AnlagenKopf(ByVal table As DsAuftrag.AuftragsKopf_AnlagenKopfDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AuftragsKopf_AnlagenKopf, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillAuftragsKopf_AnlagenKopfByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.AuftragsKopf_AnlagenKopfDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillMerkmale(ByVal table As DsAuftrag.MerkmaleDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.Merkmale, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillMerkmaleByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.MerkmaleDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillPositionen(ByVal table As DsAuftrag.PositionenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.Positionen, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillPositionenByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.PositionenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub
#End Region

#Region "Anlagen Tables"

    Friend Sub FillAnlagenKopf(ByVal table As DsAuftrag.AnlagenKopfdataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AnlagenKopf, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillAnlagenKopfByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.AnlagenKopfdataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillSchliessungen(ByVal table As DsAuftrag.SchliessungenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.Schliessungen, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillSchliessungenByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.SchliessungenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillFunktionen(ByVal table As DsAuftrag.FunktionenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.Funktionen, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillFunktionenByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.FunktionenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillEGruppen(ByVal table As DsAuftrag.EGruppenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.EGruppen, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillEGruppenByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.EGruppenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillEFunktionen(ByVal table As DsAuftrag.EFunktionenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.EFunktionen, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillEFunktionenByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.EFunktionenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillESchliessungen(ByVal table As DsAuftrag.ESchliessungenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.ESchliessungen, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillESchliessungenByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.ESchliessungenDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub

    ''' <summary>
    ''' OrderTracking lives in dsOrderTracking, not in DsAuftrag, so there is no reference table for
    ''' it and the target table itself is used to build the commands.
    ''' </summary>
    Friend Sub FillOrderTracking(ByVal table As dsOrderTracking.OrderTrackingDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(table, False)
        FillTable(table, commandCollection, connection)
    End Sub


#End Region

#Region "Sikas"
    ''' <summary>
    ''' StoredSikas also belong to a separate dataset, so the target table builds the commands, as
    ''' for OrderTracking.
    ''' </summary>
    Friend Sub FillStoredSikas(ByVal table As dsStoredSikas.StoredSikasDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(table, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Public Sub FillStoredSikasByVerbrauchtStatus(ByVal table As dsStoredSikas.StoredSikasDataTable, NurUnverbrauchte As Boolean)
        Dim cmd = Database.GetStoredProcCommand("dbo.StoredSikas_SelectByUsedStatus")

        'parameters
        Database.AddInParameter(cmd, "@Verbraucht", DbType.Boolean, NurUnverbrauchte)

        'fill table
        Database.LoadDataTable(cmd, table)
    End Sub
#End Region

#End Region

#Region "Other"
    Friend Sub FillTechnischenWerte(ByVal table As DsAuftrag.TechnischenWerteDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.TechnischenWerte, False)
        FillTable(table, commandCollection, connection)
    End Sub

    Friend Sub FillTechnischenWerteByAuftragsKopfId(auftragsKopfID As Guid, table As DsAuftrag.TechnischenWerteDataTable, connection As DbConnection)
        Dim commandCollection = GetDefaultCommandCollectionByAuftragsKopfId(table, auftragsKopfID)
        FillTable(table, commandCollection, connection)
    End Sub
#End Region

#End Region

#Region "Update"

    ''' <summary>
    ''' The header update is the only one that passes the extra argument 1 to UpdateTable; the
    ''' others use its default. The caller supplies the transaction and the RowChangeState that
    ''' selects which rows are written.
    ''' </summary>
    Friend Sub UpdateAuftragsKopf(ByVal table As DsAuftrag.AuftragsKopfDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AuftragsKopf, False)
        UpdateTable(table, commandCollection, rowState, trans, 1)
    End Sub

    Friend Sub UpdateAuftragsDaten(ByVal table As DsAuftrag.AuftragsDatenDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AuftragsDaten, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

    Friend Sub UpdateSikaStrings(ByVal table As DsAuftrag.SikaStringsDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.SikaStrings, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

    Friend Sub UpdateKundenAuftragsStatus(ByVal table As DsAuftrag.KundenAuftragsStatusDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.KundenAuftragsStatus, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

    Friend Sub UpdateImportFehler(ByVal table As DsAuftrag.ImportFehlerDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.ImportFehler, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

#Region "Order"
    ''' <summary>
    ''' Also used by UpdateAddressBook with RowChangeState.All, outside any order save.
    ''' </summary>
    Friend Sub UpdateAuftragsAdressen(ByVal table As DsAuftrag.AuftragsAdressenDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AuftragsAdressen, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

    Friend Sub UpdateAuftragsKopf_AnlagenKopf(ByVal table As DsAuftrag.AuftragsKopf_AnlagenKopfDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AuftragsKopf_AnlagenKopf, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

    Friend Sub UpdateMerkmale(ByVal table As DsAuftrag.MerkmaleDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.Merkmale, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

    Friend Sub UpdatePositionen(ByVal table As DsAuftrag.PositionenDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.Positionen, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

#End Region

#Region "Anlagen"
    Friend Sub UpdateAnlagenKopf(ByVal table As DsAuftrag.AnlagenKopfdataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.AnlagenKopf, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

    Friend Sub UpdateSchliessungen(ByVal table As DsAuftrag.SchliessungenDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.Schliessungen, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

    Friend Sub UpdateFunktionen(ByVal table As DsAuftrag.FunktionenDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.Funktionen, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub
    Friend Sub UpdateEGruppen(ByVal table As DsAuftrag.EGruppenDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.EGruppen, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub
    Friend Sub UpdateEFunktionen(ByVal table As DsAuftrag.EFunktionenDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.EFunktionen, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub
    Friend Sub UpdateESchliessungen(ByVal table As DsAuftrag.ESchliessungenDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.ESchliessungen, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

    ''' <summary>
    ''' Uses the target table for its commands, as FillOrderTracking does. The public
    ''' UpdateOrderTracking overload wraps it in its own transaction.
    ''' </summary>
    Friend Sub UpdateOrderTracking(ByVal table As dsOrderTracking.OrderTrackingDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(table, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub
#End Region

#Region "Sikas"

    ''' <summary>
    ''' Commands come from the target table. The public overload further down supplies the
    ''' connection and transaction.
    ''' </summary>
    Friend Sub UpdateStoredSikas(ByVal table As dsStoredSikas.StoredSikasDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(table, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub

#End Region

#End Region

#Region "Other"
    Friend Sub UpdateTechnischenWerte(ByVal table As DsAuftrag.TechnischenWerteDataTable, trans As DbTransaction, rowState As RowChangeState)
        Dim commandCollection = GetDefaultCommandCollection(_referenceDataSet.TechnischenWerte, False)
        UpdateTable(table, commandCollection, rowState, trans)
    End Sub
#End Region

#Region "Business Logic"

    ''' <summary>
    ''' Tests whether an order with the given orderId exists in the data base.
    ''' </summary>
    ''' <param name="auftragsKopfId">The id of the order to test.</param>
    ''' <returns>true if the order exists in the database; false otherwise.</returns>
    Public Function CheckOrderExists(ByVal auftragsKopfId As Guid) As Boolean
        Dim cmd = Database.GetStoredProcCommand("dbo.Auftrag_AuftragsKopfIdExists")

        Database.AddInParameter(cmd, "@ID", DbType.Guid, auftragsKopfId)

        Dim result = Database.ExecuteScalar(cmd)

        ' Only a boxed Integer above zero counts as found. Nothing, DBNull, or a result of another
        ' numeric type such as a Long 1 all give False.
        Dim exists = (TypeOf result Is Integer AndAlso CInt(result) > 0)

        If IsDebugEnabled Then _
            Log.DebugFormat("Order with orderId '{0}' exists in the database: {1}.",
                            auftragsKopfId, exists)

        Return exists
    End Function

    ''' <summary>
    ''' Wraps the private LockOrder in its own connection and ReadCommitted transaction. A False
    ''' result still commits; an exception rolls back and propagates. The connection is closed on
    ''' every path.
    ''' </summary>
    Public Function LockOrder(ByVal benutzerId As Guid, ByVal auftragsKopfId As Guid, InstallationsNr As Guid, SessionId As Guid) As Boolean
        Dim con As DbConnection = Nothing
        Dim trans As DbTransaction = Nothing
        Dim locked As Boolean = False

        Try
            con = Database.GetNewOpenConnection()
            trans = con.BeginTransaction(IsolationLevel.ReadCommitted)

            ' The overload taking a connection and transaction does the real work. It is the same
            ' call LockOrders repeats for each id.
            locked = LockOrder(con, trans, benutzerId, auftragsKopfId, InstallationsNr, SessionId)
            trans.Commit()
        Catch
            'Wenn die Sperre fehlgeschlagen ist, dann ist bekanntlich der Auftrag bereits durch einen anderen Benutzer gesperrt
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
            Throw
        Finally
            If con IsNot Nothing Then
                con.Close()
            End If
        End Try

        If IsDebugEnabled Then _
            Log.DebugFormat("Tried to lock order with orderId '{0}' in the database. Successful: {1}.",
                            auftragsKopfId, locked)

        Return locked
    End Function

    ''' <summary>
    ''' Locks all ids in one transaction. Ids whose call returns False are left out of the result.
    ''' Any exception rolls back every lock taken so far and rethrows, so a failed run leaves no
    ''' partial locks. Example: for ids A, B and C where the call for B returns False, the result is
    ''' [A, C], both committed together.
    ''' </summary>
    Public Function LockOrders(ByVal benutzerId As Guid, ByVal auftragsKopfIds As List(Of Guid), InstallationsNr As Guid, SessionId As Guid) As List(Of Guid)
        Dim con As DbConnection = Nothing
        Dim trans As DbTransaction = Nothing
        Dim locked As New List(Of Guid)

        Try
            con = Database.GetNewOpenConnection()
            trans = con.BeginTransaction(IsolationLevel.ReadCommitted)

            For Each auftragsKopfId In auftragsKopfIds
                If LockOrder(con, trans, benutzerId, auftragsKopfId, InstallationsNr, SessionId) Then
                    locked.Add(auftragsKopfId)
                End If
            Next

            trans.Commit()
        Catch
            'Wenn die Sperre fehlgeschlagen ist, dann ist bekanntlich der Auftrag bereits durch einen anderen Benutzer gesperrt
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
            Throw
        Finally
            If con IsNot Nothing Then
                con.Close()
            End If
        End Try

        ' Debug logging only: both id lists are turned into comma-joined strings for a single log
        ' line.
        If IsDebugEnabled Then
            Dim lockOrderIds As New List(Of String)()
            For Each id In auftragsKopfIds
                lockOrderIds.Add(id.ToString())
            Next

            Dim lockedIds As New List(Of String)()
            For Each id In locked
                lockedIds.Add(id.ToString())
            Next

            Log.DebugFormat("Tried to lock orders with orderIds '{0}' in the database. Successful: {1}.",
                            String.Join(", ", lockOrderIds.ToArray()),
                            String.Join(", ", lockedIds.ToArray()))
        End If


        Return locked
    End Function

    ''' <summary>
    ''' Enlists the command in the caller's transaction and runs it on the caller's connection. The
    ''' scalar result goes through CBool, so the first column of the procedure's first row decides
    ''' success.
    ''' </summary>
    Private Function LockOrder(con As DbConnection, trans As DbTransaction, ByVal benutzerId As Guid, ByVal auftragsKopfId As Guid, InstallationsNr As Guid, SessionId As Guid) As Boolean
        'Sperren, für den angemelden Benutzer
        Dim cmd As DbCommand = Database.GetStoredProcCommand("dbo.Auftrag_AuftragsKopf_Lock")
        Database.AddInParameter(cmd, "@BenutzerId", DbType.Guid, benutzerId)
        Database.AddInParameter(cmd, "@AuftragsKopfId", DbType.Guid, auftragsKopfId)
        Database.AddInParameter(cmd, "@InstallationsNr", DbType.Guid, InstallationsNr)
        Database.AddInParameter(cmd, "@SessionId", DbType.Guid, SessionId)
        cmd.Transaction = trans
        Return CBool(Database.ExecuteScalar(con, cmd))
    End Function

    ''' <summary>
    ''' Public form without a transaction; the Database object then runs the delete on a connection
    ''' of its own.
    ''' </summary>
    Public Function UnlockOrder(ByVal auftragsKopfId As Guid) As Boolean
        Return UnlockOrder(Nothing, auftragsKopfId)
    End Function

    ''' <summary>
    ''' Removes the order's lock rows through dbo.Auftrag_AuftragsSperren_Delete. Success means at
    ''' least one affected row, so unlocking an order that has no lock returns False.
    ''' </summary>
    Private Function UnlockOrder(trans As DbTransaction, ByVal auftragsKopfId As Guid) As Boolean
        ' 09.07.2009
        Dim cmd As DbCommand = Database.GetStoredProcCommand("dbo.Auftrag_AuftragsSperren_Delete")
        Database.AddInParameter(cmd, "@AuftragsKopfId", DbType.Guid, auftragsKopfId)

        ' 09.07.2009
        Dim unlocked As Boolean
        ' With a transaction, the command must run on that transaction's own connection. Without
        ' one, the Database object executes it by itself.
        If trans IsNot Nothing Then
            cmd.Transaction = trans
            unlocked = (Database.ExecuteNonQuery(trans.Connection, cmd) > 0)
        Else
            unlocked = (Database.ExecuteNonQuery(cmd) > 0)
        End If
        If IsDebugEnabled Then _
            Log.DebugFormat("Tried to unlock order with orderId '{0}' in the database. Successful: {1}.",
                            auftragsKopfId, unlocked)

        Return unlocked
    End Function


    ''' <summary>
    ''' Unlocks one id at a time, each in its own call with no shared transaction. An exception on
    ''' one id propagates and leaves the earlier unlocks in place; a False result only keeps that id
    ''' out of the returned list.
    ''' </summary>
    Public Function UnlockOrders(ByVal auftragsKopfIds As List(Of Guid)) As List(Of Guid)
        Dim unlocked As New List(Of Guid)

        For Each auftragsKopfId In auftragsKopfIds
            If UnlockOrder(auftragsKopfId) Then
                unlocked.Add(auftragsKopfId)
            End If
        Next

        Return unlocked
    End Function

#Region "Get Order"

    ''' <summary>
    ''' Creates a New dataset with all tables filled, except the auftragsTable
    ''' </summary>
    ''' <returns>dsAuftrag, with all tables filled except of the auftragstable</returns>
    Public Function NewDataSetWithPreFilledTables() As DsAuftrag
        ' Opens a connection just for the lookup fills and closes it in Finally, even when a fill
        ' throws.
        Dim m_dsAuftrag As DsAuftrag

        Dim con As DbConnection = Nothing
        Try
            con = Database.GetNewOpenConnection()
            m_dsAuftrag = NewDataSetWithPreFilledTables(con)
        Finally
            If Not con Is Nothing Then
                con.Close()
            End If
        End Try
        Return m_dsAuftrag
    End Function

    ''' <summary>
    ''' Fills the seven lookup tables on one connection and leaves every order table empty.
    ''' GetOrderByAuftragsKopfId, GetOrderHeader, GetOrder, GetOrderList and GetNewOrder all start
    ''' from a dataset built here.
    ''' </summary>
    Private Function NewDataSetWithPreFilledTables(ByVal con As DbConnection) As DsAuftrag
        ' Feste Tabellen
        Dim m_dsAuftrag As New DsAuftrag
        FillKundenAuftragsStatus(m_dsAuftrag.KundenAuftragsStatus, con)
        FillAuftragsStatus(m_dsAuftrag.AuftragsStatus, con)
        FillVersandArt(m_dsAuftrag.VersandArt, con)
        FillAuftragsArt(m_dsAuftrag.AuftragsArt, con)
        FillAuftragskennzeichen(m_dsAuftrag.Auftragskennzeichen, con)
        FillSchliessungsArt(m_dsAuftrag.SchliessungsArt, con)
        FillLaender(m_dsAuftrag.Laender, con)

        If IsDebugEnabled Then _
            Log.Debug("New dsAuftrag with prefilled tables is created.")

        Return m_dsAuftrag
    End Function

    ''' <summary>
    ''' Retreives an order from the database by its orderID. 
    ''' </summary>
    ''' <param name="auftragsKopfId">The id of the order to retrieve.</param>
    ''' <returns>DsAuftrag</returns>
    Public Function GetOrderByAuftragsKopfId(ByVal auftragsKopfId As Guid) As DsAuftrag
        ' LoadOrderByAuftragsKopfId_neu closes the connection itself. The Close in Finally then
        ' acts on an already closed connection, which DbConnection permits.
        Dim m_dsAuftrag As DsAuftrag
        Dim con As DbConnection = Nothing
        Try
            'Connection
            con = Database.GetNewOpenConnection()

            ' Variable tabellen
            m_dsAuftrag = NewDataSetWithPreFilledTables(con)

            ' Lade 
            LoadOrderByAuftragsKopfId_neu(con, m_dsAuftrag, auftragsKopfId)
        Finally
            If Not con Is Nothing Then
                con.Close()
            End If
        End Try
        Return m_dsAuftrag
    End Function

    'Dies wird für den Orderexport benötigt, besalle Orderinfos, ohne Positionsdaten
    Public Function GetOrderHeader(ByVal auftragsKopfId As Guid) As DsAuftrag
        ' Reads header-level data of one order in a ReadUncommitted transaction: addresses,
        ' header, installations, links, AuftragsDaten, SikaStrings and the Merkmale of the first
        ' installation. Schliessungen, positions and their child tables are not read.
        Dim m_dsAuftrag As DsAuftrag

        'New Connection
        Using con As DbConnection = Database.GetNewOpenConnection()
            ' Variable tabellen
            m_dsAuftrag = NewDataSetWithPreFilledTables(con)

            ' ReadUncommitted lets these reads see uncommitted rows of other sessions without
            ' waiting on their locks. The transaction only groups the reads.
            Dim trans As DbTransaction = con.BeginTransaction(IsolationLevel.ReadUncommitted)

            ' One SqlCommand is reused for every query; only its text changes, and each
            ' LoadDataTable call gets the transaction together with it.
            Dim tmpcmd As New SqlClient.SqlCommand("")
            tmpcmd.CommandText = String.Format(DbOrderManager.select_AuftragsAdressenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AuftragsAdressen)


            tmpcmd.CommandText = String.Format(DbOrderManager.select_AuftragskopfByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AuftragsKopf)

            ' Without a header row nothing more is read. The dataset returns with the lookups and
            ' any addresses, and the open transaction ends when the Using block disposes the
            ' connection.
            If m_dsAuftrag.AuftragsKopf.Count = 0 Then
                Return m_dsAuftrag
            End If
            tmpcmd.CommandText = String.Format(DbOrderManager.select_AnlagenkopfByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AnlagenKopf)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_AuftragsAnlagenkopfByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AuftragsKopf_AnlagenKopf)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_AuftragsdatenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AuftragsDaten)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_SikastringsByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.SikaStrings)

            ' Narrows Merkmale to the first loaded installation. The text gets ' AND
            ' m.AnlagenkopfId = ...' with that id filled in first, while the '{0}' for the order
            ' id stays in place for the second String.Format. Merkmale without an installation id
            ' are therefore not loaded here.
            If m_dsAuftrag.AnlagenKopf.Any Then
                Dim sqlstat_Merkmal As String = DbOrderManager.select_MerkmaleByID & String.Format(" AND m.AnlagenkopfId = '{0}'", m_dsAuftrag.AnlagenKopf(0).ID)
                tmpcmd.CommandText = String.Format(sqlstat_Merkmal, auftragsKopfId)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.Merkmale)
            End If

            trans.Commit()
        End Using

        Return m_dsAuftrag

    End Function

    ''' <summary>
    ''' Default ordering is newest BestellDatum first. The text is appended verbatim to the header
    ''' query.
    ''' </summary>
    Public Function GetOrder(ByVal tables As TableLoad, ByVal ParamArray auftragsKopfIds() As Guid) As DsAuftrag
        Return GetOrder(tables, "ORDER BY AuftragsKopf.BestellDatum desc", auftragsKopfIds)
    End Function

    ''' <summary>
    ''' Loads any number of orders in one ReadUncommitted transaction, using one IN query per table
    ''' over all the ids. The flags decide which tables are read, but the header query always runs.
    ''' Rows of all orders go into the same tables of the one dataset.
    ''' </summary>
    Public Function GetOrder(ByVal tables As TableLoad, ByVal orderByStr As String, ByVal ParamArray auftragsKopfIds() As Guid) As DsAuftrag
        Dim m_dsAuftrag As DsAuftrag

        'New Connection
        Using con As DbConnection = Database.GetNewOpenConnection()
            ' Variable tabellen
            m_dsAuftrag = NewDataSetWithPreFilledTables(con)

            ' With no ids the caller gets the lookup-only dataset, and no transaction is opened.
            If Not auftragsKopfIds.Any Then Return m_dsAuftrag

            Dim trans As DbTransaction = con.BeginTransaction(IsolationLevel.ReadUncommitted)

            Dim tmpcmd As New SqlClient.SqlCommand("")
            Dim sqlstat_Auftrag As String = "SELECT ID, MatrixAuftragsNr, Kommission, HBN, AuftragsDatum, BestellDatum, WunschTermin, " &
                                            "Hinweis, VersandArtID, AuftragsArtID, KDAuftrStatusID, PRIDARIXAuftrStatusID, PRIDARIXAuftragsNr, " &
                                            "PridarixStatusDatum, PridarixStatusHinweis, Erledigt, KundenNr, AbweichendeKdNr, KundeBekannt, " &
                                            "BestellRolle, InstallNr, CreateUser, ChangeUser " &
                                            "FROM  AuftragsKopf " &
                                            "WHERE ID in ({0}) {1}"

            'Loading of the connection tables cannot be filtered by orderbystring.
            Dim sqlstat_Anlage As String = "SELECT anlk.ID, anlk.AnlagenArt, anlk.ProfilAusfuehrung, anlk.AnlagenSystem, " &
                                           "anlk.SobezKennzahlS, anlk.SobezKennzahlZ, anlk.AnlagenNr, " &
                                           "anlk.KWDDatum, anlk.AnlagenDatum, anlk.AnlageMitKarte, " &
                                           "anlk.SikaAusfuehrung, anlk.Elektronik, anlk.VorlageAnlagenKopfID, " &
                                           "anlk.ERestriktion, anlk.CreateUser, anlk.ChangeUser " &
                                           "FROM  AuftragsKopf_AnlagenKopf akak" &
                                           " INNER JOIN AnlagenKopf anlk on anlk.Id = akak.AnlagenKopfId " &
                                           "WHERE akak.AuftragsKopfId in ({0})"

            ' Builds the IN list. Ids g1 and g2 first become "'g1','g2',", and Trim(","c) removes
            ' the trailing comma, leaving "'g1','g2'".
            Dim auftragsIdString As String = auftragsKopfIds.Aggregate(String.Empty, Function(current, id) current + String.Format("'{0}',", id)).Trim(","c)

            'Load All Order parts
            If tables.HasFlag(TableLoad.Adressen) Then
                ' Address id columns are added to the header and installation selects only when
                ' addresses are loaded. Replace targets ' FROM ', which occurs once in each text,
                ' so the extra columns land at the end of the select list; without this flag those
                ' columns stay unset in the loaded rows.
                sqlstat_Auftrag = sqlstat_Auftrag.Replace(" FROM ", " ,BearbeiterAdressenID, AbsenderAdressenID, ALAAdressenID, RechnungsAdressenID, FuerKundeAdressenID FROM ")
                sqlstat_Anlage = sqlstat_Anlage.Replace(" FROM ", ", anlk.AdressenID FROM ")
                ' Inline copy of the seven-part address UNION, with IN ({0}) instead of a single
                ' id. One String.Format fills every part with the same id list, and addresses are
                ' loaded before the headers that reference them.
                tmpcmd.CommandText = String.Format(select_Adressen &
                                                   "FROM  AuftragsKopf ak INNER JOIN AuftragsAdressen aa ON ak.BearbeiterAdressenId = aa.Id WHERE ak.id in ({0}) UNION " &
                                                   select_Adressen &
                                                   "FROM  AuftragsKopf ak INNER JOIN AuftragsAdressen aa ON ak.AbsenderAdressenId = aa.Id WHERE ak.id in ({0}) UNION " &
                                                   select_Adressen &
                                                   "FROM  AuftragsKopf ak INNER JOIN AuftragsAdressen aa ON ak.AlaAdressenId = aa.Id WHERE ak.id in ({0}) UNION " &
                                                   select_Adressen &
                                                   "FROM  AuftragsKopf ak INNER JOIN AuftragsAdressen aa ON ak.RechnungsAdressenId = aa.Id WHERE ak.id in ({0}) UNION " &
                                                   select_Adressen &
                                                   "FROM  AuftragsKopf ak INNER JOIN AuftragsAdressen aa ON ak.FuerKundeAdressenId = aa.Id WHERE ak.id in ({0}) UNION " &
                                                   select_Adressen &
                                                   "FROM AuftragsKopf aufk INNER JOIN AuftragsKopf_AnlagenKopf akak ON aufk.id = akak.AuftragsKopfId " &
                                                   "INNER JOIN    AnlagenKopf anlk ON anlk.id = akak.AnlagenKopfId " &
                                                   "INNER JOIN    AuftragsAdressen aa ON anlk.AdressenId = aa.Id WHERE aufk.id in ({0}) UNION " &
                                                   select_Adressen &
                                                   "FROM  AuftragsKopf aufk INNER JOIN Positionen p ON aufk.id = p.AuftragsKopfId " &
                                                   "INNER JOIN AuftragsAdressen aa ON p.AdressenId = aa.Id WHERE aufk.id in ({0})",
                                                   auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AuftragsAdressen)
            End If

            ' {0} takes the id list and {1} the ordering text, so a caller's orderByStr must be a
            ' complete ORDER BY clause or empty.
            tmpcmd.CommandText = String.Format(sqlstat_Auftrag, auftragsIdString, orderByStr)
            Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AuftragsKopf)

            ' If no header matches, the method returns before any child table is read. The
            ' transaction is left uncommitted and ends when the connection is disposed.
            If m_dsAuftrag.AuftragsKopf.Count = 0 Then
                Return m_dsAuftrag
            End If

            ' HeaderView (3) includes this bit, so it loads installations and their link rows in
            ' addition to the headers.
            If tables.HasFlag(TableLoad.Anlagenkopf) Then
                tmpcmd.CommandText = String.Format(sqlstat_Anlage, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AnlagenKopf)
                tmpcmd.CommandText = "SELECT AuftragsKopfId, AnlagenKopfId, " &
                                     "CreateUser, ChangeUser FROM AuftragsKopf_AnlagenKopf " &
                                     "WHERE	AuftragsKopfId in ({0})"
                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AuftragsKopf_AnlagenKopf)
            End If

            ' AuftragsDaten are matched on AuftragsID against the same id list.
            If tables.HasFlag(TableLoad.AuftragsDaten) Then
                tmpcmd.CommandText = "SELECT ID, AuftragsID, Schluessel, Wert, CreateUser, ChangeUser FROM " &
                                     "AuftragsDaten WHERE  AuftragsID in ({0})"
                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.AuftragsDaten)
            End If
            If tables.HasFlag(TableLoad.SikaStrings) Then
                tmpcmd.CommandText = "SELECT ID, AuftragsKopfID, SiKaString, CreateUser, ChangeUser FROM SikaStrings WHERE AuftragsKopfID in ({0})"
                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.SikaStrings)
            End If

            ' Schliessungen are reached through the link table, so they are found only for
            ' installations actually linked to these orders.
            If tables.HasFlag(TableLoad.Schliessungen) Then
                tmpcmd.CommandText = "SELECT s.ID, s.AnlagenKopfID, s.SchliessungsArtID, s.SPos, s.SposKennzeichen, " &
                                     "s.SchliessungsNr, " &
                                     "s.Bezeichnung, s.Sobez, s.AuftragskennzeichenID, s.SLA, s.CreateUser, " &
                                     "s.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                                     " INNER JOIN  AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                     " INNER JOIN Schliessungen s ON s.AnlagenKopfId = anlk.id WHERE akak.AuftragsKopfId in ({0})"
                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.Schliessungen)
            End If
            ' TechnischenWerte have their own flag, 4096, which lies outside FullOrder (4095);
            ' they are included only with TechnischeWerte or FullOrderTw.
            If tables.HasFlag(TableLoad.TechnischeWerte) Then
                tmpcmd.CommandText = "SELECT tw.ID, tw.TYP, tw.SchliessungenID, tw.Wert , tw.Merkmal" &
                                     " FROM TechnischenWerte tw" &
                                     " INNER JOIN	Schliessungen s ON s.ID = tw.SchliessungenID" &
                                     " INNER JOIN	AnlagenKopf anlk ON anlk.ID = s.AnlagenKopfId" &
                                     " INNER JOIN	AuftragsKopf_AnlagenKopf akak ON akak.AnlagenKopfId = anlk.Id" &
                                     " WHERE akak.AuftragsKopfId in ({0})"
                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.TechnischenWerte)
            End If

            If tables.HasFlag(TableLoad.EGruppen) Then
                tmpcmd.CommandText = "SELECT eg.ID, eg.SchliessungenID, eg.Bezeichnung, " &
                                     "eg.PositionNr, eg.CreateUser, eg.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                                     " INNER JOIN    AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                     " INNER JOIN	  Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                     " INNER JOIN EGruppen eg ON eg.SchliessungenId = s.Id" &
                                     " WHERE akak.AuftragsKopfId in ({0}) ORDER BY PositionNr"
                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.EGruppen)
            End If

            If tables.HasFlag(TableLoad.ESchliessungen) Then
                tmpcmd.CommandText = "SELECT es.ID, es.SchliessungenID, es.EGruppenID, es.ESPos, es.ESPosKennzeichen, " &
                                     "es.ZylinderTyp, " &
                                     "es.SchliessungsNr, " &
                                     "es.SLA, es.ESchliessungsArt, " &
                                     "es.Bezeichnung, es.Sobez, es.CreateUser, es.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                                     " INNER JOIN AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                     " INNER JOIN Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                     " INNER JOIN ESchliessungen es ON es.SchliessungenID = s.Id" &
                                     " WHERE akak.AuftragsKopfId in ({0}) ORDER BY ESPos"
                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.ESchliessungen)
            End If
            ' Positions come back ordered by AuftragsPositionNr across all requested orders, not
            ' grouped by order.
            If tables.HasFlag(TableLoad.Positionen) Then
                tmpcmd.CommandText = "SELECT	p.ID, p.AuftragsKopfID, p.AnlagenKopfId, p.SchliessungenID, p.ESchliessungenID, p.AdressenID," &
                                     " p.AuftragskennzeichenID, p.SobezKennzahlSID, p.SobezKennzahlZID," &
                                     " p.ArtikelNr, p.ArtikelBU, p.ArtikelIstAlias, p.PositionenArt, p.AuftragsPositionNr," &
                                     " p.PRIDARIXAuftragsNr, p.PRIDARIXAuftragsDatum, p.SeiteZeile, p.Bezeichnung1, p.Bezeichnung2," &
                                     " p.Kommission, p.SobezZ, p.SobezS, p.AnzahlZ, p.AnzahlS," &
                                     " p.SikaErforderlich, p.Serienprofil, p.Reihenfolge, p.CreateUser, p.ChangeUser" &
                                     " FROM positionen p" &
                                     " WHERE p.AuftragsKopfID in ({0})" &
                                     " ORDER BY p.AuftragsPositionNr"
                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.Positionen)
            End If

            ' Es ist möglich spezifische Merkmale eines bestimmten Anlagenkopfes zu Laden
            If tables.HasFlag(TableLoad.Merkmale) Then
                ' Starts with every Merkmal of the requested orders. The block below may narrow
                ' the set to certain levels.
                Dim sqlstat_Merkmal As String = String.Format("SELECT m.MerkmalID, m.AuftragsKopfID, m.AnlagenKopfId, m.AuftragsPositionenID," &
                                                " m.SchliessungenID, m.EGruppenID, m.ESchliessungenID, m.Merkmal, m.Auspraegung," &
                                                " m.CreateUser, m.ChangeUser FROM Merkmale m" &
                                                " WHERE m.AuftragsKopfID in ({0})", auftragsIdString)

                ' enthält der Filter ein Anlagen, Schliessungs-, EGruppen-, ESchliessungs- oder Positions-Tabelle
                ' so scheint es, als möchte der Anwender sämtliche abhängigen Merkmale sehen, anderenfalls kann
                ' er nicht nachvollziehen, wie die Abhängigkeiten zustande kamen. Wird nur 'Order' ausgewählt, so
                ' ist nicht ausgeschlossen, dass der Anwender keine 'abhängigen' Merkmale sehen möchte, diese würden
                ' ja nur zum berechtigten Ziel 'Order' gehören.
                If (tables And (TableLoad.Anlagenkopf Or TableLoad.Schliessungen Or TableLoad.Positionen Or
                    TableLoad.EGruppen Or TableLoad.ESchliessungen)) <>
                    (TableLoad.Anlagenkopf Or TableLoad.Schliessungen Or TableLoad.Positionen Or
                        TableLoad.EGruppen Or TableLoad.ESchliessungen) Then

                    ' Reached only when not all five detail flags are set. Each selected level
                    ' adds '<idColumn> IS NOT NULL', joined with OR, so a Merkmal is kept when it
                    ' belongs to any loaded level. Example: Merkmale plus Positionen gives
                    ' 'AuftragsPositionenID IS NOT NULL'. With all five flags, as in FullOrder, no
                    ' condition is added and every Merkmal loads.
                    Dim joinStr As String = String.Empty

                    If tables.HasFlag(TableLoad.Anlagenkopf) Then
                        joinStr &= String.Format("{0} IS NOT NULL", m_dsAuftrag.Merkmale.AnlagenKopfIdColumn.ColumnName)
                    End If

                    If tables.HasFlag(TableLoad.Positionen) Then
                        If joinStr.Length > 0 Then joinStr &= " OR "
                        joinStr &= String.Format("{0} IS NOT NULL", m_dsAuftrag.Merkmale.AuftragsPositionenIDColumn.ColumnName)
                    End If

                    If tables.HasFlag(TableLoad.Schliessungen) Then
                        If joinStr.Length > 0 Then joinStr &= " OR "
                        joinStr &= String.Format("{0} IS NOT NULL", m_dsAuftrag.Merkmale.SchliessungenIDColumn.ColumnName)
                    End If

                    If tables.HasFlag(TableLoad.EGruppen) Then
                        If joinStr.Length > 0 Then joinStr &= " OR "
                        joinStr &= String.Format("{0} IS NOT NULL", m_dsAuftrag.Merkmale.EGruppenIDColumn.ColumnName)
                    End If

                    If tables.HasFlag(TableLoad.ESchliessungen) Then
                        If joinStr.Length > 0 Then joinStr &= " OR "
                        joinStr &= String.Format("{0} IS NOT NULL", m_dsAuftrag.Merkmale.ESchliessungenIDColumn.ColumnName)
                    End If

                    ' No detail level was selected: only order-level Merkmale are kept, those with
                    ' all five level ids NULL.
                    If joinStr.Length = 0 Then
                        joinStr = String.Format("{0} IS NULL AND {1} IS NULL AND {2} IS NULL AND {3} IS NULL AND {4} IS NULL",
                                                m_dsAuftrag.Merkmale.AnlagenKopfIdColumn.ColumnName, m_dsAuftrag.Merkmale.AuftragsPositionenIDColumn.ColumnName,
                                                m_dsAuftrag.Merkmale.SchliessungenIDColumn.ColumnName, m_dsAuftrag.Merkmale.EGruppenIDColumn.ColumnName,
                                                m_dsAuftrag.Merkmale.ESchliessungenIDColumn.ColumnName)
                    End If

                    ' Column names come from the typed Merkmale table, so the text follows any
                    ' column rename in DsAuftrag. Wrapping the OR group in parentheses keeps it
                    ' from escaping the preceding AND on the order id.
                    sqlstat_Merkmal &= String.Format(" AND ({0})", joinStr)

                End If
                tmpcmd.CommandText = sqlstat_Merkmal
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.Merkmale)
            End If

            ' Funktionen are matched through XSchlId, the same as in the single-order constant.
            If tables.HasFlag(TableLoad.Funktionen) Then
                tmpcmd.CommandText = "SELECT f.ID, f.SchliessungsArtID, f.XSchlID, f.YSchlID, f.CreateUser, f.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                                     " INNER JOIN AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                     " INNER JOIN	Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                     " INNER JOIN	Funktionen f ON f.XSchlId = s.Id" &
                                     " WHERE akak.AuftragsKopfId in ({0})"

                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.Funktionen)
            End If

            ' EFunktionen are matched through their Y side, so rows are loaded only when their
            ' YESchliessungenId belongs to one of these orders.
            If tables.HasFlag(TableLoad.EFunktionen) Then
                tmpcmd.CommandText = "SELECT ef.ID, ef.XESchlissungenID, ef.XEGruppenID, ef.YESchliessungenID, ef.Verbot, ef.SchliesstInnen," &
                                     " ef.SchliesstAussen," &
                                     " ef.CreateUser, ef.ChangeUser FROM AuftragsKopf_AnlagenKopf akak" &
                                     " INNER JOIN  AnlagenKopf anlk ON anlk.Id = akak.AnlagenKopfId" &
                                     " INNER JOIN Schliessungen s ON s.AnlagenKopfId = anlk.id" &
                                     " INNER JOIN  ESchliessungen es ON es.SchliessungenID = s.Id" &
                                     " INNER JOIN	EFunktionen ef ON ef.YESchliessungenId = es.Id" &
                                     " WHERE akak.AuftragsKopfId in ({0})"
                tmpcmd.CommandText = String.Format(tmpcmd.CommandText, auftragsIdString)
                Database.LoadDataTable(trans, tmpcmd, m_dsAuftrag.EFunktionen)
            End If

            ' Commit only ends the read transaction; nothing was written.
            trans.Commit()
        End Using

        Return m_dsAuftrag
    End Function

    ''' <summary>
    ''' Appends each order into the caller's dataset over one shared connection. Rows of all ids
    ''' accumulate, nothing is cleared first, and no transaction groups the reads.
    ''' </summary>
    Public Sub LoadOrdersByAuftragsKopfIds(dsAuftrag As DsAuftrag, auftragsKopfIds As List(Of Guid))
        Dim con As DbConnection = Nothing

        Try
            ' Open connection.
            con = Database.GetNewOpenConnection()

            For Each auftragsKopfId In auftragsKopfIds
                LoadOrderByAuftragsKopfId(con, dsAuftrag, auftragsKopfId)
            Next

        Finally
            If con IsNot Nothing Then
                con.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Loads every part of one order through the per-table ByAuftragsKopfId fills, each building
    ''' its commands from the target table and the order id. Addresses and the header come before
    ''' the tables that point to them.
    ''' </summary>
    Private Sub LoadOrderByAuftragsKopfId(con As DbConnection, dsAuftrag As DsAuftrag, auftragsKopfId As Guid)
        'Load all parts of order
        FillAuftragsAdressenByAuftragsKopfId(auftragsKopfId, dsAuftrag.AuftragsAdressen, con)
        FillAuftragsKopfByAuftragsKopfId(auftragsKopfId, dsAuftrag.AuftragsKopf, con)
        FillAnlagenKopfByAuftragsKopfId(auftragsKopfId, dsAuftrag.AnlagenKopf, con)
        FillAuftragsKopf_AnlagenKopfByAuftragsKopfId(auftragsKopfId, dsAuftrag.AuftragsKopf_AnlagenKopf, con)
        FillAuftragsDatenByAuftragsKopfId(auftragsKopfId, dsAuftrag.AuftragsDaten, con)
        FillSikaStringsByAuftragsKopfId(auftragsKopfId, dsAuftrag.SikaStrings, con)
        FillSchliessungenByAuftragsKopfId(auftragsKopfId, dsAuftrag.Schliessungen, con)
        FillEGruppenByAuftragsKopfId(auftragsKopfId, dsAuftrag.EGruppen, con)
        FillESchliessungenByAuftragsKopfId(auftragsKopfId, dsAuftrag.ESchliessungen, con)
        FillPositionenByAuftragsKopfId(auftragsKopfId, dsAuftrag.Positionen, con)
        FillMerkmaleByAuftragsKopfId(auftragsKopfId, dsAuftrag.Merkmale, con)
        FillFunktionenByAuftragsKopfId(auftragsKopfId, dsAuftrag.Funktionen, con)
        FillEFunktionenByAuftragsKopfId(auftragsKopfId, dsAuftrag.EFunktionen, con)
        FillTechnischenWerteByAuftragsKopfId(auftragsKopfId, dsAuftrag.TechnischenWerte, con)
    End Sub

    ''' <summary>
    ''' Loads every part of one order with the constant queries in one ReadUncommitted transaction
    ''' and then marks the dataset FullyLoaded. It closes the caller's connection on success and on
    ''' failure alike, so the connection cannot be reused afterwards. A failed load rethrows and
    ''' leaves FullyLoaded as it was.
    ''' </summary>
    Public Sub LoadOrderByAuftragsKopfId_neu(ByVal con As DbConnection,
                                             ByVal auftrag As DsAuftrag,
                                             ByVal auftragsKopfId As Guid)
        Dim trans As DbTransaction = Nothing
        Try
            'change transaction Isolation-Level
            trans = con.BeginTransaction(IsolationLevel.ReadUncommitted)

            ' One command object serves every query; its text is replaced before each load and the
            ' transaction is passed with it.
            Dim tmpcmd As New SqlClient.SqlCommand("")
            tmpcmd.CommandText = String.Format(select_AuftragsAdressenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.AuftragsAdressen)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_AuftragskopfByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.AuftragsKopf)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_AnlagenkopfByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.AnlagenKopf)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_AuftragsAnlagenkopfByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.AuftragsKopf_AnlagenKopf)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_AuftragsdatenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.AuftragsDaten)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_SikastringsByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.SikaStrings)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_SchliessungenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.Schliessungen)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_TechnischenWerteByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.TechnischenWerte)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_EGruppenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.EGruppen)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_EschliessungenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.ESchliessungen)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_PositionenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.Positionen)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_MerkmaleByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.Merkmale)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_FunktionenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.Funktionen)

            tmpcmd.CommandText = String.Format(DbOrderManager.select_EFunktionenByID, auftragsKopfId)
            Database.LoadDataTable(trans, tmpcmd, auftrag.EFunktionen)

            ' Commit only ends the read transaction. The close that follows belongs to the
            ' caller's connection.
            trans.Commit()

            con.Close()

            ' Set only after every table has loaded and the transaction has committed.
            auftrag.FullyLoaded = True
        Catch ex As Exception
            If (con IsNot Nothing) Then
                con.Close()
            End If
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a fresh header table filled by a stored procedure. The id is passed as a string
    ''' parameter, and the Database object handles the connection.
    ''' </summary>
    Public Function GetOrdersByAuftragsArtId(ByVal auftragsArtId As String) As DsAuftrag.AuftragsKopfDataTable
        Dim res As New DsAuftrag.AuftragsKopfDataTable

        Dim cmd As DbCommand = Database.GetStoredProcCommand("dbo.Auftrag_AuftragsKopf_SelectByAuftragsArtId")
        Database.AddInParameter(cmd, "@AuftragsArtId", DbType.String, auftragsArtId)

        Database.LoadDataTable(cmd, res)

        Return res
    End Function

    ''' <summary>
    ''' Returns a new empty Order.
    ''' </summary>
    ''' <returns>An empty order.</returns>
    Public Function GetNewOrder() As DsAuftrag
        ' Same result as NewDataSetWithPreFilledTables(): lookup tables filled, order tables
        ' empty. It is also the starting point for the ProdErsatz rebuild in GetOrderList.
        Dim m_dsAuftrag As DsAuftrag

        Dim con As DbConnection = Nothing
        Try
            con = Database.GetNewOpenConnection()
            m_dsAuftrag = NewDataSetWithPreFilledTables(con)
        Finally
            If Not con Is Nothing Then
                con.Close()
            End If
        End Try

        Return m_dsAuftrag
    End Function

#Region "Lists"

    ''' <summary>
    ''' Builds three filtered selects with GetSQLCommands(filter), loads headers, installations and
    ''' link rows, then the AuftragsDaten of the same headers. Any exception, including one from a
    ''' generated statement, makes the method return Nothing, so callers must check for it.
    ''' </summary>
    Public Function GetOrderList(ByVal filter As Common.TransferObjects.OrderFilter) As DsAuftrag

        Try

            Using con As DbConnection = Database.GetNewOpenConnection()

                Dim ds As DsAuftrag = NewDataSetWithPreFilledTables(con)

                ' Element 0 is the header select, 1 the installation select and 2 the link select.
                ' The loads below rely on that order.
                Dim sqlstats As List(Of String) = GetSQLCommands(filter)

                Dim trans As DbTransaction = con.BeginTransaction(IsolationLevel.ReadUncommitted)

                Dim tmpcmd As New SqlClient.SqlCommand(sqlstats(0))
                Database.LoadDataTable(trans, tmpcmd, ds.AuftragsKopf)

                'Fill Anlagekopf
                tmpcmd.CommandText = sqlstats(1)
                Database.LoadDataTable(trans, tmpcmd, ds.AnlagenKopf)

                tmpcmd.CommandText = sqlstats(2)
                Database.LoadDataTable(trans, tmpcmd, ds.AuftragsKopf_AnlagenKopf)

                'No Orders found:
                If ds Is Nothing OrElse Not ds.AuftragsKopf.Any Then
                    Return ds
                End If

                ' Reuses the header filter for AuftragsDaten: everything from the first 'WHERE' in
                ' the header select is appended to 'SELECT ID FROM Auftragskopf '. Example: '...
                ' FROM Auftragskopf WHERE ID IN (x)' gives 'SELECT ID FROM Auftragskopf WHERE ID
                ' IN (x)'. With no WHERE, IndexOf returns -1 and the subquery selects every header
                ' id.
                Dim pos As Integer = sqlstats(0).IndexOf("WHERE", StringComparison.OrdinalIgnoreCase)
                Dim sqlstat As String = "SELECT ID FROM Auftragskopf " & If(pos > 0, sqlstats(0).Substring(pos), String.Empty)
                tmpcmd.CommandText = String.Format("SELECT ID, AuftragsID, Schluessel, Wert FROM AuftragsDaten WHERE AuftragsID in ({0})",
                                                sqlstat)
                Database.LoadDataTable(trans, tmpcmd, ds.AuftragsDaten)

                ' 2DA - Prod
                If filter IsNot Nothing AndAlso filter.OrderType = AuftragsArt.ProdErsatz.ToString("d") Then
                    ' Initialize the new dsAuftrag and fill the tables (only one Auftragskopf for each B1 or Prod)
                    Dim ds2 As DsAuftrag = GetNewOrder()

                    ' For the ProdErsatz filter the list is rebuilt. Only headers whose
                    ' MayExportSam is true are copied, each with its MyAnlagen rows, and a new
                    ' link row is added for every header/installation pair. ds2 starts from
                    ' GetNewOrder, so it also carries freshly filled lookup tables.
                    For Each order As DsAuftrag.AuftragsKopfRow In ds.AuftragsKopf.ToList()
                        'If order should be exportet
                        If order.MayExportSam Then
                            ' CopyRow produces a row for the target table, and AddAuftragsKopfRow
                            ' adds it there; the source row stays in the old dataset.
                            ds2.AuftragsKopf.AddAuftragsKopfRow(DirectCast(order.CopyRow(ds2.AuftragsKopf), DsAuftrag.AuftragsKopfRow))
                            ' 21DA
                            For Each anlage As DsAuftrag.AnlagenKopfRow In order.MyAnlagen
                                ds2.AnlagenKopf.AddAnlagenKopfRow(DirectCast(anlage.CopyRow(ds2.AnlagenKopf), DsAuftrag.AnlagenKopfRow))
                                ' The link rows are created new from the two ids, not copied, so
                                ' their CreateUser and ChangeUser come from whatever
                                ' AddNewAuftragsKopf_AnlagenKopfRow sets.
                                ds2.AuftragsKopf_AnlagenKopf.AddNewAuftragsKopf_AnlagenKopfRow(order.ID, anlage.ID)
                            Next
                        End If
                    Next

                    ' replace the existing dsAuftrag
                    ds = ds2.GetCopy()
                End If

                trans.Commit()

                Return ds

            End Using

        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Overload with no minimum order date; it passes Nothing for that argument.
    ''' </summary>
    Public Function GetOrderIDsByAuftragsdaten(schluessel As String,
                                               kdAuftrStatusId As Guid?) As IEnumerable(Of Guid)
        Return GetOrderIDsByAuftragsdaten(schluessel, Nothing, kdAuftrStatusId)
    End Function

#End Region

#Region "Unload Order"

    ''' <summary>
    ''' Empties the order tables but keeps the lookup tables, so the dataset can take another order
    ''' without refilling them. Tables holding links to other rows are cleared before the headers,
    ''' installations and addresses they point to. Nothing is written to the database, and a Nothing
    ''' dataset is ignored.
    ''' </summary>
    Public Sub ClearOrderData(ds As DsAuftrag)
        ' 08.10.2009
        If ds IsNot Nothing Then
            ds.AuftragsDaten.Clear()
            ds.SikaStrings.Clear()
            ds.AuftragsKopf_AnlagenKopf.Clear()
            ds.Merkmale.Clear()
            ds.Positionen.Clear()
            ds.Funktionen.Clear()
            ds.TechnischenWerte.Clear()
            ds.EFunktionen.Clear()
            ds.ESchliessungen.Clear()
            ds.EGruppen.Clear()
            ds.Schliessungen.Clear()
            ds.AuftragsKopf.Clear()
            ds.AnlagenKopf.Clear()
            ds.AuftragsAdressen.Clear()

            If IsDebugEnabled Then _
                Log.Debug("dsAuftrag was cleared. The 'static' tables were not cleared.")
        End If
    End Sub
#End Region

#End Region

#Region "Update Order Neu"
    ''' <summary>
    ''' Writes all pending changes of the dataset as generated SQL text through one SqlConnection.
    ''' Returns True with no work when nothing changed. On success the dataset's changes are
    ''' accepted; on failure fehlerliste receives the statements plus the error message, e receives
    ''' the exception, and the dataset keeps its changes.
    ''' </summary>
    Public Function UpdateOrderNeu(auftrag As DsAuftrag, user As String,
                                             ByRef fehlerliste As List(Of String), ByRef e As Exception) As Boolean
        'Returnwert = True für korrekten updateverlauf, false in einem Fehlerfall
        Dim tabellen As New List(Of String) From {"AuftragsAdressen", "AuftragsKopf", "AnlagenKopf", "AuftragsKopf_AnlagenKopf", "SikaStrings",
                                             "AuftragsDaten", "Schliessungen", "EGruppen", "ESchliessungen",
                                             "Funktionen", "EFunktionen", "Positionen", "Merkmale",
                                             "TechnischenWerte", "AnlagenKopfTechnischeWertePlanung", "AnlagenKopfTechnischeWerte",
                                             "Variationen", "VariationenTechnischeWerte", "SchliessungenPlanung",
                                             "SchliessungenVariationen", "VariationenAnlage", "LieferPositionen", "LieferPositionenMerkmale"}

        If (auftrag.HasChanges = False) Then
            'Es wurde nichts geändert
            UpdateOrderNeu = True
            Exit Function
        End If

        Dim sqlstats As List(Of String) = Nothing

        ' Building the statements can itself write into the rows: CreateUser on inserts and
        ' ChangeUser on updates are set to user before the text is produced.
        sqlstats = GetSQLCommands(auftrag, tabellen, user)
        UpdateOrderNeu = True
        Dim aendcount As Integer = -1

        Using con As New SqlClient.SqlConnection(Database.ConnectionString)

            Try
                con.Open()

                Dim cmd As New SqlClient.SqlCommand("", con)
                ' Timeout in seconds for the whole statement list.
                cmd.CommandTimeout = 900
                ' The list goes through the base class together with the 'UNCOMMITTED' argument.
                ' Its return value is compared with the number of statements below.
                aendcount = ExecuteNonQuery(sqlstats, cmd, "UNCOMMITTED")
                con.Close()
            Catch ex As Exception
                ' The error message is appended to the statement list, so fehlerliste ends with
                ' the message after all generated statements.
                sqlstats.Add(ex.Message)
                con.Close()
                UpdateOrderNeu = False
                e = ex
            End Try
        End Using

        If UpdateOrderNeu = True Then
            ' AcceptChanges runs only after success, turning Added and Modified rows into
            ' Unchanged and dropping Deleted ones, so the next save generates no statements for
            ' them.
            auftrag.AcceptChanges()
            ' A count mismatch is reported but does not make the result False. The message uses
            ' the first header id, so a changed dataset must hold at least one AuftragsKopf row at
            ' this point.
            If sqlstats.Count <> aendcount Then
                fehlerliste = New List(Of String) From {auftrag.AuftragsKopf(0).ID.ToString & ": Unterschiedliche Anzahlen beim Update"}
            End If
        Else
            fehlerliste = sqlstats
        End If


    End Function

#End Region

#Region "Delete Order"

    ''' <summary>
    ''' Returns 0 when the batch reports a positive count, and 2 when the ids could not be read or
    ''' the batch threw; a count of zero or below is passed back unchanged. The order's lock is not
    ''' checked here; DeleteLockedOrders does that.
    ''' </summary>
    Public Function DeleteOrder(ByVal auftragsKopfId As Guid) As Integer
        ' WICHTIG Reihenfolge der Löschstatements ist relevant
        Dim sqlstats As List(Of String) = GETSQLCommandsDelete(auftragsKopfId)
        Dim result As Integer = 0
        ' Nothing from the builder means the id lookups failed, so no statement was run.
        If sqlstats Is Nothing Then Return 2

        Using con As New SqlClient.SqlConnection(Database.ConnectionString)
            'Connection Open 
            Try
                con.Open()
                Dim cmd As New SqlClient.SqlCommand("", con)
                ' Timeout in seconds for the whole delete batch.
                cmd.CommandTimeout = 6000
                result = Me.ExecuteNonQuery(sqlstats, cmd, "UNCOMMITTED")
                con.Close()

            Catch ex As Exception
                con.Close()
                Return 2
            End Try
        End Using

        ' Any positive count is folded into the success code 0.
        If result > 0 Then
            result = 0
        End If
        Return result
    End Function

    ''' <summary>
    ''' Deletes all given orders and releases all acquired locks.
    ''' </summary>
    ''' <param name="userId">The logged in users id.</param>
    ''' <param name="auftragKopfIds">List of order ids to delete</param>
    ''' <returns>A dictionary with the result for each id. 0 = successful, 1 = not locked by currently logged in user, 2 = failed</returns>
    Public Function DeleteLockedOrders(ByVal userId As Guid, ByVal auftragKopfIds As List(Of Guid)) As Dictionary(Of Guid, Integer)
        ' Per-id codes: 0 when the caller held the lock, removing it affected rows and DeleteOrder
        ' returned 0; 1 when the lock is missing, belongs to another user, or removing it affected
        ' no row; 2 on an exception for that id or when DeleteOrder fails. The lock table is read
        ' once before the loop, so locks taken meanwhile are not seen.
        Dim result As New Dictionary(Of Guid, Integer)

        Dim con As DbConnection = Nothing
        Dim trans As DbTransaction = Nothing

        Dim orderLocks = GetOrderLocks()
        Try
            con = Database.GetNewOpenConnection()

            trans = con.BeginTransaction(IsolationLevel.ReadCommitted)

            ' Unlocks run inside this method's transaction, while DeleteOrder opens its own
            ' connection, so its deletes are not part of this transaction.
            For Each auftragsKopfId In auftragKopfIds
                Dim lockedOrders = orderLocks.Select(String.Format("AuftragsKopfId = '{0}'", auftragsKopfId))
                ' Example: a lock row for the id whose BenutzerId equals userId gives 0 and the id
                ' goes on; no row, or another user's id, gives 1 and the id is skipped.
                result(auftragsKopfId) = If(lockedOrders.Length <> 0 AndAlso CType(lockedOrders(0)("BenutzerId"), Guid) = userId, 0, 1)

                If result(auftragsKopfId) = 0 Then
                    Try
                        result(auftragsKopfId) = If(UnlockOrder(trans, auftragsKopfId), 0, 1)
                        If result(auftragsKopfId) = 0 Then
                            ' DeleteOrder's own code replaces the 0, so a failed delete reports 2
                            ' even though the lock row was already removed in this transaction.
                            result(auftragsKopfId) = DeleteOrder(auftragsKopfId)
                        End If
                    Catch
                        result(auftragsKopfId) = 2
                        ' Continue For only moves to the next id; the transaction still commits
                        ' the other unlocks at the end.
                        Continue For
                    End Try
                End If
            Next

            ' A single commit makes every successful unlock of this call permanent together.
            trans.Commit()
        Catch ex As Exception

            If trans IsNot Nothing Then
                trans.Rollback()
            End If

            Throw ex
        Finally

            If con IsNot Nothing Then
                con.Close()
            End If

        End Try

        Return result
    End Function

#End Region

#Region "Order Status"

    Public Function MarkOrderAsDone(ByVal auftragsKopfId As Guid, ByVal changeUser As String) As Integer
        Dim cmd = Database.GetStoredProcCommand("dbo.Auftrag_ChangeStateToDone")

        'set Parameters
        Database.AddInParameter(cmd, "@ID", DbType.Guid, auftragsKopfId)
        Database.AddInParameter(cmd, "@ChangeUser", DbType.String, changeUser)
        AddReturnParameter(cmd)

        Database.ExecuteNonQuery(cmd)

        Return CInt(cmd.Parameters("@RETURN_VALUE").Value)
    End Function
    ''' <summary>
    ''' Same pattern with state, date and hint; a date of Nothing is passed to AddInParameter as an
    ''' empty Nullable.
    ''' </summary>
    Public Function ChangePridarixOrderStateXX(ByVal auftragsKopfId As Guid, ByVal pridarixState As String, ByVal pridarixStateDate As DateTime?, ByVal pridarixStateHint As String) As Integer
        Dim cmd = Database.GetStoredProcCommand("dbo.Auftrag_ChangePridarixState")

        'set Parameters
        Database.AddInParameter(cmd, "@ID", DbType.Guid, auftragsKopfId)
        Database.AddInParameter(cmd, "@PridarixState", DbType.String, pridarixState)
        Database.AddInParameter(cmd, "@PridarixStateDate", DbType.DateTime, pridarixStateDate)
        Database.AddInParameter(cmd, "@PridarixStateHint", DbType.String, pridarixStateHint)

        AddReturnParameter(cmd)
        Database.ExecuteNonQuery(cmd)

        Return CInt(cmd.Parameters("@RETURN_VALUE").Value)
    End Function

    ''' <summary>
    ''' Like the method above, plus a fifth, order-number string parameter.
    ''' </summary>
    Public Function ChangePridarixOrderState_V2(ByVal auftragsKopfId As Guid, ByVal pridarixState As String, ByVal pridarixStateDate As DateTime?, ByVal pridarixStateHint As String, ikonordernr As String) As Integer
        Dim cmd = Database.GetStoredProcCommand("dbo.Auftrag_ChangePridarixState_V2")

        'set Parameters
        Database.AddInParameter(cmd, "@ID", DbType.Guid, auftragsKopfId)
        Database.AddInParameter(cmd, "@PridarixState", DbType.String, pridarixState)
        Database.AddInParameter(cmd, "@PridarixStateDate", DbType.DateTime, pridarixStateDate)
        Database.AddInParameter(cmd, "@PridarixStateHint", DbType.String, pridarixStateHint)
        Database.AddInParameter(cmd, "@PridarixOrderNr", DbType.String, ikonordernr)
        AddReturnParameter(cmd)
        Database.ExecuteNonQuery(cmd)

        Return CInt(cmd.Parameters("@RETURN_VALUE").Value)
    End Function

    ''' <summary>
    ''' Any exception from the call is turned into the return value 2.
    ''' </summary>
    Public Function TryChangePridarixOrderState_V2(ByVal auftragsKopfId As Guid, ByVal pridarixState As String, ByVal pridarixStateDate As DateTime?, ByVal pridarixStateHint As String, ikonordernr As String) As Integer

        Try
            Return ChangePridarixOrderState_V2(auftragsKopfId, pridarixState, pridarixStateDate, pridarixStateHint, ikonordernr)
        Catch
            Return 2
        End Try
    End Function
#End Region

#Region "Address Book"

    ''' <summary>
    ''' Two-step search for addresses tied to installations. First, a contains-match of the search
    ''' text in six address columns; only when that finds nothing, an exact match on AnlagenNr.
    ''' Errors are swallowed and the table is returned with whatever rows were loaded.
    ''' </summary>
    Public Function GetObjectAdresses(ByVal searchString As String) As DataTable
        Dim conn As DbConnection = Nothing
        Dim trans As DbTransaction
        Dim dt As New DsAuftrag.AuftragsAdressenDataTable

        Dim sqlstat As String = String.Format("SELECT DISTINCT dbo.AnlagenKopf.AnlagenNr, dbo.AuftragsAdressen.* " &
                                              "FROM dbo.AuftragsAdressen " &
                                              "INNER JOIN dbo.AnlagenKopf ON dbo.AuftragsAdressen.ID = dbo.AnlagenKopf.AdressenID ")

        ' Column names come from the typed table, and the search text travels as a parameter. The
        ' '%' on both sides makes it a contains-match, and a Nothing search text becomes '%%',
        ' which matches every non-NULL value.
        Dim cmd As New SqlClient.SqlCommand(sqlstat & String.Format("WHERE {0} LIKE @searchString OR {1} LIKE @searchString OR {2} LIKE @searchString OR {3} LIKE @searchString OR {4} LIKE @searchString OR {5} LIKE @searchString",
                                                           dt.BenutzerNachnameColumn.ColumnName,
                                                           dt.BenutzerFirmenname1Column.ColumnName,
                                                           dt.BenutzerFirmenname2Column.ColumnName,
                                                           dt.BenutzerPLZColumn.ColumnName,
                                                           dt.BenutzerOrtColumn.ColumnName,
                                                           dt.BenutzerStrasseColumn.ColumnName))
        cmd.Parameters.AddWithValue("@searchString", "%" & searchString & "%")
        ' The fallback compares AnlagenNr exactly; a Nothing search text is replaced by an empty
        ' string for it.
        Dim cmd2 As New SqlClient.SqlCommand(sqlstat + "WHere AnlagenNr = @anlagenNr")
        cmd2.Parameters.AddWithValue("@anlagenNr", If(searchString, String.Empty))
        ' The DISTINCT select also returns AnlagenNr, which the typed address table lacks, so that
        ' column is added before loading.
        dt.Columns.Add("AnlagenNr", GetType(String))

        Try
            conn = Database.GetNewOpenConnection()
            trans = conn.BeginTransaction(IsolationLevel.ReadUncommitted)
            Database.LoadDataTable(trans, cmd, dt)
            trans.Commit()

            ' The fallback runs in a second transaction on the same connection, since the first
            ' one was already committed.
            If dt.Rows.Count = 0 Then
                trans = conn.BeginTransaction(IsolationLevel.ReadUncommitted)
                Database.LoadDataTable(trans, cmd2, dt)
                trans.Commit()
            End If
        Catch ex As Exception

        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Returns every address row joined to an installation with exactly this AnlagenNr. Empty input
    ''' returns an empty table without touching the database, and on an error the table is returned
    ''' as far as it was filled.
    ''' </summary>
    Public Function GetUsedObjectAdressesByAnlage(ByVal anlagennummer As String) As DsAuftrag.AuftragsAdressenDataTable
        Dim conn As DbConnection = Nothing
        Dim dt As New DsAuftrag.AuftragsAdressenDataTable

        If String.IsNullOrEmpty(anlagennummer) Then Return dt
        Dim sqlstat As String = "SELECT DISTINCT dbo.AuftragsAdressen.* " &
                                "FROM dbo.AuftragsAdressen INNER JOIN dbo.AnlagenKopf ON dbo.AuftragsAdressen.ID = dbo.AnlagenKopf.AdressenID " &
                                "WHERE dbo.AnlagenKopf.AnlagenNr = @anlagenNr "

        Try
            conn = Database.GetNewOpenConnection()
            Dim cmd As New SqlClient.SqlCommand(sqlstat)
            cmd.Parameters.AddWithValue("@anlagenNr", anlagennummer)

            Database.LoadDataTable(cmd, dt)
        Catch ex As Exception

        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' The connection opened here is the one handed to FillAuftragsAdressenForAddressBook. Finally
    ''' closes it after the return value has been taken.
    ''' </summary>
    Public Function GetAddressBook() As DsAuftrag.AuftragsAdressenDataTable
        'Zeige nur Einträge mit 'Adresse merken' an
        Dim conn As DbConnection = Nothing
        Try
            conn = Database.GetNewOpenConnection()

            Dim dt As New DsAuftrag.AuftragsAdressenDataTable
            FillAuftragsAdressenForAddressBook(dt, conn)

            Return dt
        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Rebinds an installation number to one remembered address in a single batch. AnlagenKopf rows
    ''' with that number whose address has AdresseMerken = 1 are deleted, then a new AnlagenKopf row
    ''' with a fresh id, the number and the address id is inserted. Empty number, Nothing row or
    ''' unmarked row return False without database work, and errors also give False.
    ''' </summary>
    Public Function AssociatAdressWithInstallation(ByVal anlagennummer As String, ByVal adresse As DsAuftrag.AuftragsAdressenRow) As Boolean
        If String.IsNullOrEmpty(anlagennummer) Then Return False
        If IsNothing(adresse) OrElse Not adresse.AdresseMerken Then Return False

        'Delete relation AnlagenNr <-> AdressID
        Dim conn As DbConnection = Nothing
        Dim sqlText As String = ""
        sqlText = "delete from anlagenkopf where AnlagenKopf.ID in "
        sqlText = sqlText & "(SELECT AnlagenKopf.ID " &
                            "FROM dbo.AnlagenKopf INNER JOIN dbo.AuftragsAdressen ON dbo.AnlagenKopf.AdressenID = dbo.AuftragsAdressen.ID " &
                            "WHERE dbo.AuftragsAdressen.AdresseMerken = 1 AND dbo.AnlagenKopf.AnlagenNr = @anlagenNr) "

        ' The new row's id and the address id are written as quoted GUID text. The number uses the
        ' @anlagenNr parameter shared with the delete above.
        sqlText = sqlText & String.Format("INSERT INTO Anlagenkopf (ID, AnlagenNr, AdressenID) Values ('{0}', @anlagenNr, '{1}')",
                                         Guid.NewGuid(), adresse.ID.ToString())

        Try
            conn = Database.GetNewOpenConnection()
            'Delete existig selection
            Dim cmd As New SqlClient.SqlCommand(sqlText)
            cmd.Parameters.AddWithValue("@anlagenNr", anlagennummer)
            Database.ExecuteNonQuery(cmd)

        Catch ex As Exception
            Return False
        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Delete half of the rebinding above: it removes installation rows with this number that point
    ''' at remembered addresses. The address row is only checked; its id is not used in the
    ''' statement.
    ''' </summary>
    Public Function DeleteAdressWithInstallation(ByVal anlagennummer As String, ByVal adresse As DsAuftrag.AuftragsAdressenRow) As Boolean
        If String.IsNullOrEmpty(anlagennummer) Then Return False
        If IsNothing(adresse) OrElse Not adresse.AdresseMerken Then Return False

        'Delete relation AnlagenNr <-> AdressID
        Dim conn As DbConnection = Nothing
        Dim sqlText As String = ""
        sqlText = "delete from anlagenkopf where AnlagenKopf.ID in "
        sqlText = sqlText & "(SELECT AnlagenKopf.ID " &
                            "FROM dbo.AnlagenKopf INNER JOIN dbo.AuftragsAdressen ON dbo.AnlagenKopf.AdressenID = dbo.AuftragsAdressen.ID " &
                            "WHERE dbo.AuftragsAdressen.AdresseMerken = 1 AND dbo.AnlagenKopf.AnlagenNr = @anlagenNr) "

        Try
            conn = Database.GetNewOpenConnection()
            'Delete existig selection
            Dim cmd As New SqlClient.SqlCommand(sqlText)
            cmd.Parameters.AddWithValue("@anlagenNr", anlagennummer)
            Database.ExecuteNonQuery(cmd)

        Catch ex As Exception
            Return False
        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Returns the first remembered address for the number, or Nothing when the number is empty, no
    ''' row matches, or the query fails.
    ''' </summary>
    Public Function GetAssociatedAdressForInstallation(ByVal anlagennummer As String) As DsAuftrag.AuftragsAdressenRow
        Dim conn As DbConnection = Nothing
        Dim dt As New DsAuftrag.AuftragsAdressenDataTable

        If String.IsNullOrEmpty(anlagennummer) Then Return Nothing
        Dim sqlstat As String = "SELECT DISTINCT dbo.AuftragsAdressen.* " &
                                "FROM dbo.AuftragsAdressen INNER JOIN dbo.AnlagenKopf ON dbo.AuftragsAdressen.ID = dbo.AnlagenKopf.AdressenID " &
                                "WHERE dbo.AuftragsAdressen.AdresseMerken = 1 AND dbo.AnlagenKopf.AnlagenNr = @anlagenNr "

        Try
            conn = Database.GetNewOpenConnection()
            Dim cmd As New SqlClient.SqlCommand(sqlstat)
            cmd.Parameters.AddWithValue("@anlagenNr", anlagennummer)

            Database.LoadDataTable(cmd, dt)
        Catch ex As Exception

        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try

        If IsNothing(dt) OrElse dt.Rows.Count = 0 Then
            Return Nothing
        Else
            Return dt(0)
        End If
    End Function

    ''' <summary>
    ''' Loads every remembered address that has an installation, then the ID, AnlagenNr and
    ''' AdressenID of the installations pointing to those addresses. Errors are swallowed and the
    ''' dataset is returned as far as it was filled.
    ''' </summary>
    Public Function GetAssociatedAdressForInstallations() As DsAuftrag
        Dim conn As DbConnection = Nothing
        Dim ds As New DsAuftrag
        Dim sqlstat As String = "SELECT DISTINCT dbo.AuftragsAdressen.* " &
                                "FROM dbo.AuftragsAdressen " &
                                "INNER JOIN dbo.AnlagenKopf ON dbo.AuftragsAdressen.ID = dbo.AnlagenKopf.AdressenID " &
                                "WHERE dbo.AuftragsAdressen.AdresseMerken = 1"
        Try
            conn = Database.GetNewOpenConnection()
            Database.LoadDataTable(New SqlClient.SqlCommand(sqlstat), ds.AuftragsAdressen)

            ' Quoted id list for the IN clause: two rows give "'a','b'". An empty string means no
            ' remembered address, and the installation table stays empty.
            Dim filter As String = ds.AuftragsAdressen.Aggregate(String.Empty, Function(current, row) current & String.Format("'{0}',", row.ID)).Trim(","c)

            If filter = String.Empty Then
                'There are no adresses saved
                Return ds
            End If

            sqlstat = String.Format("SELECT ID, AnlagenNr, AdressenID FROM [dbo].[AnlagenKopf] " &
                                    "WHERE AdressenID in ({0})", filter)
            Database.LoadDataTable(New SqlClient.SqlCommand(sqlstat), ds.AnlagenKopf)
        Catch ex As Exception

        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Returns the installation number for an address id: an empty string for Guid.Empty, Nothing
    ''' on any error, and otherwise the first AnlagenNr from ExecuteScalar. With no matching row,
    ''' CStr of Nothing gives Nothing.
    ''' </summary>
    Public Function GetAssociatedAdressForInstallation(ByVal adressbuchID As Guid) As String
        Dim result = String.Empty
        If adressbuchID = Guid.Empty Then Return result

        Dim con As New SqlClient.SqlConnection(Database.ConnectionString)
        Dim cmd As New SqlClient.SqlCommand(String.Format("SELECT AnlagenNr FROM AnlagenKopf WHERE AdressenID = '{0}' ", adressbuchID), con)

        Try
            con.Open()
            result = CStr(cmd.ExecuteScalar())
        Catch ex As Exception
            Return Nothing
        Finally
            If con IsNot Nothing Then
                con.Close()
            End If
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Writes every changed address row in one ReadCommitted transaction. Any error rolls back and
    ''' is rethrown.
    ''' </summary>
    Public Sub UpdateAddressBook(ByVal dt As DsAuftrag.AuftragsAdressenDataTable)
        Dim conn As DbConnection = Nothing
        Dim trans As DbTransaction = Nothing
        Try
            conn = Database.GetNewOpenConnection()
            trans = conn.BeginTransaction(IsolationLevel.ReadCommitted)

            UpdateAuftragsAdressen(dt, trans, RowChangeState.All)

            trans.Commit()
        Catch
            trans.Rollback()
            Throw
        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try
    End Sub

#End Region

#Region "Tracking"

    ''' <summary>
    ''' Same transaction pattern as UpdateAddressBook, applied to the OrderTracking table with
    ''' RowChangeState.All.
    ''' </summary>
    Public Sub UpdateOrderTracking(ByVal ds As dsOrderTracking)
        Dim conn As DbConnection = Nothing
        Dim trans As DbTransaction = Nothing
        Try
            conn = Database.GetNewOpenConnection()
            trans = conn.BeginTransaction(IsolationLevel.ReadCommitted)

            UpdateOrderTracking(ds.OrderTracking, trans, RowChangeState.All)

            trans.Commit()
        Catch
            trans.Rollback()
            Throw
        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try
    End Sub

#End Region

#Region "Lock"

    ''' <summary>
    ''' Lock rows, with the extra columns the procedure adds, in an untyped table.
    ''' </summary>
    Public Function GetLockedOrdersList() As DataTable
        Dim dt As New DataTable

        Dim cmd As DbCommand = Database.GetStoredProcCommand("dbo.Auftrag_AuftragsSperren_SelectWithAdditionalInfo")

        Database.LoadDataTable(cmd, dt)

        Return dt
    End Function

    ''' <summary>
    ''' Raw lock rows. DeleteLockedOrders reads their AuftragsKopfId and BenutzerId columns, so the
    ''' procedure must keep returning those names.
    ''' </summary>
    Public Function GetOrderLocks() As DataTable
        Dim dt As New DataTable

        Dim cmd As DbCommand = Database.GetStoredProcCommand("dbo.Auftrag_AuftragsSperren_Select")

        Database.LoadDataTable(cmd, dt)

        Return dt
    End Function

#End Region

    ' 18.12.2008
#Region "Query"

    ' 18.12.2008
    Public Function GetAnlagenKopfByAnlagenNr(ByVal anlagenNr As String) As DsAuftrag.AnlagenKopfdataTable
        ' Installations with the given number, loaded by a stored procedure on a connection the
        ' Database object supplies.
        Dim res As New DsAuftrag.AnlagenKopfdataTable

        Dim cmd As DbCommand = Database.GetStoredProcCommand("dbo.Auftrag_AnlagenKopf_SelectByAnlagenNr")
        Database.AddInParameter(cmd, "@AnlagenNr", DbType.String, anlagenNr)
        Database.LoadDataTable(cmd, res)

        Return res
    End Function

    ' 18.12.2008
    Public Function GetSchliessungenBySchlNr(ByVal schliessungsNr As String, ByVal anlagenNr As String, ByRef result As Common.Logging.Helper.ClosureSearchResult) As DsAuftrag.SchliessungenDataTable
        ' Loads the matches and maps the procedure's return value to result: 0 gives
        ' AnlagenNrNotFoundWithinActualOrder, 1 AlreadyExists, 2 Found. Any other value leaves
        ' result as the caller passed it.
        Dim res As New DsAuftrag.SchliessungenDataTable

        Dim cmd As DbCommand = Database.GetStoredProcCommand("dbo.Auftrag_Schliessungen_SelectBySchlNr")
        Database.AddInParameter(cmd, "@SchliessungsNr", DbType.String, schliessungsNr)
        Database.AddInParameter(cmd, "@AnlagenNr", DbType.String, anlagenNr)
        AddReturnParameter(cmd)

        Database.LoadDataTable(cmd, res)

        Select Case cmd.Parameters("@RETURN_VALUE").Value.ToString()
            Case "0" : result = Common.Logging.Helper.ClosureSearchResult.AnlagenNrNotFoundWithinActualOrder
            Case "1" : result = Common.Logging.Helper.ClosureSearchResult.AlreadyExists
            Case "2" : result = Common.Logging.Helper.ClosureSearchResult.Found
        End Select

        Return res
    End Function

#End Region

#Region "Sikas"

    Public Function GetStoredSikas(ByVal NurUnverbrauchte As Boolean) As dsStoredSikas
        'Set default value
        If IsNothing(NurUnverbrauchte) Then NurUnverbrauchte = False

        ' When only unused entries are requested, the status procedure is called with @Verbraucht
        ' set to Not NurUnverbrauchte, which is False on that branch. Otherwise the default select
        ' loads all rows on the connection opened here.
        Dim conn As DbConnection = Nothing
        Try
            conn = Database.GetNewOpenConnection()

            Dim ds As New dsStoredSikas
            If NurUnverbrauchte Then
                FillStoredSikasByVerbrauchtStatus(ds.StoredSikas, Not NurUnverbrauchte)
            Else
                FillStoredSikas(ds.StoredSikas, conn)
            End If

            Return ds
        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Writes all changed StoredSikas rows in one ReadCommitted transaction. Errors roll back and
    ''' are rethrown.
    ''' </summary>
    Public Sub UpdateStoredSikas(ByVal ds As dsStoredSikas)
        Dim conn As DbConnection = Nothing
        Dim trans As DbTransaction = Nothing
        Try
            conn = Database.GetNewOpenConnection()
            trans = conn.BeginTransaction(IsolationLevel.ReadCommitted)

            UpdateStoredSikas(ds.StoredSikas, trans, RowChangeState.All)

            trans.Commit()
        Catch
            trans.Rollback()
            Throw
        Finally
            If Not conn Is Nothing Then
                conn.Close()
            End If
        End Try
    End Sub

#End Region

#End Region

#Region "Private Methods"
    Private Sub AddOrderFilterParameter(ByVal filter As Common.TransferObjects.OrderFilter, ByVal cmd As DbCommand)
        Database.AddInParameter(cmd, "@SearchText", DbType.String, filter.SearchString)
        Database.AddInParameter(cmd, "@SearchContext", DbType.String, filter.SearchContext)
        Database.AddInParameter(cmd, "@OrderType", DbType.String, filter.OrderType)
        Database.AddInParameter(cmd, "@OrderState", DbType.String, filter.OrderState)
        Database.AddInParameter(cmd, "@OnlyOwn", DbType.String, filter.Owner)
        Database.AddInParameter(cmd, "@HideDone", DbType.Boolean, filter.HideDone)
        Database.AddInParameter(cmd, "@Technology", DbType.String, filter.Technology)
    End Sub
#End Region

#Region "Common DB Access"

    'Helper
    Public Shared Function GETSQLString(ByVal wert As Object) As String
        ' Turns a value into SQL literal text by its runtime type. Strings are quoted with inner
        ' single quotes doubled, so it's becomes 'it''s'. Int32 and Decimal use ToString, Guid is
        ' quoted, and Boolean becomes 1 or 0. Any other type, such as Int64 or Double, throws, and
        ' Nothing fails at GetType.
        Dim TypStr As String = wert.GetType.ToString
        Select Case TypStr
            Case System.Type.GetType("System.String").ToString
                Return "'" & wert.ToString.Replace("'", "''") & "'"
            Case System.Type.GetType("System.Int32").ToString, System.Type.GetType("System.Decimal").ToString
                Return wert.ToString
            Case System.Type.GetType("System.Guid").ToString
                Return "'" & wert.ToString & "'"
            Case System.Type.GetType("System.Boolean").ToString
                If CBool(wert) Then Return "1" Else Return "0"
            Case System.Type.GetType("System.DateTime").ToString
                Dim datum As DateTime = CType(wert, DateTime)
                ' DateTime becomes a quoted text in the pattern yyyy-MM-ddTHH:mm:ss, without
                ' fractions of a second.
                Return "'" & datum.ToString("yyyy-MM-ddTHH:mm:ss") & "'"
            Case System.Type.GetType("System.DBNull").ToString
                ' DBNull becomes the keyword Null without quotes.
                Return "Null"
            Case Else
                Throw New Exception("Unbekannter Datentyp im Dataset: " & TypStr.ToString)
        End Select
    End Function

    ''' <summary>
    ''' Adds a condition to a clause. The first condition gets the ' WHERE ' prefix, later ones are
    ''' joined with AND or, when Und is False, with OR. Example: "" plus a gives " WHERE a"; then b
    ''' with Und False gives " WHERE a OR b".
    ''' </summary>
    Public Shared Sub SQLStatBedingungAdd(ByRef SQLStat As String, ByVal Bedingung As String, ByVal Und As Boolean)
        Dim Separator As String = " AND "
        If Und = False Then Separator = " OR "
        If SQLStat = "" Then
            SQLStat = " WHERE " & Bedingung
        Else
            SQLStat = SQLStat & Separator & Bedingung
        End If
    End Sub
    ''' <summary>
    ''' Uses the row's own RowState to pick INSERT, UPDATE or DELETE.
    ''' </summary>
    Public Shared Function GetSQLStatement(ByVal row As DataRow, ByVal ausnahmen As List(Of Integer), user As String) As String
        Return GetSQLStatement(row, ausnahmen, user, row.RowState)
    End Function

    ''' <summary>
    ''' Builds a single INSERT, UPDATE or DELETE text for a row, with the table name taken from the
    ''' DataTable. Computed columns and the ordinals in ausnahmen are left out. Unchanged and
    ''' Detached rows, and rows that yield no column, give an empty string, which callers drop.
    ''' </summary>
    Public Shared Function GetSQLStatement(ByVal row As DataRow, ByVal ausnahmen As List(Of Integer),
                                           user As String,
                                           ByVal rowstate As DataRowState) As String
        Dim tablename As String = row.Table.TableName

        Select Case rowstate
            Case DataRowState.Added
                Dim spaltennamen As String = ""
                Dim werte As String = ""

                For j As Integer = 0 To row.Table.Columns.Count - 1
                    ' Columns with an Expression are computed in the dataset and have no database
                    ' column. ausnahmen holds the ordinals of further dataset-only columns; see
                    ' DSSpaltenOhneDB.
                    If String.IsNullOrEmpty(row.Table.Columns(j).Expression) And Not ausnahmen.Contains(j) Then
                        ' CreateUser is filled with user only while it is still DBNull, and the
                        ' row itself is changed, not just the text.
                        If row.Table.Columns(j).ColumnName = "CreateUser" And row(j).GetType().Name = System.Type.GetType("System.DBNull").Name Then
                            row(j) = user
                        End If
                        spaltennamen &= row.Table.Columns(j).ColumnName & ","
                        werte &= StringExtensionsclass.ToSqlString(row(j)) & ","
                    End If
                Next
                ' A row whose every column is excluded produces no statement.
                If spaltennamen = "" Then Return ""

                spaltennamen = spaltennamen.TrimEnd(","c)
                werte = werte.TrimEnd(","c)

                Return String.Format("INSERT INTO {0} ({1}) VALUES ({2})", tablename, spaltennamen, werte)

            Case DataRowState.Modified
                ' The WHERE uses column 0 with its current value, so the first column of each
                ' table must be its key. That is also why the loop starts at 1.
                Dim werte As String = row.Table.Columns(0).ColumnName & "=" & StringExtensionsclass.ToSqlString(row(0))

                Dim aendstr As String = ""

                For j As Integer = 1 To row.Table.Columns.Count - 1
                    If String.IsNullOrEmpty(row.Table.Columns(j).Expression) And Not ausnahmen.Contains(j) Then
                        ' ChangeUser is overwritten whenever user is not empty, and then takes
                        ' part in the comparison like any other column.
                        If row.Table.Columns(j).ColumnName = "ChangeUser" _
                                AndAlso user <> "" Then
                            row(j) = user
                        End If
                        ' A column counts as changed when its current and original values differ
                        ' as text. An unchanged 5 is skipped, and NULL and an empty string both
                        ' print as empty and count as equal.
                        If row(j).ToString <> row(j, DataRowVersion.Original).ToString Then
                            aendstr &= row.Table.Columns(j).ColumnName & "=" & StringExtensionsclass.ToSqlString(row(j)) & ","
                        End If
                    End If
                Next
                ' No changed column means no statement.
                If aendstr = "" Then Return ""
                aendstr = aendstr.TrimEnd(","c)
                Return String.Format("UPDATE {0} SET {1} WHERE {2}", tablename, aendstr, werte)

            Case DataRowState.Deleted
                Dim sqlwhereausd As String
                ' The link table has a two-column key, so its first two columns are matched.
                ' Deleted rows offer only their original values; reading the current version would
                ' throw.
                If tablename = "AuftragsKopf_AnlagenKopf" Then
                    sqlwhereausd = String.Format("{0}={1} AND {2}={3}",
                                 row.Table.Columns(0).ColumnName, StringExtensionsclass.ToSqlString(row(0, DataRowVersion.Original)),
                                 row.Table.Columns(1).ColumnName, StringExtensionsclass.ToSqlString(row(1, DataRowVersion.Original)))
                Else
                    sqlwhereausd = row.Table.Columns(0).ColumnName & "=" & StringExtensionsclass.ToSqlString(row(0, DataRowVersion.Original))
                End If
                Return String.Format("DELETE FROM {0} WHERE {1}", tablename, sqlwhereausd)

            ' Unchanged and Detached rows produce an empty string.
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Maps a .NET type to SqlDbType through the DbType enum name. Int32 gives Int, Guid gives
    ''' UniqueIdentifier, Boolean gives Bit. A name that is not a DbType member, such as Byte[],
    ''' makes ConvertFrom throw; the exception is ignored and the parameter's default type is
    ''' returned.
    ''' </summary>
    Public Shared Function GetDbType(theType As Type) As SqlDbType
        Dim param As New SqlClient.SqlParameter
        Dim tc As TypeConverter = TypeDescriptor.GetConverter(param.DbType)
        Try
            param.DbType = CType(tc.ConvertFrom(theType.Name), DbType)
        Catch ex As Exception
        End Try
        Return param.SqlDbType
    End Function

    ''' <summary>
    ''' Creates a connection from the string and delegates. The select text comes from the table's
    ''' GetDefaultSelectString.
    ''' </summary>
    Public Shared Sub FillTableByTable(table As DataTable, ByVal connectionString As String)
        FillTableByTable(table, New SqlConnection(connectionString))
    End Sub

    Public Shared Sub FillTableByTable(table As DataTable, con As SqlConnection)
        ' Loads the whole table with its default select on the given connection, with no
        ' condition.
        GetDataTable(New SqlCommand(table.GetDefaultSelectString(), con), table)
    End Sub

    Public Shared Sub FillTableByTable(table As DataTable, sqlFilter As IEnumerable(Of SqlFilter), ByVal connectionString As String)
        FillTableByTable(table, sqlFilter, New SqlConnection(connectionString))
    End Sub

    ''' <summary>
    ''' whereStr is appended after a single space, so it must carry its own 'WHERE'. For example,
    ''' 'WHERE Id = 1' gives '&lt;default select&gt; WHERE Id = 1'.
    ''' </summary>
    Public Shared Sub FillTableByTable(table As DataTable, ByVal whereStr As String, ByVal connectionString As String)
        'Filtern nach xy
        Dim cmd = GetSelectCommand(table, whereStr)
        cmd.Connection = New SqlConnection(connectionString)
        GetDataTable(cmd, table)
    End Sub

    Public Shared Sub FillTableByTable(table As DataTable, sqlFilter As IEnumerable(Of SqlFilter), con As SqlConnection)
        'Filtern nach xy
        Dim cmd = GetSelectCommand(table, sqlFilter.ToList())
        cmd.Connection = con
        GetDataTable(cmd, table)
    End Sub

    Public Shared Function GetSelectCommand(table As DataTable, sqlFilter As List(Of SqlFilter)) As SqlCommand
        If table Is Nothing Then
            Throw New ArgumentNullException("table")
        End If

        Dim cmd As New SqlCommand(table.GetDefaultSelectString())

        Dim orderByStr As String

        For Each filter As DataAccessLayer.SqlFilter In sqlFilter.Where(Function(f) f.FilterColumn IsNot Nothing)
            ' A filter without the LIKE operator whose value contains wildcards makes the whole
            ' method return Nothing instead of a command.
            If filter.UseLikeOperator = False AndAlso filter.FilterValueContainsWildCards Then
                Return Nothing
            End If
            AddSqlParameter(cmd, filter.FilterColumn, filter.FilterValue)
        Next

        cmd.CommandText &= String.Format(" WHERE {0}", ResolveParams(cmd.Parameters, "AND"))

        ' The ORDER BY text collects each filter that names an OrderByColumn and adds 'desc' for
        ' Descending.
        orderByStr = sqlFilter.Where(Function(f) f.OrderByColumn IsNot Nothing).Aggregate(String.Empty, _
                                                                                          Function(current, filter) _
                                                                                          current & _
                                                                                          String.Format("{0} {1}", filter.OrderByColumn.ColumnName, _
                                                                                                        If(filter.SortOrder = DataAccessLayer.SqlFilter.SortDirection.Descending, "desc", "")))

        If orderByStr.Length > 0 Then
            cmd.CommandText &= String.Format(" Order By {0}", orderByStr)
        End If

        Return cmd
    End Function

    Public Shared Function GetSelectCommand(table As DataTable, ByVal whereStr As String) As SqlCommand
        Return New SqlCommand(String.Format("{0} {1}", table.GetDefaultSelectString(), whereStr))
    End Function

    ''' <summary>
    ''' Builds a parameterized INSERT for an Added or Detached row, with one parameter per column
    ''' named after it. Read-only auto-increment columns are left out so the database supplies them.
    ''' A Nothing row gives Nothing.
    ''' </summary>
    Public Shared Function GetInsertCommand(ByVal row As DataRow) As SqlCommand
        If row Is Nothing Then Return Nothing
        Dim sqlCmd As New SqlCommand
        Dim stringLeft As String = String.Empty

        For i = 0 To row.Table.Columns.Count - 1
            If row.RowState <> DataRowState.Added AndAlso row.RowState <> DataRowState.Detached Then Continue For
            Dim col As DataColumn = row.Table.Columns(i)

            If col.ReadOnly AndAlso col.AutoIncrement Then
                Continue For
            End If

            stringLeft &= String.Format("{0},", col.ColumnName)

            ' Each parameter is typed by GetDbType and takes the row's current value.
            sqlCmd.Parameters.Add(New SqlParameter(col.ColumnName, GetDbType(col.DataType)) With {.Value = row(i)})
        Next

        Dim stringRight As New Text.StringBuilder()
        For Each param As SqlParameter In sqlCmd.Parameters
            If stringRight.Length > 0 Then stringRight.Append(", ")
            stringRight.Append(String.Format("@{0}", param.ParameterName))
        Next

        ' Trim removes the trailing comma from the column list; the value list is built with
        ' separators between items only.
        sqlCmd.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES ({2})",
                                     row.Table.TableName, stringLeft.Trim(CType(",", Char)), stringRight.ToString())

        Return sqlCmd
    End Function

    ''' <summary>
    ''' Builds a parameterized UPDATE of the changed, non-key columns, with a WHERE on the key
    ''' columns' original values. A table without a primary key throws ArgumentException. If no
    ''' column changed, the result is Nothing.
    ''' </summary>
    Public Shared Function GetUpdateCommand(ByVal row As DataRow) As SqlCommand
        If row Is Nothing Then Return Nothing
        'PrimaryKeys empty? Then we cannot set an Updatecommand automatically
        If row.Table.PrimaryKey.Length = 0 Then Throw New ArgumentException("This row contains no primary key but the auto-generated update command needs at least one. Please use a manually created update command.", "row")

        Dim sqlCmd As New SqlCommand
        For i = 0 To row.Table.Columns.Count - 1
            Dim col As DataColumn = row.Table.Columns(i)
            ' A column whose current and original values print the same is skipped, so an
            ' unchanged row yields no parameters. A row with no original version includes every
            ' non-key column.
            If row.HasVersion(DataRowVersion.Original) AndAlso row(i).ToString = row(i, DataRowVersion.Original).ToString Then
                Continue For
            End If
            If row.Table.PrimaryKey.Contains(col) Then
                Continue For
            End If
            sqlCmd.Parameters.Add(New SqlParameter(col.ColumnName, GetDbType(col.DataType)) With {.Value = If(IsDBNull(row(i)), DBNull.Value, row(i))})
        Next

        If sqlCmd.Parameters.Count = 0 Then
            Return Nothing
        End If

        ' The SET text is resolved before the key parameters are added to the same collection;
        ' resolved later, it would also assign the key columns.
        Dim left As String = ResolveParams(sqlCmd.Parameters, ",")
        Dim right As String = ResolveParams(GetParamsForPrimaryKeys(row, sqlCmd), "AND")

        sqlCmd.CommandText = String.Format("UPDATE {0} SET {1} WHERE {2}", row.Table.TableName, left, right)
        Return sqlCmd
    End Function

    ''' <summary>
    ''' Builds a DELETE matched on the key columns' original values. It works only for rows in
    ''' Deleted state and returns Nothing otherwise; a table without a key throws.
    ''' </summary>
    Public Shared Function GetDeleteCommand(ByVal row As DataRow) As SqlCommand
        If row Is Nothing OrElse row.RowState <> DataRowState.Deleted Then Return Nothing
        'PrimaryKeys empty? Then we cannot set an Updatecommand automatically
        If row.Table.PrimaryKey.Length = 0 Then Throw New ArgumentException("This row contains no primary key but the auto-generated delete command needs at least one. Please use a manually created delete command.", "row")

        Dim sqlCmd As New SqlCommand()

        sqlCmd.CommandText = String.Format("Delete From {0} WHERE {1}", _
                                           row.Table.TableName, _
                                           ResolveParams(GetParamsForPrimaryKeys(row, sqlCmd), "AND"))

        Return sqlCmd
    End Function

    Private Shared Function GetWhereStr(ByVal dataRow As DataRow, ByRef sqlCmd As SqlCommand)
        If dataRow.Table.PrimaryKey.Count = 0 Then Throw New ArgumentException("dataRow")

        Dim whereStr As String = String.Empty
        For i = 0 To dataRow.Table.PrimaryKey.Count - 1
            Dim col As DataColumn = dataRow.Table.Columns(i)
            sqlCmd.Parameters.Add(New SqlParameter(col.ColumnName, GetDbType(col.DataType)) With {.Value = dataRow(i, DataRowVersion.Original)})
            If i > 0 Then whereStr &= " AND "
            whereStr &= String.Format("{0}=@{0}", dataRow.Table.PrimaryKey(i).ColumnName)
        Next
        Return whereStr
    End Function

    Public Shared Function AddSqlParameter(ByRef sqlCmd As SqlCommand, ByVal col As DataColumn, ByVal val As Object) As SqlParameter
        Dim param = New SqlParameter(col.ColumnName, GetDbType(col.DataType)) With {.Value = val}
        sqlCmd.Parameters.Add(param)
        Return param
    End Function

    Private Shared Function ResolveParams(paramCol As SqlParameterCollection, linkText As String) As String
        Return ResolveParams(paramCol.OfType(Of SqlParameter)(), linkText)
    End Function

    Private Shared Function ResolveParams(paramCol As IEnumerable(Of SqlParameter), linkText As String) As String
        Dim sb As New Text.StringBuilder()
        For Each param In paramCol
            If sb.Length > 0 Then sb.Append(String.Format(" {0} ", linkText))
            sb.Append(String.Format("{0} = @{0}", param.ParameterName))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Adds one parameter per primary key column holding the row's original value, so modified and
    ''' deleted rows are matched on the key they were loaded with. The same parameters are returned
    ''' for the WHERE text.
    ''' </summary>
    Private Shared Function GetParamsForPrimaryKeys(ByVal dataRow As DataRow, ByRef sqlCmd As SqlCommand) As List(Of SqlParameter)
        Dim params As New List(Of SqlParameter)

        Dim pk As DataColumn() = dataRow.Table.PrimaryKey
        For i = 0 To pk.Count - 1
            params.Add(AddSqlParameter(sqlCmd, pk(i), dataRow(pk(i).Ordinal, DataRowVersion.Original)))
        Next

        Return params
    End Function


    ''' <summary>
    ''' Turns every pending change of the order dataset into SQL text: first all inserts, then
    ''' updates, then deletes, each pass ordered by the table list. Statements are built by
    ''' GetSQLStatement with the dataset-only columns from DSSpaltenOhneDB excluded.
    ''' </summary>
    Private Function GetSQLCommands(ByVal auftrag As DsAuftrag, ByVal tabellen As List(Of String), user As String) As List(Of String)
        Dim n_table As Integer = tabellen.Count - 1
        Dim sqlstats As New List(Of String)

        ' Insert
        Dim tmpds As DsAuftrag = DirectCast(auftrag.GetChanges(DataRowState.Added), DsAuftrag)
        ' Inserts walk the table list forward, so AuftragsAdressen and AuftragsKopf come before
        ' the rows that point to them. GetChanges returns Nothing when no row was added, which
        ' ends the pass.
        For j As Integer = 0 To n_table
            If tmpds Is Nothing Then Exit For
            For Each table As DataTable In tmpds.Tables
                If table.TableName = tabellen.Item(j) Then
                    Dim workList As List(Of Integer) = DSSpaltenOhneDB(table)
                    For Each row As DataRow In table.Rows
                        Dim sqlstat As String = DbOrderManager.GetSQLStatement(row, workList, user)
                        If Not sqlstat = "" Then sqlstats.Add(sqlstat)
                    Next
                End If
            Next
        Next

        ' Update
        tmpds = DirectCast(auftrag.GetChanges(DataRowState.Modified), DsAuftrag)
        For j As Integer = 0 To n_table
            If tmpds Is Nothing Then Exit For
            For Each table As DataTable In tmpds.Tables
                If table.TableName = tabellen.Item(j) Then
                    Dim workList As List(Of Integer) = DSSpaltenOhneDB(table)
                    For Each row As DataRow In table.Rows
                        ' The row-state check keeps rows of other states out of the update pass.
                        If row.RowState = DataRowState.Modified Then
                            Dim sqlstat As String = DbOrderManager.GetSQLStatement(row, workList, user)
                            If Not sqlstat = "" Then sqlstats.Add(sqlstat)
                        End If
                    Next
                End If
            Next
        Next

        ' Delete
        tmpds = DirectCast(auftrag.GetChanges(DataRowState.Deleted), DsAuftrag)
        ' Deletes walk the list backward, so dependent rows are deleted before the rows they point
        ' to.
        For j As Integer = tabellen.Count - 1 To 0 Step -1
            If tmpds Is Nothing Then Exit For
            For Each table As DataTable In tmpds.Tables
                If table.TableName = tabellen.Item(j) Then
                    Dim workList As List(Of Integer) = DSSpaltenOhneDB(table)
                    For Each row As DataRow In table.Rows
                        Dim sqlstat As String = DbOrderManager.GetSQLStatement(row, workList, user)
                        If Not sqlstat = "" Then sqlstats.Add(sqlstat)
                    Next
                End If
            Next
        Next

        Return sqlstats
    End Function

    ''' <summary>
    ''' Returns the ordinals of columns that exist only in the dataset and must not appear in
    ''' generated SQL. Only Schliessungen and Positionen have such columns; each named column must
    ''' exist in the table, or the Ordinal lookup fails on Nothing.
    ''' </summary>
    Private Function DSSpaltenOhneDB(ByVal Table As DataTable) As List(Of Integer)
        Select Case Table.TableName
            Case "Schliessungen"
                Return New List(Of Integer) From {
                    Table.Columns("SchliessungsArtVerwendung").Ordinal, _
                    Table.Columns("FullSPos").Ordinal, _
                    Table.Columns("IstKeinGruppenschluessel").Ordinal, _
                    Table.Columns("IstElektronisch").Ordinal _
                }
            Case "Positionen"
                Return New List(Of Integer) From {
                    Table.Columns("SPos").Ordinal, _
                    Table.Columns("FullSPos").Ordinal, _
                    Table.Columns("IstGS").Ordinal, _
                    Table.Columns("ESchlGrpPos").Ordinal, _
                    Table.Columns("ESchlSPos").Ordinal _
                }
            ' Every other table is written with all its non-computed columns.
            Case Else
                Return New List(Of Integer)
        End Select

    End Function


    ''' <summary>
    ''' Builds the three list selects for GetOrderList: headers, installations and link rows.
    ''' Conditions are collected as ' WHERE ...' strings for headers (sqlstatAuftr) and
    ''' installations (sqlstat_ak), turned into id subqueries, and finally each select is restricted
    ''' to those ids. The search text goes into the SQL through GETSQLString.
    ''' </summary>
    Private Function GetSQLCommands(ByVal filter As Common.TransferObjects.OrderFilter) As List(Of String)
        Dim sqlstat_ak As String = ""
        Dim sqlstatAuftr As String = ""
        Dim sqlstatAnl As String = ""
        Dim sqlstatAkak As String = ""

        Dim select_Auftr As String = "SELECT  ID, MatrixAuftragsNr, Kommission, HBN, AuftragsDatum, BestellDatum, WunschTermin, " &
                                        "Hinweis, VersandArtID,AuftragsArtID, KDAuftrStatusID, PRIDARIXAuftrStatusID, PRIDARIXAuftragsNr, " &
                                        "PridarixStatusDatum, PridarixStatusHinweis, Erledigt, KundenNr, AbweichendeKdNr, KundeBekannt, " &
                                        "BestellRolle,  InstallNr, CreateUser, ChangeUser FROM Auftragskopf"

        Dim select_Anl As String = "SELECT ID, AnlagenArt, ProfilAusfuehrung, AnlagenSystem, " &
                                        "SobezKennzahlS, SobezKennzahlZ, AnlagenNr, " &
                                        "KWDDatum, AnlagenDatum, AnlageMitKarte, " &
                                        "SikaAusfuehrung, Elektronik, VorlageAnlagenKopfID, " &
                                        "ERestriktion, CreateUser, ChangeUser FROM AnlagenKopf"

        Dim select_Akak As String = "SELECT AuftragsKopfId, AnlagenKopfId, CreateUser, ChangeUser FROM AuftragsKopf_AnlagenKopf"

        ' With no filter, or an inactive one, the result is three plain selects over all headers,
        ' installations and link rows.
        If filter Is Nothing OrElse Not filter.IsFilterActive Then
            Return New List(Of String) From {select_Auftr, select_Anl, select_Akak}
        Else


            Dim searchstr As String = filter.SearchString
            ' filtertables records which id subqueries exist so far: '0' none, 'Anl' installation
            ' ids only, 'Auftr' header ids only, 'AAA' both.
            Dim filtertables As String = "0"

            Select Case filter.SearchContext
                Case Common.TransferObjects.OrderFilter.SearchContextItem.ObjectName
#Region "Schliessungsnummer"
                    'Filterung auf Schliessungsnummer suchenkontext
                    If Not searchstr.Trim = "" Then
                        ' ObjectName context: an exact match of the text on
                        ' Schliessungen.SchliessungsNr yields the installation ids. Technology,
                        ' state, type, owner and customer status are not applied in this context.
                        sqlstatAnl = String.Format("SELECT DISTINCT Anlagenkopf.ID FROM " &
                                                   "AnlagenKopf INNER JOIN Schliessungen ON AnlagenKopf.ID = Schliessungen.AnlagenKopfID " &
                                                   "WHERE Schliessungen.SchliessungsNr ={0} ",
                                                   GETSQLString(searchstr))

                        filtertables = "Anl"
                    End If
#End Region
                Case Else
                    'Suchfunktion einstellen?
                    If filter.FuzzySearch Then
                        ' FuzzySearch wraps the text in % for the LIKE conditions below. The blank
                        ' checks later trim the % again before testing for emptiness.
                        searchstr = "%" & searchstr & "%"
                    End If

                    'Technologiefilter pruefen
                    Select Case filter.Technology.ToString
                        ' Technology adds a condition on AnlagenKopf columns to sqlstat_ak. Four
                        ' names are recognized; an empty name or any other name adds nothing.
                        Case ""
                            'Ohne Technologie
                        Case "Mechanic"
                            'Mechanik
                            SQLStatBedingungAdd(sqlstat_ak, "(Anlagenkopf.Elektronik = 0 AND Anlagenkopf.AnlagenSystem <> 'R12' AND Anlagenkopf.AnlagenSystem <> 'E')", True)
                        ' Second technology case: Elektronik = 1 with the same two AnlagenSystem
                        ' values, 'R12' and 'E', excluded as in the case before it.
                        Case "PlucCliq"
                            'Elektronik
                            SQLStatBedingungAdd(sqlstat_ak, "(Anlagenkopf.Elektronik = 1 AND Anlagenkopf.AnlagenSystem <> 'R12' AND Anlagenkopf.AnlagenSystem <> 'E')", True)
                        ' The last two technology cases select by AnlagenSystem alone, 'R12' here
                        ' and 'E' in the next case, regardless of Elektronik.
                        Case "Verso"
                            'Verso
                            SQLStatBedingungAdd(sqlstat_ak, "Anlagenkopf.AnlagenSystem = 'R12'", True)
                        Case "ECliq"
                            'ECliq
                            SQLStatBedingungAdd(sqlstat_ak, "Anlagenkopf.AnlagenSystem = 'E'", True)
                    End Select

                    'Erledigte Aufträge filtern
                    If filter.HideDone.GetValueOrDefault Then
                        ' HideDone True excludes headers with Erledigt = 1; GETSQLString turns the
                        ' boxed True into 1.
                        SQLStatBedingungAdd(sqlstatAuftr, String.Format("NOT Auftragskopf.Erledigt = {0}",
                                                                     GETSQLString(filter.HideDone)), True)
                    End If

                    'Auftragsstatus
                    If Not filter.OrderState = "" Then
                        SQLStatBedingungAdd(sqlstatAuftr, String.Format("Auftragskopf.PRIDARIXAuftrStatusID = {0}",
                                                                   GETSQLString(filter.OrderState)), True)

                    End If

                    'Auftragstyp pruefen
                    If Not filter.OrderType = "" Then
                        ' ProdErsatz selects both Prod and ProdErsatz types, with 'd' formatting
                        ' each enum value as its number. Any other type is matched with LIKE
                        ' against the given text.
                        If filter.OrderType = AuftragsArt.ProdErsatz.ToString("d") Then
                            SQLStatBedingungAdd(sqlstatAuftr, String.Format("Auftragskopf.AuftragsArtID in ('{0:d}', '{1:d}')",
                                                                       AuftragsArt.Prod,
                                                                       AuftragsArt.ProdErsatz), True)
                        Else
                            SQLStatBedingungAdd(sqlstatAuftr, String.Format("Auftragskopf.AuftragsArtID LIKE {0}",
                                                                       GETSQLString(filter.OrderType)), True)
                        End If
                    End If

                    'Ersteller-Filter
                    If Not filter.Owner = "" Then
                        SQLStatBedingungAdd(sqlstatAuftr, String.Format("Auftragskopf.CreateUser={0}",
                                                                   GETSQLString(filter.Owner)), True)

                    End If

                    'Kundenstatusfilter
                    If filter.CustomerStatus.Any Then
                        ' CustomerStatusString is inserted as it is, so it must already be a valid
                        ' IN list.
                        SQLStatBedingungAdd(sqlstatAuftr, String.Format("Auftragskopf.KDAuftrStatusID in ({0})", filter.CustomerStatusString), True)
                    End If


                    'Suchtext und Kontext pruefen
                    Select Case filter.SearchContext
                        Case Common.TransferObjects.OrderFilter.SearchContextItem.Alles

                            ' Alles context: the header conditions, the installation conditions
                            ' (their leading ' WHERE' cut off by Substring(6)) and an OR group
                            ' over several text columns are combined into one WHERE. That WHERE is
                            ' used by both id subqueries over the joined tables.
                            If Not searchstr.Trim(New Char() {"%"c}) = "" Then
                                Dim sqlstat As String = sqlstatAuftr
                                If Not sqlstat_ak = "" Then
                                    sqlstat_ak = sqlstat_ak.Substring(6)
                                    SQLStatBedingungAdd(sqlstat, sqlstat_ak, True)
                                End If

                                ' sqlstati starts non-empty, so each later add appends ' OR ...'
                                ' rather than ' WHERE'. With '%ab%' it ends as "(
                                ' Anlagenkopf.AnlagenNr LIKE '%ab%' OR Auftragskopf.HBN LIKE
                                ' '%ab%' OR ... )".
                                Dim sqlstati As String = "( " &
                                                       String.Format("Anlagenkopf.AnlagenNr LIKE {0}", GETSQLString(searchstr))
                                SQLStatBedingungAdd(sqlstati, String.Format("Auftragskopf.HBN LIKE {0}", GETSQLString(searchstr)), False)
                                SQLStatBedingungAdd(sqlstati, String.Format("Auftragskopf.Kommission LIKE {0}", GETSQLString(searchstr)), False)
                                SQLStatBedingungAdd(sqlstati, String.Format("Auftragskopf.Hinweis LIKE {0}", GETSQLString(searchstr)), False)
                                SQLStatBedingungAdd(sqlstati, String.Format("Auftragskopf.PRIDARIXAuftragsNr LIKE {0}", GETSQLString(searchstr)), False)
                                sqlstati &= " )"

                                SQLStatBedingungAdd(sqlstat, sqlstati, True)

                                ' Header ids and installation ids come from the same join and
                                ' WHERE, so only pairs that match together are kept.
                                sqlstatAkak = "SELECT DISTINCT AuftragsKopf.ID FROM AuftragsKopf_AnlagenKopf INNER JOIN " &
                                             "AuftragsKopf ON AuftragsKopf_AnlagenKopf.AuftragsKopfId = AuftragsKopf.ID " &
                                             "INNER JOIN " &
                                             "dbo.AnlagenKopf ON AuftragsKopf_AnlagenKopf.AnlagenKopfId = AnlagenKopf.ID " & sqlstat
                                sqlstatAnl = "SELECT DISTINCT Anlagenkopf.ID FROM AuftragsKopf_AnlagenKopf INNER JOIN " &
                                             "AuftragsKopf ON AuftragsKopf_AnlagenKopf.AuftragsKopfId = AuftragsKopf.ID " &
                                             "INNER JOIN " &
                                             "AnlagenKopf ON AuftragsKopf_AnlagenKopf.AnlagenKopfId = AnlagenKopf.ID " & sqlstat
                                filtertables = "AAA"
                            End If

                        Case Common.TransferObjects.OrderFilter.SearchContextItem.AnlagenNr
                            'Filter pruefen
                            If Not searchstr.Trim(New Char() {"%"c}) = "" Then

                                ' The AnlagenNr context filters installations; the remaining
                                ' contexts below filter header columns.
                                SQLStatBedingungAdd(sqlstat_ak, String.Format("Anlagenkopf.AnlagenNr LIKE {0}", GETSQLString(searchstr)), True)

                            End If

                        Case Common.TransferObjects.OrderFilter.SearchContextItem.HerstellerNr
                            'Filter pruefen
                            If Not searchstr.Trim(New Char() {"%"c}) = "" Then

                                SQLStatBedingungAdd(sqlstatAuftr, String.Format("Auftragskopf.HBN LIKE {0}", GETSQLString(searchstr)), True)

                            End If


                        Case Common.TransferObjects.OrderFilter.SearchContextItem.Hinweis
                            'Filter pruefen
                            If Not searchstr.Trim(New Char() {"%"c}) = "" Then

                                SQLStatBedingungAdd(sqlstatAuftr, String.Format("Auftragskopf.Hinweis LIKE {0}", GETSQLString(searchstr)), True)

                            End If

                        Case Common.TransferObjects.OrderFilter.SearchContextItem.Kommission
                            'Filter pruefen
                            If Not searchstr.Trim(New Char() {"%"c}) = "" Then

                                SQLStatBedingungAdd(sqlstatAuftr, String.Format("Auftragskopf.Kommission LIKE {0}", GETSQLString(searchstr)), True)

                            End If
                    End Select
            End Select

            ' No subquery yet, so they are built from whichever condition strings exist. Example:
            ' a filter with only HideDone has just sqlstatAuftr, which gives a header id subquery
            ' and filtertables 'Auftr'.
            If filtertables = "0" Then
                If Not sqlstat_ak = "" AndAlso Not sqlstatAuftr = "" Then
                    ' With both kinds of conditions, one join query applies them together. The
                    ' header conditions lose their ' WHERE' prefix through Substring(6).
                    sqlstatAnl = String.Format("SELECT DISTINCT Anlagenkopf.ID FROM AuftragsKopf_AnlagenKopf INNER JOIN " &
                                                "AuftragsKopf ON AuftragsKopf_AnlagenKopf.AuftragsKopfId = AuftragsKopf.ID " &
                                                "INNER JOIN " &
                                                "AnlagenKopf ON AuftragsKopf_AnlagenKopf.AnlagenKopfId = AnlagenKopf.ID " &
                                                sqlstat_ak & " AND " & sqlstatAuftr.Substring(6))

                    sqlstatAkak = String.Format("SELECT DISTINCT AuftragsKopf.ID FROM AuftragsKopf_AnlagenKopf INNER JOIN " &
                                                 "AuftragsKopf ON AuftragsKopf_AnlagenKopf.AuftragsKopfId = AuftragsKopf.ID " &
                                                 "INNER JOIN " &
                                                 "dbo.AnlagenKopf ON AuftragsKopf_AnlagenKopf.AnlagenKopfId = AnlagenKopf.ID " &
                                                 sqlstat_ak & " AND " & sqlstatAuftr.Substring(6))

                    filtertables = "AAA"
                Else
                    If Not sqlstat_ak = "" Then
                        ' Installation conditions only: a plain select over AnlagenKopf with those
                        ' conditions.
                        sqlstatAnl = "SELECT DISTINCT Anlagenkopf.ID FROM AnlagenKopf " & sqlstat_ak
                        filtertables = "Anl"
                    ElseIf Not sqlstatAuftr = "" Then
                        sqlstatAkak = "SELECT DISTINCT AuftragsKopf.ID FROM AuftragsKopf " & sqlstatAuftr
                        filtertables = "Auftr"
                    End If
                End If

            End If

            ' Derives the missing side from the link table: installation ids give their header
            ' ids, and header ids give their installation ids.
            Select Case filtertables
                Case "Anl"
                    sqlstatAkak = String.Format("SELECT DISTINCT AuftragsKopf_AnlagenKopf.AuftragsKopfID FROM  AuftragsKopf_AnlagenKopf " &
                                        "WHERE AnlagenkopfID IN ({0})", sqlstatAnl)
                Case "Auftr"
                    sqlstatAnl = String.Format("SELECT DISTINCT AnlagenKopfID FROM  AuftragsKopf_AnlagenKopf " &
                                        "WHERE AuftragskopfID IN ({0})", sqlstatAkak)
            End Select

            ' When sqlstatAkak is still empty (an active filter that produced no condition), the
            ' three selects stay unfiltered. Otherwise the link select keeps only pairs whose two
            ' ends both passed.
            If Not sqlstatAkak = "" Then
                select_Anl &= String.Format(" WHERE ID IN ({0})", sqlstatAnl)
                select_Auftr &= String.Format(" WHERE ID IN ({0})", sqlstatAkak)
                select_Akak &= String.Format(" WHERE AuftragsKopfId IN ({0}) AND AnlagenKopfId in ({1})", sqlstatAkak, sqlstatAnl)
            End If

            Return New List(Of String) From {select_Auftr, select_Anl, select_Akak}
        End If
    End Function


    ''' <summary>
    ''' Builds the ordered DELETE list for one order. It first reads the ids that would no longer be
    ''' reachable once the link rows and the header are gone, then emits the statements from the
    ''' deepest tables up to the header and its addresses. It returns Nothing if reading the ids
    ''' fails.
    ''' </summary>
    Private Function GETSQLCommandsDelete(ByVal auftragsId As Guid) As List(Of String)
        Dim sqlstats As New List(Of String)

        Dim dt_Auftragsadressen As New DataTable
        Dim dt_Anlagenkoepfe As New DataTable
        Dim dt_Anlagenadressen As New DataTable


        ' The ids are read first, on a short-lived connection of their own, because the statements
        ' below delete the link rows these lookups depend on.
        Using con As DbConnection = Database.GetNewOpenConnection()
            Dim trans As DbTransaction = Nothing
            Try
                trans = con.BeginTransaction(IsolationLevel.ReadUncommitted)

                Dim tmpselect As New SqlClient.SqlCommand(String.Format(select_AuftragsadressIDbyAuftrID, auftragsId))
                Database.LoadDataTable(trans, tmpselect, dt_Auftragsadressen)

                tmpselect.CommandText = String.Format(select_AnlagenIDsByAuftrID, auftragsId)
                Database.LoadDataTable(trans, tmpselect, dt_Anlagenkoepfe)

                tmpselect.CommandText = String.Format(select_AnlagenadressIDsByAuftrID, auftragsId)
                Database.LoadDataTable(trans, tmpselect, dt_Anlagenadressen)

                con.Close()
            Catch ex As Exception
                If Not con Is Nothing Then con.Close()
                Return Nothing
            End Try
        End Using

        Dim Auftrags_oder_AnlagenadressIDs As String = ""
        Dim Anlagen_ID As String = ""

        For Each ba As DataRow In dt_Auftragsadressen.Rows
            ' Reads the five role address columns of the header in select order, skipping NULL ids
            ' because they print as empty. Example: only Bearbeiter a1 and Rechnungs a2 set, plus
            ' one installation address a3, gives "'a1','a2','a3'".
            For j As Integer = 0 To 4 'Spalten Index: 0-4
                If ba(j).ToString <> "" Then
                    Auftrags_oder_AnlagenadressIDs &= "'" & ba(j).ToString & ("',")
                End If
            Next
        Next
        For Each aa As DataRow In dt_Anlagenadressen.Rows
            If aa(0).ToString <> "" Then
                Auftrags_oder_AnlagenadressIDs &= "'" & aa(0).ToString & "',"
            End If
        Next
        Auftrags_oder_AnlagenadressIDs = Auftrags_oder_AnlagenadressIDs.Trim(","c)

        For Each ak As DataRow In dt_Anlagenkoepfe.Rows
            ' Installation ids go through GETSQLString, which quotes a Guid.
            Anlagen_ID &= GETSQLString(ak(0)) & (",")
        Next
        Anlagen_ID = Anlagen_ID.Trim(","c)

        ' Statement order matters. Rows reached through the link table and AnlagenKopf go first,
        ' then the order's own child tables, then the link rows, the installations by the
        ' collected ids, the header, and last the addresses the header and installations pointed
        ' to.
        sqlstats.Add(String.Format(delete_TechWerteByAuftrID, auftragsId))
        sqlstats.Add(String.Format(delete_MerkmaleByAuftrID, auftragsId))
        sqlstats.Add(String.Format(delete_PositionenByAuftrID, auftragsId))

        sqlstats.Add(String.Format(delete_EFunctionenByAuftrID, auftragsId))
        sqlstats.Add(String.Format(delete_FunctionenByAuftrID, auftragsId))
        sqlstats.Add(String.Format(delete_EschliessungenByAuftrID, auftragsId))
        sqlstats.Add(String.Format(delete_EGruppenByAuftrID, auftragsId))

        sqlstats.Add(String.Format(delete_SchließungenByAuftrID, auftragsId))

        sqlstats.Add(String.Format(delete_AuftragsdatenByAuftrID, auftragsId))
        sqlstats.Add(String.Format(delete_SikaStringsByAuftrID, auftragsId))

        sqlstats.Add(String.Format(delete_AuftrAnlageByAuftrID, auftragsId))
        ' An order without installations gets no AnlagenKopf statement, since an empty list would
        ' produce IN ().
        If Anlagen_ID <> "" Then
            sqlstats.Add(String.Format(delete_AnlagenkopfByIDs, Anlagen_ID))
        End If

        sqlstats.Add(String.Format(delete_AuftragKopfByAuftrID, auftragsId))
        ' The address delete is likewise left out when neither the header nor its installations
        ' had an address id.
        If Not Auftrags_oder_AnlagenadressIDs = "" Then
            sqlstats.Add(String.Format(delete_AuftrAdressenByIDs, Auftrags_oder_AnlagenadressIDs))
        End If


        Return sqlstats
    End Function

    ''' <summary>
    ''' Returns ids of orders that have an AuftragsDaten entry with the given key, optionally with
    ''' AuftragsDatum after minOrderDate and a given customer status. As an iterator, the query runs
    ''' only when the result is enumerated, and again on each enumeration.
    ''' </summary>
    Public Iterator Function GetOrderIDsByAuftragsdaten(schluessel As String,
                                               minOrderDate As DateTime?,
                                               kdAuftrStatusId As Guid?) As IEnumerable(Of Guid)

        Dim sqlstat As String = "SELECT Auftragskopf.ID FROM [AuftragsKopf] " &
                                "INNER JOIN AuftragsDaten ON AuftragsKopf.ID = AuftragsDaten.AuftragsID where AuftragsDaten.Schluessel = @schluessel"

        Dim cmd As New SqlCommand

        ' Parameter names are given without '@'; the SQL text refers to them as @schluessel and so
        ' on.
        cmd.Parameters.Add(New SqlParameter("schluessel", SqlDbType.NVarChar) With {.Value = schluessel})
        If minOrderDate.HasValue Then
            cmd.Parameters.Add(New SqlParameter("AuftragsDatum", SqlDbType.DateTime) With {.Value = minOrderDate})
            ' The date comparison is strictly greater, so orders dated exactly minOrderDate are
            ' excluded.
            sqlstat &= " AND AuftragsKopf.AuftragsDatum > @AuftragsDatum"
        End If
        If kdAuftrStatusId.HasValue Then
            cmd.Parameters.Add(New SqlParameter("KDAuftrStatusID", SqlDbType.UniqueIdentifier) With {.Value = kdAuftrStatusId.Value})
            sqlstat &= " AND AuftragsKopf.KDAuftrStatusID = @KDAuftrStatusID"
        End If

        cmd.CommandText = sqlstat
        ' The command gets a fresh connection built from the connection string.
        ' DbManagerBase.ExecuteReader reads it, and each value is parsed as a Guid through its
        ' text.
        cmd.Connection = New SqlClient.SqlConnection(Database.ConnectionString)
        'execute
        For Each id In DbManagerBase.ExecuteReader(cmd)
            Yield Guid.Parse(id.ToString)
        Next
    End Function

#End Region

    ''' <summary>
    ''' Bit flags that select which tables GetOrder loads. Single-table values are powers of two,
    ''' and the named combinations are sums of the single flags below them.
    ''' </summary>
    <Flags>
    Public Enum TableLoad As Integer
        Auftragskopf = 1
        Anlagenkopf = 2
        ''' <summary>
        ''' 3 = Auftragskopf (1) + Anlagenkopf (2).
        ''' </summary>
        HeaderView = 3
        Adressen = 4
        AuftragsDaten = 8
        SikaStrings = 16
        Merkmale = 32
        ''' <summary>
        ''' 63 = 1 + 2 + 4 + 8 + 16 + 32, every flag from Auftragskopf through Merkmale.
        ''' </summary>
        FullHeader = 63
        Schliessungen = 64
        Positionen = 128
        EGruppen = 256
        ESchliessungen = 512
        Funktionen = 1024
        EFunktionen = 2048
        ''' <summary>
        ''' 4095 = every bit from 1 to 2048, all single flags except TechnischeWerte.
        ''' </summary>
        FullOrder = 4095
        TechnischeWerte = 4096
        ''' <summary>
        ''' 8191 = FullOrder (4095) + TechnischeWerte (4096).
        ''' </summary>
        FullOrderTw = 8191
        ' The name the main window (008) loads a whole order under.
        AllTables = FullOrderTw
    End Enum

End Class
