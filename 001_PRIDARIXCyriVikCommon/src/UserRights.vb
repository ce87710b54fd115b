''' <summary>
''' Defines the string keys of user rights. DefaultRights builds a new dictionary on every read,
''' mapping a subset of these keys to resource text ids cast to Integer, so callers may change the
''' returned dictionary without affecting later reads. Constants left out of that map, such as
''' SendOrders' neighbours MoveOrders-related SAVE_SIKAS or EXPORT_DATA, have no default text id
''' there. Keys are the constant values, not the German identifiers, so lookups must use the values,
''' for example "ViewOrders" for AUFTRAEGE_ANSEHEN.
''' </summary>
Public Class UserRights
    Public Const AUFTRAEGE_ANSEHEN As String = "ViewOrders"
    Public Const AUFTRAG_ANLEGEN As String = "CreateOrders"
    Public Const AUFTRAG_BEARBEITEN As String = "EditOrders"
    Public Const AUFTRAG_VERSENDEN As String = "SendOrders"
    Public Const AUFTRAG_ARCHIVIEREN As String = "ArchiveOrders"
    Public Const AUFTRAG_LOESCHEN As String = "DeleteOrders"
    Public Const AUFTRAG_AUSSCHECKEN As String = "checkout"
    Public Const AUFTRAG_VERSCHIEBEN As String = "MoveOrders"
    Public Const AUFTRAGSSTATUS_UMSETZTEN As String = "ChangeStatus"
    Public Const ANLAGENDATEN_ANFORDERN As String = "GetInstData"
    Public Const ANLAGENDATEN_OHNE_SIKA_ANFORDERN As String = "GetInstDataOhneSika"
    Public Const AUFTRAEGE_DRUCKEN As String = "PrintOrders"
    <Obsolete("keine Verwendung mehr ab Version 2.8.3")>
    Public Const MultipleSikaUse As String = "MultipleSikaUse"
    Public Const AUFTRAG_IM_NAMEN_VOM_HAENDLER As String = "OrderForDealer"
    Public Const ORDERTRACKING_EINSEHEN As String = "ViewOrderTracking"
    Public Const UPDATES_INSTALLIEREN As String = "DoUpdates"
    Public Const BENUTZER_VERWALTUNG As String = "UserAdmin"
    <Obsolete("keine Verwendung mehr ab Version 2.8.3")>
    Public Const AdressenEditieren As String = "EditAdresses"
    <Obsolete("keine Verwendung mehr ab Version 2.8.4")>
	Public Const VERSO_AUFTRAEGE As String = "VersoOrders"
    <Obsolete("keine Verwendung mehr ab Version 2.8.3")>
    Public Const SeeVersoArtikle As String = "SeeVersoArtikle"
    Public Const A4_AUFTRAEGE_ERSTELLEN As String = "A4Orders"
	Public Const SVA_ANLAGEN As String = "SVA"
    Public Const DocumentSVA As String = "DocumentSVA"
    Public Const EXPORT_DATA As String = "ExportData"
    Public Const CliqGoAuftraegeErstellen As String = "CliqGoOrders"
	Public Const AUFRUF_PRIDARIX_INTERN As String = "IKONintern"
	Public Const RequestBeglaubigungen As String = "RequestBeglaubigungen"
    Public Const SAVE_SIKAS As String = "SaveSikas"
    Public Const USE_SAVED_SIKAS As String = "UseSavedSikas"

    Public Const EXPORT_TW As String = "ExportTW"
    Public Const orderfromIKONDE As String = "00orderfromPRIDARIX.DE"
    Public Const orderfromNEMEFNL As String = "04orderfromMIVIRO.NL"
    Public Const orderfromLITTOBE As String = "05orderfromALDEBEX.BE"
    Public Const orderfromLIPSNL As String = "06orderfromLIPS.NL"
    Public Const orderfromKESOCH As String = "07orderfromIXTALIN.CH"
    Public Const orderfromEFFEFFFR As String = "08orderfromBRADETRO.FR"
    Public Const orderfromTELTATIXFR As String = "09orderfromTELTATIX.FR"
    Public Const orderfromAAAU As String = "10orderfromAA.AU"

    Public Shared ReadOnly Property DefaultRights As Dictionary(Of String, Integer)
        Get
            Return New Dictionary(Of String, Integer) From {
                    {UserRights.AUFTRAEGE_ANSEHEN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_AUFTRAEGE_ANSEHEN)},
                    {UserRights.AUFTRAG_ANLEGEN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_AUFTRAG_ANLEGEN)},
                    {UserRights.AUFTRAG_BEARBEITEN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_AUFTRAG_BEARBEITEN)},
                    {UserRights.AUFTRAG_VERSENDEN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_AUFTRAG_SENDEN)},
                    {UserRights.AUFTRAG_ARCHIVIEREN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_AUFTRAG_ARCHIV)},
                    {UserRights.AUFTRAG_LOESCHEN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_AUFTRAG_LOESCHEN)},
                    {UserRights.AUFTRAG_AUSSCHECKEN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_AUFTRAG_CHECKOUT)},
                    {UserRights.AUFTRAG_VERSCHIEBEN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_AUFTRAG_VERSCHIEBEN)},
                    {UserRights.AUFTRAGSSTATUS_UMSETZTEN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_STATUS_UMSETZTEN)},
                    {UserRights.ANLAGENDATEN_ANFORDERN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_ANLAGENDATEN_ANFORDERN)},
                    {UserRights.AUFTRAEGE_DRUCKEN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_AUFTRAEGE_DRUCKEN)},
                    {UserRights.RequestBeglaubigungen, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_BEGLAUBIGUNGEN)},
                    {UserRights.UPDATES_INSTALLIEREN, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_UPDATES)},
                    {UserRights.BENUTZER_VERWALTUNG, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_USER_ADMIN)},
                    {UserRights.orderfromIKONDE, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_00_ORDER_FROM_PRIDARIX_DE)},
                    {UserRights.USE_SAVED_SIKAS, CInt(ResourceTexts.ResourceTextId.IDMELD_USERRIGHTS_USE_SAVED_SIKAS)}
                    }
        End Get
    End Property
End Class
