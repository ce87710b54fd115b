Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database

''' <summary>
''' The members of OrderManager that the views, forms and the other pieces call and that no piece
''' holds: loading, locking and the address book go to DbManager.OrderManager, the calls to the
''' order service go through WS.ClientWSProxy with the user's AuthInfo, as the rest of
''' OrderManager does.
''' </summary>
Partial Public Class OrderManager
    Inherits ManagerBase

    Shared Sub New()
        ' The business units of each manufacturer; the codes 4 to 10 of ArtikelBu are those of
        ' Hersteller.
        HerstellerBuDic = New Dictionary(Of Hersteller, ArtikelBu()) From {
            {Hersteller.PRIDARIX, {ArtikelBu.Objekt, ArtikelBu.Serie, ArtikelBu.Sonstiges}},
            {Hersteller.Nemef, {ArtikelBu.Nemef}},
            {Hersteller.Litto, {ArtikelBu.Litto}},
            {Hersteller.Lips, {ArtikelBu.Lips}},
            {Hersteller.Keso, {ArtikelBu.Keso}},
            {Hersteller.effeffFrance, {ArtikelBu.EffeffFrance}},
            {Hersteller.Vachette, {ArtikelBu.Vachette}},
            {Hersteller.AaAustria, {ArtikelBu.AaAustria}}}

        ' Features of a position that belong to the position, not to its article, and so stay
        ' when the article is changed or cleared.
        MerkmaleToKeepFromDeleting = New List(Of String) From {
            TableValues.Merkmale.SeiteZeileKomplett,
            TableValues.Merkmale.PositionsLineColor,
            TableValues.Merkmale.ComplaintReason,
            TableValues.Merkmale.LieferKlammer,
            TableValues.Merkmale.FactoryPositionIndex,
            TableValues.Merkmale.IsCustDoc,
            TableValues.Merkmale.CustDocCustNo,
            TableValues.Merkmale.CustDocCommission,
            TableValues.Merkmale.CustDocOrderNo,
            TableValues.Merkmale.OriginalPosId,
            TableValues.Merkmale.IsDummyPosition,
            TableValues.Merkmale.MerkmalConfirmedAuftragsKennz,
            TableValues.Merkmale.Oldspos,
            TableValues.Merkmale.Oldschlnr,
            TableValues.Merkmale.Teilung,
            TableValues.Merkmale.OriginalesAuftragskennzeichen,
            TableValues.Merkmale.ZylinderGruppenKennz,
            TableValues.Merkmale.Status}

        DicArtikelStrings = New List(Of String)
    End Sub

