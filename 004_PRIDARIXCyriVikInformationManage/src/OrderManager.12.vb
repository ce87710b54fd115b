' Maintains stored orders and builds order headers. CheckLaterSplExist looks up all orders of the
' same installation and type to find a later Spl. DeleteObsoleteData and CompressOldOrders purge
' orders and shrink them through GetOrdersByAuftragsArtId, GetOrderList, DeleteOrder and
' UpdateOrder. GetAnlagenInfoString turns an order's installation row into localized display
' lines. AddNewAuftragsKopfRow creates a header row and passes the dataset to PrepareNewOrder,
' which fills only the first header row from the current user and user config.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.TableValues
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common.Logging
Imports System.Text

Partial Public Class OrderManager
    Inherits ManagerBase

#Region "public Methods into Sub-Managers"
    ''' <summary>
    ''' Prüft, ob für die übergebene Sonderschließung bereits eine spätere Nachfolgerschließung exisitert
    ''' </summary>
    ''' <param name="spl">Sonderschließung</param>
    ''' <param name="oldSpls">später angelegte Spl aus dem Archiv</param>
    ''' <returns>true wenn später angelegte Spl aus dem Archive; sonst false</returns>
    Public Function CheckLaterSplExist(ByVal spl As DsAuftrag, ByRef oldSpls As DsAuftrag) As Boolean
        ' Only read-only Spl headers are checked; for any other header the result is False and
        ' oldSpls is left as the caller passed it.
        If spl.Kopf.IsReadOnlySpl() = False Then
            Return False
        End If
        ' Searches by installation number, with the order type passed as the text of its integer
        ' value; all other filter criteria are Nothing.
        Dim filter As New TransferObjects.OrderFilter(spl.Anlage.AnlagenNr, TransferObjects.OrderFilter.SearchContextItem.InstallationNumber, CInt(spl.Kopf.AuftragsArt).ToString, Nothing, Nothing, Nothing, Nothing)
        ' oldSpls receives every matching order, not just the later ones, so the caller gets the
        ' full list.
        oldSpls = GetOrderList(filter)
        ' A successor needs a strictly higher MatrixAuftragsNr and the same type, e.g. spl number
        ' 5 against list numbers 3, 5, 7 gives True because of 7, while an equal number never
        ' counts.
        Return oldSpls.AuftragsKopf.Any(Function(p) p.MatrixAuftragsNr > spl.Kopf.MatrixAuftragsNr AndAlso p.Auftragsart = spl.Kopf.AuftragsArt)
    End Function

    ''' <summary>
    ''' Deletes all ReinigungCliq orders, and only those Inventur orders whose PRIDARIX status is
    ''' "v", "g" or "trsf"; other Inventur orders stay.
    ''' </summary>
    Friend Sub DeleteObsoleteData()

        For Each AuftKopf As DsAuftrag.AuftragsKopfRow In Me.GetOrdersByAuftragsArtId(CInt(AuftragsArt.ReinigungCliq).ToString)
            Me.DeleteOrder(AuftKopf.ID)
        Next

        ' Contains compares exactly and case-sensitively, so a status of "V" is not deleted.
        For Each AuftKopf As DsAuftrag.AuftragsKopfRow In Me.GetOrdersByAuftragsArtId(CInt(AuftragsArt.Inventur).ToString).Where(Function(a) {"v", "g", "trsf"}.Contains(a.PRIDARIXAuftrStatusID))
            Me.DeleteOrder(AuftKopf.ID)
        Next
    End Sub

    ''' <summary>
    ''' Covers valid standard orders outside status "n" and "inbx" whose customer status is neither
    ''' eingereicht nor auftragEingegangen; each one is fully loaded and written back only when
    ''' something was removed.
    ''' </summary>
    Friend Sub CompressOldOrders()
        Dim Auftrag As DsAuftrag = Me.GetOrderList(Nothing)
        For Each AKopf As DsAuftrag.AuftragsKopfRow In Auftrag.AuftragsKopf.Where(Function(ak As DsAuftrag.AuftragsKopfRow) ak.IsValid AndAlso ak.AuftragsArt = AuftragsArt.Standardauftrag)
            If (AKopf.PRIDARIXAuftrStatusID <> "n" _
                AndAlso AKopf.PRIDARIXAuftrStatusID <> "inbx" _
                AndAlso Not {KundenAuftragsStatus.eingereicht, KundenAuftragsStatus.auftragEingegangen}.Contains(AKopf.CustomerStatus)) Then
                Dim Kopf As DsAuftrag
                ' An order that fails to load is skipped, so one broken order does not stop the
                ' remaining ones from being compressed.
                Try
                    Kopf = DbManager.OrderManager.GetOrderByAuftragsKopfId(AKopf.ID)
                Catch ex As Exception
                    Continue For
                End Try

                ' UpdateOrder runs only when DeleteUnusedDataInErw reports a change, so unchanged
                ' orders cause no write.
                If Kopf.DeleteUnusedDataInErw() Then
                    UpdateOrder(Kopf, Nothing, False)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Liefert die aller notwendigen Anlageninformationen als Strings in einer Liste zurück.
    ''' </summary>
    ''' <param name="order">Die Bezugsanlage oder SPL.</param>
    ''' <returns>Liste folgender Elemente:
    ''' Kopfzeile: "Anlage";
    ''' Datum: "[Datum des Typbuches oder Anlagendatum]: [Wert]";
    ''' "Elektr.: [Elektronikanzahl]";
    ''' "Sobez.: [Anzahl Sobez-S], [Anzahl Sobez-Z]"(beinhaltet SPLs, daher verschiedene Werte möglich);
    ''' "+CliQ Info: ja/nein";
    ''' Status "Technisch/Theorie";
    ''' fakultativ - "NACE-Code: [NACE-Code]
    ''' Liegt keine Anlage vor, wird Nothing zurückgegeben.</returns>
    Public Shared Function GetAnlagenInfoString(ByVal order As DsAuftrag,
                                                 Optional ByVal showLockchartInfo As Boolean = False,
                                                 Optional ByVal showInternalInformation As Boolean = False) As List(Of String)
        ' A missing order, header or installation row gives Nothing rather than an empty list.
        If order Is Nothing OrElse order.Kopf Is Nothing OrElse order.Anlage Is Nothing Then
            Return Nothing
        End If

        ' Without internal information only standard, undefined and reorder types produce lines,
        ' and a standard order also needs a KWD date; e.g. an Inventur order returns Nothing here
        ' but a full list when showInternalInformation is True.
        If Not showInternalInformation Then
            Select Case order.Kopf.AuftragsArt
                Case AuftragsArt.Standardauftrag, AuftragsArt.NichtDefiniert, AuftragsArt.Nachbestellung
                    'do nothing
                Case Else
                    Return Nothing
            End Select

            If order.Kopf.AuftragsArt = AuftragsArt.Standardauftrag AndAlso order.Anlage.IsKWDDatumNull Then
                Return Nothing
            End If
        End If

        Dim anlage As DsAuftrag.AnlagenKopfRow = order.Anlage

        ' The headline is always the first element, followed by the optional date lines.
        Dim info As New List(Of String) From {Properties.Resources.InstallationHead_HeadLine} 'InstallationHead_HeadLine
        'build Strings

        If Not anlage.IsKWDDatumNull Then
            info.Add(String.Format("{0}: {1}", Properties.Resources.InstallationHead_DateDate, anlage.KWDDatum.ToShortDateString())) 'InstallationHead_DateDate
        End If
        If Not anlage.IsAnlagenDatumNull Then
            info.Add(String.Format("{0}: {1}", Properties.Resources.InstallationHead_InstallationDate, anlage.AnlagenDatum.ToShortDateString())) 'InstallationHead_InstallationDate
        End If

        info.Add(String.Format("{0}: {1}", Properties.Resources.InstallationHead_Electronic, anlage.Elektronik)) 'InstallationHead_Electronic

        ' S and Z parts are joined into one line; with S=3 and Z unset it reads "SobezS: 3", with
        ' only Z set it starts with ", ", and with neither it falls back to a count of 0.
        Dim sobez As String = String.Empty

        If Not anlage.IsSobezKennzahlSNull Then
            sobez += String.Format("{0}: {1}", Properties.Resources.Drucken_SobezS, anlage.SobezKennzahlS) 'Drucken_SobezS
        End If
        If Not anlage.IsSobezKennzahlZNull Then
            sobez += String.Format(", {0}: {1}", Properties.Resources.Drucken_SobezZ, anlage.SobezKennzahlZ) 'Drucken_SobezZ
        End If
        If sobez.Length = 0 Then
            sobez = String.Format("{0}: 0", Properties.Resources.Drucken_Sobez) 'Drucken_Sobez
        End If
        info.Add(sobez)

        If anlage.PlusCliqInfo.HasValue Then
            info.Add(Properties.Resources.InstallationHead_PlusCliqInfo & ": " & anlage.PlusCliqInfoText) 'InstallationHead_PlusCliqInfo
        End If

        info.Add(anlage.TechStatusText)

        ' The placeholder "notSet" is treated like an empty NACE code.
        If Not String.IsNullOrEmpty(anlage.NaceCode) AndAlso anlage.NaceCode <> "notSet" Then
            info.Add(Properties.Resources.LockchartHeaderInfo_NACE_Code & ": " & anlage.NaceCode)
        End If


        If showInternalInformation Then
            ' Every feature row is appended, with leading and trailing underscores removed from
            ' the feature name.
            For Each row As DsAuftrag.MerkmaleRow In anlage.GetMerkmaleRows
                info.Add(row.Merkmal.Trim("_"c) & ": " & row.Auspraegung)
            Next
        End If

        ' The lockchart flags come after the variable-length lines above, so their positions in
        ' the list shift with how many lines came before.
        If Not showLockchartInfo Then
            Return info
        End If

        If order.Kopf.MayExportSam Then
            info.Add(Properties.Resources.LockchartHeaderInfo_ContainsSAM) 'LockchartHeaderInfo_ContainsSAM
        End If

        If order.Kopf.ContainsTechVals Then
            info.Add(Properties.Resources.LockchartHeaderInfo_ContainsTW) 'LockchartHeaderInfo_ContainsTW
        End If

        If order.Kopf.ContainsKundenLieferDoku Then
            info.Add(Properties.Resources.LockchartHeaderInfo_ContainsCustDocu) 'LockchartHeaderInfo_ContainsCustDocu
        End If

        Return info
    End Function

    ''' <summary>
    ''' Holds two char arrays sized at construction and turns them into a digit string.
    ''' </summary>
    Private Class FunctionVector

        Private _Part1 As Char()
        Private _Part2 As Char()

        Friend Sub New(ByVal part1Length As Integer, ByVal part2Length As Integer)
            ' A length of 0 gives an empty array, whose slots then contribute nothing to the id.
            ReDim _Part1(0 To part1Length - 1)
            ReDim _Part2(0 To part2Length - 1)
        End Sub

        Friend ReadOnly Property Part1 As Char()
            Get
                ' The property returns the stored array itself, so callers fill the characters in
                ' place.
                Return Me._Part1
            End Get
        End Property

        Friend ReadOnly Property Part2 As Char()
            Get
                Return Me._Part2
            End Get
        End Property

        ''' <summary>
        ''' Part1 is copied before reversing so the stored array keeps its order; the id is reversed
        ''' Part1 digits followed by Part2 digits, e.g. Part1 "XI" and Part2 "M" give "31" then "2",
        ''' so "312".
        ''' </summary>
        Friend Function GenerateIdForSummary() As String
            Dim reversedPartOne(0 To Me.Part1.Length - 1) As Char
            Me.Part1.CopyTo(reversedPartOne, 0)
            Array.Reverse(reversedPartOne)

            Dim idBuilder As New StringBuilder()
            idBuilder.Append(DecodeFunktions(reversedPartOne))
            idBuilder.Append(DecodeFunktions(Me.Part2))

            Return idBuilder.ToString()
        End Function

        Private Shared Function DecodeFunktions(ByVal part As Char()) As String
            If part Is Nothing Then
                Return String.Empty
            End If
            Dim idBuilder As New StringBuilder()
            For i As Integer = 0 To part.Length - 1
                Select Case part(i)
                    Case "X"c
                        idBuilder.Append("1"c)
                    Case "I"c
                        idBuilder.Append("3"c)
                    Case "M"c, "Z"c
                        idBuilder.Append("2"c)
                    Case Else
                        idBuilder.Append("4"c)
                End Select
            Next

            Return idBuilder.ToString()
        End Function

    End Class

