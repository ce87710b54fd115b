' Stand-in for the vendor's order portal behind ClientWS.asmx: the operations 002's ClientWSProxy
' calls, each computed from the orders, reports and files this stand-in holds in its data folder
' (portal.xml, orders/<id>.xml, updates/, dataupdates/<database version>/<data version>.*);
' the update files are also the catalogue files of the catalogue download path. An order proper
' moves on a step each time its customer has fetched the order states (sent, production started,
' shipped); a documentation-only order is not produced here and stays sent.
' The registration is the vendor's licence check: no caller is ever confirmed (AuthInfo comes back
' Angelegt, or InBearbeitung once an authentication order was received) and no licence type is
' granted (Lizenztyp Unbekannt, no Freischaltcode).

''' <summary>
''' The operations, with the parameters of the ClientWSProxy method of the same name. An order is a
''' DataSet here; SchliessplaeneHolen answers with instances of the proxy's own order type.
''' </summary>
Public Class OrderPortal

    ' AuftragsArtID as the program writes it (Common.Enums.AuftragsArt, as a number).
    Private Shared ReadOnly LockingPlanArt As String = CInt(Enums.AuftragsArt.Schliessplan).ToString()
    Private Shared ReadOnly DataRequestArt As String = CInt(Enums.AuftragsArt.Datenanforderung).ToString()
    Private Shared ReadOnly AuthenticationArt As String = CInt(Enums.AuftragsArt.Freischaltantrag).ToString()
    Private Shared ReadOnly NewInstallationArts As String() = {CInt(Enums.AuftragsArt.Neuanlage).ToString(), CInt(Enums.AuftragsArt.Serie).ToString()}
    Private Shared ReadOnly ExtensionArt As String = CInt(Enums.AuftragsArt.Erweiterung).ToString()

    ' Order state codes (the program's TableValues.Auftragsstatus).
    Private Const StateSent As String = "v"
    Private Const StateRequested As String = "req"
    Private Const StateProvided As String = "pro"
    Private Const StatePickedUp As String = "pu"
    Private Const StateExpired As String = "ex"
    Private Const StateError As String = "err"
    Private Const StateProductionStart As String = "ps"
    Private Const StateShipped As String = "shp"

    ''' <summary>A shipment of more cylinders than this goes by freight.</summary>
    Private Const FreightCylinders As Integer = 50

    ''' <summary>The pins of a key whose cuts and fillings a locking plan's technical values give.</summary>
    Private Const Pins As Integer = 6

    ''' <summary>The lines of a page of a locking plan (as the production papers print it).</summary>
    Private Const LinesPerPage As Integer = 20

    ''' <summary>A provided locking plan that is not picked up within this time expires.</summary>
    Private Shared ReadOnly PlanLifetime As TimeSpan = TimeSpan.FromDays(30)

    ' Tables of DsAuftrag that hold shared values, not the order's own rows.
    Private Shared ReadOnly LookupTables As String() = {"AuftragsStatus", "VersandArt", "AuftragsArt", "Auftragskennzeichen", "SchliessungsArt", "Laender", "KundenAuftragsStatus", "ImportFehler"}

    Private ReadOnly _folder As String
    Private ReadOnly _state As New DataSet("Portal")
    Private ReadOnly _orders As DataTable
    Private ReadOnly _keys As DataTable
    Private ReadOnly _clients As DataTable
    Private ReadOnly _reports As DataTable
    Private ReadOnly _numbers As DataTable
    Private ReadOnly _orderType As Type = GetType(ClientWSProxy).GetMethod("AuftragSenden").GetParameters()(0).ParameterType

    Public Sub New(folder As String)
        _folder = folder
        Directory.CreateDirectory(Path.Combine(folder, "orders"))
        _orders = AddTable("Orders", {"ID", GetType(Guid)}, {"KundenNr", GetType(String)}, {"InstID", GetType(Guid)}, {"Received", GetType(DateTime)},
                           {"ArtID", GetType(String)}, {"AnlagenNr", GetType(String)}, {"Elektronik", GetType(Boolean)}, {"Kommission", GetType(String)},
                           {"HBN", GetType(String)}, {"AuftragsDatum", GetType(DateTime)}, {"PortalNr", GetType(Integer)}, {"State", GetType(String)},
                           {"StateDate", GetType(DateTime)}, {"StateHint", GetType(String)}, {"PlanSource", GetType(Guid)}, {"Reported", GetType(Boolean)})
        _orders.PrimaryKey = {_orders.Columns("ID")}
        _keys = AddTable("Keys", {"OrderID", GetType(Guid)}, {"SchlNr", GetType(String)}, {"AnlagenNr", GetType(String)}, {"Place", GetType(String)})
        _clients = AddTable("Clients", {"InstID", GetType(Guid)}, {"KundenNr", GetType(String)}, {"ProgramVersion", GetType(String)}, {"LastSeen", GetType(DateTime)})
        _clients.PrimaryKey = {_clients.Columns("InstID")}
        _reports = AddTable("Reports", {"Received", GetType(DateTime)}, {"KundenNr", GetType(String)}, {"InstID", GetType(Guid)}, {"OsFullName", GetType(String)},
                            {"Message", GetType(String)}, {"Source", GetType(String)}, {"StackTrace", GetType(String)})
        _numbers = AddTable("Numbers", {"KundenNr", GetType(String)}, {"Anmeldename", GetType(String)}, {"Ebene", GetType(String)}, {"NextNumber", GetType(Integer)})
        If File.Exists(StateFile) Then _state.ReadXml(StateFile, XmlReadMode.IgnoreSchema)
    End Sub

