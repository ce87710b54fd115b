' Collects database object names and SQL text as string constants in four classes. StoredProcs
' gives each stored procedure name a constant. SqlStatements holds whole T-SQL batches with
' composite-format placeholders. Columns and Parameters hold column names and @-prefixed parameter
' names. Nothing here runs or holds state. Because the members are Const, their values are
' compiled into each calling assembly, so a changed value takes effect there only after that
' assembly is rebuilt.
Imports System.Diagnostics.CodeAnalysis

'''<summary>
''' Klasse, die alle Namen von Stored Procedures enthält
'''</summary>
Public Class StoredProcs

  ''' <summary>
  ''' Each constant name is built from its value: drop the dbo. prefix, split at underscores, keep
  ''' only the first letter of each segment upper-case, and join the segments. For example,
  ''' dbo.Artikel_AlternativeArtikelGruppen_Select gives Artikel + Alternativeartikelgruppen +
  ''' Select. The constants flagged below are the exceptions. Every constant in the Artikel block,
  ''' from here through SubKapitel, names a Select procedure or a Select variant.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAlternativeartikelgruppenSelect As String = "dbo.Artikel_AlternativeArtikelGruppen_Select"
  ''' <summary>
  ''' Every constant in StoredProcs carries this same CA1811 suppression, which silences that
  ''' analyzer report only for the member it stands on. SuppressMessageAttribute is conditional on
  ''' the CODE_ANALYSIS symbol, so the attribute is emitted only when that symbol is defined. A new
  ''' constant needs its own copy of the attribute to stay quiet under analysis.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAnlagenartSelect As String = "dbo.Artikel_AnlagenArt_Select"
  ''' <summary>
  ''' AnlagenArt, AnlagenSystem and ProfilAusfuehrungen each come as the same triple: _Select,
  ''' _SelectByBu and _SelectByBuANDSe. Lowering everything after the first letter folds away the
  ''' mixed case, so SelectByBuANDSe becomes Selectbybuandse.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAnlagenartSelectbybu As String = "dbo.Artikel_AnlagenArt_SelectByBu"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAnlagenartSelectbybuandse As String = "dbo.Artikel_AnlagenArt_SelectByBuANDSe"
  ''' <summary>
  ''' This constant departs from the naming rule. The segment AnlagenArtForNewInstallations would
  ''' give Anlagenartfornewinstallations, but the constant keeps ForNewInstallations in mixed case.
  ''' A name built by applying the rule to the procedure name will therefore miss it, so search for
  ''' the string value instead.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAnlagenartForNewInstallationsSelect As String = "dbo.Artikel_AnlagenArtForNewInstallations_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAnlagenmerkmaleSelect As String = "dbo.Artikel_AnlagenMerkmale_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAnlagensystemSelect As String = "dbo.Artikel_AnlagenSystem_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAnlagensystemSelectbybu As String = "dbo.Artikel_AnlagenSystem_SelectByBu"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAnlagensystemSelectbybuandse As String = "dbo.Artikel_AnlagenSystem_SelectByBuANDSe"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelArtikelSelect As String = "dbo.Artikel_Artikel_Select"
  ''' <summary>
  ''' ArtikelGruppen_Artikel_Select and ArtikelGruppen_Select share their first two segments. The
  ''' extra Artikel segment is the only difference between ArtikelArtikelgruppenArtikelSelect and
  ''' ArtikelArtikelgruppenSelect.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelArtikelgruppenArtikelSelect As String = "dbo.Artikel_ArtikelGruppen_Artikel_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelArtikelgruppenSelect As String = "dbo.Artikel_ArtikelGruppen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelArtikelmerkmaleSelect As String = "dbo.Artikel_ArtikelMerkmale_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelArtikelmerkmalsbezeichnungenSelect As String = "dbo.Artikel_ArtikelMerkmalsBezeichnungen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelAutokorrekturSelect As String = "dbo.Artikel_Autokorrektur_Select"
  ''' <summary>
  ''' The upper-case run in EANAliasse leaves no trace in the constant, which reads Eanaliasse,
  ''' because the rule lowers everything after the first letter of a segment.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelEanaliasseSelect As String = "dbo.Artikel_EANAliasse_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelKapitelSelect As String = "dbo.Artikel_Kapitel_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelKundenartikelSelect As String = "dbo.Artikel_KundenArtikel_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelPreiseSelect As String = "dbo.Artikel_Preise_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelProfilausfuehrungenSelect As String = "dbo.Artikel_ProfilAusfuehrungen_Select"
  ''' <summary>
  ''' This is the third Select, SelectByBu and SelectByBuANDSe triple, matching AnlagenArt and
  ''' AnlagenSystem above.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelProfilausfuehrungenSelectbybu As String = "dbo.Artikel_ProfilAusfuehrungen_SelectByBu"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelProfilausfuehrungenSelectbybuandse As String = "dbo.Artikel_ProfilAusfuehrungen_SelectByBuANDSe"
  ''' <summary>
  ''' SobezKennzahlenS and SobezKennzahlenZ differ only in their last letter, and the lowered s and
  ''' z still keep the two constants apart. Visual Basic identifiers ignore case. So two procedure
  ''' names that differed only in case or in where an underscore falls would map to the same
  ''' identifier, and the class would not compile.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelSobezkennzahlensSelect As String = "dbo.Artikel_SobezKennzahlenS_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelSobezkennzahlenzSelect As String = "dbo.Artikel_SobezKennzahlenZ_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ArtikelSubkapitelSelect As String = "dbo.Artikel_SubKapitel_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAnlagenkopfDelete As String = "dbo.Auftrag_AnlagenKopf_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAnlagenkopfInsert As String = "dbo.Auftrag_AnlagenKopf_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAnlagenkopfSelect As String = "dbo.Auftrag_AnlagenKopf_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAnlagenkopfSelectbyanlagennr As String = "dbo.Auftrag_AnlagenKopf_SelectByAnlagenNr"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAnlagenkopfSelectbyauftragskopfid As String = "dbo.Auftrag_AnlagenKopf_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAnlagenkopfSelectbyid As String = "dbo.Auftrag_AnlagenKopf_SelectByID"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAnlagenkopfUpdate As String = "dbo.Auftrag_AnlagenKopf_Update"
  ''' <summary>
  ''' AuftragsAdressen follows the five-member pattern used by most Auftrag tables: Delete, Insert,
  ''' Select, SelectByAuftragsKopfId and Update. It adds SelectAddressBook as a sixth member.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsadressenDelete As String = "dbo.Auftrag_AuftragsAdressen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsadressenInsert As String = "dbo.Auftrag_AuftragsAdressen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsadressenSelect As String = "dbo.Auftrag_AuftragsAdressen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsadressenSelectaddressbook As String = "dbo.Auftrag_AuftragsAdressen_SelectAddressBook"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsadressenSelectbyauftragskopfid As String = "dbo.Auftrag_AuftragsAdressen_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsadressenUpdate As String = "dbo.Auftrag_AuftragsAdressen_Update"
  ''' <summary>
  ''' AuftragsArt is Select-only, as are Auftragskennzeichen, AuftragsStatus, Laender,
  ''' SchliessungsArt, Sprachen and VersandArt in this block. None of them has an Insert, Update or
  ''' Delete constant here.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsartSelect As String = "dbo.Auftrag_AuftragsArt_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsdatenDelete As String = "dbo.Auftrag_AuftragsDaten_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsdatenInsert As String = "dbo.Auftrag_AuftragsDaten_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsdatenSelect As String = "dbo.Auftrag_AuftragsDaten_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsdatenSelectbyauftragskopfid As String = "dbo.Auftrag_AuftragsDaten_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsdatenUpdate As String = "dbo.Auftrag_AuftragsDaten_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskennzeichenSelect As String = "dbo.Auftrag_Auftragskennzeichen_Select"
  ''' <summary>
  ''' AuftragsKopf_AnlagenKopf is a three-segment family separate from both AuftragsKopf and
  ''' AnlagenKopf. Its constants begin with AuftragAuftragskopfAnlagenkopf, so a prefix search for
  ''' AuftragAuftragskopf returns them as well. It adds SelectWithFilterEx to the five-member set.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfAnlagenkopfDelete As String = "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfAnlagenkopfInsert As String = "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfAnlagenkopfSelect As String = "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfAnlagenkopfSelectbyauftragskopfid As String = "dbo.Auftrag_AuftragsKopf_AnlagenKopf_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfAnlagenkopfSelectwithfilterex As String = "dbo.Auftrag_AuftragsKopf_AnlagenKopf_SelectWithFilterEx"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfAnlagenkopfUpdate As String = "dbo.Auftrag_AuftragsKopf_AnlagenKopf_Update"
  ''' <summary>
  ''' AuftragsKopf has seven procedures: the five-member set plus Lock and SelectByAuftragsArtId.
  ''' SelectByAuftragsKopfId is listed before SelectByAuftragsArtId, so this block is not in strict
  ''' alphabetical order.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfDelete As String = "dbo.Auftrag_AuftragsKopf_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfInsert As String = "dbo.Auftrag_AuftragsKopf_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfLock As String = "dbo.Auftrag_AuftragsKopf_Lock"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfSelect As String = "dbo.Auftrag_AuftragsKopf_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfSelectbyauftragskopfid As String = "dbo.Auftrag_AuftragsKopf_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfSelectbyauftragsartid As String = "dbo.Auftrag_AuftragsKopf_SelectByAuftragsArtId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfUpdate As String = "dbo.Auftrag_AuftragsKopf_Update"
  ''' <summary>
  ''' AuftragsKopfIdExists is a single segment, so Kopf, Id and Exists are all lowered after its
  ''' first letter, giving Auftragskopfidexists.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragskopfidexists As String = "dbo.Auftrag_AuftragsKopfIdExists"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragssperrenDelete As String = "dbo.Auftrag_AuftragsSperren_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragssperrenInsert As String = "dbo.Auftrag_AuftragsSperren_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragssperrenSelect As String = "dbo.Auftrag_AuftragsSperren_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragssperrenSelectbyauftragskopfid As String = "dbo.Auftrag_AuftragsSperren_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragssperrenSelectwithadditionalinfo As String = "dbo.Auftrag_AuftragsSperren_SelectWithAdditionalInfo"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragssperrenUpdate As String = "dbo.Auftrag_AuftragsSperren_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragAuftragsstatusSelect As String = "dbo.Auftrag_AuftragsStatus_Select"
  ''' <summary>
  ''' The constant is named Changeikonstate while its value is dbo.Auftrag_ChangePridarixState, so
  ''' it does not follow the naming rule above. A search for the procedure name finds only the
  ''' string, not the constant name.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragChangeikonstate As String = "dbo.Auftrag_ChangePridarixState"
  ''' <summary>
  ''' This constant shares the Changeikonstate mismatch described above. Only the trailing _V2
  ''' segment, kept as V2, tells the two constants apart.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragChangeikonstateV2 As String = "dbo.Auftrag_ChangePridarixState_V2"
  ''' <summary>
  ''' ChangeStateToDone and DeleteByAuftragsKopfId have no table segment, so each constant is
  ''' Auftrag plus one lowered part.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragChangestatetodone As String = "dbo.Auftrag_ChangeStateToDone"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragDeletebyauftragskopfid As String = "dbo.Auftrag_DeleteByAuftragsKopfId"
  ''' <summary>
  ''' EFunktionen, EGruppen and ESchliessungen each have the five-member set. Funktionen and
  ''' Schliessungen further down use the same words without the leading E. In the constants that E
  ''' is the only difference, as in AuftragEfunktionenDelete versus AuftragFunktionenDelete.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEfunktionenDelete As String = "dbo.Auftrag_EFunktionen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEfunktionenInsert As String = "dbo.Auftrag_EFunktionen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEfunktionenSelect As String = "dbo.Auftrag_EFunktionen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEfunktionenSelectbyauftragskopfid As String = "dbo.Auftrag_EFunktionen_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEfunktionenUpdate As String = "dbo.Auftrag_EFunktionen_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEgruppenDelete As String = "dbo.Auftrag_EGruppen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEgruppenInsert As String = "dbo.Auftrag_EGruppen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEgruppenSelect As String = "dbo.Auftrag_EGruppen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEgruppenSelectbyauftragskopfid As String = "dbo.Auftrag_EGruppen_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEgruppenUpdate As String = "dbo.Auftrag_EGruppen_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEschliessungenDelete As String = "dbo.Auftrag_ESchliessungen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEschliessungenInsert As String = "dbo.Auftrag_ESchliessungen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEschliessungenSelect As String = "dbo.Auftrag_ESchliessungen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEschliessungenSelectbyauftragskopfid As String = "dbo.Auftrag_ESchliessungen_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragEschliessungenUpdate As String = "dbo.Auftrag_ESchliessungen_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragFunktionenDelete As String = "dbo.Auftrag_Funktionen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragFunktionenInsert As String = "dbo.Auftrag_Funktionen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragFunktionenSelect As String = "dbo.Auftrag_Funktionen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragFunktionenSelectbyauftragskopfid As String = "dbo.Auftrag_Funktionen_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragFunktionenUpdate As String = "dbo.Auftrag_Funktionen_Update"
  ''' <summary>
  ''' ImportFehler, like KundenAuftragsStatus below, has only Delete, Insert, Select and Update,
  ''' with no SelectByAuftragsKopfId variant.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragImportfehlerDelete As String = "dbo.Auftrag_ImportFehler_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragImportfehlerInsert As String = "dbo.Auftrag_ImportFehler_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragImportfehlerSelect As String = "dbo.Auftrag_ImportFehler_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragImportfehlerUpdate As String = "dbo.Auftrag_ImportFehler_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragKundenauftragsstatusDelete As String = "dbo.Auftrag_KundenAuftragsStatus_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragKundenauftragsstatusInsert As String = "dbo.Auftrag_KundenAuftragsStatus_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragKundenauftragsstatusSelect As String = "dbo.Auftrag_KundenAuftragsStatus_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragKundenauftragsstatusUpdate As String = "dbo.Auftrag_KundenAuftragsStatus_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragLaenderSelect As String = "dbo.Auftrag_Laender_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragMerkmaleDelete As String = "dbo.Auftrag_Merkmale_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragMerkmaleInsert As String = "dbo.Auftrag_Merkmale_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragMerkmaleSelect As String = "dbo.Auftrag_Merkmale_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragMerkmaleSelectbyauftragskopfid As String = "dbo.Auftrag_Merkmale_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragMerkmaleUpdate As String = "dbo.Auftrag_Merkmale_Update"
  ''' <summary>
  ''' OrderTracking has DeleteAll beside Delete and no SelectByAuftragsKopfId. The two delete
  ''' constants differ only by their Delete and Deleteall endings.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragOrdertrackingDelete As String = "dbo.Auftrag_OrderTracking_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragOrdertrackingDeleteall As String = "dbo.Auftrag_OrderTracking_DeleteAll"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragOrdertrackingInsert As String = "dbo.Auftrag_OrderTracking_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragOrdertrackingSelect As String = "dbo.Auftrag_OrderTracking_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragOrdertrackingUpdate As String = "dbo.Auftrag_OrderTracking_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragPositionenDelete As String = "dbo.Auftrag_Positionen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragPositionenInsert As String = "dbo.Auftrag_Positionen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragPositionenSelect As String = "dbo.Auftrag_Positionen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragPositionenSelectbyauftragskopfid As String = "dbo.Auftrag_Positionen_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragPositionenUpdate As String = "dbo.Auftrag_Positionen_Update"
  ''' <summary>
  ''' Schliessungen adds SelectBySchlNr to the five-member set. Schliessungen_TechnischenWerte below
  ''' is a separate family whose constants also begin with AuftragSchliessungen, so a prefix search
  ''' on that string returns both.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenDelete As String = "dbo.Auftrag_Schliessungen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenInsert As String = "dbo.Auftrag_Schliessungen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenSelect As String = "dbo.Auftrag_Schliessungen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenSelectbyauftragskopfid As String = "dbo.Auftrag_Schliessungen_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenSelectbyschlnr As String = "dbo.Auftrag_Schliessungen_SelectBySchlNr"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenUpdate As String = "dbo.Auftrag_Schliessungen_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenTechnischenwerteDelete As String = "dbo.Auftrag_Schliessungen_TechnischenWerte_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenTechnischenwerteInsert As String = "dbo.Auftrag_Schliessungen_TechnischenWerte_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenTechnischenwerteSelect As String = "dbo.Auftrag_Schliessungen_TechnischenWerte_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenTechnischenwerteSelectbyauftragskopfid As String = "dbo.Auftrag_Schliessungen_TechnischenWerte_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungenTechnischenwerteUpdate As String = "dbo.Auftrag_Schliessungen_TechnischenWerte_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSchliessungsartSelect As String = "dbo.Auftrag_SchliessungsArt_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSikastringsDelete As String = "dbo.Auftrag_SikaStrings_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSikastringsInsert As String = "dbo.Auftrag_SikaStrings_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSikastringsSelect As String = "dbo.Auftrag_SikaStrings_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSikastringsSelectbyauftragskopfid As String = "dbo.Auftrag_SikaStrings_SelectByAuftragsKopfId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSikastringsUpdate As String = "dbo.Auftrag_SikaStrings_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragSprachenSelect As String = "dbo.Auftrag_Sprachen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const AuftragVersandartSelect As String = "dbo.Auftrag_VersandArt_Select"
  ''' <summary>
  ''' In the Benutzer block, Adressen, Filialen, Firmierungen, Kundennummern, Land and
  ''' Vertreter_Haendler each have Delete, Insert, Select, SelectByUserId and Update. This mirrors
  ''' the Auftrag five-member set with a user key in place of the AuftragsKopfId key.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerAdressenDelete As String = "dbo.Benutzer_Adressen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerAdressenInsert As String = "dbo.Benutzer_Adressen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerAdressenSelect As String = "dbo.Benutzer_Adressen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerAdressenSelectbyuserid As String = "dbo.Benutzer_Adressen_SelectByUserId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerAdressenUpdate As String = "dbo.Benutzer_Adressen_Update"
  ''' <summary>
  ''' Benutzer_Benutzer mixes the usual Delete, Insert, Select, SelectById and Update with
  ''' AddAdminUser, AddAllRights, ChangePassword, GrantRightForAllAdmins and Login. Together with
  ''' the Berechtigung family, they are listed alphabetically by the segment after
  ''' Benutzer_Benutzer.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerAddadminuser As String = "dbo.Benutzer_Benutzer_AddAdminUser"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerAddallrights As String = "dbo.Benutzer_Benutzer_AddAllRights"
  ''' <summary>
  ''' Benutzer_Benutzer_Berechtigung (singular) and Benutzer_Berechtigungen (plural) are distinct
  ''' families. Their constants, BenutzerBenutzerBerechtigungDelete and
  ''' BenutzerBerechtigungenDelete, are easy to swap. Only the plural family has
  ''' SelectDescriptionById.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerBerechtigungDelete As String = "dbo.Benutzer_Benutzer_Berechtigung_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerBerechtigungInsert As String = "dbo.Benutzer_Benutzer_Berechtigung_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerBerechtigungSelect As String = "dbo.Benutzer_Benutzer_Berechtigung_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerBerechtigungSelectbyuserid As String = "dbo.Benutzer_Benutzer_Berechtigung_SelectByUserId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerBerechtigungUpdate As String = "dbo.Benutzer_Benutzer_Berechtigung_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerChangepassword As String = "dbo.Benutzer_Benutzer_ChangePassword"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerDelete As String = "dbo.Benutzer_Benutzer_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerGrantrightforalladmins As String = "dbo.Benutzer_Benutzer_GrantRightForAllAdmins"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerInsert As String = "dbo.Benutzer_Benutzer_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerLogin As String = "dbo.Benutzer_Benutzer_Login"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerSelect As String = "dbo.Benutzer_Benutzer_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerSelectbyid As String = "dbo.Benutzer_Benutzer_SelectById"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBenutzerUpdate As String = "dbo.Benutzer_Benutzer_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBerechtigungenDelete As String = "dbo.Benutzer_Berechtigungen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBerechtigungenInsert As String = "dbo.Benutzer_Berechtigungen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBerechtigungenSelect As String = "dbo.Benutzer_Berechtigungen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBerechtigungenSelectbyuserid As String = "dbo.Benutzer_Berechtigungen_SelectByUserId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBerechtigungenSelectdescriptionbyid As String = "dbo.Benutzer_Berechtigungen_SelectDescriptionById"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerBerechtigungenUpdate As String = "dbo.Benutzer_Berechtigungen_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFilialenDelete As String = "dbo.Benutzer_Filialen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFilialenInsert As String = "dbo.Benutzer_Filialen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFilialenSelect As String = "dbo.Benutzer_Filialen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFilialenSelectbyuserid As String = "dbo.Benutzer_Filialen_SelectByUserId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFilialenUpdate As String = "dbo.Benutzer_Filialen_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFirmierungenDelete As String = "dbo.Benutzer_Firmierungen_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFirmierungenInsert As String = "dbo.Benutzer_Firmierungen_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFirmierungenSelect As String = "dbo.Benutzer_Firmierungen_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFirmierungenSelectbyuserid As String = "dbo.Benutzer_Firmierungen_SelectByUserId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerFirmierungenUpdate As String = "dbo.Benutzer_Firmierungen_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerKundennummernDelete As String = "dbo.Benutzer_Kundennummern_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerKundennummernInsert As String = "dbo.Benutzer_Kundennummern_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerKundennummernSelect As String = "dbo.Benutzer_Kundennummern_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerKundennummernSelectbyuserid As String = "dbo.Benutzer_Kundennummern_SelectByUserId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerKundennummernUpdate As String = "dbo.Benutzer_Kundennummern_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerLandDelete As String = "dbo.Benutzer_Land_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerLandInsert As String = "dbo.Benutzer_Land_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerLandSelect As String = "dbo.Benutzer_Land_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerLandSelectbyuserid As String = "dbo.Benutzer_Land_SelectByUserId"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerLandUpdate As String = "dbo.Benutzer_Land_Update"
  ''' <summary>
  ''' The value ends in SelectByUserID with an upper-case ID, unlike the SelectByUserId of its
  ''' siblings. The constant still reads Selectbyuserid like theirs, because the rule lowers the
  ''' whole segment.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerVertreterHaendlerDelete As String = "dbo.Benutzer_Vertreter_Haendler_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerVertreterHaendlerInsert As String = "dbo.Benutzer_Vertreter_Haendler_Insert"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerVertreterHaendlerSelect As String = "dbo.Benutzer_Vertreter_Haendler_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerVertreterHaendlerSelectbyuserid As String = "dbo.Benutzer_Vertreter_Haendler_SelectByUserID"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const BenutzerVertreterHaendlerUpdate As String = "dbo.Benutzer_Vertreter_Haendler_Update"
  ''' <summary>
  ''' Management procedures come singly rather than in Select, Insert, Update and Delete sets.
  ''' Statistics pairs CreateStatistics with DeleteStatistics, while indexes pair CreateIndizes with
  ''' DeleteIndex, so the two names do not match word for word.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ManagementCreateindizes As String = "dbo.Management_CreateIndizes"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ManagementCreatestatistics As String = "dbo.Management_CreateStatistics"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ManagementDeleteindex As String = "dbo.Management_DeleteIndex"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ManagementDeletestatistics As String = "dbo.Management_DeleteStatistics"
  ''' <summary>
  ''' GetDBVersion and GetDataVersion give Getdbversion and Getdataversion. The upper-case DB is
  ''' lost, so the two constants differ only in the letters after Getd.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ManagementGetdbversion As String = "dbo.Management_GetDBVersion"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ManagementGetdataversion As String = "dbo.Management_GetDataVersion"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const ManagementOptimizedatabase As String = "dbo.Management_OptimizeDatabase"
  ''' <summary>
  ''' StoredSikas has no area segment in front, so its constants start directly with Storedsikas.
  ''' Its members are listed Select, Update, Delete, Insert, SelectByUsedStatus rather than
  ''' alphabetically like the blocks above, so list order cannot be used to locate an entry.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const StoredsikasSelect As String = "dbo.StoredSikas_Select"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const StoredsikasUpdate As String = "dbo.StoredSikas_Update"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const StoredsikasDelete As String = "dbo.StoredSikas_Delete"
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const StoredsikasInsert As String = "dbo.StoredSikas_Insert"
  ''' <summary>
  ''' SelectByUsedStatus is the only keyed select of StoredSikas.
  ''' </summary>
  <SuppressMessage("Microsoft.Performance", "CA1811")>
  Public Const StoredsikasSelectbyusedstatus As String = "dbo.StoredSikas_SelectByUsedStatus"