#End Region

    ''' <summary>
    ''' The row gets a new Guid and is initialized with type and status before being added;
    ''' PrepareNewOrder fills AuftragsKopf(0), which is this row only when the dataset had no header
    ''' before.
    ''' </summary>
    Public Function AddNewAuftragsKopfRow(ByVal auftrag As DsAuftrag,
                                          ByVal auftragsArt As AuftragsArt,
                                          ByVal pridarixAuftragsStatusId As String,
                                          ByVal curUser As Database.DsBenutzer.BenutzerRow,
                                          ByVal userConfig As UserConfigNeu.UserConfig) As DsAuftrag.AuftragsKopfRow

        Dim newAuftragsKopfRow As DsAuftrag.AuftragsKopfRow = auftrag.AuftragsKopf.NewAuftragsKopfRow()
        newAuftragsKopfRow.ID = Guid.NewGuid()
        newAuftragsKopfRow.Initialize(auftragsArt, pridarixAuftragsStatusId)

        auftrag.AuftragsKopf.AddAuftragsKopfRow(newAuftragsKopfRow)

        PrepareNewOrder(auftrag, curUser, userConfig)

        Return newAuftragsKopfRow
    End Function

    Public Sub PrepareNewOrder(ByVal newOrder As DsAuftrag, ByVal curUser As Database.DsBenutzer.BenutzerRow, ByVal userConfig As UserConfigNeu.UserConfig)
        ' - set values which are always the same for an order
        ' - set default values from user config
        If newOrder Is Nothing OrElse newOrder.AuftragsKopf.Count = 0 Then
            Exit Sub
        End If

        newOrder.AuftragsKopf(0).MatrixAuftragsNr = userConfig.NextOrderNumber
        newOrder.AuftragsKopf(0).KundenNr = curUser.KundenNr
        newOrder.AuftragsKopf(0).SetProgrammVersionForOrder()
        newOrder.AuftragsKopf(0).InstallNr = curUser.InstallationsId
        newOrder.AuftragsKopf(0).CreateUser = curUser.AnmeldeName

        ' Inventur orders get neither an automatic HBN nor the Rue mail settings, and an HBN that
        ' is already set is kept.
        If newOrder.AuftragsKopf(0).AuftragsArt <> AuftragsArt.Inventur Then
            If String.IsNullOrEmpty(newOrder.AuftragsKopf(0).HBN) Then
                newOrder.AuftragsKopf(0).HBN = GetAutomaticHBN(curUser, userConfig)
            End If

            newOrder.AuftragsKopf(0).SetRueDetails(userConfig.SendRuePerMail, userConfig.SendRuePerMailTo)
        End If


        ' The editor address is always added; a delivery address is added only when the header has
        ' no ALAAdressenID, taken either from the user's own address or as a delivery address
        ' depending on the config.
        Me.AddAddressToOrder(newOrder, curUser, AddressType.EditorAddress)
        If newOrder.AuftragsKopf(0).IsALAAdressenIDNull() Then
            If userConfig.ApplyOwnAdressAsDeliveryAdress Then
                ApplyOwnAdressAsDeliveryAdress(newOrder, curUser)
            Else
                Me.AddAddressToOrder(newOrder, curUser, AddressType.DeliveryAddress)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when automatic HBN is off; otherwise prefix, running number from the
    ''' web service and suffix are concatenated, e.g. "A-", "17" and "/X" give "A-17/X".
    ''' </summary>
    Private Function GetAutomaticHBN(ByVal curUser As Database.DsBenutzer.BenutzerRow, ByVal userConfig As UserConfigNeu.UserConfig) As String
        If Not userConfig.UseAutomaticHBN Then
            Return String.Empty
        End If

        Dim hbn As String = userConfig.HBNPrefix & GetNextRunningNumberFromWebserver(curUser, userConfig.ClientWebServiceUrl, userConfig.HBNCreationRange) & userConfig.HBNSuffix

        Return hbn
    End Function

    ''' <summary>
    ''' Groups order, user and URL with the sent, saved and restart flags; as a structure it is
    ''' copied on assignment, so flags set on a copy do not reach the original.
    ''' </summary>
    Public Structure SendOrderArgs

#Region "Properties"
        Public Property Order As DsAuftrag

        Public Property User As DsBenutzer

        Public Property Url As String

        Public Property OrderSent As Boolean

        Public Property OrderSaved As Boolean

        Public Property MustRestartApplication As Boolean

#End Region

    End Structure

End Class