#Region "Orders"

    Public Function AuftragSenden(auftrag As DataSet, ByRef a As AuthInfo) As SendeStatus
        Dim head As DataRow = auftrag.Tables("AuftragsKopf").Rows(0)
        Dim id As Guid = CType(head("ID"), Guid)
        SyncLock _state
            Seen(a)
            If _orders.Rows.Find(id) IsNot Nothing Then
                a = Unconfirmed(a)
                Return SendeStatus.AuftragBereitsVorhanden
            End If
            auftrag.WriteXml(OrderFile(id), XmlWriteMode.WriteSchema)

            Dim installations As DataTable = auftrag.Tables("AnlagenKopf")
            Dim row As DataRow = _orders.NewRow()
            row("ID") = id
            row("KundenNr") = a.KundenNr
            row("InstID") = a.InstID
            row("Received") = DateTime.Now
            row("ArtID") = head("AuftragsArtID")
            row("AnlagenNr") = If(installations.Rows.Count > 0, installations.Rows(0)("AnlagenNr"), DBNull.Value)
            row("Elektronik") = installations.Rows.Cast(Of DataRow).Any(Function(r) r("Elektronik") IsNot DBNull.Value AndAlso CBool(r("Elektronik")))
            row("Kommission") = head("Kommission")
            row("HBN") = head("HBN")
            row("AuftragsDatum") = head("AuftragsDatum")
            row("PortalNr") = If(_orders.Rows.Count = 0, 1, CInt(_orders.Compute("MAX(PortalNr)", "")) + 1)
            row("Reported") = False
            If CStr(row("ArtID")) = DataRequestArt Then
                SetState(row, StateRequested, "Locking plan requested.")
            Else
                SetState(row, StateSent, "Order received.")
            End If
            _orders.Rows.Add(row)

            ' Key numbers of the order, with the installation number they belong to.
            For Each closure As DataRow In auftrag.Tables("Schliessungen").Rows
                If closure("SchliessungsNr") Is DBNull.Value Then Continue For
                Dim installation As DataRow = installations.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) r("ID").Equals(closure("AnlagenKopfID")))
                If installation Is Nothing OrElse installation("AnlagenNr") Is DBNull.Value Then Continue For
                _keys.Rows.Add(id, CStr(closure("SchliessungsNr")).Trim(), installation("AnlagenNr"))
            Next
            Save()
            a = Unconfirmed(a)
        End SyncLock
        Return SendeStatus.AuftragGesendet
    End Function

    Public Function HoleAuftragsstati_V2(ByRef a As AuthInfo) As AuftragsStatus_V2()
        SyncLock _state
            Seen(a)
            EvaluateRequests(a.KundenNr)
            Dim states As AuftragsStatus_V2() = CustomerOrders(a.KundenNr).Select(
                Function(r) New AuftragsStatus_V2(CType(r("ID"), Guid), CStr(r("State")), CDate(r("StateDate")), CStr(r("StateHint")), CStr(r("PortalNr")))).ToArray()
            WorkOnOrders(a.KundenNr)
            Save()
            a = Unconfirmed(a)
            Return states
        End SyncLock
    End Function

    Public Function HoleOrderTrackingInfos(ByRef a As AuthInfo) As dsOrderTracking
        Dim tracking As New dsOrderTracking()
        Dim table As DataTable = tracking.Tables("OrderTracking")
        SyncLock _state
            Seen(a)
            For Each order As DataRow In CustomerOrders(a.KundenNr).Where(Function(r) IsOrder(r))
                Dim row As DataRow = table.NewRow()
                row("ID") = order("ID")
                row("KdNr") = order("KundenNr")
                row("PRIDARIXAuftrNr") = CStr(order("PortalNr"))
                row("MatrixAuftrID") = order("ID")
                row("Kommission") = order("Kommission")
                row("HBN") = order("HBN")
                row("AuftrDatum") = order("AuftragsDatum")
                row("EingangPRIDARIX") = order("Received")
                If CStr(order("State")) = StateShipped Then
                    row("VersandDatum") = order("StateDate")
                    row("Bemerkung") = ShipmentRemark(order)
                End If
                table.Rows.Add(row)
            Next
            a = Unconfirmed(a)
        End SyncLock
        tracking.AcceptChanges()
        Return tracking
    End Function

    Public Function GetAnlagennummerBySchlNr(ByRef SchlNr As String, ByRef a As AuthInfo) As String()
        Dim wanted As String = If(SchlNr, "").Trim()
        SyncLock _state
            Seen(a)
            Dim customerOrderIds As New HashSet(Of Guid)(CustomerOrders(a.KundenNr).Select(Function(r) CType(r("ID"), Guid)))
            Dim numbers As String() = _keys.Rows.Cast(Of DataRow).
                Where(Function(k) customerOrderIds.Contains(CType(k("OrderID"), Guid)) AndAlso String.Equals(CStr(k("SchlNr")), wanted, StringComparison.OrdinalIgnoreCase)).
                Select(Function(k) CStr(k("AnlagenNr"))).Distinct().ToArray()
            a = Unconfirmed(a)
            ' A number no order names is answered with no array, which the callers read as not found.
            Return If(numbers.Length = 0, Nothing, numbers)
        End SyncLock
    End Function

    ''' <summary>
    ''' Total: the customer's part of all orders held, in percent. Cliq: the customer's part of the
    ''' held orders with an electronic installation, in percent.
    ''' </summary>
    Public Function GetMatrixShareForCustomer(ByRef a As AuthInfo) As Integer()
        SyncLock _state
            Seen(a)
            Dim all As DataRow() = _orders.Rows.Cast(Of DataRow).Where(Function(r) IsOrder(r)).ToArray()
            Dim electronic As DataRow() = all.Where(Function(r) CBool(r("Elektronik"))).ToArray()
            Dim kundenNr As String = a.KundenNr
            Dim share = Function(rows As DataRow()) If(rows.Length = 0, 0, CInt(100 * rows.Count(Function(r) Object.Equals(r("KundenNr"), kundenNr)) / rows.Length))
            a = Unconfirmed(a)
            Return {share(all), share(electronic)}
        End SyncLock
    End Function

    ''' <summary>
    ''' The portal's work between two fetches of the order states: each of the customer's orders
    ''' proper goes a step on, a sent one into production, one in production is shipped; a
    ''' documentation-only order is produced by the customer, not here, and stays sent.
    ''' </summary>
    Private Sub WorkOnOrders(kundenNr As String)
        For Each order As DataRow In CustomerOrders(kundenNr).Where(Function(r) IsOrder(r)).ToArray()
            Select Case CStr(order("State"))
                Case StateSent
                    If Not ReceivedOrder(CType(order("ID"), Guid)).Kopf.DocumentationOnlyBool Then SetState(order, StateProductionStart, "Production started.")
                Case StateProductionStart
                    SetState(order, StateShipped, "Shipped: " & ShipmentRemark(order))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The shipment of a shipped order, as the tracking view's carrier links read the remark
    ''' (CyriVikContext.TrackingUrl): more than FreightCylinders cylinders go by DHL freight, an
    ''' order without cylinders by UPS, every other one as a DHL parcel; the shipment number ends
    ''' in the order's portal number.
    ''' </summary>
    Private Function ShipmentRemark(order As DataRow) As String
        Dim cylinders As Integer = ReceivedOrder(CType(order("ID"), Guid)).Positionen.Sum(Function(p) p.AnzahlZ)
        Dim number As Integer = CInt(order("PortalNr"))
        If cylinders > FreightCylinders Then Return "DHL: 00340434167279" & number.ToString("D6")
        If cylinders = 0 Then Return "UPS: 1Z" & number.ToString("D16")
        Return "DHL: 003404341672" & number.ToString("D8")
    End Function

    ''' <summary>The order with this ID as it was received.</summary>
    Private Function ReceivedOrder(id As Guid) As DsAuftrag
        Dim order As DsAuftrag = DirectCast(Activator.CreateInstance(_orderType), DsAuftrag)
        order.EnforceConstraints = False
        order.ReadXml(OrderFile(id), XmlReadMode.IgnoreSchema)
        Return order
    End Function

