' Turns a JSON order export into a new DsAuftrag. ImportJsonFile reads the file and passes the
' text to Import. Import then fills the order header and the customer address, then one shared
' installation row, taken from a card number or a platform. Next it adds one position per JSON
' position and links each to a lock row (Schliessung) and to its configured features. Last it adds
' an optional master key and, for new orders only, builds the function matrix between the lock
' rows. The order type set early in Import decides how positions find their locks and whether the
' matrix is built.
Imports System.IO
Imports System.Text
Imports System.Web.Script.Serialization
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.InformationManager

Public Class NaaJsonManager

    ''' <summary>
    ''' A null or empty name throws ArgumentException. The file is read as UTF-8, and its lines are
    ''' joined with the line breaks dropped.
    ''' </summary>
    Public Shared Function ImportJsonFile(dateiname As String) As DsAuftrag


        If String.IsNullOrEmpty(dateiname) Then Throw New ArgumentException("No file name given.", NameOf(dateiname))

        Dim jsonText As String = String.Empty

        Using reader As StreamReader = New StreamReader(dateiname, Encoding.UTF8)

            While reader.Peek() <> -1

                jsonText += reader.ReadLine()

            End While

        End Using

        Return Import(jsonText)

    End Function


    Private Shared Function Import(ByVal jsonString As String) As DsAuftrag

        CyriVikContext.Current.LoadTaldetraCatalogAsync()

        ' The parsed JSON is used late-bound: objects are treated as Dictionary(Of String, Object)
        ' and arrays as Object(). The keys payload, positions, configurations, customer, guid, id,
        ' token and created_at are read with the indexer, so each of them must be present.
        Dim scriptJson As Dictionary(Of String, Object) = (New JavaScriptSerializer()).Deserialize(Of Object)(jsonString)

        Dim cardPlatForm As Dictionary(Of String, Object) = scriptJson("payload")

        Dim positions() As Object = cardPlatForm("positions")

        Dim configurations() As Object = cardPlatForm("configurations")

        Dim customer As Dictionary(Of String, Object) = scriptJson("customer")

        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()

        ' Every order starts as Neu. It becomes Update only when type is "followup", and that
        ' choice later decides how locks are found and whether functions are built.
        Dim aufKopf As AuftragsKopfRow = order.AuftragsKopf.AddNewAuftragsKopfRow(Common.Enums.AuftragsArt.Neu, "n")

        aufKopf.ID = New Guid(scriptJson("guid").ToString())
        aufKopf.MatrixAuftragsNr = scriptJson("id")


        If scriptJson.ContainsKey("type") Then

            If scriptJson("type").ToString() = "followup" Then

                aufKopf.AuftragsArt = Common.Enums.AuftragsArt.Update
            End If

        End If

        If scriptJson.ContainsKey("comment") Then

            If scriptJson("comment") IsNot Nothing Then

                ' Hinweis takes at most 130 characters, so a 200-character comment keeps its first
                ' 130.
                If CStr(scriptJson("comment")).Length > 130 Then

                    scriptJson("comment") = scriptJson("comment").ToString.Substring(0, 130)

                End If

                aufKopf.Hinweis = scriptJson("comment")


            End If

        End If

        If cardPlatForm.ContainsKey("name") Then

            If Not IsNothing(cardPlatForm("name")) Then

                aufKopf.Kommission = cardPlatForm("name").ToString()

            End If

        End If

        If Not IsNothing(scriptJson("token")) Then

            aufKopf.HBN = scriptJson("token").ToString()

        End If

        If Not IsNothing(scriptJson("created_at")) Then

            ' created_at is read as Unix seconds.
            aufKopf.AuftragsDatum = UnixTimeStampToDateTime(scriptJson("created_at"))

        End If

        If Not IsNothing(customer) Then

            ' The customer's external_id is used both as the deviating customer number and as the
            ' customer number.
            aufKopf.AbweichendeKdNr = customer("external_id")
            aufKopf.KundenNr = customer("external_id")

            Dim rowAA As AuftragsAdressenRow = order.AuftragsAdressen.AddNewAuftragsAdressenRow(False)

            rowAA.ID = Guid.NewGuid()
            rowAA.BenutzerNachname = "NAA"
            rowAA.BenutzerFirmenname1 = customer("name")

            If customer.ContainsKey("address") Then

                If Not IsNothing(customer("address")) Then

                    ' The address is split only when it has exactly three comma parts. For
                    ' example, "Main St 1, 12345 Town, DE" gives street "Main St 1", place "12345
                    ' Town" and country "DE", and the place then becomes postcode "12345" and town
                    ' "Town". Any other number of commas leaves street, town and country unset.
                    If CStr(customer("address")).Split(","c).Length = 3 Then

                        rowAA.BenutzerStrasse = CStr(customer("address")).Split(","c)(0).Trim()
                        rowAA.BenutzerOrt = CStr(customer("address")).Split(","c)(1).Trim()
                        rowAA.BenutzerLand = CStr(customer("address")).Split(","c)(2).Trim()

                        ' The first space splits postcode from town. Without a space the
                        ' middle part stays in Ort.
                        If rowAA.BenutzerOrt.Contains(" ") Then
                            rowAA.BenutzerPLZ = rowAA.BenutzerOrt.Substring(0, rowAA.BenutzerOrt.IndexOf(" "c)).Trim()
                            rowAA.BenutzerOrt = rowAA.BenutzerOrt.Substring(rowAA.BenutzerOrt.IndexOf(" "c)).Trim()
                        End If

                    End If

                End If

            End If

            ' The address row is linked to the header as the editor address.
            aufKopf.BearbeiterAdressenID = rowAA.ID

        End If

        ' One installation row serves all positions of the order.
        Dim anlagenRow As AnlagenKopfRow = order.AnlagenKopf.AddNewAnlagenKopfRow()

        ' A card_number takes precedence, and the platform block is then ignored. The parsed card
        ' string is stored, and its installation number, system, kind and profile are copied.
        If cardPlatForm.ContainsKey("card_number") Then

            Dim sika As Sika = New Sika(cardPlatForm("card_number"))

            order.SikaStrings.AddNewSikaStringsRow(sika.SikaString, True)

            anlagenRow.AnlagenNr = sika.AnlagenNummer
            anlagenRow.AnlagenSystem = sika.AnlagenSystem
            anlagenRow.AnlagenArt = sika.AnlagenArt
            anlagenRow.ProfilAusfuehrung = sika.WertPA

        ElseIf cardPlatForm.ContainsKey("platform") Then

            Dim platForm As Dictionary(Of String, Object) = cardPlatForm("platform")
            ' SK6 is the default system. The platform's external_ref picks the profile code, and
            ' only R10 also changes the system. An unlisted ref leaves the profile unset.
            anlagenRow.AnlagenSystem = "SK6"

            If Not IsNothing(platForm) Then


                Select Case CStr(platForm("external_ref"))

                    Case "Vector15"
                        anlagenRow.ProfilAusfuehrung = "15"
                    Case "Vector16"
                        anlagenRow.ProfilAusfuehrung = "16"
                    Case "Yale"
                        anlagenRow.ProfilAusfuehrung = "27"
                    Case "Multiprofil"
                        anlagenRow.ProfilAusfuehrung = "22"
                    Case "R10"
                        anlagenRow.ProfilAusfuehrung = "18"
                        anlagenRow.AnlagenSystem = "R10"

                End Select

            End If

            If cardPlatForm.ContainsKey("type") Then

                ' flat, house and appartment-building map to kind Z and trade-building maps to H.
                ' Any other value leaves the kind unset.
                Select Case CStr(cardPlatForm("type"))

                    Case "flat"
                        anlagenRow.AnlagenArt = "Z"

                    Case "house"
                        anlagenRow.AnlagenArt = "Z"

                    Case "appartment-building"
                        anlagenRow.AnlagenArt = "Z"

                    Case "trade-building"
                        anlagenRow.AnlagenArt = "H"

                End Select

            End If

        End If


        ' start loop
        For Each position As Dictionary(Of String, Object) In positions

            ' Every position row is tied to the single installation row. Its number starts as the
            ' JSON id, or 0 when there is no unit_id, and is renumbered after the loop.
            Dim posRow As PositionenRow = order.Positionen.AddNewPositionenRow(aufKopf.ID, "N")

            posRow.AnlagenKopfRow = anlagenRow

            Dim sposKzTypeE As String = "E" 'flat,house,building
            posRow.AuftragsPositionNr = position("id")


            If IsNothing(position("unit_id")) Then posRow.AuftragsPositionNr = 0

            ' A cylinder counts as one cylinder with its keys as key count. A key position counts
            ' keys as its quantity and gets the default article SCHL. Other types set no counts
            ' here.
            Select Case CStr(position("position_type"))

                Case "cylinder"
                    posRow.AnzahlZ = 1
                    posRow.AnzahlS = position("keys")

                Case "key"

                    posRow.AnzahlZ = position("keys")
                    posRow.ArtikelNr = "SCHL" ' defaultValue

            End Select

            ' Add new row in Schliessungen for Ubergabeobject
            If order.AuftragsKopf(0).AuftragsArt = Common.Enums.AuftragsArt.Neu Then


                ' strLock becomes the SPos of the lock this position belongs to. Positions that
                ' produce the same SPos share one lock row.
                Dim strLock As String = String.Empty

                If Not IsNothing(position("unit_id")) Then

                    strLock = position("unit_id")

                    ' The matching unit's name goes to Bezeichnung1 and the position's name to
                    ' Bezeichnung2, each cut to 18 characters. If no unit matches, neither is set,
                    ' but the unit_id is still the SPos.
                    For Each unit As Dictionary(Of String, Object) In CType(cardPlatForm("units"), Object())

                        If position("unit_id").ToString() = unit("id").ToString() Then

                            If CStr(unit("name")).Length > 18 Then

                                unit("name") = unit("name").ToString.Substring(0, 18)

                            End If

                            posRow.Bezeichnung1 = unit("name")

                            If CStr(position("name")).Length > 18 Then

                                position("name") = position("name").ToString.Substring(0, 18)

                            End If

                            posRow.Bezeichnung2 = position("name")


                            Exit For
                        End If

                    Next

                Else

                    ' einzige schliessraum, type flat
                    If cardPlatForm.ContainsKey("type") AndAlso CStr(cardPlatForm("type")) = "flat" Then

                        ' A flat with no unit has a single lock: SPos "1", type E.
                        sposKzTypeE = "E"
                        strLock = "1"

                        If (CStr(position("name")).Length > 18) Then
                            position("name") = position("name").ToString.Substring(0, 18)

                        End If


                        posRow.Bezeichnung1 = position("name")

                    Else

                        If cardPlatForm.ContainsKey("units") Then
                            If Not IsNothing(cardPlatForm("units")) Then

                                ' Positions without a unit in other buildings share the SPos that
                                ' follows the units. For example, with 3 units it is "4", typed Z.
                                ' If units is missing or null, strLock stays empty.
                                strLock = CStr(CType(cardPlatForm("units"), Object()).Length + 1)

                            End If

                        End If

                        If (CStr(position("name")).Length > 18) Then
                            position("name") = position("name").ToString.Substring(0, 18)

                        End If

                        posRow.Bezeichnung1 = position("name")

                        ' type is building
                        sposKzTypeE = "Z"

                    End If

                End If

                ' An existing lock with this SPos is reused. Otherwise one is created with the
                ' type chosen above, so its type comes from the first position that creates it.
                posRow.SchliessungenRow = order.Schliessungen.GetSchliessungBySPos(strLock)

                If IsNothing(posRow.SchliessungenRow) Then
                    Dim schlrow As SchliessungenRow = order.Schliessungen.AddNewSchliessungenRow(anlagenRow.ID, "N")
                    schlrow.SPos = strLock
                    schlrow.SchliessungsArtID = sposKzTypeE
                    posRow.SchliessungenRow = schlrow

                End If

            ElseIf position.ContainsKey("lock_number") Then

                ' Update orders match locks by lock_number and create a lock carrying that number
                ' when none exists. A position with neither branch gets no lock.
                posRow.SchliessungenRow = order.Schliessungen.GetSchliessungBySchlNr(position("lock_number"))


                If IsNothing(posRow.SchliessungenRow) Then
                    Dim schlrow As SchliessungenRow = order.Schliessungen.AddNewSchliessungenRow(anlagenRow.ID, "N")
                    schlrow.SchliessungsNr = position("lock_number")
                    posRow.SchliessungenRow = schlrow

                End If

            End If

            ' creating of merkmales
            If position.ContainsKey("configuration_id") Then

                ' Only the first configuration with a matching id is used. Its article
                ' external_ref is resolved to an article number for this installation.
                For Each configuration As Dictionary(Of String, Object) In configurations


                    If position("configuration_id").ToString() = configuration("id").ToString() Then

                        Dim strL, strLB As String
                        strL = String.Empty : strLB = String.Empty

                        Dim artic As Dictionary(Of String, Object) = configuration("article")
                        posRow.ArtikelNr = ArticleConfigurator.GetArtikelByShortCut(anlagenRow, artic("external_ref"))

                        Try

                            Dim attribute As Dictionary(Of String, Object) = configuration("attributes")

                            ' LA and LB are the two length parts, and on R10 a value of "30"
                            ' becomes "31". SF is stored as feature OF.
                            For Each kvp In attribute

                                Select Case kvp.Key
                                    Case "LA"
                                        strL = kvp.Value
                                        If (anlagenRow.AnlagenSystem = "R10" AndAlso strL = "30") Then strL = "31"
                                    Case "LB"
                                        strLB = kvp.Value
                                        If (anlagenRow.AnlagenSystem = "R10" AndAlso strLB = "30") Then strLB = "31"
                                    Case "SF"
                                        posRow.SetMerkmalUnique("OF", kvp.Value)

                                End Select


                            Next
                            ' The lengths are joined as "LA/LB" with outer slashes trimmed. For
                            ' example, LA "30" with no LB gives "30", and neither gives an empty
                            ' value.
                            posRow.SetMerkmalUnique("L", String.Format("{0}/{1}", strL, strLB).Trim("/"c))

                        Catch ex As Exception
                            ' nottin', S muss leider sein

                        End Try

                        Exit For

                    End If

                Next

            End If

            ' Standard values are filled for every position, with or without a configuration.
            ArticleConfigurator.CompleteArticleWithStandardValues(posRow)

        Next  ' end loops 
        ' renumbering of positions
        order.Positionen.SeriallyNumberAuftragsPositionenNr(0)


        ' A non-null main_keys adds one master-key lock: type HS, SPos 1, SLA taken from
        ' main_keys, with its own position. It is added after the loop, so the matrix below
        ' includes it.
        If cardPlatForm.ContainsKey("main_keys") Then

            If Not IsNothing(cardPlatForm("main_keys")) Then

                Dim schlRow As SchliessungenRow = order.Schliessungen.AddNewSchliessungenRow(anlagenRow.ID, "N")
                schlRow.SchliessungsArtID = "HS"
                schlRow.SLA = cardPlatForm("main_keys")
                schlRow.Bezeichnung = "Hauptschlüssel"
                schlRow.SposKennzeichen = "A"
                schlRow.SPos = 1
                schlRow.CreatePositionForMasterkey()

            End If

        End If


        ' Only new orders get functions. Each HS lock gets "X" to every other non-HS lock. Each Z
        ' lock gets "I" from every E lock plus "Z" to itself. E locks add nothing. For example, 1
        ' HS, 2 E and 1 Z give 3 "X", 2 "I" and 1 "Z" rows.
        If order.AuftragsKopf(0).AuftragsArt = Common.Enums.AuftragsArt.Neu Then

            For Each schrow As SchliessungenRow In order.Schliessungen.Rows

                Select Case schrow.SchliessungsArtID

                    Case "HS"

                        ' check main keys, all main keys have functions comp with all
                        For Each kschrow As SchliessungenRow In order.Schliessungen.Where(Function(s) s.SchliessungsArtID <> "HS")

                            order.Funktionen.AddNewFunktionenRow(schrow.ID, kschrow.ID, "X")

                        Next

                    Case "Z"
                        For Each gschrow As SchliessungenRow In order.Schliessungen.Where(Function(s) s.SchliessungsArtID = "E")

                            order.Funktionen.AddNewFunktionenRow(gschrow.ID, schrow.ID, "I")

                        Next

                        order.Funktionen.AddNewFunktionenRow(schrow.ID, schrow.ID, "Z")

                    Case "E"

                End Select

            Next

            order.SetNewStartSPos(1)

        End If

        ' Marks the order as coming from this JSON import.
        order.Kopf.ImportSource = ImportSources.NAAJSON

        Return order

    End Function


    ''' <summary>
    ''' Counts seconds from midnight UTC at the Unix epoch and converts to local time. For example,
    ''' 90 gives 00:01:30 UTC on that day, shifted to the machine's zone.
    ''' </summary>
    Private Shared Function UnixTimeStampToDateTime(unixTimeStamp As Double) As DateTime

        ' Unix timestamp is in seconds past epoch 
        Dim dtDateTime As DateTime = New DateTime(1970, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Utc)

        dtDateTime = dtDateTime.AddSeconds(unixTimeStamp).ToLocalTime()

        Return dtDateTime

    End Function

End Class
