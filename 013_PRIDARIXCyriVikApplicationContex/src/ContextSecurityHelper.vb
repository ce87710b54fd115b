Imports System.Threading
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums

''' <summary>
''' The rights checks of the screens: each May* asks whether the current user's principal (set by
''' UserManager.Login, its roles are the right keys of UserRights) holds the right that the job needs.
''' </summary>
Public NotInheritable Class ContextSecurityHelper

    Private Sub New()
    End Sub

    Private Shared Function HasRight(right As String) As Boolean
        Dim principal = Thread.CurrentPrincipal
        Return principal IsNot Nothing AndAlso principal.IsInRole(right)
    End Function

    Public Shared Function MayOpenOrder() As Boolean
        Return HasRight(UserRights.AUFTRAEGE_ANSEHEN)
    End Function

    Public Shared Function MayViewOrderHead() As Boolean
        Return HasRight(UserRights.AUFTRAEGE_ANSEHEN)
    End Function

    Public Shared Function MayViewOrderItems() As Boolean
        Return HasRight(UserRights.AUFTRAEGE_ANSEHEN)
    End Function

    Public Shared Function MayViewFunctions() As Boolean
        Return HasRight(UserRights.AUFTRAEGE_ANSEHEN)
    End Function

    Public Shared Function MayViewSummary() As Boolean
        Return HasRight(UserRights.AUFTRAEGE_ANSEHEN)
    End Function

    Public Shared Function MayViewMassDetermination() As Boolean
        Return HasRight(UserRights.AUFTRAEGE_ANSEHEN)
    End Function

    Public Shared Function MayUpdateOrderStates() As Boolean
        Return HasRight(UserRights.AUFTRAEGE_ANSEHEN)
    End Function

    Public Shared Function MayViewOrderTracking() As Boolean
        Return HasRight(UserRights.ORDERTRACKING_EINSEHEN)
    End Function

    Public Shared Function MayCreateOrder() As Boolean
        Return HasRight(UserRights.AUFTRAG_ANLEGEN)
    End Function

    ''' <summary>Duplicating copies the open order: there must be one.</summary>
    Public Shared Function MayDuplicate() As Boolean
        Return HasRight(UserRights.AUFTRAG_ANLEGEN) AndAlso CyriVikContext.Current.CurrentOrder IsNot Nothing
    End Function

    ''' <summary>Changing the open order needs its lock, which this client holds unless another one opened it.</summary>
    Public Shared Function MayChangeOrder() As Boolean
        Return HasRight(UserRights.AUFTRAG_BEARBEITEN) AndAlso CyriVikContext.Current.IsCurrentOrderLocked
    End Function

    ''' <summary>Saving writes the open order: it must be changeable (MayChangeOrder).</summary>
    Public Shared Function MaySave() As Boolean
        Return MayChangeOrder()
    End Function

    Public Shared Function MayDeleteOrder() As Boolean
        Return HasRight(UserRights.AUFTRAG_LOESCHEN)
    End Function

    Public Shared Function MayArchiveOrder() As Boolean
        Return HasRight(UserRights.AUFTRAG_ARCHIVIEREN)
    End Function

    Public Shared Function MayMoveOrder() As Boolean
        Return HasRight(UserRights.AUFTRAG_VERSCHIEBEN)
    End Function

    Public Shared Function MayCreateOrdersForOthers() As Boolean
        Return HasRight(UserRights.AUFTRAG_IM_NAMEN_VOM_HAENDLER)
    End Function

    ''' <summary>Electronic (A4) orders: the right the PlusCliq extension demands.</summary>
    Public Shared Function MayCreateElectronicOrders() As Boolean
        Return HasRight(UserRights.A4_AUFTRAEGE_ERSTELLEN)
    End Function

    Public Shared Function MayCreateCliqGoOrders() As Boolean
        Return HasRight(UserRights.CliqGoAuftraegeErstellen)
    End Function

    Public Shared Function MayCreateSVAInstallations() As Boolean
        Return HasRight(UserRights.SVA_ANLAGEN)
    End Function

    Public Shared Function MayDocumentSVA() As Boolean
        Return HasRight(UserRights.DocumentSVA)
    End Function

    Public Shared Function MayGetLockingPlans() As Boolean
        Return HasRight(UserRights.ANLAGENDATEN_ANFORDERN)
    End Function

    ''' <summary>The security card is read to request installation data with it.</summary>
    Public Shared Function MayReadSecurityCard() As Boolean
        Return HasRight(UserRights.ANLAGENDATEN_ANFORDERN)
    End Function

    Public Shared Function MaySaveSikas() As Boolean
        Return HasRight(UserRights.SAVE_SIKAS)
    End Function

    Public Shared Function MayUseSavedSikas() As Boolean
        Return HasRight(UserRights.USE_SAVED_SIKAS)
    End Function

    Public Shared Function MaySeePridarixIntern() As Boolean
        Return HasRight(UserRights.AUFRUF_PRIDARIX_INTERN)
    End Function

    Public Shared Function MayExportTechVals() As Boolean
        Return HasRight(UserRights.EXPORT_TW)
    End Function

    Public Shared Function MayExportData() As Boolean
        Return HasRight(UserRights.EXPORT_DATA)
    End Function

    Public Shared Function MayExportMassDetermination() As Boolean
        Return HasRight(UserRights.EXPORT_DATA)
    End Function

    Public Shared Function MayUserUpdate() As Boolean
        Return HasRight(UserRights.UPDATES_INSTALLIEREN)
    End Function

    Public Shared Function MayManageUser() As Boolean
        Return HasRight(UserRights.BENUTZER_VERWALTUNG)
    End Function

    Public Shared Function MayOptimizeDatabase() As Boolean
        Return HasRight(UserRights.BENUTZER_VERWALTUNG)
    End Function

    ''' <summary>
    ''' Sending needs the send right, and an order is sent while it is new (status "n" or none);
    ''' internal users send in any status. A data request (order type Datenanforderung) also needs
    ''' the right to request installation data.
    ''' </summary>
    Public Shared Function MaySendOrder(orderTypeId As String, orderStateId As String) As Boolean
        If Not HasRight(UserRights.AUFTRAG_VERSENDEN) Then Return False

        Dim orderType As AuftragsArt
        If [Enum].TryParse(orderTypeId, orderType) AndAlso orderType = AuftragsArt.Datenanforderung _
            AndAlso Not (HasRight(UserRights.ANLAGENDATEN_ANFORDERN) OrElse HasRight(UserRights.ANLAGENDATEN_OHNE_SIKA_ANFORDERN)) Then
            Return False
        End If

        If MaySeePridarixIntern() Then Return True
        Return String.IsNullOrEmpty(orderStateId) OrElse orderStateId.Trim() = "n"
    End Function

End Class