#Region "New, load, lock"

    Public Function GetNewOrder() As DsAuftrag
        Return DbManager.OrderManager.GetNewOrder()
    End Function

    ''' <summary>
    ''' A new order with one header of the given type, prepared for the user.
    ''' </summary>
    Public Function GetNewOrder(auftragsArt As AuftragsArt, curUser As DsBenutzer.BenutzerRow, userConfig As UserConfigNeu.UserConfig) As DsAuftrag
        Dim order As DsAuftrag = GetNewOrder()
        AddNewAuftragsKopfRow(order, auftragsArt, TableValues.Auftragsstatus.NewOrder, curUser, userConfig)
        Return order
    End Function

    ''' <summary>
    ''' Locks the order for the user and loads it. isLocked tells whether this client holds the
    ''' lock; when another one holds it, the order is loaded all the same (to be shown read-only).
    ''' </summary>
    Public Function GetOrderByAuftragsKopfId(benutzerId As Guid, auftragsKopfId As Guid,
                                             Optional installationsNr As Guid = Nothing,
                                             Optional sessionId As Guid = Nothing,
                                             Optional ByRef isLocked As Boolean = False) As DsAuftrag
        isLocked = DbManager.OrderManager.LockOrder(benutzerId, auftragsKopfId, installationsNr, sessionId)
        Return DbManager.OrderManager.GetOrderByAuftragsKopfId(auftragsKopfId)
    End Function

    Public Function GetOrderByAuftragsKopfIdWithoutLocking(auftragsKopfId As Guid) As DsAuftrag
        Return DbManager.OrderManager.GetOrderByAuftragsKopfId(auftragsKopfId)
    End Function

    Public Function GetOrder(tables As DbOrderManager.TableLoad, ParamArray auftragsKopfIds() As Guid) As DsAuftrag
        Return DbManager.OrderManager.GetOrder(tables, auftragsKopfIds)
    End Function

    Public Function GetOrderheaderById(auftragsKopfId As Guid) As DsAuftrag
        Return DbManager.OrderManager.GetOrderHeader(auftragsKopfId)
    End Function

    Public Function GetOrderList(filter As TransferObjects.OrderFilter) As DsAuftrag
        Return DbManager.OrderManager.GetOrderList(filter)
    End Function

    Public Function GetOrdersByAuftragsArtId(auftragsArtId As String) As DsAuftrag.AuftragsKopfDataTable
        Return DbManager.OrderManager.GetOrdersByAuftragsArtId(auftragsArtId)
    End Function

    Public Function UnlockOrder(auftragsKopfId As Guid) As Boolean
        Return DbManager.OrderManager.UnlockOrder(auftragsKopfId)
    End Function

    Public Function MarkOrderAsDone(auftragsKopfId As Guid) As Integer
        Return DbManager.OrderManager.MarkOrderAsDone(auftragsKopfId, CurrentUserName())
    End Function

    ''' <summary>
    ''' Saves the order and sets the user as its last editor.
    ''' </summary>
    Public Sub UpdateOrder(ds As DsAuftrag, user As DsBenutzer.BenutzerRow)
        UpdateOrder(ds, user, True)
    End Sub

    Public Function ChangePridarixOrderState_V2(status As AuftragsStatus_V2) As Integer
        Return DbManager.OrderManager.ChangePridarixOrderState_V2(status.AuftragsID, status.Status, status.StatusDatum, status.StatusHinweis, status.PRIDARIXAuftrNr)
    End Function

    Private Shared Function CurrentUserName() As String
        Dim principal = Threading.Thread.CurrentPrincipal
        If principal Is Nothing OrElse principal.Identity Is Nothing Then Return String.Empty
        Return principal.Identity.Name
    End Function

    Public Function GetAnlagenKopfByAnlagenNr(anlagenNr As String) As DsAuftrag.AnlagenKopfDataTable
        Return DbManager.OrderManager.GetAnlagenKopfByAnlagenNr(anlagenNr)
    End Function

    ''' <summary>
    ''' The next free position (SPos and its indicator) among the order's closures, counted among
    ''' the group keys or among the other closures.
    ''' </summary>
    Private Shared Function GetNextFreePos(order As DsAuftrag, isGroupKey As Boolean) As FullSPos
        Return order.Schliessungen.GetNextFreeSpos(isGroupKey)
    End Function

#End Region

#Region "Address book"

    Public Function GetAddressBook() As DsAuftrag.AuftragsAdressenDataTable
        Return DbManager.OrderManager.GetAddressBook()
    End Function

    Public Sub UpdateAddressBoock(addressBook As DsAuftrag.AuftragsAdressenDataTable)
        AddUserBeforeUpdate(addressBook)
        DbManager.OrderManager.UpdateAddressBook(addressBook)
    End Sub

    Public Function GetObjectAdresses(searchString As String) As DataTable
        Return DbManager.OrderManager.GetObjectAdresses(searchString)
    End Function

    Public Function GetUsedObjectAdressesByAnlage(anlagennummer As String) As DsAuftrag.AuftragsAdressenDataTable
        Return DbManager.OrderManager.GetUsedObjectAdressesByAnlage(anlagennummer)
    End Function

    Public Function AssociatAdressWithInstallation(anlagennummer As String, adresse As DsAuftrag.AuftragsAdressenRow) As Boolean
        Return DbManager.OrderManager.AssociatAdressWithInstallation(anlagennummer, adresse)
    End Function

    Public Function DeleteAdressWithInstallation(anlagennummer As String, adresse As DsAuftrag.AuftragsAdressenRow) As Boolean
        Return DbManager.OrderManager.DeleteAdressWithInstallation(anlagennummer, adresse)
    End Function

    Public Function GetAssociatedAdressForInstallation(anlagennummer As String) As DsAuftrag.AuftragsAdressenRow
        Return DbManager.OrderManager.GetAssociatedAdressForInstallation(anlagennummer)
    End Function

    Public Function GetAssociatedAdressForInstallation(adressbuchId As Guid) As String
        Return DbManager.OrderManager.GetAssociatedAdressForInstallation(adressbuchId)
    End Function

    Public Function GetAssociatedAdressForInstallations() As DsAuftrag
        Return DbManager.OrderManager.GetAssociatedAdressForInstallations()
    End Function