End Class

''' <summary>
''' Klasse, die alle SQL Statements enthält
''' </summary>
Public Class SqlStatements

  ''' <summary>
  ''' Composite-format template: {0} is compared with sysdatabases.NAME and {1} with the login name,
  ''' so both must be filled before the batch runs. SET NOCOUNT ON keeps row-count messages out, so
  ''' the final SELECT yields one row with DbExists, UserExists and UserDbName. Both bit flags start
  ''' at 0 and become 1 only on a match. UserDbName is the login's default database from a scalar
  ''' subquery on sys.syslogins, so it is NULL when no login named {1} exists.
  ''' </summary>
  Public Const DbUserInstallState As String =
    "SET NOCOUNT ON;" & vbCrLf &
    "DECLARE @DbExists AS bit;" & vbCrLf &
    "DECLARE @UserExists AS bit;" & vbCrLf &
    "DECLARE @UserDbName AS nvarchar(128);" & vbCrLf &
    "SET @DbExists = 0;" & vbCrLf &
    "IF EXISTS(SELECT * FROM sysdatabases WHERE NAME = '{0}')" & vbCrLf &
    "BEGIN" & vbCrLf &
    vbTab & "SET @DbExists = 1;" & vbCrLf &
    "END" & vbCrLf &
    "SET @UserExists = 0;" & vbCrLf &
    "IF EXISTS(SELECT * FROM dbo.syslogins WHERE [name] = '{1}')" & vbCrLf &
    "BEGIN" & vbCrLf &
    vbTab & "SET @UserExists = 1;" & vbCrLf &
    "END" & vbCrLf &
    "SET @UserDbName = (SELECT dbname FROM sys.syslogins WHERE name = '{1}');" & vbCrLf &
    "SELECT @DbExists AS DbExists, @UserExists AS UserExists, @UserDbName AS UserDbName;"

  ''' <summary>
  ''' This batch returns the same three columns as DbUserInstallState, but it uses only {0}. The
  ''' login checked is SYSTEM_USER, the one the connection itself runs under, and UserDbName is an
  ''' empty string rather than a looked-up value. A caller reading the three columns by name can
  ''' therefore handle both statements alike.
  ''' </summary>
  Public Const DbSspiInstallState As String =
    "SET NOCOUNT ON;" & vbCrLf &
    "DECLARE @DbExists AS bit;" & vbCrLf &
    "DECLARE @UserExists AS bit;" & vbCrLf &
    "SET @DbExists = 0;" & vbCrLf &
    "IF EXISTS(SELECT * FROM sysdatabases WHERE NAME = '{0}')" & vbCrLf &
    "BEGIN" & vbCrLf &
    vbTab & "SET @DbExists = 1;" & vbCrLf &
    "END" & vbCrLf &
    "SET @UserExists = 0;" & vbCrLf &
    "IF EXISTS(SELECT * FROM dbo.syslogins WHERE [name] = (SELECT SYSTEM_USER))" & vbCrLf &
    "BEGIN" & vbCrLf &
    vbTab & "SET @UserExists = 1;" & vbCrLf &
    "END" & vbCrLf &
    "SELECT @DbExists AS DbExists, @UserExists AS UserExists, '' AS UserDbName;"

  ''' <summary>
  ''' Lists each database name for which HAS_DBACCESS returns 1 for the current connection. GROUP BY
  ''' on the name yields each database once, and HAVING applies the access test after grouping.
  ''' </summary>
  Public Const DbUserDatabaseAccesses As String =
    "SELECT [name] FROM [master].[sys].[sysdatabases] " &
    "GROUP BY [name] HAVING HAS_DBACCESS([name]) = 1"

  ''' <summary>
  ''' ORs the dbcreator and sysadmin bit columns of the current login, so the single value is 1 if
  ''' the login holds either role and 0 if it holds neither. If SYSTEM_USER matches no row in
  ''' syslogins, the query returns no row rather than 0.
  ''' </summary>
  Public Const DbUserHasCreateDbRights As String =
    "SELECT dbcreator | sysadmin FROM [master].[sys].[syslogins] " &
    "WHERE [name] = (SELECT SYSTEM_USER) "

End Class

''' <summary>
''' Klasse, die alle Spaltennamen für Daten-Schema-Dateien enthält
''' </summary>
Public Class Columns
  ''' <summary>
  ''' ColumnNameSprachenID and ColumnNameID both hold ID, so either one resolves to the same column
  ''' name. Changing one of them does not change the other.
  ''' </summary>
  Public Const ColumnNameCreateUser As String = "CreateUser"
  Public Const ColumnNameChangeUser As String = "ChangeUser"
  Public Const ColumnNameSprachenID As String = "ID"
  Public Const ColumnNameSprachenBezeichnung As String = "Bezeichnung"
  Public Const ColumnNameSprachenIsobezeichnung As String = "ISOBezeichnung"
  Public Const ColumnNameID As String = "ID"
  Public Const ColumnNameBezeichnungsid As String = "BezeichnungsID"
  Public Const ColumnNameErsetzenDurch As String = "ErsetzenDurch"
  ''' <summary>
  ''' This value is the same text as the key segment in the ByAuftragsKopfId procedure names and,
  ''' with @ in front, as Parameters.AuftragssperrenAuftragskopfid.
  ''' </summary>
  Public Const Auftragskopfid As String = "AuftragsKopfId"
End Class

''' <summary>
''' Klasse, die alle Parameter enthält
''' </summary>
Public Class Parameters
  Public Const LanguageID As String = "@SpracheID"
  Public Const ID As String = "@ID"
  Public Const ChangeUser As String = "@ChangeUser"
  Public Const ReturnValue As String = "@RETURN_VALUE"
  Public Const AuftragssperrenBenutzerid As String = "@BenutzerId"
  Public Const AuftragssperrenAuftragskopfid As String = "@AuftragsKopfId"
  Public Const AuftragssperrenInstallationsnr As String = "@InstallationsNr"
  Public Const AuftragssperrenSessionid As String = "@SessionId"
  Public Const UserLoginname As String = "@AnmeldeName"
  Public Const UserPasswordHash As String = "@PasswortHash"
  Public Const UserPasswordHashOld As String = "@OldPasswortHash"
  Public Const UserPasswordHashNew As String = "@NewPasswortHash"
  Public Const UserUserExists As String = "@BenutzerExistiert"
  Public Const UserUserSurname As String = "@Nachname"
End Class
