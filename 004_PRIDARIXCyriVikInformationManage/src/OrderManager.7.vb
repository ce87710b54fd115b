' Edits the closure rows of an order dataset and links positions to them, asking a
' ConformationDelegate before destructive steps and stopping when the handler sets Cancel.
' ChangeSchliessungForPosition is the central step. ChangeSPosToNextFree, InsertMasterKey and
' HandleEditOfSchliessungsInfo each build or find a closure row and pass it there, and it rewires
' the position's link, counts and kind between group key and single cylinder.
' HandleEditOfSchliessungsInfo chooses its lookup by the order kind of the single AuftragsKopf
' row, searching first the order and then the stored inventory. SetFunktionenByMacro parses a
' macro string into two SPos lists and sets or removes a mechanical function for each pair,
' collecting failures in a message buffer instead of stopping.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager.ClosureAccess

Partial Public Class OrderManager
    Inherits ManagerBase

#Region "Class Methods"

#Region "Change Schließung, callbacks for service layer"

    ''' <summary>
    ''' Designed to executed within the call back delegate of the
    ''' method <see cref="DBEdit.DeleteElectronicKey">DeleteElectronicKey</see>
    ''' </summary>
    ''' <param name="eKey">The eKey to delete</param>
    ''' <returns>True if conformed, false otherwise</returns>
    ''' <remarks>For enrollment only! Position changes without closure change are not designated
    ''' to handle this way!</remarks>
    Public Function DeleteElectronicKey(ByVal eKey As DsAuftrag.ESchliessungenRow, ByVal conformation As ConformationDelegate) As Boolean
        Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(eKey, "eKey")

        ' Without a delegate the row is removed unasked; with one, the handler decides through the
        ' Cancel flag of the event argument.
        If conformation IsNot Nothing Then
            Dim conformationEventArgs As ConformationEventArg
            conformationEventArgs = New ConformationEventArg(Localisation.Properties.Resources.ConfirmDeleteEKey)
            conformation(Me, conformationEventArgs)
            If conformationEventArgs.Cancel = True Then Return False
        End If

        ' Only reached after confirmation, or when no delegate was passed.
        eKey.Remove()
        Return True
    End Function

    ''' <summary>
    ''' Designed to executed within the call back delegate of the
    ''' method <see cref="DBEdit.DeleteMasterKey">DeleteMasterKey</see>
    ''' </summary>
    ''' <param name="key">The key to delete</param>
    ''' <returns>True if conformed, false otherwise</returns>
    ''' <remarks>For enrollment only! Position changes without closure change are not designated
    ''' to handle this way!</remarks>
    Public Function DeleteMasterKey(ByVal key As DsAuftrag.SchliessungenRow, ByVal conformation As ConformationDelegate) As Boolean
        Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(key, "eKey")

        ' The dataset is taken from the row's own table, so the key must belong to a DsAuftrag
        ' table.
        Dim dsOrder As DsAuftrag = key.Table.DataSet
        ' A refusal returns False before any row is touched.
        If Not Confirm(conformation, Localisation.Properties.Resources.ConfirmDeleteEKey) Then Return False

        ' The positions that hang on the key are deleted before the key row itself, so no position
        ' is left pointing at a removed closure.
        DeleteRows(key.GetPositionenRows)
        DeleteRows(New DataRow() {key})
        ' CloseGSGaps runs only after both deletions, so the removed key no longer takes part in
        ' it.
        dsOrder.Schliessungen.CloseGSGaps()
        Return True
    End Function

    ''' <summary>
    ''' Called if a master key for a cylinder of a lockable element should be added to the order.
    ''' </summary>
    ''' <param name="key">The master key that serves as basis.</param>
    ''' <param name="createPosition">True if an associated position should be present. This is used to define whether or not a
    ''' new position should be returned.</param>
    ''' <param name="schliessungenRow">Returns the master key that is present within the order</param>
    ''' <param name="positionRow">Returns the position that is associated with the masterkey. Maybe nothing.</param>
    ''' <returns>True is functio is successful, false otherwise</returns>
    Public Function InsertMasterKey(ByVal key As DsAuftrag.SchliessungenRow, ByVal createPosition As Boolean, _
                           ByRef schliessungenRow As DsAuftrag.SchliessungenRow, ByRef positionRow As DsAuftrag.PositionenRow) As Boolean

        ' Both out values are reset first, so every False return leaves them Nothing.
        schliessungenRow = Nothing
        positionRow = Nothing
        Logging.Helper.ValidationHelper.CheckObjectIsNotNull(key, "eKey")
        Dim dsOrder As DsAuftrag = key.Table.DataSet
        ' The order kind comes from header row 0, so the order needs at least one AuftragsKopf
        ' row.
        Dim auftragsArt As AuftragsArt = dsOrder.AuftragsKopf(0).AuftragsArt

        ' Keys flagged "B" and order kinds that do not allow new object lockings are refused
        ' before anything changes.
        If key.AuftragskennzeichenID = "B" OrElse auftragsArt.IsNewObjectLockingsAllowed = False Then
            Return False
        End If

        ' The base key's SPos becomes the slot of the new master key; the keys from there on move
        ' up by one.
        Dim sliceStartSPOS As Int32 = key.SPos
        Dim gsRows As DsAuftrag.SchliessungenRow() = dsOrder.Schliessungen.GetSchliessungenForSchliessungsArtVerwendungRowArray(SchliessungsArtVerwendung.MasterKey, Nothing)

        ' The SPos is used as a 1-based index into the master-key array, so this relies on the
        ' array being in SPos order. For example, with key.SPos = 3 and five master keys, indices
        ' 2 to 4 each get SPos + 1 (keys flagged "B" stay put), freeing slot 3. If SPos - 1 is
        ' past the end, the loop does not run.
        For counter As Integer = sliceStartSPOS - 1 To gsRows.Length - 1
            If gsRows(counter).AuftragskennzeichenID <> "B" Then
                gsRows(counter).SPos += 1
            End If
        Next

        ' With a position, the closure is created through the normal delivery-item path; without
        ' one, a bare "GS" row is added directly.
        If createPosition = True Then
            positionRow = AddDeliveryItem(dsOrder, dsOrder.AuftragsKopf(0), dsOrder.GetSuitableInstallation(Nothing), Nothing, Nothing, Nothing, ItemAddPosition.EndOfList, ItemAddType.PlainGroupKey)
            ' ChangeSPosToNextFree creates a closure for the new position and links it without
            ' asking, so the closure can be read back on the next line.
            ChangeSPosToNextFree(dsOrder, positionRow, Nothing)
            schliessungenRow = positionRow.SchliessungenRow()
            ' The next-free SPos given above is overwritten with the slot freed by the shift loop.
            schliessungenRow.SPos = sliceStartSPOS
            ' The master key's SLA grows by the position's cylinder count AnzahlS.
            schliessungenRow.SLA += positionRow.AnzahlS
        Else
            ' This row is linked to no position, so only its SPos and indicator "A" are set.
            schliessungenRow = dsOrder.Schliessungen.AddNewSchliessungenRow(dsOrder.GetSuitableInstallation(Nothing).ID, Nothing, Nothing, Nothing, "GS", "N")
            schliessungenRow.SPos = sliceStartSPOS
            schliessungenRow.SposKennzeichen = "A"
        End If
        Return True
    End Function

    ''' <summary>
    ''' The collection is created with the order and the article set, then filled with every row of
    ''' the view that the first installation returns for its matrix columns, either electronic or
    ''' non-electronic as isElectonic selects.
    ''' </summary>
    Public Shared Function GetAllClosures(ByVal auftrag As DsAuftrag, ByVal isElectonic As Boolean, ByVal articles As DsArtikel) As ClosureAccess.ClosureAccessCollection
        Dim col As ClosureAccess.ClosureAccessCollection
        col = New ClosureAccess.ClosureAccessCollection(auftrag, isElectonic, articles)
        Dim view As DataView = auftrag.AnlagenKopf(0).GetSchliessungenForMatrixColumns(isElectonic)

        For Each row As DataRowView In view
            col.Add(row.Row())
        Next

        Return col
    End Function

    ''' <summary>
    ''' Searches a closure within the order
    ''' </summary>
    Private Shared Function SearchSchliessungWithinOrder(ByVal schlInfo As String,
                                                         ByVal schlInfoType As SchliessungsInfoType,
                                                         ByVal installationNo As String,
                                                         ByRef order As DsAuftrag,
                                                         ByRef result As Logging.Helper.ClosureSearchResult,
                                                         ByVal sposKennz As String) As DsAuftrag.SchliessungenRow

        ' The order is required. An empty schlInfo returns Nothing without writing result, so the
        ' caller's earlier value of result stays.
        Logging.Helper.ValidationHelper.CheckObjectIsNotNull(order, "order")

        If String.IsNullOrEmpty(schlInfo) Then Return Nothing

        Dim closureFound As DsAuftrag.SchliessungenRow = Nothing

        Select Case schlInfoType
            Case SchliessungsInfoType.SposWithSpos2, SchliessungsInfoType.SPosWithSPosKennzeichen

                Dim sPos As Int32
                ' For SPos kinds, text that is not a number leaves closureFound Nothing, which
                ' ends as NotFound below.
                If Int32.TryParse(schlInfo, sPos) = False Then Exit Select

                ' For SposWithSpos2 the caller passes an empty indicator; for
                ' SPosWithSPosKennzeichen it passes the parsed one.
                closureFound = order.Schliessungen.FindBySpos(sPos, sposKennz)

            Case SchliessungsInfoType.Schliessungsnummer

                closureFound = order.Schliessungen.FindBySchlNr(schlInfo)

        End Select

        ' There are three outcomes: NotFound, NotCompatible and Ok. Only Ok returns a row, so
        ' callers have to read result to tell the first two apart.
        If closureFound Is Nothing Then
            result = Logging.Helper.ClosureSearchResult.NotFound
            Return Nothing
        Else
            ' A closure found under a different installation number is reported as NotCompatible
            ' and not returned.
            If closureFound.HaveSameInstallationNo(installationNo) = False Then
                'nicht kompatibel
                result = Logging.Helper.ClosureSearchResult.NotCompatible
                Return Nothing
            End If
            'kompatibel
            result = Logging.Helper.ClosureSearchResult.Ok
            Return closureFound
        End If
    End Function

    ''' <summary>
    ''' The DBManager call sets result itself; row 0 of its table is returned only when that result
    ''' is Ok.
    ''' </summary>
    Private Function SearchSchliessungWithinInventory(ByVal schliessungsNr As String, ByVal anlagenNr As String, ByRef result As Logging.Helper.ClosureSearchResult) As DsAuftrag.SchliessungenRow
        'Bestandssuche
        Dim dt As DsAuftrag.SchliessungenDataTable = DBManager.OrderManager.GetSchliessungenBySchlNr(schliessungsNr, anlagenNr, result)
        If result = Logging.Helper.ClosureSearchResult.Ok Then Return dt(0)
        Return Nothing
    End Function

    Public Sub ChangeSPosToNextFree(ByVal order As DsAuftrag, ByVal posRow As DsAuftrag.PositionenRow, ByVal conformation As ConformationDelegate)
        ' Exactly one header row is required, because the order kind and the manufacturer are read
        ' from row 0 below.
        If order Is Nothing OrElse order.AuftragsKopf.Rows.Count <> 1 Then
            Throw New ArgumentOutOfRangeException("order", "Auftrag nicht vorhanden bzw. falsche Anzahl von Datensätzen.")
        End If
        Dim installation As DsAuftrag.AnlagenKopfRow
        Dim instCreated As Boolean = False
        ' The position's own installation is used if it has one; otherwise a suitable one is
        ' picked and instCreated marks that it still has to be assigned.
        If posRow.AnlagenKopfRow IsNot Nothing Then
            installation = posRow.AnlagenKopfRow
        Else
            installation = order.GetSuitableInstallation(Nothing)
            instCreated = True
        End If

        ' With no installation at all, the user is told why and nothing is added.
        If installation Is Nothing Then
            Throw New UserInformationException(Localisation.Properties.Resources.AssociateClosure_InstallationMissing)
        End If

        'Schliessung String hinzufügen
        Dim schliessungsInfo As FullSPos
        Dim newScliessung As DsAuftrag.SchliessungenRow = Nothing

        ' PositionenArt 0 gets GetNextFreeSpos(False) and closure type "E"; 1 gets
        ' GetNextFreeSpos(True) and "HS", or "GS" when the first installation has AnlagenArt "GH".
        ' Any other value leaves newScliessung Nothing, and the call below then treats the change
        ' as one to non-electronic.
        If posRow.PositionenArt = 0 Then
            schliessungsInfo = order.Schliessungen.GetNextFreeSpos(False)

            newScliessung = order.Schliessungen.AddNewSchliessungenRow(installation.ID, schliessungsInfo.Spos, schliessungsInfo.Indicator, _
                                                                       Nothing, "E", "N")

        ElseIf posRow.PositionenArt = 1 Then
            schliessungsInfo = order.Schliessungen.GetNextFreeSpos(True)
            Dim schlArt As String = "HS"
            If order.AnlagenKopf(0).AnlagenArt = "GH" Then
                schlArt = "GS"
            End If
            newScliessung = order.Schliessungen.AddNewSchliessungenRow(installation.ID, schliessungsInfo.Spos, schliessungsInfo.Indicator, _
                                                                       Nothing, schlArt, "N")
        End If
        ' The installation is written to the position only after the closure change succeeded; on
        ' refusal the closure row just added is deleted again so no unused row remains.
        If Me.ChangeSchliessungForPosition(posRow, newScliessung, conformation) Then
            If instCreated Then Me.ChangeInstallationForPosition(posRow, installation, order.AuftragsKopf(0).AuftragsArt, order.Kopf.Hersteller(False))
        Else
            DeleteRows(New DataRow() {newScliessung})
        End If
    End Sub

    ''' <summary>
    ''' Change the closure info for a position (add new closure info if necessary). This method checks to keep the integrity of the position
    ''' also.
    ''' </summary>
    ''' <param name="posRow">The affected position (This method will fail if mech-positions are designated as main parameter)</param>
    ''' <param name="newSchliessung">The New Closure to be associated with the position</param>
    ''' <param name="conformation">A delegate for user information or confirmation.</param>
    ''' <returns>True if no info of the 'new closure' is stored, false if an error happened.</returns>
    Public Function ChangeSchliessungForPosition(ByVal posRow As DsAuftrag.PositionenRow, ByVal newSchliessung As DsAuftrag.SchliessungenRow, ByVal conformation As ConformationDelegate) As Boolean

        Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(posRow, "posRow")
        Dim dsOrder As DsAuftrag = posRow.Table.DataSet
        Dim posType As PositionenArt = posRow.PositionenArt

        ' Positions of kind MechanicalGroup are rejected before any change.
        If posType = PositionenArt.MechanicalGroup Then
            Throw New NotSupportedException("This Method can handle only mechanical positions.")
        End If

        ' The kind is captured before anything is rewritten, because PositionenArt is changed
        ' further down and the old kind decides which confirmation is asked.
        Dim oldPosWasGroupKey As Boolean = posType = PositionenArt.GroupKey

        'Remove MechanicalFunctions if necessary
        If newSchliessung Is Nothing Then 'to nonelectronic
            'Wenn Neue Schliessung Nothing, entfernen wir alles... 
            If MakePositionNonElectronic(posRow, conformation) = False Then
                Return False
            End If

            ' Reached after the position was made non-electronic; the link is cleared only if one
            ' is set.
            If posRow.IsSchliessungenIDNull = False Then
                posRow.SetSchliessungenIDNull()
            End If
        Else 'not deleulte
            ' Relinking to the closure already linked changes nothing and asks nothing.
            If posRow.IsSchliessungenIDNull = False AndAlso posRow.SchliessungenID = newSchliessung.ID Then
                Return True
            End If
            ' A master-key target has two cases: when the closure has no group-key position yet,
            ' this position becomes it; otherwise this position is merged into the existing one.
            If newSchliessung.SchliessungsArtVerwendung = SchliessungsArtVerwendung.MasterKey Then
                'toGroupKey
                Dim existingGriffMitVS As DsAuftrag.PositionenRow = newSchliessung.GetGroupKeyPositionBySchliessung
                If existingGriffMitVS Is Nothing Then
                    ' Only a position that was not yet a group key needs confirmation to be
                    ' converted; moving an existing group key is not asked.
                    If oldPosWasGroupKey = False AndAlso conformation IsNot Nothing Then
                        Dim closureDownGradeConfirmation As ConformationEventArg
                        closureDownGradeConfirmation = New ConformationEventArg(Localisation.Properties.Resources.DialogMessage_ConfirmConvertToGroupKey)
                        conformation(Me, closureDownGradeConfirmation)
                        If closureDownGradeConfirmation.Cancel Then Return False
                    End If
                    If MakePositionNonElectronic(posRow, conformation) = False Then
                        Return False
                    End If
                    posRow.SchliessungenID = newSchliessung.ID
                    ' AnzahlZ takes precedence when the counts are carried over. With AnzahlZ = 4
                    ' and AnzahlS = 2, SLA and AnzahlS both become 4. With AnzahlZ = 0 and AnzahlS
                    ' = 3, SLA becomes 3. When both are 0, SLA keeps its value. AnzahlZ is zero
                    ' afterwards in every case.
                    If posRow.AnzahlZ > 0 Then
                        posRow.SchliessungenRow.SLA = posRow.AnzahlZ
                        posRow.AnzahlS = posRow.SchliessungenRow.SLA
                    ElseIf posRow.AnzahlS > 0 Then
                        posRow.SchliessungenRow.SLA = posRow.AnzahlS
                    End If
                    posRow.AnzahlZ = 0
                Else
                    'Wenn der neue griffmitvs bereits exisitert wird unsere Position in diesen neuen Griff umgeleitet
                    If conformation IsNot Nothing Then
                        Dim conformationEventArg As ConformationEventArg
                        Dim message As String
                        ' The message depends on whether an existing group key is being merged or
                        ' a single position is being converted.
                        If posType = PositionenArt.GroupKey Then
                            message = Localisation.Properties.Resources.DialogMessage_ConfirmMergeGroupKey
                        Else
                            message = Localisation.Properties.Resources.DialogMessage_ConfirmConvertToGroupKey
                        End If
                        conformationEventArg = New ConformationEventArg(message)
                        conformation(Me, conformationEventArg)
                        If conformationEventArg.Cancel = True Then Return False
                    End If
                    Dim movedCyls As Int32
                    ' The cylinder count is saved before the position is deleted. It is then added
                    ' to the surviving group-key position, which posRow now refers to, so the kind
                    ' setting below applies to that position. For example, 2 moved cylinders plus
                    ' 5 existing gives 7.
                    movedCyls = posRow.AnzahlS
                    DeleteDeliveryItem(posRow, True)
                    posRow = existingGriffMitVS
                    If movedCyls <> 0 Then
                        posRow.AnzahlS += movedCyls
                    End If
                End If

                ' Both master-key cases end by marking the remaining position as GroupKey.
                Logging.Helper.SqlHelper.SetValueIfNeeded(posRow, dsOrder.Positionen.PositionenArtColumn, PositionenArt.GroupKey)

            Else
                ' Confirmation is asked only when a former group key becomes a single cylinder.
                If oldPosWasGroupKey AndAlso conformation IsNot Nothing Then
                    Dim closureDownGradeConfirmation As ConformationEventArg
                    closureDownGradeConfirmation = New ConformationEventArg(Localisation.Properties.Resources.DialogMessage_ConfirmConvertToNonGroupKey)
                    conformation(Me, closureDownGradeConfirmation)
                    If closureDownGradeConfirmation.Cancel Then Return False
                End If

                ' If the target closure has no electronic rows, the position is stripped of its
                ' electronic parts without asking, and that call's result is not checked.
                If newSchliessung.GetESchliessungenRows.Length() = 0 Then
                    'Remove the GroupkeySpaces
                    Me.MakePositionNonElectronic(posRow, Nothing)
                End If
                ' An existing electronic row of the position is moved to the new closure before
                ' impossible functions are dropped and the link is set.
                If posRow.ESchliessungenRow IsNot Nothing Then posRow.ESchliessungenRow.SchliessungenRow = newSchliessung
                posRow.DeleteImpossibleEFunktionenForCylinders()
                posRow.SchliessungenID = newSchliessung.ID

                Logging.Helper.SqlHelper.SetValueIfNeeded(posRow, dsOrder.Positionen.PositionenArtColumn, PositionenArt.SingleCylinder)

                'Spezialwurst
                Dim firstMerkmal As DsAuftrag.MerkmaleRow
                ' If the position has a valid "V" feature, its electronic type is applied again
                ' from that feature's value against the new closure.
                firstMerkmal = posRow.GetMerkmaleValidRows("V").FirstOrDefault
                If firstMerkmal IsNot Nothing Then
                    'PNR13968 - Auch bei einer Umstellung einer bestehenden Position auf ein neues Schliessungsobject, 
                    'müssen die Valid_ID's wieder neu gesetzt werden
                    Me.SetElektronicType(posRow, ECylinderTypeConverter.ConvertFrom(firstMerkmal.Auspraegung), Nothing)
                End If
            End If
        End If
        ' Every path that was not cancelled ends here as True.
        Return True
    End Function

    Public Function HandleEditOfSchliessungsInfo(ByVal schlInfo As String, ByVal schlInfoType As SchliessungsInfoType, _
                            ByVal posRow As DsAuftrag.PositionenRow, ByVal order As DsAuftrag, _
                            ByVal closureType As String, ByVal conformation As ConformationDelegate) As HandleEditOfSchliessungsInfoResult

        Logging.Helper.ValidationHelper.CheckObjectIsNotNull(order, "order")
        Logging.Helper.ValidationHelper.CheckObjectIsNotNull(posRow, "posRow")
        Logging.Helper.ValidationHelper.CheckObjectIsNotNull(closureType, "closureType")

        ' The order kind is read from header row 0, so exactly one header row is required.
        If order.AuftragsKopf.Count <> 1 Then
            Throw New ArgumentOutOfRangeException("order")
        End If

        'If the xml does not contain a closure reference or the reference is an empty element then we delete it
        If String.IsNullOrEmpty(schlInfo) Then
            ' An empty entry means the closure link is removed. If the linked closure is
            ' identified the other way, though, the empty entry does not concern it and Success is
            ' returned unchanged. For example, with kind Schliessungsnummer and a closure that has
            ' SPos 12 but no number, nothing happens.
            Dim closure As DsAuftrag.SchliessungenRow = posRow.SchliessungenRow
            If closure IsNot Nothing Then
                Select Case schlInfoType
                    Case SchliessungsInfoType.SposWithSpos2, SchliessungsInfoType.SPosWithSPosKennzeichen
                        If closure.IsSPosNull AndAlso closure.IsSchliessungsNrNull = False AndAlso closure.SchliessungsNr.Length > 0 Then
                            Return HandleEditOfSchliessungsInfoResult.Success
                        End If
                    Case SchliessungsInfoType.Schliessungsnummer
                        If closure.IsSPosNull = False AndAlso (closure.IsSchliessungsNrNull OrElse closure.SchliessungsNr.Length = 0) Then
                            Return HandleEditOfSchliessungsInfoResult.Success
                        End If
                End Select
                ' A master-key closure takes its whole position with it after confirmation; any
                ' other closure is only unlinked, and a refusal gives UserAbort.
                If closure.SchliessungsArtVerwendung = SchliessungsArtVerwendung.MasterKey Then
                    If conformation IsNot Nothing Then
                        Dim conformationEventArg As ConformationEventArg
                        conformationEventArg = New ConformationEventArg(Localisation.Properties.Resources.DialogMessage_ConfirmDeleteGroupKeyPosition)
                        conformation(Me, conformationEventArg)
                        If conformationEventArg.Cancel = True Then Return HandleEditOfSchliessungsInfoResult.UserAbort
                    End If
                    Me.DeletePosition(posRow)
                Else
                    If Not Me.ChangeSchliessungForPosition(posRow, Nothing, conformation) Then Return HandleEditOfSchliessungsInfoResult.UserAbort
                End If
            End If
            'Wir wechseln nur zu unelektronisch
            'Nothing verbleit als repräsentavis für Grffmit vs, das wird bereits oben 
            Return HandleEditOfSchliessungsInfoResult.Success
        End If

        ' From here on the position must have an installation, because new closures are created
        ' under its AnlagenKopfId.
        If posRow.IsAnlagenKopfIdNull Then Throw New ApplicationException(Localisation.Properties.Resources.Validation_InstallationMissing)

        Dim installationsNummer As String = Nothing
        ' The installation number stays Nothing if it is not set, and it is passed on as such to
        ' the searches.
        If posRow.AnlagenKopfRow.IsAnlagenNrNull = False Then installationsNummer = posRow.AnlagenKopfRow.AnlagenNr
        Dim closureFound As DsAuftrag.SchliessungenRow
        ' NotFound is the start value; each search overwrites it, except an order search given
        ' empty info.
        Dim oStats As ClosureSearchResult = ClosureSearchResult.NotFound

        'Direkte Angaben und Anlagenbestnadssuche nur nicht bei Enrollment
        Dim newSpos As Int32
        ' Stays empty for SposWithSpos2, so lookups and new rows then use an empty indicator.
        Dim newSposKennzeichen As String = String.Empty

        'If the DRS is not a number it throws an error
        If schlInfoType = SchliessungsInfoType.SposWithSpos2 AndAlso Not Int32.TryParse(schlInfo, newSpos) Then Throw New ArgumentException("schlInfo")

        'If the DRS is a full sapce position then we need to parse the fullspos 
        If schlInfoType = SchliessungsInfoType.SPosWithSPosKennzeichen Then

            ' A full SPos is split into number and indicator, and schlInfo is replaced by the
            ' number alone so that the TryParse in SearchSchliessungWithinOrder accepts it.
            If ParseFullSpos(schlInfo, newSpos, newSposKennzeichen) Then
                schlInfo = newSpos.ToString
            Else
                Throw New ArgumentException("schlInfo")
            End If

        End If

        ' The lambda captures closureFound, oStats, schlInfo and posRow, so the copied closure and
        ' the status it sets are visible to this method after the call.
        Dim FindSpos As Func(Of ClosureSearchResult)

        'Code From orig
        'Within the original approach it wasn't saved nor added to bestand. But then the simpliest way to handle
        'this is to add it to bestand.
        'With changeset 3985 this added to bestand approach was completly hacked. The mas is not added to bestand.
        'Therefore we build a method to copy the closure.
        ' The closure of that number held for the position's installation is copied into the order and
        ' given to the position; one held for another installation is not compatible.
        FindSpos = Function()
                       ' When the inventory has nothing, GetAnlageForKeyNumber decides the
                       ' outcome: a number known to some installation gives NotCompatible, an
                       ' unknown one gives NotFound. A found row is copied into the order, moved
                       ' to the position's installation, added and linked.
                       Dim held = SearchSchliessungWithinInventory(schlInfo, installationsNummer, oStats)
                       If held Is Nothing Then Return If(GetAnlageForKeyNumber(schlInfo) Is Nothing, ClosureSearchResult.NotFound, ClosureSearchResult.NotCompatible)
                       closureFound = held.CopyTo(order.Schliessungen)
                       closureFound.AnlagenKopfID = posRow.AnlagenKopfId
                       order.Schliessungen.AddSchliessungenRow(closureFound)
                       ChangeSchliessungForPosition(posRow, closureFound, conformation)
                       Return oStats
                   End Function

        ' The allowed kind of closure info and the search order depend on the order kind; each
        ' branch links the position through ChangeSchliessungForPosition.
        Select Case order.AuftragsKopf(0).AuftragsArt
            Case AuftragsArt.MainOrderDepot, AuftragsArt.MainOrderOffice

                ' Main orders accept only SPos info. Whenever the order search returns no row, a
                ' new closure with the parsed SPos, indicator and caller's closureType is added,
                ' whatever status the search reported.
                If schlInfoType = SchliessungsInfoType.Schliessungsnummer Then
                    Throw New NotSupportedException("Bei Neuanlagen und Serien dürfen keine Schliessungsnummern vergeben werden.")
                End If

                closureFound = OrderManager.SearchSchliessungWithinOrder(schlInfo, schlInfoType, installationsNummer, order, oStats, newSposKennzeichen)

                If closureFound IsNot Nothing Then
                    ChangeSchliessungForPosition(posRow, closureFound, conformation)
                Else

                    closureFound = order.Schliessungen.AddNewSchliessungenRow(posRow.AnlagenKopfId, newSpos, newSposKennzeichen, Nothing, closureType, "N")
                    ChangeSchliessungForPosition(posRow, closureFound, conformation)

                End If

            Case AuftragsArt.SubsequentDeliveryDepot, AuftragsArt.SubsequentDeliveryOffice

                ' An InvalidOperationException from the order search is reported as an
                ' installation mismatch rather than passed up.
                Try
                    closureFound = OrderManager.SearchSchliessungWithinOrder(schlInfo, schlInfoType, installationsNummer, order, oStats, newSposKennzeichen)
                Catch ex As InvalidOperationException
                    Return HandleEditOfSchliessungsInfoResult.InstallationMissmatch
                End Try

                ' An incompatible closure stops the edit before the position is changed.
                If oStats = ClosureSearchResult.NotCompatible Then
                    Return HandleEditOfSchliessungsInfoResult.InstallationMissmatch
                End If

                'Found in bestand
                If closureFound IsNot Nothing Then
                    ChangeSchliessungForPosition(posRow, closureFound, conformation)

                Else
                    'Add Spos
                    If schlInfoType = SchliessungsInfoType.Schliessungsnummer Then
                        ' A closure number that is not in the order is looked up in the inventory;
                        ' SPos info instead creates a new closure in the order.
                        If FindSpos() = ClosureSearchResult.NotCompatible Then
                            'nicht kompatibel
                            Return HandleEditOfSchliessungsInfoResult.InstallationMissmatch
                        End If
                    Else
                        closureFound = order.Schliessungen.AddNewSchliessungenRow(posRow.AnlagenKopfId, newSpos, newSposKennzeichen, Nothing, closureType, "N")
                        ChangeSchliessungForPosition(posRow, closureFound, conformation)
                    End If

                End If

            Case AuftragsArt.Exchange
                ' Exchange orders accept only closure numbers.
                If schlInfoType = SchliessungsInfoType.SPosWithSPosKennzeichen OrElse schlInfoType = SchliessungsInfoType.SposWithSpos2 Then
                    Throw New NotSupportedException("Bei Nachbestellungen dürfen keine SPOS vergeben werden.")
                End If
                closureFound = OrderManager.SearchSchliessungWithinOrder(schlInfo, schlInfoType, installationsNummer, order, oStats, newSposKennzeichen)

                If oStats = ClosureSearchResult.NotCompatible Then
                    Return HandleEditOfSchliessungsInfoResult.InstallationMissmatch
                End If

                If closureFound IsNot Nothing Then
                    ChangeSchliessungForPosition(posRow, closureFound, conformation)
                    ' For numbers that match the series pattern, the distinct Serienprofil values
                    ' of all positions with that key are collected. Only when there is exactly one
                    ' is it copied to this position; for example, two positions both with one
                    ' profile give one value, while two different profiles leave posRow unchanged.
                    If BasicHelper.RegExSnrSerie.IsMatch(closureFound.SchliessungsNr) Then
                        Dim lockSerien As List(Of String)
                        lockSerien = (From p As DsAuftrag.PositionenRow In order.Positionen Where p.SchliessungenKey = closureFound.SchliessungsNr).Select(Function(p As DsAuftrag.PositionenRow) p.Serienprofil).Distinct.ToList
                        If lockSerien.Count = 1 Then posRow.Serienprofil = lockSerien.First
                    End If
                Else
                    ' A number not in the order is looked up in the inventory, as for subsequent
                    ' deliveries.
                    If FindSpos() = ClosureSearchResult.NotCompatible Then
                        Return HandleEditOfSchliessungsInfoResult.InstallationMissmatch
                    End If
                End If
            Case Else
                ' Order kinds other than the five handled above throw.
                Throw New NotSupportedException("Die Auftragsart wird nicht unterstützt.")
        End Select

        Return HandleEditOfSchliessungsInfoResult.Success
    End Function

#End Region

#Region "Makros"

    ''' <summary>
    ''' Define functions with the given string
    ''' </summary>
    ''' <param name="auftrag">The order to change. Must be the loaded order or working order.</param>
    ''' <param name="funktionsstring">The string with the makro commands</param>
    ''' <param name="fehlermeldung">The buffer for the error message</param>
    ''' <returns>true if executed. If errors happend via eventmessages and fehlermeldung</returns>
    ''' <remarks>The funktionstring maybe escaped.</remarks>
    Public Function SetFunktionenByMacro(ByVal auftrag As DsAuftrag, ByVal funktionsstring As String, ByRef fehlermeldung As String) As Boolean
        ' A missing or empty macro returns False, and the error buffer is made non-null so the
        ' appends below work.
        If IsNothing(funktionsstring) Then Return False
        If Convert.ToString(funktionsstring).Length = 0 Then Return False
        If IsNothing(fehlermeldung) Then fehlermeldung = String.Empty

        Dim isCancelFuntion As Boolean = False
        Dim isZorMFunktion As Boolean = False

        'Zuerst die String filtern, damit wir die nötige Profile, Detailvergleich, usw erhalten
        funktionsstring = BasicHelper.CleanFunctionString(funktionsstring)
        Dim arrString() As String

        ' The first matching rule wins. Exactly one "S" sets functions between the left and right
        ' lists, and exactly one "N" removes them. A leading "M" or "Z" turns every such letter
        ' into "MX" or "ZX" and splits on "X", so "M1,2" becomes ["M", "1,2"]. Anything else
        ' returns False with no change.
        If funktionsstring.Split("S"c).Length = 2 Then
            arrString = funktionsstring.Split("S"c)
            isCancelFuntion = False
        ElseIf funktionsstring.Split("N"c).Length = 2 Then
            arrString = funktionsstring.Split("N"c)
            isCancelFuntion = True
        ElseIf funktionsstring.StartsWith("M") Then
            funktionsstring = funktionsstring.Replace("M", "MX")
            arrString = funktionsstring.Split("X"c)
            isZorMFunktion = True
        ElseIf funktionsstring.StartsWith("Z") Then
            funktionsstring = funktionsstring.Replace("Z", "ZX")
            arrString = funktionsstring.Split("X"c)
            isZorMFunktion = True
        Else
            Return False
        End If

        ' Both sides lose surrounding commas and have their SPos ranges expanded before being
        ' split into single entries.
        arrString(0) = BasicHelper.SPosBereichAufloesen(arrString(0).Trim(","c))
        arrString(1) = BasicHelper.SPosBereichAufloesen(arrString(1).Trim(","c))

        Dim firstSpos() As String = arrString(0).Split(","c)
        Dim secondSpos() As String = arrString(1).Split(","c)
        Dim schlOpen As DsAuftrag.SchliessungenRow
        Dim schlClose As DsAuftrag.SchliessungenRow

        ' For M and Z macros the left list holds only the letter itself, which selects the branch
        ' below.
        For Each i As String In firstSpos 'Offene schliessungen

            If isZorMFunktion = False Then

                For Each j As String In secondSpos
                    ' Both lookups are repeated for every pair, so a closure created in an earlier
                    ' pass is found here.
                    schlOpen = auftrag.Schliessungen.GetSchliessungBySPos(i.Trim)
                    schlClose = auftrag.Schliessungen.GetSchliessungBySPos(j.Trim)

                    ' A missing left SPos that starts with "A" is created from its number with
                    ' indicator "A", typed "HS" or "GS" as in ChangeSPosToNextFree, and given a
                    ' group-key position.
                    If IsNothing(schlOpen) And i.StartsWith("A") Then
                        'Open Spos if not exists
                        Dim schlArt As String = "HS"
                        If auftrag.AnlagenKopf(0).AnlagenArt = "GH" Then
                            schlArt = "GS"
                        End If
                        schlOpen = auftrag.Schliessungen.AddNewSchliessungenRow(auftrag.AnlagenKopf(0).ID, CInt(i.Trim("A"c)), "A", Nothing, schlArt, "N")
                        AddOrGetGroupKeyPositionBySchliessung(schlOpen)
                    End If

                    ' A missing closure on either side adds a message line and skips only that
                    ' pair.
                    If IsNothing(schlOpen) Then 'Schliessung nicht vorhanden
                        fehlermeldung &= vbCrLf & String.Format(Localisation.Properties.Resources.Matrix_SPosNotAvailable, i)
                        Continue For
                    ElseIf IsNothing(schlClose) Then 'Schliessung nicht vorhanden
                        fehlermeldung &= vbCrLf & String.Format(Localisation.Properties.Resources.Matrix_SPosNotAvailable, j)
                        Continue For
                    End If

                    ' Any exception while setting or removing a function becomes a message line
                    ' naming both SPos and the direction ("schliesst" or "schliesst nicht"), and
                    ' the remaining pairs are still processed.
                    Try
                        If isCancelFuntion = False Then
                            schlOpen.MyDataSet.Funktionen.SetMechFunction(schlOpen, schlClose)
                        Else
                            Me.DeleteMechFunction(schlOpen, schlClose, Nothing)
                        End If
                    Catch

                        If isCancelFuntion = False Then
                            fehlermeldung &= vbCrLf & String.Format(Localisation.Properties.Resources.Matrix_FunctionNotPossible, i, Localisation.Properties.Resources.Matrix_schliesst, j)
                        Else
                            fehlermeldung &= vbCrLf & String.Format(Localisation.Properties.Resources.Matrix_FunctionNotPossible, i, Localisation.Properties.Resources.Matrix_schliesstNicht, j)
                        End If

                    End Try
                Next

            Else

                For Each j As String In secondSpos
                    schlClose = auftrag.Schliessungen.GetSchliessungBySPos(j.Trim)

                    ' "Z" calls CreateZorMFunction(True) and "M" calls it with False on each
                    ' right-hand closure; missing closures are only reported.
                    If IsNothing(schlClose) = False Then
                        If i = "Z" Then
                            schlClose.CreateZorMFunction(True)
                        ElseIf i = "M" Then
                            schlClose.CreateZorMFunction(False)
                        End If
                    Else
                        fehlermeldung &= vbCrLf & String.Format(Localisation.Properties.Resources.Matrix_SPosNotAvailable, j)
                    End If
                Next

            End If

        Next

        ' True is returned even when messages were collected, so callers have to check
        ' fehlermeldung for partial failures.
        Return True
    End Function
#End Region

#End Region

End Class