#End Region

#Region "Authentication"

    ''' <summary>
    ''' The AuthInfo that goes with every call to the order service: the company's customer
    ''' number, its installation (company) id, its confirmed licence type and activation code, the
    ''' company's rights (every right of the user's data set, the list UpdateRechte takes back from
    ''' the answer) and the program and database versions.
    ''' </summary>
    Public Shared Function GetAuthorizationInfoForUser(user As DsBenutzer.BenutzerRow) As AuthInfo
        CheckObjectIsNotNull(user, "user")

        Dim info As New AuthInfo With {
            .KundenNr = user.KundenNr,
            .InstID = user.InstallationsId,
            .Rechte = String.Join(",", user.MyDataSet.Berechtigungen.Where(Function(r) r.IsValid()).Select(Function(r) r.ID & "$" & r.BezeichnungsID)),
            .ProgramVersion = CyriVikVersion.ProductVersion.ToString,
            .DatabaseVersion = CyriVikVersion.DatabaseVersion.ToString,
            .Status = AuthStatus.Angelegt}

        Dim firm As DsBenutzer.FirmierungenRow = If(user.FilialenRow Is Nothing, Nothing, user.FilialenRow.FirmierungenRow)
        If firm IsNot Nothing Then
            info.Lizenztyp = firm.BestaetigteRolleEnum
            If Not firm.IsFreischaltCodeNull Then info.Freischaltcode = firm.FreischaltCode
            If firm.KundeBekannt Then info.Status = AuthStatus.Authentifiziert
        End If

        Return info
    End Function

    ''' <summary>
    ''' Takes over what the service answered about the company and the user's rights. True when
    ''' the licence type or the rights changed, so the application must start again.
    ''' </summary>
    Public Function InterpretAuthInfo(user As DsBenutzer, authInfo As AuthInfo) As Boolean
        CheckObjectIsNotNull(user, "user")
        Dim userRow As DsBenutzer.BenutzerRow = user.Benutzer(0)
        Dim mustRestart As Boolean = False

        Dim firm As DsBenutzer.FirmierungenRow = If(userRow.FilialenRow Is Nothing, Nothing, userRow.FilialenRow.FirmierungenRow)
        If firm IsNot Nothing Then
            If firm.BestaetigteRolleEnum <> authInfo.Lizenztyp Then
                firm.BestaetigteRolle = authInfo.Lizenztyp
                mustRestart = True
            End If
            Dim known As Boolean = (authInfo.Status = AuthStatus.Authentifiziert)
            If firm.KundeBekannt <> known Then firm.KundeBekannt = known
            If Not String.IsNullOrEmpty(authInfo.Freischaltcode) AndAlso (firm.IsFreischaltCodeNull OrElse firm.FreischaltCode <> authInfo.Freischaltcode) Then
                firm.FreischaltCode = authInfo.Freischaltcode
            End If
        End If

        If Not String.IsNullOrEmpty(authInfo.Rechte) AndAlso Parent.UserManager.UpdateRechte(user, authInfo.Rechte) Then
            mustRestart = True
        End If

        If user.HasChanges Then Parent.UserManager.UpdateUser(user)

        Return mustRestart
    End Function

    ''' <summary>
    ''' The order that asks the manufacturer to authenticate the user's company. A company that
    ''' was reset passes its old id, which the order carries as the cancelled installation.
    ''' </summary>
    Public Function GetNewAuthenticationOrder(user As DsBenutzer.BenutzerRow, userConfig As UserConfigNeu.UserConfig, Optional canceledInstallId As Guid = Nothing) As DsAuftrag
        If user Is Nothing Then Return Nothing

        Dim order As DsAuftrag = GetNewOrder(AuftragsArt.Freischaltantrag, user, userConfig)
        If canceledInstallId <> Guid.Empty Then order.AuftragsKopf(0).CanceledInstallId = canceledInstallId
        Return order
    End Function

    ''' <summary>
    ''' Stamps the order with the sender's customer number and installation and with the system
    ''' it is sent from, just before it goes to the service.
    ''' </summary>
    Private Sub PrepareOrderForDispatch(order As DsAuftrag, user As DsBenutzer.BenutzerRow, authInfo As AuthInfo)
        Dim kopf As DsAuftrag.AuftragsKopfRow = order.AuftragsKopf(0)

        If kopf.IsKundenNrNull OrElse String.IsNullOrEmpty(kopf.KundenNr) Then kopf.KundenNr = authInfo.KundenNr
        If kopf.IsInstallNrNull OrElse kopf.InstallNr = Guid.Empty Then kopf.InstallNr = authInfo.InstID
        If user IsNot Nothing AndAlso (kopf.IsCreateUserNull OrElse String.IsNullOrEmpty(kopf.CreateUser)) Then kopf.CreateUser = user.AnmeldeName

        kopf.SetProgrammVersionForOrder()
        kopf.OsFullName = Environment.OSVersion.VersionString
        kopf.OsPlatform = Environment.OSVersion.Platform.ToString
        kopf.OsVersion = Environment.OSVersion.Version.ToString
        kopf.OsInstalledUi = Globalization.CultureInfo.InstalledUICulture.Name
        kopf.DotNetVersionInstalled = Environment.Version.ToString
    End Sub

