' Converts an order dataset to and from an XML file of MKS exchange objects. Export works on the
' copy taken by the constructor: WriteOrderAsSamXml groups dated positions into order infos and
' fills the FullSPos-to-ID map, then builds the transaction header, installation header, order
' headers, codings, electronic codings, lines and features in that order, because the header
' builders set _transActionId and _installationId, which every later object references.
' ReadOrderFromTaldetraXml goes the other way: it deserializes the file into a typed collection to
' build a new order, then rereads the same file as a plain DataSet for the installation lines and
' their features.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports TORROFEN.Taldetra
Imports TORROFEN.Taldetra.Data
Imports TORROFEN.Taldetra.Interfaces
Imports TORROFEN.Taldetra.Models.MksV1
Imports System.IO
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums

''' <summary>
''' The dictionaries and IDs below fill during WriteOrderAsSamXml and are never cleared by the shown
''' code, so a second export call on the same instance starts from the entries, the added flag row
''' and the changed position flags that the first call left behind.
''' </summary>
Public Class TaldetraManager

	''' <summary>
	''' Read fresh from InformationManager.InfoManager.Current on every access; only the import uses
	''' it, to get a new order and to set the electronic type of positions.
	''' </summary>
	Private Shared ReadOnly Property InfoManager As InformationManager.InfoManager
		Get
			Return InformationManager.InfoManager.Current
		End Get
	End Property

	''' <summary>
	''' Feature names the import matches against installation features of the CodingCylinderLine
	''' type to fill fields of the installation head; Kontrollschl is instead matched on cylinder
	''' features. The export writes none of these names itself.
	''' </summary>
	Private Const TaldetraPRIDARIXFeatureSystemBasicProfile As String = "Anlagengrundprofil"
	Private Const TaldetraPRIDARIXFeatureSystemBasicKeyValue As String = "Anlagengrundkerben"
	Private Const TaldetraPRIDARIXFeatureSystemBasicPLZ As String = "PLZ"
	Private Const TaldetraPRIDARIXFeatureSystemBasicLanguage As String = "Sprache"
	Private Const TaldetraPRIDARIXFeatureSystemBasicCountry As String = "Land"
	Private Const TaldetraPRIDARIXFeatureSystemBasicPLZKomplettFelics As String = "PLZKompFelics"
	Private Const TaldetraPRIDARIXFeatureSystemBasicKontrollSchluessel As String = "Kontrollschl"
	Private Const TaldetraPRIDARIXFeatureSystemBasicAuftragssperre As String = "AuftrSperre"
	Private Const TaldetraPRIDARIXFeatureSystemBasicZertifikatsausf As String = "ZertAusf"
	Private Const TaldetraPRIDARIXFeatureSystemBasicZertifikatsDatum As String = "ZertDat"
	Private Const TaldetraPRIDARIXFeatureSystemBasicElectronic As String = "Electr"

	''' <summary>
	''' Feature name of the installation feature that the export adds with the export day as its
	''' value.
	''' </summary>
	Private Const TaldetraPRIDARIXFeatureFileExportDate As String = "FileExportDate"

	''' <summary>
	''' Set by CreateInstallationHeader; every coding, line and installation feature built
	''' afterwards carries it, so the installation header must be created before any of them.
	''' </summary>
	Private _installationId As Guid
	''' <summary>
	''' Set by CreateTransactionHeader and read by CreateInstallationHeader and CreateOrderHeader,
	''' so the transaction header has to be built first.
	''' </summary>
	Private _transActionId As Guid

	''' <summary>
	''' The dataset returned by GetCopy in the constructor; the export writes into it, adding a "P"
	''' flag row, setting missing position flags to "U" and, for non-SAM coding runs, adding and
	''' deleting positions.
	''' </summary>
	Private ReadOnly _order As DsAuftrag
	''' <summary>
	''' Maps FullSPos to the closing row ID. WriteOrderAsSamXml fills it from positions,
	''' AddCreateCodings adds every other valid closing, and the H-set, function and division loops
	''' then look closings up here; a FullSPos that was never registered makes those lookups throw
	''' KeyNotFoundException. For a duplicate FullSPos the first ID stays.
	''' </summary>
	Private ReadOnly _dictSchl As New Dictionary(Of String, Guid)

	''' <summary>
	''' Position ID to FullSPos for the positions that AddCreateCodings adds when it is called with
	''' isSamExport False.
	''' </summary>
	Private ReadOnly _dicttmpPos As New Dictionary(Of Guid, String)


	''' <summary>
	''' Grouping key from GetTaldetraOrderNr to its OrderInfo. Each key gets one generated OrderId
	''' that becomes one order header and is set on every line of that group; positions whose key is
	''' not in here get no installation line.
	''' </summary>
	Private ReadOnly _dictOrderInfos As New Dictionary(Of String, OrderInfo)


	''' <summary>
	''' Cut-off for the export: positions dated later than this are left out of the grouping and so
	''' of the lines. The initializer runs at construction, so by default the cut-off is the moment
	''' the manager was created, not the moment of writing.
	''' </summary>
	Public OrdersUntil As DateTime = DateTime.Now

	''' <summary>
	''' Rejects Nothing with ArgumentNullException before copying, so _order is never Nothing
	''' afterwards.
	''' </summary>
	Public Sub New(ByVal order As DsAuftrag)
		If (IsNothing(order)) Then
			Throw New ArgumentNullException("order")
		End If

		_order = order.GetCopy

	End Sub


    ''' <summary>
    ''' Collects every reason at once by Or-ing flags. Example: an order whose head forbids SAM
    ''' export and whose positions all carry an OriginalId gives NoSamExport Or UsesMatrixPosIds = 1
    ''' Or 4 = 5. Only the first head row is read.
    ''' </summary>
    Public Shared Function CheckOrderForExport(ByVal order As DsAuftrag) As SamExportCheckResult
        Dim result As SamExportCheckResult = SamExportCheckResult.Ok

        If Not order.AuftragsKopf(0).MayExportSam Then
            result = (result Or SamExportCheckResult.NoSamExport)
        End If

        ' A single feature row named "_isCustDoc" anywhere in the order is enough to set the flag.
        If order.Merkmale.Any(Function(row) row.Merkmal = "_isCustDoc") Then
            result = (result Or SamExportCheckResult.ContainsCustDocu)
        End If

        ' All is true for an empty position table, so an order without positions also reports
        ' UsesMatrixPosIds; one position with Guid.Empty as OriginalId clears it.
        If order.Positionen.All(Function(p) p.OriginalId <> Guid.Empty) Then
            result = (result Or SamExportCheckResult.UsesMatrixPosIds)
        End If

        Return result
    End Function


    ''' <summary>
    ''' Returns True once the file is written; every failure surfaces as an exception instead of a
    ''' False result. Each call regenerates both header IDs and all order IDs but keeps the entries
    ''' added to the instance dictionaries by earlier calls.
    ''' </summary>
    Public Function WriteOrderAsSamXml(ByVal taldetraFilename As FileInfo, _
                                       Optional ByVal suppIdFormat As SupplierIdFormat = SupplierIdFormat.All) As Boolean
        If taldetraFilename Is Nothing Then

            Throw New ArgumentNullException("taldetraFilename")
        End If

        ' A plain Exception carrying the localized message, unlike the UserInformationException
        ' below.
        If Not _order.AuftragsKopf(0).MayExportSam Then
            Throw New Exception(Localisation.Properties.Resources.Validation_Message_SAMExportOnlyForSAMSpl)
        End If

        ' Drops each requested ID flag that the order cannot fill. Example: a request for
        ' MatrixPosId alone (8) with one valid position lacking an OriginalId leaves 0, which is
        ' Unknown and throws below.
        suppIdFormat = CheckSupplierIdFormat(suppIdFormat)

        If (suppIdFormat = TaldetraManager.SupplierIdFormat.Unknown) Then
            Throw New Common.Exceptions.UserInformationException(Localisation.Properties.Resources.ErrorMessage_SAM_Export_CouldNotCreateValidSupplierId)
        End If

        Dim taldetraObjectCol As TaldetraObjectCollection

        Dim transHeader As MKS_TransactionHeader
        Dim instalHeader As MKS_InstallationHeader

        ' Only positions with an order date on or before OrdersUntil open a group or register
        ' their closing here; undated positions are skipped in this pass.
        For Each posRow In _order.Positionen.Where(Function(p) p.IsValid AndAlso _
												   Not p.IsCylinderGroupPseudoposition)

            If Not posRow.IsPRIDARIXAuftragsDatumNull AndAlso _
				posRow.PRIDARIXAuftragsDatum <= OrdersUntil Then
                Dim taldetraOrderNr = GetTaldetraOrderNr(posRow)

                ' The first position of a group fixes Orderdate and OrderNr; later positions with
                ' the same number and year do not change them, even if their exact date differs.
                If Not _dictOrderInfos.ContainsKey(taldetraOrderNr) Then
                    _dictOrderInfos.Add(taldetraOrderNr,
										New OrderInfo With
											{.TaldetraOrderDate = taldetraOrderNr, _
										 .OrderId = Guid.NewGuid, _
										 .Orderdate = posRow.PRIDARIXAuftragsDatum, _
										 .OrderNr = posRow.PRIDARIXAuftragsNr.ToString})
                End If

                ' Positions with a blank FullSPos register nothing; closings not reached here are
                ' still added by AddCreateCodings.
                If Not posRow.IsSchliessungenIDNull AndAlso Not posRow.SchliessungenRow.FullSPos = "" Then
                    If Not _dictSchl.ContainsKey(posRow.SchliessungenRow.FullSPos) Then
                        _dictSchl.Add(posRow.SchliessungenRow.FullSPos, posRow.SchliessungenID)
                    End If
                End If


            End If

        Next

        ' Adds the flag row with ID "P" to the copy only when it is missing, so repeated calls add
        ' it once.
        If Not _order.Auftragskennzeichen.Any(Function(a) a.ID = "P") Then
            _order.Auftragskennzeichen.AddAuftragskennzeichenRow("P", "PlanPos")
        End If

        taldetraObjectCol = New TaldetraObjectCollection
        ' Runs first because it sets _transActionId, which the installation header and the order
        ' headers reference.
        transHeader = CreateTransactionHeader()
        taldetraObjectCol.Add(transHeader)

        ' Sets _installationId for everything below and throws KeyNotFoundException when no
        ' platform matches the installation.
        instalHeader = CreateInstallationHeader()
        taldetraObjectCol.Add(instalHeader)

        ' CreateOrderHeader is an iterator and runs only here, after the grouping loop above has
        ' filled _dictOrderInfos, yielding one header per group.
        For Each orderHeader In CreateOrderHeader()

            taldetraObjectCol.Add(orderHeader)
        Next

        'Schliessungselemente
        AddCreateCodings(taldetraObjectCol, True)

        ' Needs the installation header object itself, which each electronic coding references
        ' besides its ID.
        AddCreateECodings(taldetraObjectCol, instalHeader)

        ' Writes one line per grouped position, together with its supplier IDs and line features,
        ' in the format left by CheckSupplierIdFormat.
        AddCreateInstallationLines(taldetraObjectCol, suppIdFormat)

        'Schliessungsmerkmale
        For Each merkmal In _order.Merkmale
            ' Features whose name starts with "ii" or "_" are not exported. A kept feature tied to
            ' a closing becomes a cylinder feature (unless the closing is marked "A") and always a
            ' key feature; one tied to an installation head becomes an installation feature, and a
            ' row with both links produces both.
            If Not merkmal.Merkmal.StartsWith("ii") AndAlso _
                Not merkmal.Merkmal.StartsWith("_") Then
                If Not merkmal.IsSchliessungenIDNull Then
                    ' Closings marked "A" get no cylinder coding in AddCreateCodings, so a
                    ' cylinder feature would point at nothing.
                    If Not merkmal.SchliessungenRow.SposKennzeichen = "A" Then

                        Dim cylME As New MKS_TD_Cylinder_ME


                        cylME.TD_Cylinder_ME_ID = Guid.NewGuid
                        cylME.CylinderCode_ME_ID = merkmal.SchliessungenID
                        cylME.Feature = merkmal.Merkmal
                        cylME.Value = merkmal.Auspraegung
                        cylME.FeatureType = VAL_FeatureType.CodingCylinderHeader

                        taldetraObjectCol.Add(cylME)
                    End If

                    Dim keyME As New MKS_TD_Key_ME

                    keyME.TD_Key_ME_ID = Guid.NewGuid
                    keyME.KeyCode_ME_ID = merkmal.SchliessungenID
                    keyME.Feature = merkmal.Merkmal
                    keyME.Value = merkmal.Auspraegung
                    keyME.FeatureType = VAL_FeatureType.CodingKeyHeader

                    taldetraObjectCol.Add(keyME)

                End If

                If Not merkmal.IsAnlagenKopfIdNull Then
                    Dim installationFeature As New MKS_InstallationsFeatures
                    installationFeature.InstallationFeatureID = Guid.NewGuid
                    ' Uses the exported header's ID rather than the feature row's own head ID, so
                    ' every installation feature hangs on the single header written.
                    installationFeature.InstallationID = _installationId

                    installationFeature.Feature = merkmal.Merkmal
                    installationFeature.Value = merkmal.Auspraegung
                    installationFeature.Type = VAL_FeatureType.CodingCylinderHeader
                    taldetraObjectCol.Add(installationFeature)

                End If
            End If
        Next

        ' The value comes from ToShortDateString and so follows the current culture's short date
        ' format.
        taldetraObjectCol.Add(New MKS_InstallationsFeatures With {.InstallationFeatureID = Guid.Empty,
                                                                .InstallationID = _installationId,
                                                                .Feature = TaldetraPRIDARIXFeatureFileExportDate,
                                                                .Value = DateTime.Now.ToShortDateString,
                                                                .FeatureType = VAL_FeatureType.CodingCylinderLine})

        ' The mere presence of any "InfoAsymmetrischeSchluessel" data row on the first head adds
        ' the AsymKeys feature with "JA"; the rows' values are not read.
        If _order.AuftragsKopf(0).GetAuftragsdatenRows("InfoAsymmetrischeSchluessel").Any Then

            Dim installationFeature As New MKS_InstallationsFeatures
            installationFeature.InstallationFeatureID = Guid.NewGuid
            installationFeature.InstallationID = _installationId

            installationFeature.Feature = "AsymKeys"
            installationFeature.Value = "JA"
            installationFeature.Type = VAL_FeatureType.CodingCylinderLine
            taldetraObjectCol.Add(installationFeature)

        End If

        'Zylinder G-Satz
        For Each zylinderG In _order.AuftragsKopf(0).GetAuftragsdatenRows("temp_GSatz")

            ' Each "temp_GSatz" value is "name=value". A value without "=" throws
            ' IndexOutOfRangeException, and with more than one "=" only the text between the first
            ' two is kept, so "X=1=2" gives feature X with value 1.
            Dim installationFeature As New MKS_InstallationsFeatures With {
                .InstallationFeatureID = Guid.NewGuid,
                .InstallationID = _installationId,
                .Feature = zylinderG.Wert.Split("="c)(0),
                .Value = zylinderG.Wert.Split("="c)(1),
                .Type = VAL_FeatureType.CodingCylinderHeader}

            taldetraObjectCol.Add(installationFeature)

        Next


        'Zylinder/Schluessel H-Satz
        For Each zylinderH In _order.AuftragsKopf(0).GetAuftragsdatenRows("temp_HSatz")
            ' Each "temp_HSatz" value is "closing,name=value"; for "K1,X=5" the closing text "K1"
            ' is looked up in _dictSchl and X=5 becomes a key feature and, unless the closing text
            ' starts with "A", also a cylinder feature. Extra commas are ignored beyond the second
            ' part.
            Dim schluessel As String = zylinderH.Wert.Split(","c)(0)
            Dim feature As String = zylinderH.Wert.Split(","c)(1)
            If Not schluessel.StartsWith("A") Then
                Dim cylME As New MKS_TD_Cylinder_ME


                cylME.TD_Cylinder_ME_ID = Guid.NewGuid
                cylME.CylinderCode_ME_ID = _dictSchl(schluessel)
                cylME.Feature = feature.Split("="c)(0)
                cylME.Value = feature.Split("="c)(1)
                cylME.FeatureType = VAL_FeatureType.CodingCylinderHeader
                taldetraObjectCol.Add(cylME)
            End If
            Dim keyME As New MKS_TD_Key_ME

            keyME.TD_Key_ME_ID = Guid.NewGuid
            keyME.KeyCode_ME_ID = _dictSchl(schluessel)
            keyME.Feature = feature.Split("="c)(0)
            keyME.Value = feature.Split("="c)(1)
            keyME.FeatureType = VAL_FeatureType.CodingKeyHeader

            taldetraObjectCol.Add(keyME)

        Next


        'Funktionen

        For Each row In _order.Funktionen.Where(Function(f) f.IsValid)
            ' Each valid function row links a key closing (X) to a cylinder closing (Y); both are
            ' resolved through FullSPos in _dictSchl, so functions on closings never registered
            ' there throw.
            Dim func As New MKS_FunctionList_ME
            func.FunctionList_ME_ID = Guid.NewGuid
            func.KeyCode_ME_ID = _dictSchl(row.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.FullSPos)
            func.CylinderCode_ME_ID = _dictSchl(row.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.FullSPos)
            func.ConnectionType = row.SchliessungsArtID.ToVAL_ConnectionType_ME
            taldetraObjectCol.Add(func)
        Next

        ' "temp_TeilungZurSchl" values are "closing,part"; only values with exactly one comma
        ' count, and a part of "-" means no division. "K1,3" adds Teilung 3 to the key of K1 and,
        ' unless the closing text starts with "A", to its cylinder, both as line-type features.
        For Each row In _order.AuftragsKopf(0).GetAuftragsdatenRows("temp_TeilungZurSchl")
            If row.Wert.Split(","c).Length = 2 Then
                Dim key As String = row.Wert.Split(","c)(0)
                Dim part As String = row.Wert.Split(","c)(1)

                If Not part = "-" Then
                    If Not key.StartsWith("A") Then
                        Dim cyl As New MKS_TD_Cylinder_ME With {
                            .TD_Cylinder_ME_ID = Guid.NewGuid,
                            .CylinderCode_ME_ID = _dictSchl(key),
                            .Feature = "Teilung",
                            .Value = part,
                            .FeatureType = VAL_FeatureType.CodingCylinderLine}
                        taldetraObjectCol.Add(cyl)
                    End If


                    Dim keyCyl As New MKS_TD_Key_ME With {
                        .TD_Key_ME_ID = Guid.NewGuid,
                        .KeyCode_ME_ID = _dictSchl(key),
                        .Feature = "Teilung",
                        .Value = part,
                        .FeatureType = VAL_FeatureType.CodingKeyLine}

                    taldetraObjectCol.Add(keyCyl)
                End If
            End If
        Next

        taldetraObjectCol.GetAll()
        'Write out the results
        Dim outCol = TORROFEN.Taldetra.Serialization.XmlSerializer.Serialize(taldetraObjectCol)
        outCol.WriteTo(taldetraFilename, True)
        Return True


    End Function

    ''' <summary>
    ''' Builds one installation line per grouped valid position. Each line reuses the position ID,
    ''' so the supplier IDs and line features written right after it can point at it through
    ''' posRow.ID.
    ''' </summary>
    Private Sub AddCreateInstallationLines(ByVal taldetraCol As ITaldetraObjectCollection, _
                                           ByVal suppIdFormat As SupplierIdFormat)

        For Each posRow In _order.Positionen.Where(Function(p) p.IsValid AndAlso _
												   Not p.IsCylinderGroupPseudoposition)

            Dim taldetraOrderNr = GetTaldetraOrderNr(posRow)

            ' Positions whose grouping key was not registered during the grouping pass are skipped
            ' entirely.
            If _dictOrderInfos.ContainsKey(taldetraOrderNr) Then

                If posRow.IsPRIDARIXAuftragsDatumNull OrElse
					posRow.PRIDARIXAuftragsDatum <= OrdersUntil Then

                    ' Status "B0" is kept only for positions flagged "B"; every other flag,
                    ' including a missing one, which is first set to "U" on the copy, gives "N".
                    Dim orderlineStatus As String = "B0"
                    If (posRow.IsAuftragskennzeichenIDNull) Then
                        posRow.AuftragskennzeichenID = "U"
                    End If
                    If posRow.AuftragskennzeichenID <> "B" Then
                        orderlineStatus = "N"
                    End If

                    Dim orderlineType = GetOrderlineType(posRow)

                    ' Every line type other than mechKey is written; a mechKey line is written
                    ' when it has an article number or a nonzero key count.
                    If orderlineType <> VAL_OrderlineTypes.mechKey OrElse
						Not posRow.IsArtikelNrNull OrElse
						posRow.AnzahlS <> 0 Then
                        Dim insLine As New MKS_InstallationLines With {
                            .InstallationLineID = posRow.ID,
                            .InstallationID = _installationId,
                            .Position = posRow.AuftragsPositionNr
                        }

                        Dim orderInfo = _dictOrderInfos(taldetraOrderNr)
                        insLine.OrderHeaderID = orderInfo.OrderId
                        ' The supplier code is the same for all lines and depends only on the
                        ' first installation head, see GetHersteller.
                        insLine.SupplierCode = GetHersteller(_order)
                        insLine.OrderlineStatus = orderlineStatus
                        insLine.Article = posRow.ArtikelNr
                        insLine.Description1 = posRow.Bezeichnung1
                        insLine.Description2 = posRow.Bezeichnung2
                        insLine.Amount = posRow.AnzahlZ
                        insLine.KeyAmount = posRow.AnzahlS
                        insLine.SupplierOrderCode = taldetraOrderNr
                        insLine.OrderlineType = orderlineType.ToString
                        insLine.UsesTaldetraCatalog = False

                        ' Decides which codings the line references. A mechCyl line also
                        ' references its key coding unless the closing has no key, matching
                        ' AddCreateCodings, which writes no key coding then. An eKey line takes
                        ' its descriptions from the electronic closing when those are set.
                        Select Case orderlineType
                            Case VAL_OrderlineTypes.mechKey
                                insLine.KeyCode_ME_ID = posRow.SchliessungenID
                            Case VAL_OrderlineTypes.mechCyl
                                insLine.CylinderCode_ME_ID = posRow.SchliessungenID
                                If Not posRow.SchliessungenRow.IstOhneSchluessel Then
                                    insLine.KeyCode_ME_ID = posRow.SchliessungenID
                                End If
                            Case VAL_OrderlineTypes.eKey
                                insLine.KeyCode_EL_ID = posRow.ESchliessungenID
                                insLine.KeyCode_ME_ID = posRow.SchliessungenID
                                If Not posRow.ESchliessungenRow.IsBezeichnungNull Then
                                    insLine.Description1 = posRow.ESchliessungenRow.Bezeichnung
                                End If
                                If Not posRow.ESchliessungenRow.IsSobezNull Then
                                    insLine.Description2 = posRow.ESchliessungenRow.Sobez
                                End If
                            Case VAL_OrderlineTypes.eCyl
                                insLine.CylinderCode_ME_ID = posRow.SchliessungenID
                                insLine.CylinderCode_EL_ID = posRow.ESchliessungenID
                            Case VAL_OrderlineTypes.others
                                ' A programming key gets its own P-type key coding with a fresh
                                ' ID, the installation number as name and number 0, and the line
                                ' points at it.
                                If posRow.IsProgrammierSchluessel Then
                                    'programmierschlüssel einfügen
                                    Dim id As Guid = Guid.NewGuid
                                    Dim keyCodeEntry As New MKS_CodingKey_ME With
                                        {.KeyCode_ME_ID = id,
                                         .InstallationID = _installationId,
                                         .KeyCodeName = _order.AnlagenKopf(0).AnlagenNr,
                                         .KeyCodeType = KeyCodeTypes.P,
                                         .KeyCodeNumber = 0}

                                    taldetraCol.Add(keyCodeEntry)
                                    insLine.KeyCode_ME_ID = id

                                End If
                        End Select


                        taldetraCol.Add(insLine)
                        ' Adds one feature per flag still set in suppIdFormat, all pointing at
                        ' this line's ID.
                        AddCreateSupplierIds(taldetraCol, posRow, suppIdFormat)

                        ' Commission and the two special markings are written only when non-null
                        ' and non-empty.
                        If Not posRow.IsKommissionNull AndAlso Not posRow.Kommission = "" Then
                            Dim lineFeature As New MKS_InstallationLineFeatureList With {
                                .InstallationLineFeatureID = Guid.NewGuid,
                                .InstallationLineID = insLine.InstallationLineID,
                                .Feature = "Kommision",
                                .Value = posRow.Kommission,
                                .Type = VAL_FeatureType.CodingCylinderLine,
                                .UsesTaldetraCatalog = False}

                            taldetraCol.Add(lineFeature)
                        End If

                        If Not posRow.IsSobezSNull AndAlso Not posRow.SobezS = "" Then
                            Dim lineFeature As New MKS_InstallationLineFeatureList With {
                                .InstallationLineFeatureID = Guid.NewGuid,
                                .InstallationLineID = insLine.InstallationLineID,
                                .Feature = "SoBezS",
                                .Value = posRow.SobezS,
                                .Type = VAL_FeatureType.CodingCylinderLine,
                                .UsesTaldetraCatalog = False}

                            taldetraCol.Add(lineFeature)
                        End If

                        If Not posRow.IsSobezZNull AndAlso Not posRow.SobezZ = "" Then
                            Dim lineFeature As New MKS_InstallationLineFeatureList With {
                                .InstallationLineFeatureID = Guid.NewGuid,
                                .InstallationLineID = insLine.InstallationLineID,
                                .Feature = "SoBezZ",
                                .Value = posRow.SobezZ,
                                .Type = VAL_FeatureType.CodingCylinderLine,
                                .UsesTaldetraCatalog = False}

                            taldetraCol.Add(lineFeature)
                        End If


                        'Merkmale
                        For Each merkmal In posRow.ArtikelMerkmale.Where(Function(m) _
																			 m.Auspraegung <> String.Empty AndAlso _
																			 Not (m.Merkmal = "L" AndAlso m.Auspraegung = "/"))
                            ' Article features with an empty value, and the pair "L" with "/", are
                            ' not written. The line ID is taken from the feature row's own
                            ' position ID.
                            Dim feature As New MKS_InstallationLineFeatureList With {
                                .InstallationLineFeatureID = Guid.NewGuid,
                                .InstallationLineID = merkmal.AuftragsPositionenID,
                                .Feature = merkmal.Merkmal,
                                .Value = merkmal.Auspraegung,
                                .Type = VAL_FeatureType.CodingCylinderHeader,
                                .UsesTaldetraCatalog = False}

                            taldetraCol.Add(feature)
                        Next

                    End If

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removes only the ID formats the order cannot fill. Example: All (15) with every OriginalId
    ''' set but one valid position lacking SeiteZeile leaves 8 (MatrixPosId); if OriginalIds are
    ''' missing too, 0 (Unknown) remains.
    ''' </summary>
    Private Function CheckSupplierIdFormat(ByVal suppIdFormat As SupplierIdFormat) As SupplierIdFormat
        If suppIdFormat.HasFlag(SupplierIdFormat.MatrixPosId) Then

            ' The MatrixPosId check skips group pseudopositions, while the SeiteZeile check below
            ' reads all of ValidRows.
            If _order.Positionen.Where(Function(p) p.IsValid AndAlso _
												   Not p.IsCylinderGroupPseudoposition).Any(Function(p) p.OriginalId = Guid.Empty) Then

                ' Xor clears the bit here only because HasFlag confirmed it is set; on an unset
                ' bit it would add it.
                suppIdFormat = suppIdFormat Xor SupplierIdFormat.MatrixPosId
            End If
        End If

        If _order.Positionen.ValidRows.Any(Function(p) p.IsSeiteZeileNull OrElse p.SeiteZeile = String.Empty) Then
            If ((suppIdFormat And SupplierIdFormat.SeiteZeile) = SupplierIdFormat.SeiteZeile) Then
                suppIdFormat = suppIdFormat Xor SupplierIdFormat.SeiteZeile
            End If
            If ((suppIdFormat And SupplierIdFormat.SeiteZeile_2) = SupplierIdFormat.SeiteZeile_2) Then
                suppIdFormat = suppIdFormat Xor SupplierIdFormat.SeiteZeile_2
            End If
            If ((suppIdFormat And SupplierIdFormat.SeiteZeile_3) = SupplierIdFormat.SeiteZeile_3) Then
                suppIdFormat = suppIdFormat Xor SupplierIdFormat.SeiteZeile_3
            End If
        End If

        Return suppIdFormat
    End Function

    Private Sub AddCreateECodings(ByVal taldetraCol As ITaldetraObjectCollection,
                                  ByVal installHeader As MKS_InstallationHeader)
        ' Electronic closings used by valid positions flagged "CG" are collected so the loop below
        ' skips them. ToDictionary throws ArgumentException when two such positions share one
        ' electronic closing ID.
        Dim eSchliessungen = (From p In _order.Positionen
                                Where p.IsValid AndAlso
                                        p.AuftragskennzeichenID = "CG"
                                Select p) _
                             .ToDictionary(Function(p) p.ESchliessungenID, Function(p) p.ESchliessungenID)

        For Each eGroup In _order.ESchliessungen.Where(Function(es) es.IsValid _
														AndAlso Not eSchliessungen.ContainsKey(es.ID))

            Dim bez As String = ""
            If Not eGroup.IsBezeichnungNull Then
                bez = eGroup.Bezeichnung
            End If


            ' Only the keys of electronic groups and electronic cylinders are written. Other kinds are skipped.
            If eGroup.Art = ESchliessungsArt.ElektronikGruppe Then
                ' The key coding takes its type from the kind of the mechanical closing it belongs
                ' to, its number from ESPos and its name from Sobez when set; EL_LevelID links it
                ' to its group.
                Dim cme As New MKS_CodingKey_EL
                cme.KeyCode_EL_ID = eGroup.ID
                cme.InstallationID = installHeader.InstallationID
                cme.InstallationHeader = installHeader
                cme.Description = bez
                cme.KeyCodeType = eGroup.SchliessungenRow.SchliessungsArtID.ToVAL_KeyCodeType_ME
                cme.KeyCodeNumber = eGroup.ESPos
                If Not eGroup.IsSobezNull Then
                    cme.KeyCodeName = eGroup.Sobez
                End If
                cme.EL_LevelID = eGroup.EGruppenID

                taldetraCol.Add(cme)

                ' The key's group is written once, as the level its EL_LevelID names.
                If Not taldetraCol.GetAll.OfType(Of MKS_KeyLevel_EL).Any(Function(l) l.MKS_KeyLevel_EL_ID = eGroup.EGruppenID) Then
                    taldetraCol.Add(New MKS_KeyLevel_EL With {.MKS_KeyLevel_EL_ID = eGroup.EGruppenID,
                                                            .Description = eGroup.EGruppenRow.Bezeichnung,
                                                            .Position = eGroup.EGruppenRow.PositionNr})
                End If

            ElseIf eGroup.Art = ESchliessungsArt.ElektronikZyliner Then
                ' Electronic cylinders get no level; their type comes from the mechanical
                ' closing's kind as well.
                Dim cme As New MKS_CodingCylinder_EL
                cme.CylinderCode_EL_ID = eGroup.ID
                cme.InstallationID = installHeader.InstallationID
                cme.InstallationHeader = installHeader
                cme.Description = bez
                cme.CylinderCodeType = eGroup.SchliessungenRow.SchliessungsArtID.ToVAL_CylinderCodeType_ME
                cme.CylinderCodeNumber = eGroup.ESPos
                If Not eGroup.IsSobezNull Then
                    cme.CylinderCodeName = eGroup.Sobez
                End If

                taldetraCol.Add(cme)
            End If


        Next

    End Sub

    ''' <summary>
    ''' For each valid closing this registers its FullSPos, writes a key coding unless the closing
    ''' has no key, and writes a cylinder coding unless it is marked "A". With isSamExport False it
    ''' also changes the order's positions; the SAM export passes True.
    ''' </summary>
    Private Sub AddCreateCodings(ByVal taldetraCol As ITaldetraObjectCollection,
                                 ByVal isSamExport As Boolean)

        ' Running numbers per closing, from data values of the form "FullSPos,number".
        Dim dictKeyNr As Dictionary(Of String, String) = GetDictAuftrDaten(_order.AuftragsKopf(0).GetAuftragsdatenRows("temp_LaufendeNummerSchl"))
        Dim dictCylNr As Dictionary(Of String, String) = GetDictAuftrDaten(_order.AuftragsKopf(0).GetAuftragsdatenRows("temp_LaufendeNummerZyl"))

        'Schliessungen
        For Each schl In _order.Schliessungen.Where(Function(s) s.IsValid)

            If Not _dictSchl.ContainsKey(schl.FullSPos) Then

                _dictSchl.Add(schl.FullSPos, schl.ID)
            End If
            ' The coding name is SchliessungsNr, or the FullSPos when that is null.
            Dim sNr As String
            If schl.IsSchliessungsNrNull Then
                sNr = schl.FullSPos
            Else
                sNr = schl.SchliessungsNr
            End If

            If Not schl.IstOhneSchluessel Then
                Dim keyCode As New MKS_CodingKey_ME With {
                    .KeyCode_ME_ID = schl.ID,
                    .InstallationID = _installationId,
                    .KeyCodeName = sNr,
                    .KeyCodeType = CShort(schl.SchliessungsArtID.ToVAL_KeyCodeType_ME),
                    .KeyCodeNumber = schl.SPos,
                    .Description = schl.Bezeichnung
                }

                taldetraCol.Add(keyCode)

                ' The SPosK feature is only written when Sobez is non-null and the marker is
                ' non-blank.
                If Not schl.IsSobezNull _
					AndAlso Not String.IsNullOrWhiteSpace(schl.SposKennzeichen) Then

                    ' Marker "A" is accepted only for closing kinds whose key code type counts as
                    ' a group key type; any other kind stops the whole export here.
                    If schl.SposKennzeichen = "A" AndAlso _
						Not schl.SchliessungsArtID.ToVAL_KeyCodeType_ME.IsGroupKeyType Then

                        'Flexibel und gewich haben zweimal null erzeugt
                        Throw New Exception("Schliessart Gruppenschlüssel ohne SPosKennZ A")
                    End If
                    Dim tdkey = New MKS_TD_Key_ME With {
                        .TD_Key_ME_ID = System.Guid.NewGuid,
                        .KeyCode_ME_ID = schl.ID,
                        .Feature = "SPosK",
                        .Value = schl.SposKennzeichen,
                        .FeatureType = 3}



                    taldetraCol.Add(tdkey)

                End If


                If dictKeyNr.ContainsKey(schl.FullSPos) Then
                    Dim lfndeNrSchl As New MKS_TD_Key_ME With {
                        .TD_Key_ME_ID = Guid.NewGuid,
                        .KeyCode_ME_ID = schl.ID,
                        .Feature = "LfndeNr",
                        .Value = dictKeyNr(schl.FullSPos),
                        .FeatureType = 3
                    }
                    taldetraCol.Add(lfndeNrSchl)
                End If


                ' SoBez goes to the key here and again to the cylinder below, each as its own
                ' feature.
                If Not schl.IsSobezNull _
					AndAlso Not String.IsNullOrWhiteSpace(schl.Sobez) Then

                    Dim sobezFeature As New MKS_TD_Key_ME With {
                        .TD_Key_ME_ID = Guid.NewGuid,
                        .KeyCode_ME_ID = schl.ID,
                        .Feature = "SoBez",
                        .Value = schl.Sobez,
                        .FeatureType = 3}

                    taldetraCol.Add(sobezFeature)
                End If

                ' Only reached for non-SAM runs; the position rows added here are real rows in the
                ' copied order.
                If Not isSamExport Then
                    'Schluessel ohne Positionen entstehen durch zusammenfügen zylinder

                    Dim emptyPos1 = (From c In schl.GetPositionenRows
                                         Where c.ESchliessungenRow Is Nothing)

                    ' The lone position without an electronic closing is deleted only when there
                    ' is exactly one; with none or with several, nothing is deleted.
                    If emptyPos1.Count = 1 Then
                        emptyPos1(0).Delete()
                    End If

                    ' Adds SLA new positions. The fourth argument joins SPos and the counter as
                    ' text, so SPos 12 with SLA 2 gives "121" and "122", with SeiteZeile
                    ' "FullSPos/1" and "FullSPos/2".
                    For i = 1 To schl.SLA
                        Dim taldetraPosRow = _order.Positionen.AddNewPositionenRow(
                            _order.AuftragsKopf(0).ID, "B", 1, CStr(schl.SPos) & CStr(i))
                        taldetraPosRow.PRIDARIXAuftragsNr = 0
                        taldetraPosRow.Bezeichnung1 = schl.Bezeichnung
                        taldetraPosRow.SeiteZeile = String.Format("{0}/{1}", schl.FullSPos, i)
                        taldetraPosRow.SchliessungenID = schl.ID
                        taldetraPosRow.AnzahlS = 1
                        taldetraPosRow.SobezS = schl.Sobez

                        _dicttmpPos.Add(taldetraPosRow.ID, schl.FullSPos) 'Zwischenspeichern

                    Next

                End If

            End If

            'Zylinder
            If Not schl.SposKennzeichen = "A" Then
                Dim cylCode As New MKS_CodingCylinder_ME With {
                        .CylinderCode_ME_ID = schl.ID,
                        .InstallationID = _installationId,
                        .CylinderCodeName = sNr,
                        .CylinderCodeType = CShort(schl.SchliessungsArtID.ToVAL_CylinderCodeType_ME),
                        .CylinderCodeNumber = schl.SPos,
                        .Description = schl.Bezeichnung
                    }

                taldetraCol.Add(cylCode)

                If dictCylNr.ContainsKey(schl.FullSPos) Then
                    Dim lfndeNrZyl As New MKS_TD_Cylinder_ME With {
                        .TD_Cylinder_ME_ID = Guid.NewGuid,
                        .CylinderCode_ME_ID = schl.ID,
                        .Feature = "LfndeNr",
                        .Value = dictCylNr(schl.FullSPos),
                        .FeatureType = 3
                    }
                    taldetraCol.Add(lfndeNrZyl)

                End If

                'Neu -> Sobez
                If Not schl.IsSobezNull _
					AndAlso Not String.IsNullOrWhiteSpace(schl.Sobez) Then

                    Dim sobezFeature As New MKS_TD_Cylinder_ME With {
                        .TD_Cylinder_ME_ID = Guid.NewGuid,
                        .CylinderCode_ME_ID = schl.ID,
                        .Feature = "SoBez",
                        .Value = schl.Sobez,
                        .FeatureType = 3}

                    taldetraCol.Add(sobezFeature)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Gives the transaction a fresh ID on each call and uses the same company ID as sender and
    ''' receiver; the source software names the running application version.
    ''' </summary>
    Private Function CreateTransactionHeader() As MKS_TransactionHeader

        _transActionId = Guid.NewGuid

        Dim senderReceiver As Guid
        senderReceiver = GLOB_CompanyData.GetId(GLOB_Company.PRIDARIX)

        Return New MKS_TransactionHeader With {
            .TransactionID = _transActionId,
            .Sender = senderReceiver,
            .Receiver = senderReceiver,
            .SourceSoftware = "Matrix_" & My.Application.Info.Version.ToString,
            .DestinationSoftware = "Extern",
            .MessageType = "MKS_Data",
            .Language = "de"}
    End Function

    ''' <summary>
    ''' Lazy: _dictOrderInfos is read only when the caller enumerates, yielding one header per
    ''' group. Commission and customer code are looked up by the group's key in "key,value" data
    ''' rows and stay empty when no row matches.
    ''' </summary>
    Private Iterator Function CreateOrderHeader() As IEnumerable(Of MKS_Orderheader)
        Dim dictKommission As Dictionary(Of String, String) = GetDictAuftrDaten(_order.AuftragsKopf(0).GetAuftragsdatenRows("temp_PositionenOrderKommision"))
        Dim dictKunde As Dictionary(Of String, String) = GetDictAuftrDaten(_order.AuftragsKopf(0).GetAuftragsdatenRows("temp_PositionenOrderKunde"))

        For Each orderInfo In _dictOrderInfos.Values
            Dim customerCode As String = ""
            Dim orderReference As String = ""

            If dictKommission.ContainsKey(orderInfo.TaldetraOrderDate) Then
                orderReference = dictKommission(orderInfo.TaldetraOrderDate)
            End If
            If dictKunde.ContainsKey(orderInfo.TaldetraOrderDate) Then
                customerCode = dictKunde(orderInfo.TaldetraOrderDate)
            End If

            Yield New MKS_Orderheader With {
                .OrderHeaderID = orderInfo.OrderId,
                .TransactionID = _transActionId,
                .Orderreference = orderReference,
                .CustomerCode = customerCode,
                .SupplierCode = GetHersteller(_order),
                .OrderDate = orderInfo.Orderdate,
                .OrderNumber = orderInfo.OrderNr}
        Next
    End Function

    ''' <summary>
    ''' The catalog platform wins unless it is a dummy or fallback; then the first CAT_Platform with
    ''' the same system and subsystem is used, and without one the export fails. A new installation
    ''' ID is set only after a platform is found.
    ''' </summary>
    Private Function CreateInstallationHeader() As MKS_InstallationHeader
        Dim platformId As Guid
        Dim plaform = InformationManager.Taldetra.Catalog.ItemCatalog.GetPlatform(_order.Kopf.Hersteller(False), _order.Anlage.AnlagenSystem, _order.Anlage.ProfilAusfuehrung, _order.Anlage.AnlagenArt, False)
        If Not plaform.IsDummyOrFallback Then
            platformId = plaform.Id
        Else
            Dim result = CAT_Platform.Find(Function(pt) (pt.System = _order.AnlagenKopf(0).AnlagenSystem) AndAlso (pt.SubSystem = _order.AnlagenKopf(0).ProfilAusfuehrung))

            If result.Any Then

                platformId = result(0).Id
            Else
                Throw New System.Collections.Generic.KeyNotFoundException("Platform could not be found")
            End If
        End If

        _installationId = Guid.NewGuid

        Return New MKS_InstallationHeader With {
            .InstallationID = _installationId,
            .TransactionID = _transActionId,
            .PlatformID = platformId,
            .InstallationNr = _order.AnlagenKopf(0).AnlagenNr,
            .Type = _order.AnlagenKopf(0).AnlagenArt.ToVAL_MKSType,
            .InstallationDate = _order.AnlagenKopf(0).AnlagenDatum,
            .SecurityCard = GetZertifikat(_order),
            .UsesTaldetraCatalog = False
        }

    End Function


    ''' <summary>
    ''' Writes one line feature per ID flag set. SeiteZeile_2 strips leading zeros per "/" segment
    ''' and prefixes the kind: "007/02" gives "7/2" for a closing, "S7/2" for a fitting, and "S" or
    ''' "Z" for undefined rows by their counts and flag.
    ''' </summary>
    Private Shared Sub AddCreateSupplierIds(ByVal taldetraCol As ITaldetraObjectCollection,
                                            ByVal posRow As DsAuftrag.PositionenRow,
                                            ByVal suppIdFormat As SupplierIdFormat)

        If suppIdFormat.HasFlag(SupplierIdFormat.SeiteZeile) Then
            Dim lineFeature As New MKS_InstallationLineFeatureList With {
                .InstallationLineFeatureID = Guid.NewGuid,
                .InstallationLineID = posRow.ID,
                .Feature = "SeiteZeile",
                .Value = posRow.SeiteZeile,
                .Type = VAL_FeatureType.CodingCylinderLine,
                .UsesTaldetraCatalog = False}

            taldetraCol.Add(lineFeature)
        End If

        If suppIdFormat.HasFlag(SupplierIdFormat.SeiteZeile_2) Then
            Dim idPart As String

            Select Case posRow.PositionenArt
                Case PositionenArt.Schliessung 'Schliessungen
                    idPart = RemoveLeadingZeros(posRow.SeiteZeile, "/"c)
                Case PositionenArt.Bestueckung 'Bestücken
                    idPart = "S" & RemoveLeadingZeros(posRow.SeiteZeile, "/"c)
                Case PositionenArt.undefined
                    'Nur wenn AnzahlZ = 0 und AnzahlS > 0 S sonst Z
                    If (posRow.AnzahlZ = 0) And (posRow.AnzahlS > 0) And
                        ((posRow.AuftragskennzeichenID = "B") Or (posRow.AuftragskennzeichenID = "N")) Then
                        idPart = "S" & RemoveLeadingZeros(posRow.SeiteZeile, "/"c)
                    Else
                        idPart = "Z" & RemoveLeadingZeros(posRow.SeiteZeile, "/"c)
                    End If
                Case Else
                    idPart = "Z" & RemoveLeadingZeros(posRow.SeiteZeile, "/"c)
            End Select


            ' The feature name is the enum member's name through ToString("g"), so it reads
            ' "SeiteZeile_2".
            Dim lineFeature As New MKS_InstallationLineFeatureList With {
                .InstallationLineFeatureID = Guid.NewGuid,
                .InstallationLineID = posRow.ID,
                .Feature = SupplierIdFormat.SeiteZeile_2.ToString("g"),
                .Value = idPart,
                .Type = VAL_FeatureType.CodingCylinderLine,
                .UsesTaldetraCatalog = False}

            taldetraCol.Add(lineFeature)
        End If


        If suppIdFormat.HasFlag(SupplierIdFormat.SeiteZeile_3) Then
            Dim lineFeature As New MKS_InstallationLineFeatureList With {
                .InstallationLineFeatureID = Guid.NewGuid,
                .InstallationLineID = posRow.ID,
                .Feature = SupplierIdFormat.SeiteZeile_3.ToString("g"),
                .Value = posRow.SeiteZeile,
                .Type = VAL_FeatureType.CodingCylinderLine,
                .UsesTaldetraCatalog = False}

            taldetraCol.Add(lineFeature)
        End If


        If suppIdFormat.HasFlag(SupplierIdFormat.MatrixPosId) Then
            Dim lineFeature As New MKS_InstallationLineFeatureList With {
                .InstallationLineFeatureID = Guid.NewGuid,
                .InstallationLineID = posRow.ID,
                .Feature = SupplierIdFormat.MatrixPosId.ToString("g"),
                .Value = posRow.OriginalId.ToString,
                .Type = VAL_FeatureType.CodingCylinderLine,
                .UsesTaldetraCatalog = False}

            taldetraCol.Add(lineFeature)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file does not exist. Otherwise it builds a new order: head,
    ''' addresses, installation heads and their features, closings, functions, optional technical
    ''' values and closing features from the typed objects, then positions and position features
    ''' from a second DataSet pass.
    ''' </summary>
    Public Shared Function ReadOrderFromTaldetraXml(ByVal fileName As String, ByVal withTechnicalValues As Boolean) As DsAuftrag
        If Not File.Exists(fileName) Then
            Return Nothing
        End If

        Dim document = TORROFEN.Taldetra.Serialization.TaldetraXDocument.Load(New FileInfo(fileName))

        ' The collection type is chosen from the file's major version; version 1 resolves to
        ' TORROFEN.Taldetra.Models.MksV1.TaldetraObjectCollection. For a major version with no such type,
        ' GetType returns Nothing and CreateInstance throws ArgumentNullException.
        Dim namespaceString = String.Format("TORROFEN.Taldetra.Models.MksV{0}.TaldetraObjectCollection", document.TaldetraVersion.Major)

        Dim dictOriginalInstallationLineId As New Dictionary(Of Guid, String)
        Dim typedCollection As ITaldetraObjectCollection

        typedCollection = DirectCast(Activator.CreateInstance(Reflection.Assembly.GetAssembly(GetType(TORROFEN.Taldetra.Serialization.XmlSerializer)).GetType(namespaceString)), ITaldetraObjectCollection)

        TORROFEN.Taldetra.Serialization.XmlSerializer.Deserialize(document, typedCollection, Nothing, Nothing, Nothing)

        ' The First calls below throw InvalidOperationException when the file has no transaction
        ' header or, for editable plans, no order header.
        Dim objectList = typedCollection.GetAll.ToList()


        'Order erstellen
        Dim order As DsAuftrag = InfoManager.OrderManager.GetNewOrder

        ' The delivered locking plan (MKS data) is the stored locking-plan kind; Lieferung is no kind
        ' the AuftragsArt table holds.
        Dim orderhead = order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Schliessplan, "pro")

        ' The order head takes the transaction ID, so a round trip keeps the export's transaction
        ' ID.
        orderhead.ID = objectList.OfType(Of MKS_TransactionHeader).First().TransactionID

        ' MessageType text is compared with enum member names, so "MKSData" maps to Schliessplan;
        ' unknown types keep the kind passed when the head row was created.
        Select Case objectList.OfType(Of MKS_TransactionHeader).First().MessageType
            Case MessageTypes.CustomerOrder.ToString()
                orderhead.AuftragsArtID = CInt(AuftragsArt.Janusoption).ToString()
            Case MessageTypes.MKSData.ToString()
                orderhead.AuftragsArtID = CInt(AuftragsArt.Schliessplan).ToString()
            Case MessageTypes.RequestForData.ToString()
                orderhead.AuftragsArtID = CInt(AuftragsArt.PLDIndienst).ToString()
            Case "Lieferdokumentation mit tech. Werten" 'Return von Felics mit den techn. Werten
                orderhead.AuftragsArtID = CInt(AuftragsArt.Schliessplan).ToString()
        End Select

        ' Editable plans take commission, number, customer and date from the first order header;
        ' read-only plans use the file's creation time as order date. OrderDate.Value throws when
        ' the date is missing.
        If orderhead.IsReadOnlySpl = False Then
            orderhead.Kommission = objectList.OfType(Of MKS_Orderheader)().First().Orderreference
            orderhead.HBN = objectList.OfType(Of MKS_Orderheader)().First().OrderNumber
            orderhead.KundenNr = objectList.OfType(Of MKS_Orderheader)().First().CustomerCode
            orderhead.AuftragsDatum = objectList.OfType(Of MKS_Orderheader)().First().OrderDate.Value
        Else
            orderhead.AuftragsDatum = System.IO.File.GetCreationTime(fileName)
        End If

        'adressen
        For Each address In objectList.OfType(Of MKS_Address)
            Dim ausfAdress As DsAuftrag.AuftragsAdressenRow = order.AuftragsAdressen.AddNewAuftragsAdressenRow(False)
            ausfAdress.ID = address.AddressID
            Select Case address.AddressType
                Case VAL_AddressType.UseresAddress
                    orderhead.BearbeiterAdressenID = ausfAdress.ID
                Case VAL_AddressType.RecepientAddress
                    orderhead.ALAAdressenID = ausfAdress.ID
                Case VAL_AddressType.InvoiceAddress
                    orderhead.RechnungsAdressenID = ausfAdress.ID
                Case VAL_AddressType.CompanyAddress

            End Select
            ausfAdress.BenutzerAnrede = address.Title
            ausfAdress.BenutzerVorname = address.FirstName
            ausfAdress.BenutzerNachname = address.Name
            ausfAdress.BenutzerFax = address.Fax
            ausfAdress.BenutzerFirmenname1 = address.CompanyName
            ausfAdress.BenutzerLand = address.CountryCode
            ausfAdress.BenutzerMail = address.EMail
            ausfAdress.BenutzerOrt = address.City
            ausfAdress.BenutzerPLZ = address.ZipCode
            ausfAdress.BenutzerStrasse = address.Street
            ausfAdress.BenutzerTel = address.Phone

        Next

        ' ---> Anlagenkopf
        For Each instalHeader In objectList.OfType(Of MKS_InstallationHeader)
            Dim anlgnKopf As DsAuftrag.AnlagenKopfRow = order.AnlagenKopf.AddNewAnlagenKopfRow()
            anlgnKopf.ID = instalHeader.InstallationID
            anlgnKopf.AnlagenNr = instalHeader.InstallationNr

            anlgnKopf.AnlagenArt = CType(instalHeader.MKSType.Value, MKSTypes).ToString()
            If instalHeader.SecurityCard.ToUpper = "K" OrElse
                instalHeader.SecurityCard.ToUpper = "S" OrElse
                instalHeader.SecurityCard.ToUpper = "T" Then
                anlgnKopf.AnlageMitKarte = True
            Else
                anlgnKopf.AnlageMitKarte = False
            End If
            ' The platform ID is round-tripped through text into a Guid before
            ' CAT_Platform.FromGuid resolves system and subsystem.
            Dim platform As CAT_Platform = CAT_Platform.FromGuid(New Guid(instalHeader.PlatformID.ToString))
            anlgnKopf.AnlagenSystem = platform.System
            anlgnKopf.ProfilAusfuehrung = platform.SubSystem

            ' Only read-only plans take the installation date and set KWDDatum to the order date.
            If orderhead.IsReadOnlySpl Then
                anlgnKopf.KWDDatum = orderhead.AuftragsDatum
                anlgnKopf.AnlagenDatum = instalHeader.InstallationDate.Value

            End If
        Next

        ' Features are applied only to valid heads with the same ID. Header-type features fill
        ' SBZ/SBS or unique head data; line-type features with a non-empty value fill the fields
        ' named by the constants, and other names are ignored.
        For Each insFeature In objectList.OfType(Of MKS_InstallationsFeatures)
            Dim featureTyp As Integer = insFeature.FeatureType.Value
            Dim installationId As Guid = insFeature.InstallationID.Value

            If order.AnlagenKopf.Any(Function(al) al.IsValid AndAlso al.ID = installationId) Then

                Dim anlgnKopf As DsAuftrag.AnlagenKopfRow =
					order.AnlagenKopf.First(Function(al) al.IsValid AndAlso al.ID = installationId)

                Dim feature As String = insFeature.Feature
                Dim value As String = insFeature.Value

                Select Case featureTyp

                    Case VAL_FeatureType.CodingCylinderHeader

                        Select Case feature
                            Case "SBZ"
                                anlgnKopf.SobezKennzahlZ = value
                            Case "SBS"
                                anlgnKopf.SobezKennzahlS = value
                            Case Else
                                anlgnKopf.SetAnlagenkopfdatenUnique(feature, value)
                        End Select

                    Case VAL_FeatureType.CodingCylinderLine
                        If Not insFeature.Value = "" Then
                            Select Case insFeature.Feature

                                Case TaldetraPRIDARIXFeatureSystemBasicProfile
                                    anlgnKopf.Grundprofil = value
                                Case TaldetraPRIDARIXFeatureSystemBasicKeyValue
                                    ' Grundkerben receives the value split on single spaces, one
                                    ' entry per space-separated part.
                                    anlgnKopf.Grundkerben = value.Split(" "c)
                                Case TaldetraPRIDARIXFeatureSystemBasicPLZKomplettFelics
                                    anlgnKopf.PlzKomplettFelics = value
                                Case TaldetraPRIDARIXFeatureSystemBasicAuftragssperre
                                    anlgnKopf.Auftragssperre = value
                                Case TaldetraPRIDARIXFeatureSystemBasicPLZ
                                    anlgnKopf.Plz = value
                                Case TaldetraPRIDARIXFeatureSystemBasicLanguage
                                    anlgnKopf.Sprache = value
                                Case TaldetraPRIDARIXFeatureSystemBasicCountry
                                    anlgnKopf.Land = value
                                Case TaldetraPRIDARIXFeatureSystemBasicZertifikatsausf
                                    ' TryParse writes its result back into the property, so a
                                    ' non-numeric value leaves SikaAusfuehrung at 0.
                                    Integer.TryParse(value, anlgnKopf.SikaAusfuehrung)
                                Case TaldetraPRIDARIXFeatureSystemBasicZertifikatsDatum
                                    anlgnKopf.SikaDatum = value
                                Case TaldetraPRIDARIXFeatureSystemBasicElectronic
                                    ' Only this one literal sets Elektronik; any other value
                                    ' leaves it unchanged.
                                    If value = "+CLIQ-ja" Then
                                        anlgnKopf.Elektronik = True
                                    End If
                            End Select
                        End If
                End Select
            End If
        Next

        For Each ik In order.AnlagenKopf

            ' A head typed "SVA" takes its EBP value as kind, clears EBP and records the SVA
            ' marker instead.
            If ik.AnlagenArt = "SVA" Then
                ik.AnlagenArt = ik.EBP
                ik.EBP = ""
                ik.IsSVA = True
            End If
        Next

        '<--- PRIDARIX Anlagenkopf

        'Readonly
        If orderhead.IsReadOnlySpl = True Then

            ' The first installation's first orderer is the customer code of the earliest order
            ' header by date.
            order.AnlagenKopf(0).Erstbesteller =
                (From anlage In objectList.OfType(Of MKS_Orderheader)() Order By anlage.OrderDate).First().CustomerCode


        End If

        ' --- > Schliessungen
        Dim dictSchlToCreatePos As New List(Of Guid)
        ' Every closing is attached to the first installation head, whatever installation the
        ' coding named.
        Dim anlagenKopf As DsAuftrag.AnlagenKopfRow = order.AnlagenKopf(0)

        For Each schl In objectList.OfType(Of MKS_CodingCylinder_ME)
            Dim schlRow = order.Schliessungen.AddNewSchliessungenRow(anlagenKopf.ID, "B")

            schlRow.ID = schl.CylinderCode_ME_ID
            schlRow.SPos = schl.CylinderCodeNumber.Value
            schlRow.SchliessungsNr = schl.CylinderCodeName

            Try
                ' Numeric types map to CylinderCodeTypes names, so 4 gives "M" and an undefined 9
                ' gives "9"; if reading the type fails, the kind falls back to "E".
                schlRow.SchliessungsArtID = CType(schl.CylinderCodeType.Value, CylinderCodeTypes).ToString
            Catch
                schlRow.SchliessungsArtID = "E"
            End Try
            dictSchlToCreatePos.Add(schlRow.ID) 'Liste der Schliessungen, für die später noch Positionen anzulegen sind
        Next
        For Each schl In objectList.OfType(Of MKS_CodingKey_ME)
            If Not dictSchlToCreatePos.Contains(schl.KeyCode_ME_ID) Then
                Dim newRow As DsAuftrag.SchliessungenRow =
                    order.Schliessungen.AddNewSchliessungenRow(anlagenKopf.ID, "B")
                newRow.ID = schl.KeyCode_ME_ID
                newRow.SPos = schl.KeyCodeNumber.Value

                newRow.SchliessungsNr = schl.KeyCodeName
                newRow.Bezeichnung = schl.Description
                Try
                    Dim schliessArt = CType(schl.KeyCodeType.Value, KeyCodeTypes).ToString
                    newRow.SchliessungsArtID = schliessArt

                    ' Key-only closings of a superior kind get marker "A", matching the export,
                    ' which writes no cylinder coding for "A".
                    If TableValues.SchliessungsArt.Superiors.Contains(schliessArt) Then
                        newRow.SposKennzeichen = "A"
                    End If
                Catch
                End Try
            End If
        Next

        For Each funkt In objectList.OfType(Of MKS_FunctionList_ME)
            Dim func As String
            Dim keyId As Guid = funkt.KeyCode_ME_ID
            Dim zylId As Guid = funkt.CylinderCode_ME_ID

            ' Connection type O (5) is stored as Z (3); every other number keeps its enum name.
            Dim connectionType = CType(funkt.ConnectionType.Value, ConnectionTypes)
            If connectionType = ConnectionTypes.O Then
                connectionType = ConnectionTypes.Z
            End If
            func = connectionType.ToString

            order.Funktionen.AddNewFunktionenRow(keyId, zylId, func)

        Next

        ' Only features of the TechnicalValue type become technical value rows, named "KEY_" or
        ' "CYL_" plus the technique.
        If withTechnicalValues Then
            'techn Werte
            For Each key In objectList.OfType(Of MKS_TD_Key_ME)
                If key.FeatureType.Value = VAL_FeatureType.TechnicalValue Then
                    Dim technischerwertId As Guid = key.TD_Key_ME_ID
                    Dim schlossId As Guid = key.KeyCode_ME_ID
                    Dim element As String = String.Format("KEY_{0}", key.Technique.ToString)
                    Dim name As String = key.Feature
                    Dim value As String = key.Value

                    Dim schluessel As DsAuftrag.SchliessungenRow = order.Schliessungen.FindByID(schlossId)

                    order.TechnischenWerte.AddTechnischenWerteRow(technischerwertId, schluessel, element, name, value)
                End If
            Next
            For Each zyl In objectList.OfType(Of MKS_TD_Cylinder_ME)
                If zyl.FeatureType.Value = VAL_FeatureType.TechnicalValue Then
                    Dim technischerwertId As Guid = zyl.TD_Cylinder_ME_ID
                    Dim schlossId As Guid = zyl.CylinderCode_ME_ID
                    Dim element As String = String.Format("CYL_{0}", zyl.Technique.ToString)
                    Dim name As String = zyl.Feature
                    Dim value As String = zyl.Value

                    Dim schluessel As DsAuftrag.SchliessungenRow = order.Schliessungen.FindByID(schlossId)

                    order.TechnischenWerte.AddTechnischenWerteRow(technischerwertId, schluessel, element, name, value)


                End If
            Next
        End If

        ' Key features whose closing is not in the order, such as those of electronic codings, are
        ' skipped. Header-type features become unique closing data; line-type features with a
        ' value fill SoBez, Teilung, Status and SoBezK, and a SoBez of "-" is ignored.
        For Each schluesselMerkmal In objectList.OfType(Of MKS_TD_Key_ME)
            Dim featureTyp As Integer = schluesselMerkmal.FeatureType.Value
            'hack E-Schliessungen kommen hier mit rein!
            Dim schluessel As DsAuftrag.SchliessungenRow = order.Schliessungen.FindByID(schluesselMerkmal.KeyCode_ME_ID)
            If Not IsNothing(schluessel) Then
                Dim name As String = schluesselMerkmal.Feature
                Dim value As String = schluesselMerkmal.Value

                Select Case featureTyp
                    Case VAL_FeatureType.CodingKeyHeader

                        schluessel.SetSchliessungsdatenUnique(name, value)

                    Case VAL_FeatureType.CodingKeyLine
                        If Not schluesselMerkmal.Value = "" Then
                            Select Case schluesselMerkmal.Feature
                                Case "SoBez"
                                    If Not schluesselMerkmal.Value = "-" Then 'damit kein strich
                                        schluessel.Sobez = schluesselMerkmal.Value
                                    End If

                                Case "Teilung"
                                    ' Divisions merge as sorted characters: "13" plus "2" gives
                                    ' "132", then "123". Contains is a substring test, so "2" is
                                    ' not added to "12".
                                    If Not schluessel.TeilungTDB.Contains(schluesselMerkmal.Value) Then
                                        Dim teilung As String = schluessel.TeilungTDB & schluesselMerkmal.Value
                                        schluessel.TeilungTDB =
                                            String.Join("",
                                                        teilung.ToList().OrderBy(Function(b) b))
                                    End If


                                Case "Status"
                                    schluessel.StatusTDB = schluesselMerkmal.Value
                                Case "SoBezK" ' Kennzeichen für Sicherung
                                    schluessel.SobezKennzeichenTDBSchl = schluesselMerkmal.Value
                            End Select

                        End If
                End Select
            End If
        Next

        ' Same handling as for keys, plus the control key feature; divisions merge the same way
        ' into the same closing row.
        For Each zylinderMerkamal In objectList.OfType(Of MKS_TD_Cylinder_ME)
            Dim featureTyp As Integer = zylinderMerkamal.FeatureType.Value
            'hack E-Schliessungen kommen hier mit rein!
            Dim zylinder2 As DsAuftrag.SchliessungenRow = order.Schliessungen.FindByID(zylinderMerkamal.CylinderCode_ME_ID)
            If Not IsNothing(zylinder2) Then
                Dim name As String = zylinderMerkamal.Feature
                Dim value As String = zylinderMerkamal.Value

                Select Case featureTyp
                    Case VAL_FeatureType.CodingCylinderHeader

                        zylinder2.SetSchliessungsdatenUnique(name, value)

                    Case VAL_FeatureType.CodingCylinderLine
                        If value IsNot Nothing AndAlso Not value = "" Then
                            Select Case zylinderMerkamal.Feature
                                Case "SoBez"
                                    If Not zylinderMerkamal.Value = "-" Then 'damit kein strich
                                        zylinder2.Sobez = zylinderMerkamal.Value
                                    End If

                                Case "Teilung"
                                    If Not zylinder2.TeilungTDB.Contains(zylinderMerkamal.Value) Then
                                        Dim teilung As String = zylinder2.TeilungTDB & zylinderMerkamal.Value
                                        zylinder2.TeilungTDB =
                                            String.Join("",
                                                        teilung.ToList().OrderBy(Function(b) b))
                                    End If


                                Case "Status"
                                    zylinder2.StatusTDB = zylinderMerkamal.Value
                                Case "SoBezK" ' Kennzeichen für Sicherung


                                    zylinder2.SobezKennzeichenTDBZyl = zylinderMerkamal.Value
                                Case TaldetraPRIDARIXFeatureSystemBasicKontrollSchluessel

                                    zylinder2.Kontrollschluessel = zylinderMerkamal.Value
                            End Select

                        End If
                End Select
            End If
        Next


        ' <--- Schliessungen

        ' ---> Positionen

        'Zweiter Anlauf, um die Datensaetze der entsprechenden Typen direkt verarbeiten zu koennen
        Dim dtsImportSet As New DataSet
        ' The same file is read again into an untyped DataSet; tables and columns are reached by
        ' element name, so a file without "MKS_InstallationLines" fails on the next line.
        dtsImportSet.ReadXml(fileName)
        ' Numbers for moved lines count up from the number of line rows: with 10 rows the first
        ' moved cylinder line gets 11.
        Dim posNr As Integer = dtsImportSet.Tables("MKS_InstallationLines").Rows.Count

        For Each row As DataRow In dtsImportSet.Tables("MKS_InstallationLines").Rows
            ' Lines with status "B4" produce no position.
            If row("OrderlineStatus").ToString = "B4" Then
                Continue For
            End If

            Dim keyRowId As Guid

            Dim keySchlRow As DsAuftrag.SchliessungenRow = Nothing
            ' The key closing is looked up only when KeyCode_ME_ID parses as a Guid; hasKey also
            ' needs a superior closing kind.
            If Guid.TryParse(row.Item("KeyCode_ME_ID").ToString, keyRowId) Then

                keySchlRow = order.Schliessungen.FirstOrDefault(Function(s) s.ID = New Guid(row.Item("KeyCode_ME_ID").ToString))

            End If

            Dim hasKey As Boolean = (keySchlRow IsNot Nothing) AndAlso TableValues.SchliessungsArt.Superiors.Contains(keySchlRow.SchliessungsArtID)
            Dim posPridarixNr As Integer = CInt(row.Item("Position").ToString) 'In der Tabellen sind gelöschte Positionsnummer als 0 übergeben
            If posPridarixNr <> 0 Then


                ' A mechCyl line with no key-type closing, zero cylinders and some keys is
                ' renumbered to the end instead of keeping its file number.
                If Not hasKey AndAlso row.Item("OrderlineType").ToString() = "mechCyl" AndAlso
                    CInt(row.Item("Amount").ToString) = 0 AndAlso
                    CInt(row.Item("KeyAmount").ToString) > 0 Then

                    posNr += 1
                    posPridarixNr = posNr
                End If


                ' Positions with a key-type closing are closing positions; an eKey line becomes a
                ' fitting instead. All four mechanical and electronic types count as confirmed,
                ' everything else as ordered.
                Dim posArt As PositionenArt = PositionenArt.undefined
                If hasKey Then
                    posArt = PositionenArt.Schliessung
                End If
                Dim artBU As ArtikelBu = ArtikelBu.bestellt
                Select Case row("OrderlineType").ToString()
                    Case "eKey"

                        posArt = PositionenArt.Bestueckung
                        artBU = ArtikelBu.confirmed
                    Case "mechKey", "mechCyl", "eCyl"
                        ' PositionenArt = 0 damit keine Manipulation erfolgt
                        artBU = ArtikelBu.confirmed
                End Select

                Dim posRow As DsAuftrag.PositionenRow =
                    order.Positionen.AddNewPositionenRow(orderhead.ID, "B", posArt, posPridarixNr)

                With posRow
                    .ID = New Guid(row("InstallationLineID").ToString())
                    .AnlagenKopfId = New Guid(row("InstallationID").ToString())
                    .ArtikelNr = row("Article").ToString()
                    .Bezeichnung1 = row("Description1").ToString()
                    .Bezeichnung2 = row("Description2").ToString()
                    .AnzahlS = CInt(row("KeyAmount"))
                    .AnzahlZ = CInt(row("Amount"))
                    .ArtikelBU = artBU

                    If Not keySchlRow Is Nothing Then
                        .SchliessungenRow = keySchlRow
                    End If
                    'hack für betroffene Anlagen
                    Select Case row("OrderlineStatus").ToString()
                        Case "B10"
                            .AuftragskennzeichenID = "K"
                        Case "B99"
                            .AuftragskennzeichenID = "P"
                        Case Else
                            'B0, B1, B2, B5, B8
                            If (row("OrderlineStatus").ToString().StartsWith("N")) Then
                                .AuftragskennzeichenID = "N"

                            End If
                    End Select
                    ' Article numbers containing "XTEXT" are cleared to null.
                    If .ArtikelNr.Contains("XTEXT") Then
                        .SetArtikelNrNull()
                    End If
                    ' Read-only plans take number and date from the line's order header. A zero
                    ' number leaves both unset, and any parse failure is swallowed, leaving the
                    ' position without them. The date passes through its short text form, dropping
                    ' the time.
                    If orderhead.IsReadOnlySpl Then
                        Dim orderData As MKS_Orderheader

                        Try
                            orderData = objectList.OfType(Of MKS_Orderheader).FirstOrDefault(Function(selet) selet.OrderHeaderID = New Guid(row("OrderHeaderID").ToString))

                            If Not IsNothing(orderData) Then
                                If CInt(orderData.OrderNumber) <> 0 Then

                                    .PRIDARIXAuftragsNr = CInt(orderData.OrderNumber)
                                    .PRIDARIXAuftragsDatum = CDate(orderData.OrderDate.Value.ToShortDateString())

                                End If
                            End If
                        Catch

                        End Try
                    End If


                    'E-Schließungen

                    If Not IsNothing(dtsImportSet.Tables("MKS_InstallationLines").Columns("KeyCode_EL_ID")) _
							AndAlso Not IsDBNull(row.Item("KeyCode_EL_ID")) Then
                        ' Both queries run lazily when Count is read, so the cylinder ID cell is
                        ' parsed only when no electronic key matched.
                        Dim eKey = (From sel In objectList.OfType(Of MKS_CodingKey_EL)
                                    Where sel.KeyCode_EL_ID = New Guid(row.Item("KeyCode_EL_ID").ToString))

                        Dim eCyl = (From sel In objectList.OfType(Of MKS_CodingCylinder_EL)
                                    Where sel.CylinderCode_EL_ID = New Guid(row.Item("CylinderCode_EL_ID").ToString))

                        Dim eSchliessung = (order.ESchliessungen.NewESchliessungenRow)

                        With eSchliessung
                            ' A matched key sets kind 2, turns the position into a fitting and
                            ' creates its group once per level, with the line's mechanical closing
                            ' as group owner.
                            If eKey.Count > 0 Then
                                .ID = New Guid(eKey(0).KeyCode_EL_ID.ToString)
                                .ESPos = eKey(0).KeyCodeNumber.Value
                                ' The key's name and marking, as the export writes them (Description, KeyCodeName).
                                If eKey(0).Description IsNot Nothing Then .Bezeichnung = eKey(0).Description
                                If eKey(0).KeyCodeName IsNot Nothing Then .Sobez = eKey(0).KeyCodeName
                                .EGruppenID = New Guid(eKey(0).EL_LevelID.ToString)
                                .ESchliessungsArt = 2
                                posRow.PositionenArt = PositionenArt.Bestueckung
                                'EGruppendatensatzerstellen
                                If IsNothing(order.EGruppen.FindByID(New Guid(eKey(0).EL_LevelID.ToString))) Then
                                    Dim eGroup = (From sel In objectList.OfType(Of MKS_KeyLevel_EL)
                                                Where sel.MKS_KeyLevel_EL_ID = New Guid(eKey(0).EL_LevelID.ToString))

                                    If eGroup.Count > 0 Then


                                        Dim egrp As DsAuftrag.EGruppenRow = order.EGruppen.NewEGruppenRow()
                                        With egrp
                                            .ID = New Guid(eKey(0).EL_LevelID.ToString)
                                            .SchliessungenID = keySchlRow.ID
                                            .Bezeichnung = eGroup(0).Description
                                            .PositionNr = eGroup(0).Position
                                        End With
                                        order.EGruppen.AddEGruppenRow(egrp)
                                    End If
                                End If
                            ElseIf eCyl.Count > 0 Then
                                .ID = New Guid(eCyl(0).CylinderCode_EL_ID.ToString)
                                .ESPos = eCyl(0).CylinderCodeNumber.Value
                                .ESchliessungsArt = 3
                            End If

                            ' Both branches attach the electronic closing to the line's mechanical
                            ' closing, so the line must name one.
                            .SchliessungenID = keySchlRow.ID
                        End With
                        order.ESchliessungen.AddESchliessungenRow(eSchliessung)
                        posRow.ESchliessungenID = eSchliessung.ID
                    End If

                End With

                ' Key counts of closing positions without an electronic closing add up: two lines
                ' with 2 and 3 keys raise SLA by 5.
                If hasKey Then
                    If (posRow.IsESchliessungenIDNull) Then
                        keySchlRow.SLA += CInt(row("KeyAmount"))
                    End If


                End If

            End If
        Next

        ' Positions whose V feature starts with "P"; after all features are read they are numbered
        ' after the others.
        Dim dictPosToSPosPRIDARIXAuftragsNr As New Dictionary(Of Guid, String)

        ' Line features of positions not created above are skipped. Header-type "EBP" is
        ' remembered once per installation; other header features become unique position features.
        For Each row As DataRow In dtsImportSet.Tables("MKS_InstallationLineFeatureList").Rows

            Dim featureTyp = CInt(row("FeatureType"))
            Dim name As String = row("Feature").ToString()
            Dim value As String = row("Value").ToString()
            Dim posRow As DsAuftrag.PositionenRow = order.Positionen.FindByID(New Guid(row("InstallationLineID").ToString()))
            If Not IsNothing(posRow) Then
                Dim aKopfRow As DsAuftrag.AnlagenKopfRow = posRow.AnlagenKopfRow
                If featureTyp = VAL_FeatureType.CodingCylinderHeader Then
                    If name = "EBP" Then
                        If Not dictOriginalInstallationLineId.ContainsKey(aKopfRow.ID) Then
                            dictOriginalInstallationLineId.Add(aKopfRow.ID, value)
                        End If
                    Else
                        posRow.SetMerkmalUnique(name, value)

                        ' V "E1" contains E and sets the electronic type unless the position is a
                        ' fitting; "P1" contains none of E, B or G and is queued for renumbering,
                        ' while "PE" takes the first branch.
                        If name = "V" And Not posRow.PositionenArt = PositionenArt.Bestueckung And
                        (value.IndexOf("E", StringComparison.Ordinal) > -1 Or
                                value.IndexOf("B", StringComparison.Ordinal) > -1 Or
                                value.IndexOf("G", StringComparison.Ordinal) > -1) Then

                            Dim type1 As ECylinderType = ECylinderTypeConverter.ConvertFrom(value)

                            InfoManager.OrderManager.SetElektronicType(posRow, type1, Nothing)

                        ElseIf name = "V" AndAlso value.StartsWith("P") Then
                            If Not dictPosToSPosPRIDARIXAuftragsNr.ContainsKey(posRow.ID) Then
                                dictPosToSPosPRIDARIXAuftragsNr.Add(posRow.ID, "")
                            End If
                        End If
                    End If
                ElseIf featureTyp = VAL_FeatureType.CodingCylinderLine Then
                    If Not IsNothing(value) AndAlso Not value = "" Then
                        Select Case name
                            Case "SeiteZeile", "_SeiteZeile"
                                ' The first character is the kind prefix written by the export, so
                                ' "Z7/2" stores "7/2" and keeps "Z7/2" as the complete value.
                                Dim seiteZ As String = value.Remove(0, 1)
                                posRow.SeiteZeile = seiteZ
                                posRow.SeiteZeileKomplett = value
                            Case "SoBezZ"
                                If Not value = "-" Then 'damit kein strich
                                    posRow.SobezZ = value
                                End If

                            Case "SoBezS"
                                If Not value = "-" Then 'damit kein strich
                                    posRow.SobezS = value
                                End If
                            Case "Status" ' L-Status Bestellung
                                posRow.LieferstatusTDB = value

                            Case "EMarking"
                                ' Requires the position to have an electronic closing.
                                posRow.ESchliessungenRow.Sobez = value
                        End Select

                    End If

                End If

            End If
        Next

        ' Queued positions follow posNr in insertion order: with posNr 12 and two entries they get
        ' 13 and 14.
        For i = 0 To dictPosToSPosPRIDARIXAuftragsNr.Count - 1

            order.Positionen.FindByID(dictPosToSPosPRIDARIXAuftragsNr.Keys(i)).AuftragsPositionNr = posNr + 1 + i
        Next

        order.Positionen.SeriallyNumberAuftragsPositionenNr(0)

        ' Runs last, so an EBP value overrides both the kind from the header and the SVA
        ' replacement above.
        For Each instHeader As DsAuftrag.AnlagenKopfRow In order.AnlagenKopf.Rows
            If dictOriginalInstallationLineId.ContainsKey(instHeader.ID) Then
                instHeader.AnlagenArt = dictOriginalInstallationLineId(instHeader.ID)
            End If


        Next

        Return order

    End Function

    ''' <summary>
    ''' A "temp_TeilungZurAnlageNeu" data row gives "T"; otherwise SikaAusfuehrung 1, 2 and 3 give
    ''' "N", "T" and "S". Any other value, or any exception while reading, gives "K".
    ''' </summary>
    Private Shared Function GetZertifikat(ByVal auftrag As DsAuftrag) As String
        Try

            If auftrag.AuftragsKopf(0).GetAuftragsdatenRows("temp_TeilungZurAnlageNeu").Any Then
                Return "T"
            ElseIf auftrag.AnlagenKopf(0).SikaAusfuehrung = 1 Then
                Return "N"
            ElseIf auftrag.AnlagenKopf(0).SikaAusfuehrung = 2 Then
                Return "T"
            ElseIf auftrag.AnlagenKopf(0).SikaAusfuehrung = 3 Then
                Return "S"
            End If
        Catch ex As Exception

        End Try

        Return "K"

    End Function

    ''' <summary>
    ''' Keeps only values with exactly one comma, and the first value per key wins: "K1,7" maps K1
    ''' to 7, while "a,b,c" is dropped.
    ''' </summary>
    Private Shared Function GetDictAuftrDaten(ByVal orderrows As IEnumerable(Of DsAuftrag.AuftragsDatenRow)) As Dictionary(Of String, String)
        Dim dict = New Dictionary(Of String, String)

        For Each row In (From rw In orderrows
                            Where rw.Wert.Split(","c).Length = 2)

            If Not dict.ContainsKey(row.Wert.Split(","c)(0)) Then
                dict.Add(row.Wert.Split(","c)(0), row.Wert.Split(","c)(1))


            End If
        Next
        Return dict

    End Function


    ''' <summary>
    ''' Profile "AO" on a system starting with "AT" selects the first fixed ID; every other
    ''' combination gets the second.
    ''' </summary>
    Private Shared Function GetHersteller(ByVal auftrag As DsAuftrag) As Guid
        Dim herstellerId As Guid
        Dim system As String = auftrag.AnlagenKopf(0).AnlagenSystem
        Dim profilTyp As String = auftrag.AnlagenKopf(0).ProfilAusfuehrung
        If (profilTyp = "AO") AndAlso (system.StartsWith("AT")) Then
            herstellerId = Guid.Parse("4E7659D2-A94E-4ECF-B523-9F1CE6FE5174")

        Else
            herstellerId = Guid.Parse("86D8307C-8056-40A0-A130-2DFE3C2F07B0")
        End If
        Return herstellerId


    End Function


    ''' <summary>
    ''' Strips every leading "0": "007" gives "7" and "000" gives an empty string, where the loop
    ''' ends because StartsWith is false.
    ''' </summary>
    Private Shared Function RemoveLeadingZeros(ByVal text As String) As String
        Do Until Not text.StartsWith("0")
            text = text.Remove(0, 1)

        Loop
        Return text
    End Function

    ''' <summary>
    ''' Strips leading zeros per segment and rejoins: "007/020" gives "7/20". The last separator
    ''' appended by the loop is removed again, so empty text gives an empty result.
    ''' </summary>
    Private Shared Function RemoveLeadingZeros(ByVal text As String, ByVal split As Char) As String
        Dim arr = text.Split(split)
        Dim result As String = String.Empty

        For i = 0 To arr.Length - 1

            result += RemoveLeadingZeros(arr(i))
            result += split
        Next


        result = result.Remove(result.LastIndexOf(split), 1)
        Return result
    End Function

    ''' <summary>
    ''' Number and year joined by a comma: number 4711 with a date gives "4711," plus the four-digit
    ''' year, without a date just "4711", and with neither an empty string.
    ''' </summary>
    Private Shared Function GetTaldetraOrderNr(ByVal posRow As DsAuftrag.PositionenRow) As String
        Dim result As String = String.Empty

        If Not posRow.IsPRIDARIXAuftragsNrNull Then
            result = posRow.PRIDARIXAuftragsNr.ToString
        End If
        If Not posRow.IsPRIDARIXAuftragsDatumNull Then
            result += "," & posRow.PRIDARIXAuftragsDatum.Year.ToString
        End If

        Return result
    End Function

    ''' <summary>
    ''' No closing gives others if anything is ordered, and txt otherwise. With a closing,
    ''' keys only (AnzahlZ 0, AnzahlS &gt; 0) give mechKey or eKey, and anything else gives
    ''' mechCyl or eCyl.
    ''' </summary>
    Private Shared Function GetOrderlineType(ByVal posRow As DsAuftrag.PositionenRow) As VAL_OrderlineTypes
        If posRow.IsSchliessungenIDNull Then
            'Not Key Not Zyl
            If posRow.AnzahlS > 0 OrElse posRow.AnzahlZ > 0 _
                    OrElse Not posRow.ArtikelNr = String.Empty Then
                Return VAL_OrderlineTypes.others
            Else
                Return VAL_OrderlineTypes.txt
            End If

        Else
            ' Example: AnzahlZ 0 and AnzahlS 2 mean keys only; AnzahlZ 1 with any key count is a
            ' cylinder line.
            Dim noCylinderLine As Boolean = ((posRow.AnzahlZ = 0) _
                AndAlso (posRow.AnzahlS > 0))

            If posRow.IsESchliessungenIDNull Then
                If noCylinderLine Then

                    'Einfacher Schlüssel
                    Return VAL_OrderlineTypes.mechKey

                Else
                    'Einfacher Zylinder bzw. Zylindergruppeneinzelposition
                    Return VAL_OrderlineTypes.mechCyl
                End If

            Else
                If noCylinderLine Then

                    Return VAL_OrderlineTypes.eKey
                Else
                    'Elektronik Zylinderwerte

                    Return VAL_OrderlineTypes.eCyl
                End If

            End If

        End If

    End Function