#End Region

#Region "Locking plans"

    Public Function SchliessplaeneHolen(ByRef abgelaufeneAnforderungen() As String, ByRef fehlerhafteAnforderungen() As String, ByRef a As AuthInfo) As Array
        SyncLock _state
            Seen(a)
            EvaluateRequests(a.KundenNr)
            Dim requests As DataRow() = CustomerOrders(a.KundenNr).Where(Function(r) CStr(r("ArtID")) = DataRequestArt).ToArray()
            Dim provided As DataRow() = requests.Where(Function(r) CStr(r("State")) = StateProvided).ToArray()
            Dim plans As Array = Array.CreateInstance(_orderType, provided.Length)
            For i As Integer = 0 To provided.Length - 1
                plans.SetValue(LockingPlan(provided(i)), i)
            Next
            abgelaufeneAnforderungen = Unreported(requests, StateExpired, True)
            fehlerhafteAnforderungen = Unreported(requests, StateError, True)
            Save()
            a = Unconfirmed(a)
            Return plans
        End SyncLock
    End Function

    Public Function SchliessplanAnzahlHolen(ByRef abgelaufeneAnforderungen() As String, ByRef fehlerhafteAnforderungen() As String, ByRef a As AuthInfo) As Integer
        SyncLock _state
            Seen(a)
            EvaluateRequests(a.KundenNr)
            Dim requests As DataRow() = CustomerOrders(a.KundenNr).Where(Function(r) CStr(r("ArtID")) = DataRequestArt).ToArray()
            abgelaufeneAnforderungen = Unreported(requests, StateExpired, False)
            fehlerhafteAnforderungen = Unreported(requests, StateError, False)
            a = Unconfirmed(a)
            Return requests.Count(Function(r) CStr(r("State")) = StateProvided)
        End SyncLock
    End Function

    ''' <summary>The plan with this ID (the request's) was taken over by the program.</summary>
    Public Function SchliessplanLoeschen(auftragsID As Guid, anlagenNr As String, ByRef a As AuthInfo) As Boolean
        SyncLock _state
            Seen(a)
            Dim request As DataRow = _orders.Rows.Find(auftragsID)
            Dim found As Boolean = request IsNot Nothing AndAlso Object.Equals(request("KundenNr"), a.KundenNr) AndAlso
                                   CStr(request("State")) = StateProvided AndAlso String.Equals(CStr(request("AnlagenNr")), anlagenNr, StringComparison.OrdinalIgnoreCase)
            If found Then
                SetState(request, StatePickedUp, "Locking plan picked up.")
                Save()
            End If
            a = Unconfirmed(a)
            Return found
        End SyncLock
    End Function

    ''' <summary>
    ''' A pending request is answered from the newest new installation or series order held for its
    ''' installation number (with none, from the newest order held for it); without an installation
    ''' number, or with one no held order has, it is faulty. A provided plan not picked up within
    ''' PlanLifetime expires.
    ''' </summary>
    Private Sub EvaluateRequests(kundenNr As String)
        For Each request As DataRow In CustomerOrders(kundenNr).Where(Function(r) CStr(r("ArtID")) = DataRequestArt).ToArray()
            Dim state As String = CStr(request("State"))
            If state = StateRequested OrElse state = StateError Then
                Dim anlagenNr As String = If(request("AnlagenNr") Is DBNull.Value, "", CStr(request("AnlagenNr")))
                Dim source As DataRow = _orders.Rows.Cast(Of DataRow).
                    Where(Function(r) IsOrder(r) AndAlso anlagenNr <> "" AndAlso String.Equals(If(r("AnlagenNr") Is DBNull.Value, "", CStr(r("AnlagenNr"))), anlagenNr, StringComparison.OrdinalIgnoreCase)).
                    OrderByDescending(Function(r) NewInstallationArts.Contains(CStr(r("ArtID")))).ThenByDescending(Function(r) CDate(r("Received"))).FirstOrDefault()
                If source IsNot Nothing Then
                    request("PlanSource") = source("ID")
                    SetState(request, StateProvided, "Locking plan provided.")
                ElseIf state = StateRequested Then
                    SetState(request, StateError, If(anlagenNr = "", "The request names no installation.", "No locking plan is held for installation " & anlagenNr & "."))
                End If
            ElseIf state = StateProvided AndAlso DateTime.Now - CDate(request("StateDate")) > PlanLifetime Then
                SetState(request, StateExpired, "The locking plan was not picked up in time.")
            End If
        Next
    End Sub

    ''' <summary>
    ''' The request's plan: a copy of its source order with the closures of the extensions sent for
    ''' its installation after it (AddClosures), under the request's ID, every other row ID of the
    ''' copy new, as a locking plan (AuftragsArt Schliessplan) of the requesting customer.
    ''' </summary>
    Private Function LockingPlan(request As DataRow) As DataSet
        Dim plan As DataSet = DirectCast(Activator.CreateInstance(_orderType), DataSet)
        plan.EnforceConstraints = False
        plan.ReadXml(OrderFile(CType(request("PlanSource"), Guid)), XmlReadMode.IgnoreSchema)
        Dim source As DataRow = _orders.Rows.Find(request("PlanSource"))
        For Each extension As DataRow In _orders.Rows.Cast(Of DataRow).Where(Function(r) CStr(r("ArtID")) = ExtensionArt AndAlso String.Equals(TryCast(r("AnlagenNr"), String), CStr(source("AnlagenNr")), StringComparison.OrdinalIgnoreCase) AndAlso
                                                                                 CDate(r("Received")) > CDate(source("Received"))).OrderBy(Function(r) CDate(r("Received"))).ToArray()
            AddClosures(DirectCast(plan, DsAuftrag), extension)
        Next

        Dim newIds As New Dictionary(Of Guid, Guid) From {{CType(request("PlanSource"), Guid), CType(request("ID"), Guid)}}
        Dim orderTables As DataTable() = plan.Tables.Cast(Of DataTable).Where(Function(t) Not LookupTables.Contains(t.TableName)).ToArray()
        For Each table As DataTable In orderTables
            For Each key As DataColumn In table.PrimaryKey.Where(Function(c) c.DataType Is GetType(Guid))
                For Each row As DataRow In table.Rows
                    If Not newIds.ContainsKey(CType(row(key), Guid)) Then newIds.Add(CType(row(key), Guid), Guid.NewGuid())
                Next
            Next
        Next
        For Each table As DataTable In orderTables
            For Each column As DataColumn In table.Columns.Cast(Of DataColumn).Where(Function(c) c.DataType Is GetType(Guid) AndAlso Not c.ReadOnly)
                For Each row As DataRow In table.Rows
                    Dim newId As Guid
                    If row(column) IsNot DBNull.Value AndAlso newIds.TryGetValue(CType(row(column), Guid), newId) Then row(column) = newId
                Next
            Next
        Next

        Dim head As DataRow = plan.Tables("AuftragsKopf").Rows(0)
        head("AuftragsArtID") = LockingPlanArt
        head("KundenNr") = request("KundenNr")
        head("PRIDARIXAuftrStatusID") = StateProvided
        head("PRIDARIXAuftragsNr") = request("PortalNr")
        ' An installation's date, where the order had none: when the portal received its first order.
        For Each installation As DataRow In plan.Tables("AnlagenKopf").Rows.Cast(Of DataRow).Where(Function(r) r("AnlagenDatum") Is DBNull.Value)
            installation("AnlagenDatum") = _orders.Rows.Cast(Of DataRow).Where(Function(r) Object.Equals(r("AnlagenNr"), installation("AnlagenNr"))).Min(Function(r) CDate(r("Received"))).Date
        Next
        AddTechnicalValues(DirectCast(plan, DsAuftrag))
        NumberPositions(DirectCast(plan, DsAuftrag), _orders.Rows.Find(request("PlanSource")))
        GiveKeyNumbers(DirectCast(plan, DsAuftrag), request)
        plan.AcceptChanges()
        Return plan
    End Function

    ''' <summary>
    ''' Takes an extension's closures of the plan's installations into the plan, with their
    ''' positions, the functions that open them, their groups, electronic closures and features,
    ''' under the plan's head and its installation of the same number; the positions carry the
    ''' extension's portal number and date and are numbered after the plan's.
    ''' A closure at a place (ClosurePlace) the plan holds is the newer version of that closure: it
    ''' keeps the closure's ID, so the functions of its key on other closures stay, and the rows of
    ''' each kind it brings (positions, functions, groups, ...) take the place of those of that kind
    ''' the closure had.
    ''' </summary>
    Private Sub AddClosures(plan As DsAuftrag, extension As DataRow)
        Dim part As DsAuftrag = ReceivedOrder(CType(extension("ID"), Guid))
        NumberPositions(part, extension)
        ' LoadDataRow below finds a plan row by its original version only.
        plan.AcceptChanges()
        Dim newIds As New Dictionary(Of Guid, Guid) From {{part.Kopf.ID, plan.Kopf.ID}}
        For Each installation As DsAuftrag.AnlagenKopfRow In part.AnlagenKopf
            Dim same As DsAuftrag.AnlagenKopfRow = plan.AnlagenKopf.FirstOrDefault(Function(i) String.Equals(TryCast(i("AnlagenNr"), String), TryCast(installation("AnlagenNr"), String), StringComparison.OrdinalIgnoreCase))
            If same IsNot Nothing Then newIds.Add(installation.ID, same.ID)
        Next
        For Each closure As DsAuftrag.SchliessungenRow In part.Schliessungen.Where(Function(c) Not newIds.ContainsKey(c.AnlagenKopfID)).ToArray()
            RemoveWithChildren(closure)
        Next
        For Each closure As DsAuftrag.SchliessungenRow In part.Schliessungen.Where(Function(c) Not c.IsSPosNull)
            Dim same As DsAuftrag.SchliessungenRow = plan.Schliessungen.FirstOrDefault(Function(c) c.AnlagenKopfID = newIds(closure.AnlagenKopfID) AndAlso ClosurePlace(c) = ClosurePlace(closure))
            If same Is Nothing Then Continue For
            newIds.Add(closure.ID, same.ID)
            For Each relation As DataRelation In plan.Schliessungen.ChildRelations.Cast(Of DataRelation).Where(Function(r) r.RelationName <> "FK_Schliessungen_FunktionenXSchlId" AndAlso closure.GetChildRows(r.RelationName).Any())
                For Each child As DataRow In same.GetChildRows(relation)
                    RemoveWithChildren(child)
                Next
            Next
        Next
        For Each position As DsAuftrag.PositionenRow In part.Positionen.Where(Function(p) p.IsSchliessungenIDNull).ToArray()
            RemoveWithChildren(position)
        Next
        Dim lastPositionNr As Integer = plan.Positionen.Select(Function(p) p.AuftragsPositionNr).DefaultIfEmpty(0).Max()
        For Each position As DsAuftrag.PositionenRow In part.Positionen
            position.AuftragsPositionNr += lastPositionNr
        Next
        For Each table As DataTable In {part.Schliessungen, part.Funktionen, part.EGruppen, part.ESchliessungen, part.EFunktionen, part.Positionen, part.Merkmale}
            For Each row As DataRow In table.Rows
                If table Is part.Merkmale AndAlso {"AuftragsPositionenID", "SchliessungenID", "EGruppenID", "ESchliessungenID"}.All(Function(c) row(c) Is DBNull.Value) Then Continue For
                For Each column As DataColumn In table.Columns.Cast(Of DataColumn).Where(Function(c) c.DataType Is GetType(Guid) AndAlso Not c.ReadOnly)
                    Dim newId As Guid
                    If row(column) IsNot DBNull.Value AndAlso newIds.TryGetValue(CType(row(column), Guid), newId) Then row(column) = newId
                Next
                plan.Tables(table.TableName).LoadDataRow(row.ItemArray, False)
            Next
        Next
    End Sub

    ''' <summary>Takes the row out of its table, with the rows that hang on it.</summary>
    Private Shared Sub RemoveWithChildren(row As DataRow)
        If row.RowState = DataRowState.Detached Then Exit Sub
        For Each relation As DataRelation In row.Table.ChildRelations
            For Each child As DataRow In row.GetChildRows(relation)
                RemoveWithChildren(child)
            Next
        Next
        row.Table.Rows.Remove(row)
    End Sub

    ''' <summary>A closure's place in its installation: SposKennzeichen and SPos ("" without them).</summary>
    Private Shared Function ClosurePlace(closure As DsAuftrag.SchliessungenRow) As String
        Return If(closure.IsSposKennzeichenNull, "", closure.SposKennzeichen) & If(closure.IsSPosNull, "", CStr(closure.SPos))
    End Function

    ''' <summary>
    ''' The plan's technical values as the print, WIN export and Silca code read them
    ''' (DsAuftrag.TechnischenWerte): every closure gets the cuts of its key by pin (KEY_4, Merkmal
    ''' 1 to Pins, depths 1 to 9: the digits in base 9 of its SPos, with its SPos mark above them)
    ''' and the installation's profile (KEY_5); a cylinder (every closure but a group key, mark A)
    ''' is filled at each pin with the depths of its own key and of the keys its functions name
    ''' (CYL_4) and gets the profile too (CYL_5), as the technical-values print (010
    ''' GetTechnicalValuesForPrint) requires. The installation gets its base profile and base cuts,
    ''' the lowest cut of its keys a pin (Grundprofil, Grundkerben); the head says that the plan
    ''' holds them (HasTechValues, as the order list reads it).
    ''' </summary>
    Private Shared Sub AddTechnicalValues(plan As DsAuftrag)
        plan.TechnischenWerte.Clear()
        Dim cuts As New Dictionary(Of Guid, Integer())
        For Each closure As DsAuftrag.SchliessungenRow In plan.Schliessungen
            Dim code As Integer = If(closure.IsSPosNull, 0, closure.SPos)
            If Not closure.IsSposKennzeichenNull AndAlso closure.SposKennzeichen <> "" Then code += AscW(closure.SposKennzeichen(0)) * CInt(9 ^ (Pins - 1))
            cuts.Add(closure.ID, Enumerable.Range(0, Pins).Select(Function(pin) 1 + (code \ CInt(9 ^ (Pins - 1 - pin))) Mod 9).ToArray())
        Next
        For Each installation As DsAuftrag.AnlagenKopfRow In plan.AnlagenKopf
            Dim profile As String = If(installation.IsProfilAusfuehrungNull OrElse installation.ProfilAusfuehrung = "",
                                       If(installation.IsAnlagenSystemNull, "", installation.AnlagenSystem), installation.ProfilAusfuehrung)
            Dim closures As DsAuftrag.SchliessungenRow() = plan.Schliessungen.Where(Function(c) c.AnlagenKopfID = installation.ID).ToArray()
            installation.Grundprofil = profile
            installation.Grundkerben = Enumerable.Range(0, Pins).Select(Function(pin) CStr(closures.Select(Function(c) cuts(c.ID)(pin)).DefaultIfEmpty(1).Min())).ToArray()
            For Each closure As DsAuftrag.SchliessungenRow In closures
                plan.TechnischenWerte.AddNewTechnischeWerteRow(closure.ID, "KEY_5", "Name", profile)
                If closure.IsSposKennzeichenNull OrElse closure.SposKennzeichen <> "A" Then plan.TechnischenWerte.AddNewTechnischeWerteRow(closure.ID, "CYL_5", "Name", profile)
                Dim keys As Guid() = {closure.ID}.Concat(plan.Funktionen.Where(Function(f) f.YSchlID = closure.ID).Select(Function(f) f.XSchlID)).Where(Function(k) cuts.ContainsKey(k)).ToArray()
                For pin As Integer = 0 To Pins - 1
                    plan.TechnischenWerte.AddNewTechnischeWerteRow(closure.ID, "KEY_4", CStr(pin + 1), CStr(cuts(closure.ID)(pin)))
                    If closure.IsSposKennzeichenNull OrElse closure.SposKennzeichen <> "A" Then
                        plan.TechnischenWerte.AddNewTechnischeWerteRow(closure.ID, "CYL_4", CStr(pin + 1), String.Concat(keys.Select(Function(k) cuts(k)(pin)).Distinct().OrderBy(Function(d) d)))
                    End If
                Next
            Next
        Next
        plan.Kopf.ContainsTechVals = True
    End Sub

    ''' <summary>
    ''' The plan's positions numbered as the vendor's plans carry them, which the Taldetra, WIN and
    ''' KWD exports read: by page and line (Seite/Zeile, the supplier id), "S" lines for the
    ''' positions with keys only, "Z" lines for those with cylinders, each kind counted in position
    ''' order, LinesPerPage a page; and a position with no order of its own by the portal's number
    ''' and date of the order it came with.
    ''' </summary>
    Private Shared Sub NumberPositions(plan As DsAuftrag, source As DataRow)
        For Each position As DsAuftrag.PositionenRow In plan.Positionen.Where(Function(p) p.IsPRIDARIXAuftragsDatumNull)
            position.PRIDARIXAuftragsNr = CInt(source("PortalNr"))
            position.PRIDARIXAuftragsDatum = CDate(source("Received"))
        Next
        For Each kind As String In {"Z", "S"}
            Dim lines As DsAuftrag.PositionenRow() = plan.Positionen.Where(Function(p) (p.AnzahlZ = 0) = (kind = "S")).OrderBy(Function(p) p.AuftragsPositionNr).ToArray()
            For i As Integer = 0 To lines.Length - 1
                lines(i).SeiteZeile = String.Format("{0}{1}/{2}", kind, i \ LinesPerPage + 1, i Mod LinesPerPage + 1)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The vendor numbers every closure of a plan it delivers: a closure without a key number gets
    ''' the one given before to its place in the installation (SposKennzeichen and SPos) that no other
    ''' closure of the plan has (closures without SPos share the place ""), else the
    ''' first number of the form IsObjektSchlNr checks (00ZA01, 00ZA02, ...) that no held key has.
    ''' The numbers given are kept with the keys, so the key-number look-up finds them too.
    ''' </summary>
    Private Sub GiveKeyNumbers(plan As DsAuftrag, request As DataRow)
        For Each closure As DsAuftrag.SchliessungenRow In plan.Schliessungen.Where(Function(c) c.IsSchliessungsNrNull OrElse c.SchliessungsNr.Trim() = "")
            Dim anlagenNr As String = closure.AnlagenKopfRow.AnlagenNr
            Dim place As String = ClosurePlace(closure)
            Dim given As DataRow = _keys.Rows.Cast(Of DataRow).FirstOrDefault(Function(k) Object.Equals(k("AnlagenNr"), anlagenNr) AndAlso Object.Equals(k("Place"), place) AndAlso
                Not plan.Schliessungen.Any(Function(c) Not c.IsSchliessungsNrNull AndAlso c.SchliessungsNr = CStr(k("SchlNr"))))
            If given Is Nothing Then
                Dim n As Integer = 0
                Dim number As String
                Do
                    n += 1
                    number = String.Format("{0:D2}ZA{1:D2}", n \ 100, n Mod 100)
                Loop While _keys.Rows.Cast(Of DataRow).Any(Function(k) String.Equals(CStr(k("SchlNr")), number, StringComparison.OrdinalIgnoreCase))
                given = _keys.Rows.Add(request("ID"), number, anlagenNr, place)
            End If
            closure.SchliessungsNr = CStr(given("SchlNr"))
        Next
    End Sub

    Private Function Unreported(requests As DataRow(), state As String, markReported As Boolean) As String()
        Dim rows As DataRow() = requests.Where(Function(r) CStr(r("State")) = state AndAlso Not CBool(r("Reported"))).ToArray()
        If markReported Then
            For Each row As DataRow In rows
                row("Reported") = True
            Next
        End If
        Return rows.Select(Function(r) If(r("AnlagenNr") Is DBNull.Value, "", CStr(r("AnlagenNr")))).ToArray()
    End Function

#End Region

#Region "Program, reports and running numbers"

    ''' <summary>Current program version: the newest one seen; last supported: the oldest one seen.</summary>
    Public Function HoleProgrammInfo(ByRef a As AuthInfo) As String()
        SyncLock _state
            Seen(a)
            Dim versions As Version() = _clients.Rows.Cast(Of DataRow).
                Select(Function(r) If(r("ProgramVersion") Is DBNull.Value, Nothing, ParseVersion(CStr(r("ProgramVersion"))))).
                Where(Function(v) v IsNot Nothing).OrderBy(Function(v) v).ToArray()
            a = Unconfirmed(a)
            If versions.Length = 0 Then Return {"0.0.0.0", "0.0.0.0"}
            Return {versions.Last().ToString(), versions.First().ToString()}
        End SyncLock
    End Function

    Public Function LogClientException(ByRef a As AuthInfo, ByRef osfullname As String, ByRef message As String, ByRef source As String, ByRef stacktrace As String) As Boolean
        SyncLock _state
            Seen(a)
            _reports.Rows.Add(DateTime.Now, a.KundenNr, a.InstID, osfullname, message, source, stacktrace)
            Save()
            a = Unconfirmed(a)
        End SyncLock
        Return True
    End Function

    ''' <summary>Hands out the next running number of this user and level, and counts on.</summary>
    Public Function GetNextLfdNummer(ByRef a As AuthInfo, anmeldename As String, ByRef ebene As NutzerEbene) As Integer
        SyncLock _state
            Dim row As DataRow = NumberRow(a.KundenNr, anmeldename, ebene.ToString())
            Dim number As Integer = CInt(row("NextNumber"))
            row("NextNumber") = number + 1
            Save()
            Return number
        End SyncLock
    End Function

    Public Function SetNextLfdNummer(ByRef a As AuthInfo, anmeldename As String, ByRef ebene As String, nextNumber As Integer) As Boolean
        SyncLock _state
            NumberRow(a.KundenNr, anmeldename, ebene)("NextNumber") = nextNumber
            Save()
            Return True
        End SyncLock
    End Function

    Private Function NumberRow(kundenNr As String, anmeldename As String, ebene As String) As DataRow
        Dim row As DataRow = _numbers.Rows.Cast(Of DataRow).FirstOrDefault(
            Function(r) Object.Equals(r("KundenNr"), kundenNr) AndAlso Object.Equals(r("Anmeldename"), anmeldename) AndAlso Object.Equals(r("Ebene"), ebene))
        If row Is Nothing Then row = _numbers.Rows.Add(kundenNr, anmeldename, ebene, 1)
        Return row
    End Function

#End Region

#Region "Update and catalogue files"

    ''' <summary>The files of the updates folder; a program file no newer than productVersion is left out.</summary>
    Public Function HoleUpdateInfos(ByRef a As AuthInfo, productVersion As String, databaseVersion As String) As dsFileInfo
        Dim installed As Version = ParseVersion(productVersion)
        Dim infos As dsFileInfo = HoleUpdateInfos2(a)
        For Each row As DataRow In infos.Tables("dtFileInfo").Rows.Cast(Of DataRow).ToArray()
            Dim fileVersion As Version = ParseVersion(CStr(row("FileVersion")))
            If installed IsNot Nothing AndAlso fileVersion IsNot Nothing AndAlso fileVersion <= installed Then row.Delete()
        Next
        infos.AcceptChanges()
        Return infos
    End Function

    Public Function HoleUpdateInfos2(ByRef a As AuthInfo) As dsFileInfo
        Dim infos As New dsFileInfo()
        Dim table As DataTable = infos.Tables("dtFileInfo")
        Dim files As FileInfo() = UpdateFiles()
        For i As Integer = 0 To files.Length - 1
            Dim file As FileInfo = files(i)
            Dim name As String = file.Name.ToLowerInvariant()
            Dim row As DataRow = table.NewRow()
            row("ID") = i + 1
            row("FileName") = file.Name
            row("SubDir") = file.DirectoryName.Substring(UpdateFolder.Length).TrimStart(Path.DirectorySeparatorChar)
            row("FileDate") = file.LastWriteTime
            row("FileSize") = file.Length
            row("FileVersion") = If(name.EndsWith(".exe") OrElse name.EndsWith(".dll"), Diagnostics.FileVersionInfo.GetVersionInfo(file.FullName).FileVersion, "")
            row("FileHashCode") = Logging.Helper.SecurityHelper.ComputeHash(IO.File.ReadAllBytes(file.FullName))
            row("ToDelete") = False
            row("IsSqlScript") = name.EndsWith(".sql")
            row("IsSqlBatch") = False
            table.Rows.Add(row)
        Next
        infos.AcceptChanges()
        SyncLock _state
            Seen(a)
            a = Unconfirmed(a)
        End SyncLock
        Return infos
    End Function

    Public Function HoleDatei(id As Integer, datei As String, ByRef a As AuthInfo) As Byte()
        Dim files As FileInfo() = UpdateFiles()
        If id < 1 OrElse id > files.Length OrElse Not String.Equals(files(id - 1).Name, Path.GetFileName(datei), StringComparison.OrdinalIgnoreCase) Then
            Throw New FileNotFoundException("No update file " & id & " named " & datei)
        End If
        HoleUpdateInfos2(a)
        Return File.ReadAllBytes(files(id - 1).FullName)
    End Function

    Public Function HoleDatei2(fileHash As String, datei As String, ByRef a As AuthInfo) As Byte()
        For Each file As FileInfo In UpdateFiles().Where(Function(f) String.Equals(f.Name, Path.GetFileName(datei), StringComparison.OrdinalIgnoreCase))
            Dim bytes As Byte() = IO.File.ReadAllBytes(file.FullName)
            If Logging.Helper.SecurityHelper.ComputeHash(bytes) = fileHash Then
                HoleUpdateInfos2(a)
                Return bytes
            End If
        Next
        Throw New FileNotFoundException("No update file " & datei & " with that hash")
    End Function

    ''' <summary>True when the data updates of this database version hold a newer data version.</summary>
    Public Function PruefeDatenUpdate(ByRef a As AuthInfo, databaseVersion As String, dataVersion As Integer) As Boolean
        SyncLock _state
            Seen(a)
            a = Unconfirmed(a)
        End SyncLock
        Return NewestDataUpdate(databaseVersion, dataVersion) IsNot Nothing
    End Function

    Public Function HoleDatenUpdate(ByRef a As AuthInfo, databaseVersion As String, dataVersion As Integer) As Byte()
        SyncLock _state
            Seen(a)
            a = Unconfirmed(a)
        End SyncLock
        Dim update As FileInfo = NewestDataUpdate(databaseVersion, dataVersion)
        Return If(update Is Nothing, Nothing, File.ReadAllBytes(update.FullName))
    End Function

    ''' <summary>The update file of that name (as HoleUpdateInfos2 lists it), or Nothing.</summary>
    Public Function CatalogFile(name As String) As Byte()
        Dim file As FileInfo = UpdateFiles().FirstOrDefault(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
        Return If(file Is Nothing, Nothing, IO.File.ReadAllBytes(file.FullName))
    End Function

    Private ReadOnly Property UpdateFolder As String
        Get
            Return Path.Combine(_folder, "updates")
        End Get
    End Property

    Private Function UpdateFiles() As FileInfo()
        If Not Directory.Exists(UpdateFolder) Then Return {}
        Return New DirectoryInfo(UpdateFolder).GetFiles("*", SearchOption.AllDirectories).OrderBy(Function(f) f.FullName, StringComparer.Ordinal).ToArray()
    End Function

    Private Function NewestDataUpdate(databaseVersion As String, dataVersion As Integer) As FileInfo
        Dim folder As New DirectoryInfo(Path.Combine(_folder, "dataupdates", If(databaseVersion, "")))
        If Not folder.Exists Then Return Nothing
        Dim number As Integer
        Return folder.GetFiles().
            Where(Function(f) Integer.TryParse(Path.GetFileNameWithoutExtension(f.Name), number) AndAlso number > dataVersion).
            OrderByDescending(Function(f) Integer.Parse(Path.GetFileNameWithoutExtension(f.Name))).FirstOrDefault()
    End Function

#End Region

#Region "Registration"

    ''' <summary>
    ''' The caller's AuthInfo as a customer not yet confirmed: InBearbeitung once an authentication
    ''' order of this installation was received, otherwise Angelegt; no licence type, no code. The
    ''' company's rights (Rechte) go back as they came: the portal withdraws none and grants none.
    ''' </summary>
    Private Function Unconfirmed(a As AuthInfo) As AuthInfo
        Dim instId As Guid = a.InstID
        Dim applied As Boolean = _orders.Rows.Cast(Of DataRow).Any(Function(r) CStr(r("ArtID")) = AuthenticationArt AndAlso CType(r("InstID"), Guid) = instId)
        a.Status = If(applied, AuthStatus.InBearbeitung, AuthStatus.Angelegt)
        a.Lizenztyp = Enums.Lizenztyp.Unbekannt
        a.Freischaltcode = Nothing
        Return a
    End Function

    Private Sub Seen(a As AuthInfo)
        Dim client As DataRow = _clients.Rows.Find(a.InstID)
        If client Is Nothing Then client = _clients.Rows.Add(a.InstID)
        client("KundenNr") = a.KundenNr
        client("ProgramVersion") = a.ProgramVersion
        client("LastSeen") = DateTime.Now
    End Sub

#End Region

    Private Function CustomerOrders(kundenNr As String) As IEnumerable(Of DataRow)
        Return _orders.Rows.Cast(Of DataRow).Where(Function(r) Object.Equals(r("KundenNr"), kundenNr))
    End Function

    ''' <summary>An order proper: neither a data request nor an authentication order.</summary>
    Private Shared Function IsOrder(row As DataRow) As Boolean
        Dim art As String = CStr(row("ArtID"))
        Return art <> DataRequestArt AndAlso art <> AuthenticationArt
    End Function

    Private Shared Sub SetState(row As DataRow, state As String, hint As String)
        row("State") = state
        row("StateDate") = DateTime.Now
        row("StateHint") = hint
    End Sub

    Private Shared Function ParseVersion(text As String) As Version
        Dim version As Version = Nothing
        Return If(Version.TryParse(If(text, ""), version), version, Nothing)
    End Function

    Private Function OrderFile(id As Guid) As String
        Return Path.Combine(_folder, "orders", id.ToString() & ".xml")
    End Function

    Private ReadOnly Property StateFile As String
        Get
            Return Path.Combine(_folder, "portal.xml")
        End Get
    End Property

    Private Sub Save()
        _state.WriteXml(StateFile, XmlWriteMode.WriteSchema)
    End Sub

    Private Function AddTable(name As String, ParamArray columns As Object()()) As DataTable
        Dim table As DataTable = _state.Tables.Add(name)
        For Each column As Object() In columns
            table.Columns.Add(CStr(column(0)), DirectCast(column(1), Type))
        Next
        Return table
    End Function

End Class