#End Region

#Region "Order service"

    Private Function NewServiceProxy(url As String) As WS.ClientWSProxy
        Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate
        Return New WS.ClientWSProxy(url)
    End Function

    Private Function ServiceError(ex As Exception) As Exception
        If Me.IsErrorEnabled Then Log.[Error]("Es ist ein Problem beim Zugriff auf den Server aufgetreten.", ex)
        Return New Common.Exceptions.UserInformationException(Localisation.Properties.Resources.WebService_UnknownError, ex)
    End Function

    ''' <summary>
    ''' The current and the last supported program version, in this order.
    ''' </summary>
    Public Function GetCurrentProgramVersion(user As DsBenutzer.BenutzerRow, url As String) As String()
        Try
            Dim authInfo As AuthInfo = GetAuthorizationInfoForUser(user)
            Dim versions As String() = NewServiceProxy(url).HoleProgrammInfo(authInfo)
            InterpretAuthInfo(user.MyDataSet, authInfo)
            Return versions
        Catch ex As Exception
            Throw ServiceError(ex)
        End Try
    End Function

    ''' <summary>
    ''' How many locking plans wait on the server for the user.
    ''' </summary>
    Public Function CheckForLockingPlans(user As DsBenutzer.BenutzerRow, url As String) As Integer
        Try
            Dim authInfo As AuthInfo = GetAuthorizationInfoForUser(user)
            Dim expiredRequests As String() = Nothing
            Dim incorrectRequests As String() = Nothing
            Dim count As Integer = NewServiceProxy(url).SchliessplanAnzahlHolen(expiredRequests, incorrectRequests, authInfo)
            InterpretAuthInfo(user.MyDataSet, authInfo)
            Return count
        Catch ex As Exception
            Throw ServiceError(ex)
        End Try
    End Function

    ''' <summary>
    ''' The customer's share of all and of the CLIQ orders, in this order.
    ''' </summary>
    Public Function GetMatrixShareForCustomer(user As DsBenutzer, url As String) As Integer()
        Try
            Dim authInfo As AuthInfo = GetAuthorizationInfoForUser(user.Benutzer(0))
            Dim share As Integer() = NewServiceProxy(url).GetMatrixShareForCustomer(authInfo)
            InterpretAuthInfo(user, authInfo)
            Return share
        Catch ex As Exception
            Throw ServiceError(ex)
        End Try
    End Function

    ''' <summary>
    ''' The installation numbers the server knows for a key number.
    ''' </summary>
    Public Function GetAnlagennummerBySchlNr(schlNr As String, user As DsBenutzer, url As String, ByRef mustRestartApplication As Boolean) As String()
        Try
            Dim authInfo As AuthInfo = GetAuthorizationInfoForUser(user.Benutzer(0))
            Dim numbers As String() = NewServiceProxy(url).GetAnlagennummerBySchlNr(schlNr, authInfo)
            mustRestartApplication = InterpretAuthInfo(user, authInfo)
            Return numbers
        Catch ex As Exception
            Throw ServiceError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Reports an error of the client to the server.
    ''' </summary>
    Public Function LogClientException(user As DsBenutzer, url As String, exception As Exception) As Boolean
        If exception Is Nothing Then Return False
        Try
            Dim authInfo As AuthInfo = GetAuthorizationInfoForUser(user.Benutzer(0))
            Dim osName As String = Environment.OSVersion.VersionString
            Dim message As String = exception.ToString
            Dim source As String = If(exception.Source, String.Empty)
            Dim stackTrace As String = If(exception.StackTrace, String.Empty)
            Return NewServiceProxy(url).LogClientException(authInfo, osName, message, source, stackTrace)
        Catch ex As Exception
            Throw ServiceError(ex)
        End Try
    End Function

    ''' <summary>
    ''' The next running number of the user's range (user, branch or company) that the server
    ''' hands out, for the automatic order reference.
    ''' </summary>
    Public Function GetNextRunningNumberFromWebserver(user As DsBenutzer.BenutzerRow, url As String, range As NutzerEbene) As Integer
        Try
            Dim authInfo As AuthInfo = GetAuthorizationInfoForUser(user)
            Return NewServiceProxy(url).GetNextLfdNummer(authInfo, user.AnmeldeName, range)
        Catch ex As Exception
            Throw ServiceError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sets the running number of the user's range on the server (the options' number generator).
    ''' </summary>
    Public Function SetNextRunningNumberOnWebserver(user As DsBenutzer.BenutzerRow, url As String, range As NutzerEbene, nextNumber As Integer) As Boolean
        Try
            Dim authInfo As AuthInfo = GetAuthorizationInfoForUser(user)
            Return NewServiceProxy(url).SetNextLfdNummer(authInfo, user.AnmeldeName, range.ToString(), nextNumber)
        Catch ex As Exception
            Throw ServiceError(ex)
        End Try
    End Function