#Region "Enumerations"
	''' <summary>
	''' Flags combine by Or in CheckOrderForExport, and Ok (0) means none is set. The aliases share
	''' values, so ToString on 1 or 4 may print either name.
	''' </summary>
	<Flags>
	Public Enum SamExportCheckResult
		Ok = 0
		NoSamExport = 1
		ContainsCustDocu = 2
		UsesMatrixPosIds = 4
		' Names the main window (008) checks: no SAM export allowed, and the matrix position IDs that
		' only the V14 format carries.
		Failure = NoSamExport
		PoliVorderSupportWarning = UsesMatrixPosIds
	End Enum

	''' <summary>
	''' All is 15. Unknown (0) is what CheckSupplierIdFormat leaves when the order can fill no
	''' requested format, and single members' names become feature names on export.
	''' </summary>
	<Flags>
	Public Enum SupplierIdFormat
		Unknown = 0
		SeiteZeile = 1
		SeiteZeile_2 = 2
		SeiteZeile_3 = 4
		MatrixPosId = 8
		All = 1 + 2 + 4 + 8
		' The format the main window (008) exports SAM data in: V14, which carries every ID kind.
		SamV14 = All
	End Enum

	''' <summary>
	''' Only the member names matter: the import compares them with the file's MessageType text.
	''' </summary>
	Private Enum MessageTypes
		CustomerOrder = 1
		Confirmation = 2
		MKSData = 3
		RequestForVerifaction = 4
		RequestForData = 5
	End Enum
	''' <summary>
	''' Key code numbers in the file map to these names as closing kinds; P marks the programming
	''' keys the export creates.
	''' </summary>
	Private Enum KeyCodeTypes
		GHS = 1
		GFS = 2
		GS = 3
		HS = 4
		P = 5
		E = 6
		Z = 7
		I = 8
	End Enum

	''' <summary>
	''' Cylinder code numbers map to these names; a failed read falls back to "E".
	''' </summary>
	Private Enum CylinderCodeTypes
		E = 1
		I = 2
		Z = 3
		M = 4
		O = 5
	End Enum
	''' <summary>
	''' On import, O (5) is replaced by Z (3) before the function row is stored.
	''' </summary>
	Private Enum ConnectionTypes
		X = 1
		I = 2
		Z = 3
		M = 4
		O = 5
	End Enum

	''' <summary>
	''' Installation type numbers map to these names; "SVA" (6) is replaced by the head's EBP value
	''' after import.
	''' </summary>
	Private Enum MKSTypes
		GH = 1
		H = 2
		KHZ = 3
		Z = 4
		ZUE = 5
		SVA = 6
	End Enum

	''' <summary>
	''' Values count up from PinTumbler = 1, so Disc is 2 and BackSanning is 11.
	''' </summary>
	Friend Enum Techniques As Integer
		PinTumbler = 1
		Disc
		Wafer
		PinKeyCutting
		Profil
		Telescope
		Wave
		Hutch
		SidewaysScanningBalls
		SidewaysScanning
		BackSanning
	End Enum


#End Region


	''' <summary>
	''' TaldetraOrderDate holds the grouping key from GetTaldetraOrderNr (number and year), not a date.
	''' CreateOrderHeader looks up commission and customer data by this key.
	''' </summary>
	Private Structure OrderInfo
		Public Property TaldetraOrderDate As String
		''' <summary>
		''' Taken from the first position of the group; later positions of the same group do not
		''' change it.
		''' </summary>
		Public Property Orderdate As DateTime
		Public Property OrderNr As String
		''' <summary>
		''' Generated once per group; links the order header to its installation lines.
		''' </summary>
		Public Property OrderId As Guid
	End Structure

End Class
