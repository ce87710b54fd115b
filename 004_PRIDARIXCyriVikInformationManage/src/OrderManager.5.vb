' Provides the order manager's web-service calls: fetching order tracking data and order states,
' importing locking plans, sending orders, and filling technical values into documentation-only
' orders. Each server call sets the process-wide certificate validation callback to
' ValidateServerCertificate before it creates a WS.ClientWSProxy. Certificates with policy errors
' are therefore passed to ConfirmCertificateEvent handlers for a decision. After a call succeeds,
' the restart flag comes from InterpretAuthInfo applied to the authInfo built from the user's
' first Benutzer row. Failed calls are logged when error logging is enabled and rethrown as
' UserInformationException with the original exception as inner.
Option Explicit On
Option Strict On

Imports PRIDARIX.CyriVik.DataAccessLayer

Partial Public Class OrderManager
    Inherits ManagerBase

#Region "Events"

    ''' <summary>
    ''' Raised only through OnConfirmCertificate, and only for certificates that
    ''' ValidateServerCertificate does not accept on its own; a handler must set Cancel to False to
    ''' let the connection proceed.
    ''' </summary>
    Public Event ConfirmCertificateEvent As ConfirmCertificateEventEventHandler

    Private Sub OnConfirmCertificate(sender As Object, e As ShowCertEventArgs)
        RaiseEvent ConfirmCertificateEvent(sender, e)
    End Sub

    ''' <summary>
    ''' Only a certificate with policy errors reaches the handler, which gets the certificate and
    ''' whether the current thread is a background thread; the connection is rejected unless a
    ''' handler clears Cancel.
    ''' </summary>
    Public Function ValidateServerCertificate(sender As Object, certificate As System.Security.Cryptography.X509Certificates.X509Certificate, chain As System.Security.Cryptography.X509Certificates.X509Chain, sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean

        If sslPolicyErrors = Net.Security.SslPolicyErrors.None Then
            Return True
        End If

        ' IsBackground is passed along so a handler can tell whether it is running off the main
        ' thread before it shows any UI.
        Dim args As New ShowCertEventArgs(certificate, Threading.Thread.CurrentThread.IsBackground)
        ' Defaults to reject, so with no subscribed handler the method returns False and the TLS
        ' connection fails.
        args.Cancel = True

        OnConfirmCertificate(sender, args)

        Return Not args.Cancel
    End Function

#End Region

    ''' <summary>
    ''' Fetches tracking data for the user's first Benutzer row; on any failure
    ''' mustRestartApplication is left as the caller passed it and a UserInformationException is
    ''' thrown instead.
    ''' </summary>
    Private Function GetOrderTrackingInformation(user As Database.DsBenutzer, _
                                                 url As String, _
                                                 ByRef mustRestartApplication As Boolean) As dsOrderTracking
        Dim info As dsOrderTracking

        Try
            ' ServicePointManager's callback is shared by every HTTPS request in the process, so
            ' setting it here also affects other connections made afterwards.
            Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate
            Dim wsProxy As New WS.ClientWSProxy(url)

            Dim authInfo As Common.AuthInfo = Me.GetAuthorizationInfoForUser(user.Benutzer(0))
            info = wsProxy.HoleOrderTrackingInfos(authInfo)
            ' Runs only after the service call returns, so the restart decision is based on
            ' authInfo as it stands after that call.
            mustRestartApplication = Me.InterpretAuthInfo(user, authInfo)

        Catch ex As Exception
            If Me.IsErrorEnabled Then Log.[Error]("Es ist ein Problem beim Zugriff auf den Server aufgetreten.", ex)
            Throw New Common.Exceptions.UserInformationException(Localisation.Properties.Resources.WebService_UnknownError, ex)
        End Try

        Return info

    End Function

    ''' <summary>
    ''' Does not set the validation callback itself, so whichever callback is currently registered
    ''' decides on the certificate, and service exceptions reach the caller unwrapped.
    ''' </summary>
    Public Shared Function GetServerCertificate(user As Database.DsBenutzer, url As String) As Security.Cryptography.X509Certificates.X509Certificate
        ' The ServicePoint is looked up before the request so that, once the request has run, its
        ' Certificate holds the certificate the server presented for that URI.
        Dim sp As Net.ServicePoint = Net.ServicePointManager.FindServicePoint(New Uri(url))

        Dim authInfo As Common.AuthInfo = GetAuthorizationInfoForUser(user.Benutzer(0))

        Dim wsProxy As New WS.ClientWSProxy(url)
        ' The result is discarded; the call is made only so that a TLS handshake populates
        ' sp.Certificate.
        wsProxy.HoleOrderTrackingInfos(authInfo)

        Return sp.Certificate

    End Function

    ''' <summary>
    ''' Uses the same call, logging and wrapping pattern as GetOrderTrackingInformation, but returns
    ''' the status list for all of the user's orders.
    ''' </summary>
    Private Function GetCurrentOrderStates_V2(user As Database.DsBenutzer, _
                                     url As String, _
                                     ByRef mustRestartApplication As Boolean) As Common.AuftragsStatus_V2()

        Dim list As Common.AuftragsStatus_V2()

        Try
            Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate
            Dim wsProxy As New WS.ClientWSProxy(url)
            Dim authInfo As Common.AuthInfo = Me.GetAuthorizationInfoForUser(user.Benutzer(0))

            list = wsProxy.HoleAuftragsstati_V2(authInfo)
            mustRestartApplication = Me.InterpretAuthInfo(user, authInfo)

        Catch ex As Exception
            If Me.IsErrorEnabled Then Log.[Error]("Es ist ein Problem beim Zugriff auf den Server aufgetreten.", ex)
            Throw New Common.Exceptions.UserInformationException(Localisation.Properties.Resources.WebService_UnknownError, ex)
        End Try

        Return list

    End Function

    Public Function UpdateOrderStates_V2(currentOrder As DsAuftrag.AuftragsKopfRow, user As Database.DsBenutzer, url As String, ByRef mustRestartApplication As Boolean) As Integer
        ' A service failure propagates as UserInformationException before any order is changed.
        Dim currentStatusses As Common.AuftragsStatus_V2() = GetCurrentOrderStates_V2(user, url, mustRestartApplication)
        Dim updated As Integer = 0
        Dim currentIndex As Integer
        For Each info As Common.AuftragsStatus_V2 In currentStatusses
            currentIndex += 1

            ' The order the caller is holding is changed in memory only and is not counted in the
            ' return value; every other status goes through ChangePridarixOrderState_V2.
            If currentOrder IsNot Nothing AndAlso info.AuftragsID = currentOrder.ID Then
                ' The in-memory row is touched only when the status ID differs; if the status is
                ' unchanged, the date, hint and number are not refreshed either.
                If currentOrder.PRIDARIXAuftrStatusID <> info.Status Then
                    'Update Order Status
                    currentOrder.PRIDARIXAuftrStatusID = info.Status
                    If info.StatusDatum.HasValue Then
                        currentOrder.PridarixStatusDatum = info.StatusDatum.Value
                    Else
                        currentOrder.SetPridarixStatusDatumNull()
                    End If
                    If Not String.IsNullOrEmpty(info.StatusHinweis) Then
                        currentOrder.PridarixStatusHinweis = info.StatusHinweis
                    Else
                        currentOrder.SetPridarixStatusHinweisNull()
                    End If
                    'Pridarix Nr übernehmen, wenn sie numerisch ist.
                    Dim temp As String = info.PRIDARIXAuftrNr
                    Dim value As Integer = 0
                    ' The number is copied only when it parses as an Integer: "12345" is stored,
                    ' while "A-17" or an empty value leaves PRIDARIXAuftragsNr unchanged.
                    If Integer.TryParse(temp, value) Then
                        currentOrder.PRIDARIXAuftragsNr = CInt(info.PRIDARIXAuftrNr)
                    End If
                End If
            Else
                ' Only statuses for which ChangePridarixOrderState_V2 reports a positive count add
                ' to the result, so three statuses for other orders with results 1, 0 and 2 return
                ' 2.
                If ChangePridarixOrderState_V2(info) > 0 Then
                    updated += 1
                End If
            End If

        Next
        Return updated
    End Function


    ''' <summary>
    ''' Returns False for any card that does not qualify and also for any exception while building
    ''' or sending the order, so callers see only sent or not sent.
    ''' </summary>
    Public Function SendSilentDataRequest(sicherungskarte As Sika, user As Database.DsBenutzer, userConfig As Common.Configuration.UserConfigNeu.UserConfig) As Boolean
        ' A card qualifies only if it exists, SikaOk is True, BU is Zylinder and AnlagenNummer
        ' does not start with "E9" (ordinal, case-sensitive check).
        If IsNothing(sicherungskarte) OrElse sicherungskarte.SikaOk = False OrElse sicherungskarte.BU <> ArtikelBu.Zylinder OrElse sicherungskarte.AnlagenNummer.StartsWith("E9") Then
            Return False
        End If
        Dim userRow As Database.DsBenutzer.BenutzerRow = user.Benutzer(0)
        Try
            ' The order is created as a Nachforderung for the first user row and receives its
            ' installation data from the card.
            Dim order As DsAuftrag = GetNewOrder(Common.Enums.AuftragsArt.Nachforderung, userRow, userConfig)
            InfoManager.Current.OrderManager.AddNewAnlageBySiKa(order, sicherungskarte)
            order.AuftragsKopf(0).Hinweis = String.Empty
            ' The Hersteller is set only for FirmenCode "ZI", compared case-insensitively; for
            ' other codes it keeps the value set by GetNewOrder.
            If sicherungskarte.FirmenCode.Equals("ZI", StringComparison.OrdinalIgnoreCase) Then
                order.Kopf.Hersteller(False) = Hersteller.Zuellig
            End If
            AddAddressToOrder(order, userRow, AddressType.EditorAddress)
            AddAddressToOrder(order, userRow, AddressType.DeliveryAddress)
            Dim args As New SendOrderArgs
            args.Order = order
            args.Url = userConfig.ClientWebServiceUrl
            args.User = user
            ' The URL comes from userConfig rather than from a parameter; OrderSent stays False
            ' unless the server answers SendeStatus.OK.
            SendOrder2(args)
            Return args.OrderSent
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Liefert die aktuellen/gültigen Schliesspläne und die abgelaufenen/ungültigen Plananforderungen.
    ''' </summary>
    ''' <param name="expiredRequests">Liste der abgelaufenen (expired) Plananforderungen.</param>
    ''' <param name="incorrectRequests">Liste der ungültigen (incorrect) Plananforderungen.</param>
    ''' <param name="plans">Die angeforderten Schliesspläne.</param> 
    ''' <returns>
    ''' True wenn alle Pläne der Anforderung übertragen wurden; 
    ''' False wenn keine Pläne übertragen wurden oder die Anforderung nur teilweise erfolgt ist.
    ''' </returns>
    Public Function GetLockingPlans(ByRef loadedPlans As String(), _
                                    ByRef expiredRequests As String(), _
                                    ByRef incorrectRequests As String(), _
                                    user As Database.DsBenutzer, _
                                    url As String, _
                                    ByRef mustRestartApplication As Boolean, _
                                    Optional ByRef plans As DsAuftrag() = Nothing) As Boolean

        ' Cleared first so that a failed server call leaves the caller with no plans rather than a
        ' previous value.
        plans = Nothing
        Dim loaded As New List(Of String)

        Dim authInfo As Common.AuthInfo
        Try
            Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate
            Dim wsProxy As New WS.ClientWSProxy(url)

            authInfo = Me.GetAuthorizationInfoForUser(user.Benutzer(0))
            ' expiredRequests and incorrectRequests are filled by the service through ByRef, so
            ' they reflect the server response even though this method never assigns them.
            plans = wsProxy.SchliessplaeneHolen(expiredRequests, incorrectRequests, authInfo)
            mustRestartApplication = Me.InterpretAuthInfo(user, authInfo)

        Catch ex As Exception
            If Me.IsErrorEnabled Then Log.[Error]("Es ist ein Problem beim Zugriff auf den Server aufgetreten.", ex)
            Throw New Common.Exceptions.UserInformationException(Localisation.Properties.Resources.WebService_UnknownError, ex)
        End Try

        Dim serverPlanDeleted As Boolean = False

        If plans IsNot Nothing Then
            ' Schliesspläne nur mit Auftragskopf in die lokale DB importieren
            For Each plan As DsAuftrag In plans.Where(Function(p) p.AuftragsKopf.Any)
                ' Plans without an AuftragsKopf row are skipped by the Where filter, so
                ' AuftragsKopf(0) exists here.
                Dim orderId As Guid = plan.AuftragsKopf(0).ID
                Try
                    ' An existing local copy is removed before the import; if the removal fails,
                    ' the whole plan is skipped: it is not imported, not deleted on the server,
                    ' not listed in loadedPlans, and it does not change the return value.
                    If DbManager.OrderManager.CheckOrderExists(orderId) Then DbManager.OrderManager.DeleteOrder(orderId)
                Catch ex As Exception
                    If Me.IsErrorEnabled Then Log.[Error]("Die Datenanforderung konnte nicht gelöscht werden (gesperrt?).", ex)
                    Continue For
                End Try

                ' Original ID mit neuer vertauschen, damit der Dispatcher bei Update auf den Server einen neuen Schliessplan anlegt.
                plan.ChangeRowStateToAdded()

                ' Stored with Nothing as the user and False as the third argument.
                UpdateOrder(plan, Nothing, False)

                Try
                    ' A False answer or any exception, including a plan without an AnlagenKopf
                    ' row, flags a failed server delete; the import that has already been written
                    ' stays in place.
                    If Not DeleteLockingPlan(orderId, plan.AnlagenKopf(0).AnlagenNr, authInfo, url) Then serverPlanDeleted = True
                Catch ex As Exception
                    serverPlanDeleted = True
                    If Me.IsErrorEnabled Then
                        If plan.AnlagenKopf.Rows.Count > 0 Then
                            Log.[Error](String.Format("Der Schliessplan '{0}' konnte nicht auf dem Server gelöscht werden.", orderId), ex)
                        Else
                            Log.[Error]("Der Schliessplan konnte nicht auf dem Server gelöscht werden.", ex)
                        End If
                    End If
                End Try

                ' Older local plans are pruned only when the imported plan is not an empty lock
                ' chart and has positions.
                If plan.AuftragsKopf(0).IsEmptyLockchart = False AndAlso plan.Positionen.Any Then
                    Try
                        Dim latestLockingPlan As DsAuftrag = Me.GetLockinPlansForInstallNr(plan.AnlagenKopf(0).AnlagenNr)
                        For Each newOrderHeadRow As DsAuftrag.AuftragsKopfRow In latestLockingPlan.AuftragsKopf.Where(Function(orderHeadRow) orderHeadRow.ID <> orderId)
                            ' Another local plan for the same installation is deleted unless it
                            ' has MayExportSam, MayExportKwd or ContainsTechVals set while the
                            ' imported plan lacks that flag; for example, an older plan with
                            ' ContainsTechVals True is kept when the import has it False. Any
                            ' errors during pruning are ignored.
                            If Not (newOrderHeadRow.MayExportSam And Not plan.Kopf.MayExportSam) AndAlso Not (newOrderHeadRow.MayExportKwd And Not plan.Kopf.MayExportKwd) AndAlso Not (newOrderHeadRow.ContainsTechVals And Not plan.Kopf.ContainsTechVals) Then
                                DbManager.OrderManager.DeleteOrder(newOrderHeadRow.ID)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                End If

                ' Only plans that have an installation header are reported, by AnlagenNr.
                If plan.AnlagenKopf.Any Then loaded.Add(plan.AnlagenKopf(0).AnlagenNr)

            Next
        End If

        loadedPlans = loaded.ToArray

        ' True only when every server delete that was attempted returned True without throwing;
        ' with no plans to import it is True.
        Return Not serverPlanDeleted

    End Function

    ''' <summary>
    ''' Returns the service's answer unchanged; failures are logged and wrapped the same way as the
    ''' other calls.
    ''' </summary>
    Private Function DeleteLockingPlan(orderId As Guid, installationNo As String, auth As Common.AuthInfo, url As String) As Boolean
        Try
            Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate
            Dim wsProxy As New WS.ClientWSProxy(url)
            Return wsProxy.SchliessplanLoeschen(orderId, installationNo, auth)

        Catch ex As Exception
            If Me.IsErrorEnabled Then Log.[Error]("Es ist ein Problem beim Zugriff auf den Server aufgetreten.", ex)
            Throw New Common.Exceptions.UserInformationException(Localisation.Properties.Resources.WebService_UnknownError, ex)
        End Try
    End Function

    ''' <summary>
    ''' Requires args, args.Order and exactly one AuftragsKopf row; otherwise the checks throw
    ''' before any network access.
    ''' </summary>
    Public Sub SendOrder2(ByRef args As SendOrderArgs)

        Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(args, "args")
        Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(args.Order, "Order")
        If args.Order.AuftragsKopf Is Nothing OrElse args.Order.AuftragsKopf.Rows.Count <> 1 Then Throw New ArgumentOutOfRangeException("Order")

        ' Dispatch preparation and status changes act on a copy, so args.Order is replaced only
        ' after a successful send, and after a rejected or failed send the caller still holds its
        ' unmodified order.
        Dim orderCopy As DsAuftrag = DirectCast(args.Order.Copy, DsAuftrag)

        Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate
        Dim wsProxy As New WS.ClientWSProxy(args.Url)
        Dim result As Common.SendeStatus

        Dim authInfo As Common.AuthInfo = Me.GetAuthorizationInfoForUser(args.User.Benutzer(0))

        ' Preparation happens outside the Try, so exceptions from it reach the caller unwrapped.
        Me.PrepareOrderForDispatch(orderCopy, args.User.Benutzer(0), authInfo)

        Try
            result = wsProxy.AuftragSenden(orderCopy, authInfo)
            ' When the call throws, OrderSent, MustRestartApplication and OrderSaved all keep
            ' their previous values.
            args.OrderSent = (result = Common.SendeStatus.OK)
        Catch ex As Exception
            If Me.IsErrorEnabled Then Log.[Error]("Es ist ein Problem beim Zugriff auf den Server aufgetreten.", ex)
            Throw New Common.Exceptions.UserInformationException(Localisation.Properties.Resources.WebService_UnknownError, ex)
        End Try

        args.MustRestartApplication = Me.InterpretAuthInfo(args.User, authInfo)

        ' Any result other than OK leaves the order unsaved and OrderSaved unchanged.
        If result = Common.SendeStatus.OK Then
            orderCopy.AuftragsKopf(0).BestellDatum = DateTime.Now
            ' A documentation-only order is marked as already accepted by the manufacturer; any
            ' other order is marked as being sent to the manufacturer.
            If orderCopy.Kopf.DocumentationOnlyBool Then
                orderCopy.AuftragsKopf(0).CustomerStatus = TableValues.KundenAuftragsStatus.BestellungVomHerstellerAngenommen
            Else
                orderCopy.AuftragsKopf(0).CustomerStatus = TableValues.KundenAuftragsStatus.BestellungWirdAnHerstellerGesendet
            End If
            args.Order = orderCopy

            Me.UpdateOrder(args.Order, args.User.Benutzer(0), False)

            args.OrderSaved = True
        End If

    End Sub

    ''' <summary>
    ''' CheckForTechVals also reports Ok for orders that need no check, such as orders that are not
    ''' documentation-only, and for those the copying below runs as well.
    ''' </summary>
    Public Sub AddTechValsToOrder(auftrag As DsAuftrag)

        ' Values are only added when the check reports that the latest locking plan holds them
        ' (Ok); every other result leaves the order unchanged.
        Select Case Me.CheckForTechVals(auftrag)
            Case CheckForTechValsResult.Ok

                Dim schliessungsIds As New List(Of Guid)
                Dim lockChartPks As Data.DataColumn() = {auftrag.Schliessungen.SposKennzeichenColumn, _
                                                         auftrag.Schliessungen.SPosColumn}
                ' The latest lock chart is fetched again here, separately from the one
                ' CheckForTechVals used.
                Dim latestLockchart As DsAuftrag = Me.GetLatestLockchart(auftrag.Anlage.AnlagenNr)

                If latestLockchart Is Nothing Then
                    Exit Sub
                End If

                ' Several closing positions can share one closure, so each SchliessungenID is
                ' handled once.
                For Each row In auftrag.Positionen.GetSchliessendePositionen

                    If schliessungsIds.Contains(row.SchliessungenID) Then
                        Continue For
                    Else
                        schliessungsIds.Add(row.SchliessungenID)
                    End If

                    ' A closure that already has technical values is left as it is, so repeated
                    ' calls do not add duplicates.
                    If row.SchliessungenRow.GetTechnischenWerteRows.Any Then
                        Continue For
                    End If

                    Dim schliessungRow As DsAuftrag.SchliessungenRow = row.SchliessungenRow

                    Dim dataSource As DsAuftrag.SchliessungenRow = latestLockchart.Schliessungen _
                        .FirstOrDefault(Function(p) p.SposKennzeichen = schliessungRow.SposKennzeichen AndAlso p.SPos = schliessungRow.SPos)

                    ' A missing match ends the whole method: closures already handled keep their
                    ' new values, and later ones get none.
                    If dataSource Is Nothing Then
                        Exit Sub
                    End If


                    If dataSource.GetTechnischenWerteRows.Any = False Then
                        Exit Sub
                    Else
                        ' The closure number is taken from the lock chart only when the order has
                        ' none and the chart has one.
                        If schliessungRow.IsSchliessungsNrNull AndAlso Not dataSource.IsSchliessungsNrNull Then
                            row.SchliessungenRow.SchliessungsNr = dataSource.SchliessungsNr
                        End If
                        ' Add TechVals.
                        For Each techValRow In dataSource.GetTechnischenWerteRows
                            auftrag.TechnischenWerte.AddNewTechnischeWerteRow(schliessungRow.ID, _
                                                                              techValRow.TYP, _
                                                                              techValRow.Merkmal, _
                                                                              techValRow.Wert)
                        Next
                    End If
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Prüft ob technische Werte in dem übergebenen Auftrag übertragen werden müssen und ob diese vorhanden sind.
    ''' </summary>
    ''' <remarks>Nur für DocOnly Aufträge relevant.</remarks>
    Private Function CheckForTechVals(auftrag As DsAuftrag) As CheckForTechValsResult
        If auftrag Is Nothing Then
            Return Nothing
        End If

        ' Only a single header is supported; zero or several rows throw.
        If auftrag.AuftragsKopf.Count <> 1 Then
            Throw New ArgumentOutOfRangeException("auftrag")
        End If

        Dim auftragsKopf As DsAuftrag.AuftragsKopfRow = auftrag.AuftragsKopf(0)

        ' Checks apply only to documentation-only orders whose status is being sent or accepted
        ' and that have exactly one installation with a number; every other case returns Ok.
        If auftragsKopf.DocumentationOnlyBool = False Then
            Return CheckForTechValsResult.Ok
        End If

        If {TableValues.KundenAuftragsStatus.BestellungWirdAnHerstellerGesendet, _
            TableValues.KundenAuftragsStatus.BestellungVomHerstellerAngenommen}.Contains(auftragsKopf.CustomerStatus) = False Then
            Return CheckForTechValsResult.Ok
        End If

        If auftragsKopf.MyAnlagen.Any = False OrElse auftragsKopf.Anlage.IsAnlagenNrNull Then
            Return CheckForTechValsResult.Ok
        End If

        ' Several installation headers are rejected with a localized message rather than being
        ' checked one by one.
        If auftragsKopf.MyAnlagen.Count > 1 Then
            Throw New ArgumentOutOfRangeException("auftrag", Localisation.Properties.Resources.ErrorMessage_OrderMustHaveSingleMksHeader_DocOnly)
        End If

        ' 1. Aktuellsten Schliessplan abholen.
        Dim currentLockingPlan As DsAuftrag = Me.GetLatestLockchart(auftragsKopf.Anlage.AnlagenNr)

        ' Failures are reported in order: no lock chart, then no technical values anywhere in the
        ' chart, then, per closure, no matching closure or no values on the match.
        If currentLockingPlan Is Nothing OrElse currentLockingPlan.AuftragsKopf.Any = False Then
            Return CheckForTechValsResult.NoLockChart
        End If


        If currentLockingPlan.TechnischenWerte.Any = False Then
            Return CheckForTechValsResult.NoTechVals
        End If

        ' 3. prüfen ob techische Werte im übergebenen Auftrag übertragen werden müssen.
        ' 4. prüfen ob zu allen Schliessungen im Plan technische WErte hinzugefügt wurden.

        Dim schliessungsIds As New List(Of Guid)
        Dim lockChartPks As Data.DataColumn() = {auftrag.Schliessungen.SposKennzeichenColumn, _
                                                 auftrag.Schliessungen.SPosColumn}

        ' Each distinct closure from the closing positions is matched by SposKennzeichen plus
        ' SPos; for example, if the second closure has no match, NoAccordingLocking is returned
        ' and later closures are not examined.
        For Each row In auftrag.Positionen.GetSchliessendePositionen

            If schliessungsIds.Contains(row.SchliessungenID) Then
                Continue For
            Else
                schliessungsIds.Add(row.SchliessungenID)
            End If

            Dim toCheckScRow As DsAuftrag.SchliessungenRow = row.SchliessungenRow
            ' Aufziehen findet mit der Klassifizierung statt und nicht mehr nach SchliessungsNr 
            ' Deshalb darf es nur einen Dateneingang pro ZE geben
            Dim dataSource As DsAuftrag.SchliessungenRow = currentLockingPlan.Schliessungen.FirstOrDefault(Function(p) p.SposKennzeichen = toCheckScRow.SposKennzeichen AndAlso p.SPos = toCheckScRow.SPos)

            'PP05 Btg.2
            'Wenn es noch keinen Schliessplan zur Sicherungskarte gibt, wird eine Warnmeldung ausgegeben, aber die Sichungskarte wird trotzdem verarbeitet. 
            'Damit Doku Only Aufträge erzeugt werden können.
            If dataSource Is Nothing Then
                Return CheckForTechValsResult.NoAccordingLocking
            End If

            'PP05 Btg.2
            'Wenn es einen Schliessplan gibt aber keier technischen Werte enthalten sind, wird eine Warnmeldung ausgegeben, aber die Sichungskarte wird trotzdem verarbeitet. 
            'Damit Doku Only Aufträge erzeugt werden können.
            If dataSource.GetTechnischenWerteRows.Any = False Then
                Return CheckForTechValsResult.NoTechValsLocking
            End If
        Next

        Return CheckForTechValsResult.Ok
    End Function

    Public Function GetOrdersForProduction() As DsAuftrag
        ' The status enum is mapped to its Guid through KundenAuftragsStatusDic, so the filter
        ' selects only orders in the BestellungIstFertig state.
        Dim [state] As List(Of Guid) = New List(Of Guid) From {TableValues.KundenAuftragsStatusDic(TableValues.KundenAuftragsStatus.BestellungIstFertig)}
        Dim filter As New Common.TransferObjects.OrderFilter With {.CustomerStatus = [state]}

        Return Me.GetOrderList(filter)
    End Function

End Class