#End Region

#Region "Documentation-only orders"

    ''' <summary>
    ''' A sent documentation-only order is finished, ready for production, once the latest locking
    ''' plan of its installation holds technical values for all its closures (printing and the
    ''' Silca export add them to a copy). Returns a line for the user when orders were finished,
    ''' else an empty string.
    ''' </summary>
    Public Function UpdateStatusDocOnlyOrders(user As DsBenutzer.BenutzerRow) As String
        Dim filter As New TransferObjects.OrderFilter
        filter.CustomerStatus.Add(TableValues.KundenAuftragsStatusDic(TableValues.KundenAuftragsStatus.BestellungWirdAnHerstellerGesendet))
        filter.CustomerStatus.Add(TableValues.KundenAuftragsStatusDic(TableValues.KundenAuftragsStatus.BestellungVomHerstellerAngenommen))

        Dim finished As Integer = 0
        For Each kopf As DsAuftrag.AuftragsKopfRow In GetOrderList(filter).AuftragsKopf.Where(Function(k) k.IsValid AndAlso k.DocumentationOnlyBool).ToList
            Dim order As DsAuftrag = GetOrderByAuftragsKopfIdWithoutLocking(kopf.ID)
            If order Is Nothing OrElse order.AuftragsKopf.Count <> 1 Then Continue For

            If CheckForTechVals(order) <> CheckForTechValsResult.Ok Then Continue For

            order.AuftragsKopf(0).CustomerStatus = TableValues.KundenAuftragsStatus.BestellungIstFertig
            UpdateOrder(order, user, False)
            finished += 1
        Next

        If finished = 0 Then Return String.Empty
        Return String.Format("{0} documentation-only order(s) are ready for production.", finished)
    End Function

#End Region

End Class
