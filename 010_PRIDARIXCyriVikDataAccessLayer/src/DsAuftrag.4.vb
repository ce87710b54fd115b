' Adds logic to the typed order dataset for electronic locking functions, closure-type checks and
' order conversion. The SetElectronicFunction overloads create, update or delete the single
' EFunktionen row that links an electronic key or group to an electronic lock, and report whether
' anything changed. The group overload first removes the per-key rows through
' DeleteAllExplicitFunctions. GetElectronicFunctions gathers the functions between two closures
' through ID lookups, and UpdateEFunctionsForECylinder narrows or removes group and key functions
' when a cylinder's type changes, using GetEKeyFunctionsByEGroupAndCylinder. SwitchSpltoNewMks
' rewrites the loaded read-only order in place as a new-installation order.
Option Infer On

Imports System.Linq
Imports System.Data
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports System.Collections.Generic

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet


    ''' <summary>
    ''' Returns True only when a row is added, deleted or one of its two flags actually flips. Only
    ''' the first matching row is used.
    ''' </summary>
    Public Function SetElectronicFunction(eKey As ESchliessungenRow, eLock As ESchliessungenRow, newFunction As [EFunction]) As Boolean
        ValidationHelper.CheckObjectIsNotNull(eKey, "eKey")
        ValidationHelper.CheckObjectIsNotNull(eLock, "eLock")

        ' Both sides must match exactly, so a Keyswitch is rejected as the lock here, although
        ' GetElectronicFunctions accepts it.
        If eKey.ESchliessungsArt <> ESchliessungsArt.Key OrElse eLock.ESchliessungsArt <> ESchliessungsArt.Lock Then
            Throw (New InvalidOperationException(String.Format("Type '{0}' cannot close in {1}.", CType(eKey.ESchliessungsArt, ESchliessungsArt), CType(eLock.ESchliessungsArt, ESchliessungsArt))))
        End If

        Dim functionChanged As Boolean

        'get all available functions
        'Es gibt immer nur einen elektronischen Schliesszylinder
        Dim eFunctions As EFunktionenRow() = (From ef As EFunktionenRow In Me.EFunktionen Where ef.AreRelatedTo(eKey, eLock)).ToArray
        ' With no row and NotSet requested, nothing happens and False is returned.
        If eFunctions.Length = 0 Then
            If newFunction <> EFunction.NotSet Then
                Me.EFunktionen.AddNewEFunctionRow(eKey, eLock, newFunction)
                functionChanged = True
            End If
        Else
            'get existing function
            Dim existingFunction As EFunktionenRow = eFunctions(0)
            ' NotSet is the delete signal in this overload. The group overload below uses None
            ' instead.
            If newFunction = EFunction.NotSet Then
                existingFunction.SaveDelete()
                functionChanged = True
            Else
                Dim oldStatus As Boolean = existingFunction.SchliesstAussen
                ' Bit test. The flag is True only if newFunction contains the Outside bit, so a
                ' value with both Inside and Outside bits sets both flags.
                existingFunction.SchliesstAussen = ([EFunction].Outside = (newFunction And [EFunction].Outside))
                functionChanged = existingFunction.SchliesstAussen <> oldStatus

                oldStatus = existingFunction.SchliesstInnen
                existingFunction.SchliesstInnen = ([EFunction].Inside = (newFunction And [EFunction].Inside))
                ' OrElse keeps a True from the Outside comparison even when the Inside flag is
                ' unchanged.
                functionChanged = functionChanged OrElse existingFunction.SchliesstInnen <> oldStatus
            End If
        End If

        Return functionChanged
    End Function

    ''' <summary>
    ''' The key side is a group, so only the lock's type is validated.
    ''' </summary>
    Public Function SetElectronicFunction(eKey As EGruppenRow, eLock As ESchliessungenRow, newFunction As [EFunction]) As Boolean
        ValidationHelper.CheckObjectIsNotNull(eKey, "eKey")
        ValidationHelper.CheckObjectIsNotNull(eLock, "eLock")

        If eLock.ESchliessungsArt <> ESchliessungsArt.Lock Then
            Throw (New InvalidOperationException(String.Format("Closing into '{0}' is not supported.", CType(eLock.ESchliessungsArt, ESchliessungsArt))))
        End If

        Dim functionChanged As Boolean

        'get all available functions
        'Es gibt immer nur einen elektronischen Schliesszylinder
        Dim eFunctions As EFunktionenRow() = (From ef As EFunktionenRow In Me.EFunktionen Where ef.AreRelatedTo(eKey, eLock)).ToArray

        'delete all explizit defined functions for this eKey-eLock combination
        DeleteAllExplicitFunctions(eKey, eLock)

        If eFunctions.Length = 0 Then
            ' With no existing row, None means nothing to store.
            If newFunction = [EFunction].None Then
                Return False
            End If
            Me.EFunktionen.AddNewEFunctionRow(eKey, eLock, newFunction)
            functionChanged = True
        Else
            'get existing function
            Dim existingFunction As EFunktionenRow = eFunctions(0)

            If newFunction = [EFunction].None Then
                existingFunction.SaveDelete()
                functionChanged = True
            Else
                Dim oldStatus As Boolean = existingFunction.SchliesstAussen
                existingFunction.SchliesstAussen = ([EFunction].Outside = (newFunction And [EFunction].Outside))
                functionChanged = existingFunction.SchliesstAussen <> oldStatus

                oldStatus = existingFunction.SchliesstInnen
                existingFunction.SchliesstInnen = ([EFunction].Inside = (newFunction And [EFunction].Inside))
                functionChanged = functionChanged OrElse existingFunction.SchliesstInnen <> oldStatus
            End If
        End If

        Return functionChanged
    End Function

    ''' <summary>
    ''' For every electronic key belonging to the group, soft-deletes each function row linking that
    ''' key to the closure. This leaves the group-level row as the only definition.
    ''' </summary>
    Private Sub DeleteAllExplicitFunctions(eGroup As EGruppenRow, eClosure As ESchliessungenRow)
        ValidationHelper.CheckObjectIsNotNull(eGroup, "eGroup")
        ValidationHelper.CheckObjectIsNotNull(eClosure, "eClosure")

        Dim eKeys = eGroup.GetESchliessungenRows()

        For i As Integer = 0 To eKeys.Length - 1

            Dim eKey = eKeys(i)
            For Each toDelete As EFunktionenRow In EFunktionen.Where(Function(s) s.AreRelatedTo(eKey, eClosure))
                toDelete.SaveDelete()
            Next
        Next

    End Sub

    ''' <summary>
    ''' Scans valid closures that are not marked "A" and are not key-and-lock types. An "I" closure
    ''' without mechanical function rows becomes "E", and an "E" closure with such rows becomes "I".
    ''' Each changed SPos is collected: if positions 3 and 7 switch, the result is "Fehlerhafte
    ''' Schließart I/E: 3 7", otherwise an empty string.
    ''' </summary>
    Public Function CheckSchliessartIundE() As String

        Dim Fehler As String = String.Empty
        For Each schliessungenZeile As DsAuftrag.SchliessungenRow In (From schl As DsAuftrag.SchliessungenRow In Me.Schliessungen Where schl.IsValid() AndAlso schl.SposKennzeichen <> "A" AndAlso Not TableValues.SchliessungsArt.KeyAndLock.Contains(schl.SchliessungsArtID))


            'Funktionen vorhanden ?
            Dim funktionenvorhanden As Boolean = schliessungenZeile.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId().Length > 0

            ' The closure is corrected in place as well as reported, so calling this mutates the
            ' dataset.
            If schliessungenZeile.SchliessungsArtID = "I" AndAlso Not funktionenvorhanden Then
                schliessungenZeile.SchliessungsArtID = "E"
                Fehler = Fehler & String.Format(" {0}", schliessungenZeile.SPos)
            ElseIf schliessungenZeile.SchliessungsArtID = "E" Then
                If funktionenvorhanden Then
                    schliessungenZeile.SchliessungsArtID = "I"
                    Fehler = Fehler & String.Format(" {0}", schliessungenZeile.SPos)
                End If
            End If

        Next
        If Fehler.Length > 0 Then
            Return "Fehlerhafte Schließart I/E: " & Fehler.Trim
        End If

        Return String.Empty

    End Function

    ''' <summary>
    ''' Only the pair's Key is used for the lookup. The Value is ignored.
    ''' </summary>
    Public Function GetCustomerStatus(kdAuftragsStatus As KeyValuePair(Of String, String)) As KundenAuftragsStatusRow
        Return GetCustomerStatus(kdAuftragsStatus.Key)
    End Function

    Public Function GetCustomerStatus(bezeichnung As String) As KundenAuftragsStatusRow
        ' First throws InvalidOperationException when no status has this Bezeichnung.
        Return KundenAuftragsStatus.First(Function(status) status.Bezeichnung = bezeichnung)
    End Function


    ''' <summary>
    ''' Requires exactly one order header, and it must be a read-only SPL order. The same dataset is
    ''' mutated and returned as Me rather than copied.
    ''' </summary>
    Public Function SwitchSpltoNewMks() As DsAuftrag
        If AuftragsKopf.Rows.Count <> 1 Then Throw New ArgumentOutOfRangeException
        If Not AuftragsKopf(0).IsReadOnlySpl Then Throw New ArgumentOutOfRangeException(Localisation.Properties.Resources.Error_WrongOrderType)

        ' Captured for the closure loop below, which keeps closure numbers only for Key-type
        ' systems.
        Dim systemType As AnlagenTyp = AnlagenKopf(0).AnlagenTyp
        AuftragsKopf(0).Initialize(Enums.AuftragsArt.Neuanlage, "n")

        With AnlagenKopf(0)
            .AnlagenNr = "0"
            .SetAnlagenDatumNull()
            .SetKWDDatumNull()
            .SetSikaAusfuehrungNull()
            .SetCreateUserNull()

            ' Deletes features whose name starts with "_" or "ii", or that CheckIllegalFeatures
            ' flags for their value, so they do not carry into the new order.
            For Each MerkmalDelZeile As DsAuftrag.MerkmaleRow In (From m As DsAuftrag.MerkmaleRow In .GetMerkmale(True) Where m.Merkmal.StartsWith("_") _
                                        OrElse m.Merkmal.StartsWith("ii") _
                                        OrElse BasicHelper.CheckIllegalFeatures(m.Merkmal, m.Auspraegung))
                MerkmalDelZeile.Delete()
            Next
        End With

        For Each schliessungen As DsAuftrag.SchliessungenRow In Me.Schliessungen.ValidRows
            ' Closure numbers are cleared for every system type except Key.
            If systemType <> AnlagenTyp.Key Then schliessungen.SetSchliessungsNrNull()
            schliessungen.AuftragskennzeichenID = "N"
            schliessungen.SetCreateUserNull()
        Next

        For Each position As DsAuftrag.PositionenRow In Me.Positionen.ValidRows
            position.SetPRIDARIXAuftragsDatumNull()
            position.SetPRIDARIXAuftragsNrNull()
            ' Cylinder-group pseudo positions keep their existing order mark.
            If Not position.IsCylinderGroupPseudoposition Then
                position.AuftragskennzeichenID = "N"
            End If
            position.SetSeiteZeileNull()
            position.SetCreateUserNull()
            ' Every position is attached to the first system header.
            position.AnlagenKopfId = AnlagenKopf(0).ID
        Next

        ' The remaining loops clear the creator on each row of the link, electronic, function,
        ' SIKA-string and feature tables, so no row keeps the creator from the source order.
        For Each auftraganlagenkopf As DsAuftrag.AuftragsKopf_AnlagenKopfRow In Me.AuftragsKopf_AnlagenKopf.Rows
            auftraganlagenkopf.SetCreateUserNull()
        Next

        For Each efunktion As DsAuftrag.EFunktionenRow In Me.EFunktionen.Rows
            efunktion.SetCreateUserNull()
        Next

        For Each egruppe As DsAuftrag.EGruppenRow In Me.EGruppen.Rows
            egruppe.SetCreateUserNull()
        Next

        For Each eschliessung As DsAuftrag.ESchliessungenRow In Me.ESchliessungen.Rows
            eschliessung.SetCreateUserNull()
        Next

        For Each funktion As DsAuftrag.FunktionenRow In Me.Funktionen.Rows
            funktion.SetCreateUserNull()
        Next

        For Each sikastring As DsAuftrag.SikaStringsRow In Me.SikaStrings.Rows
            sikastring.SetCreateUserNull()
        Next

        For Each merkmal As DsAuftrag.MerkmaleRow In Me.Merkmale.GetValidRows
            merkmal.SetCreateUserNull()
        Next

        Return Me
    End Function

    ''' <summary>
    ''' Returns the valid function rows whose X side is one of the key closure's electronic keys or
    ''' groups and whose Y side is one of the lock closure's electronic locks or keyswitches.
    ''' </summary>
    Public Function GetElectronicFunctions(key As SchliessungenRow, lock As SchliessungenRow) As EFunktionenRow()

        Dim eKeys = key.GetESchliessungenRows()
        Dim eGroups = key.GetEGruppenRowsForColumns()
        Dim eLocks = lock.GetESchliessungenRows()

        Dim results As New List(Of EFunktionenRow)

        ' A key closure with electronic groups but no electronic keys also yields an empty result.
        If eKeys.Length = 0 OrElse eLocks.Length = 0 Then
            Return results.ToArray()
        End If

        'Build lookup table with all exact eKeys, eGroups and eLocks
        Dim keyClosures As New SortedDictionary(Of Guid, Integer)
        Dim groupClosures As New SortedDictionary(Of Guid, Integer)
        Dim lockClosures As New SortedDictionary(Of Guid, Integer)

        For i As Integer = 0 To eKeys.Length - 1
            ' Only Key-type rows count on the key side, so a key closure whose electronic rows are
            ' all locks matches nothing.
            If eKeys(i).ESchliessungsArt = ESchliessungsArt.Key Then
                keyClosures.Add(eKeys(i).ID, 0)
            End If
        Next

        For i As Integer = 0 To eGroups.Length - 1
            groupClosures.Add(eGroups(i).ID, 0)
        Next


        For i As Integer = 0 To eLocks.Length - 1
            Select Case eLocks(i).ESchliessungsArt
                Case ESchliessungsArt.Lock, ESchliessungsArt.Keyswitch
                    lockClosures.Add(eLocks(i).ID, 0)
            End Select
        Next

        ' Walking backwards returns the results in reverse table order.
        For i As Integer = Me.EFunktionen.Count - 1 To 0 Step -1
            Dim currentFunction As EFunktionenRow = Me.EFunktionen.Item(i)
            If currentFunction.IsValid() Then
                ' The null checks come first because reading a DBNull column through a typed
                ' property throws.
                Dim isKeyEKey As Boolean = (Not currentFunction.IsXESchlissungenIDNull AndAlso keyClosures.ContainsKey(currentFunction.XESchlissungenID))
                Dim isKeyEGroup As Boolean = (Not currentFunction.IsXEGruppenIDNull AndAlso groupClosures.ContainsKey(currentFunction.XEGruppenID))

                If isKeyEKey OrElse isKeyEGroup Then
                    If (lockClosures.ContainsKey(currentFunction.YESchliessungenID)) Then
                        results.Add(currentFunction)
                    End If
                End If
            End If
        Next

        Return results.ToArray

    End Function

    ''' <summary>
    ''' Looks up function rows by cylinder ID through the owning dataset's YeSchliessungenLookup. It
    ''' keeps those whose X side is a key of the group, concatenated key by key in the group's key
    ''' order.
    ''' </summary>
    Private Function GetEKeyFunctionsByEGroupAndCylinder(ByVal eGroup As EGruppenRow, ByVal cylinderESchliessung As ESchliessungenRow) As List(Of EFunktionenRow)
        Dim efunctions = (CType(eGroup.Table.DataSet, DsAuftrag)).EFunktionen

        Dim result As New List(Of EFunktionenRow)
        Dim eKeys As ESchliessungenRow() = eGroup.GetESchliessungenRows()
        For Each eKey In eKeys
            Dim eKeyID = eKey.ID()
            result.AddRange((From ef As EFunktionenRow In efunctions.YeSchliessungenLookup(cylinderESchliessung.ID) Where ef.XESchlissungenID = eKeyID))
        Next

        Return result
    End Function

    ''' <summary>
    ''' Changes all EFunctions for the eCylinder dependent on the new eCylinder type.
    ''' </summary>
    Public Sub UpdateEFunctionsForECylinder(cylinder As ESchliessungenRow, newCylinderType As ECylinderType)
        ' A null cylinder or anything other than a Lock is silently ignored.
        If cylinder Is Nothing OrElse cylinder.ESchliessungsArt <> ESchliessungsArt.Lock Then
            Exit Sub
        End If

        Dim eGroups As EGruppenRow() = (From eg As EGruppenRow In EGruppen Where eg.AreRelatedTo(cylinder)).ToArray

        Dim enewstate As EFunction = ECylinderTypeConverter.ConvertFrom2(newCylinderType)

        ' A type without any function removes every function where this cylinder is the Y side,
        ' whatever group or key it belongs to.
        If enewstate = EFunction.None Then

            Dim allFktionen As EFunktionenRow() = cylinder.GetEFunktionenRowsByFK_ESchliessungen_YESchliessungenID()
            For i As Integer = 0 To allFktionen.Length - 1
                allFktionen(i).SaveDelete()
            Next

        Else
            Dim usedInside As Boolean = ([EFunction].Inside = (enewstate And [EFunction].Inside))
            Dim usedOutside As Boolean = ([EFunction].Outside = (enewstate And [EFunction].Outside))

            'Collect EFunktionenRoes to delete
            Dim toDelete As New List(Of EFunktionenRow)

            For Each eGroup As EGruppenRow In eGroups

                'check eGroup*cylinder function
                Dim eGroupFunktionen = (From ef As EFunktionenRow In EFunktionen Where ef.AreRelatedTo(eGroup, cylinder)).ToArray
                Dim eGroupFunktion As EFunction = [EFunction].None

                ' Only the case of exactly one group row is handled. With none, eGroupFunktion
                ' stays None for the key checks below.
                If eGroupFunktionen.Length = 1 Then
                    Dim eFktionenRow As EFunktionenRow = eGroupFunktionen(0)
                    Dim actState = eFktionenRow.GetEFunction()

                    ' Intersection with the new state. For example, a group row with Inside and
                    ' Outside against a new Inside-only type gives Inside, so Outside is cleared.
                    ' An Outside-only row against Inside gives None and the row is deleted.
                    eGroupFunktion = actState And enewstate
                    If eGroupFunktion = [EFunction].None Then
                        toDelete.Add(eFktionenRow)
                    Else
                        If actState <> eGroupFunktion Then
                            ' These If expressions can only turn a flag from True to False, never
                            ' add a side.
                            eFktionenRow.SchliesstInnen = If(eFktionenRow.SchliesstInnen, usedInside, False)
                            eFktionenRow.SchliesstAussen = If(eFktionenRow.SchliesstAussen, usedOutside, False)
                        End If
                    End If
                End If

                'Now check all defined eKey*eGroup*cylinder functions
                For Each eKeyFunction In GetEKeyFunctionsByEGroupAndCylinder(eGroup, cylinder)

                    ' A key row whose narrowed state equals the group's resulting state is
                    ' redundant and deleted. With no group row this deletes key rows left with no
                    ' side.
                    If (eKeyFunction.GetEFunction() And enewstate) = eGroupFunktion Then
                        'collide new enew and existing eGroup function
                        toDelete.Add(eKeyFunction)
                    Else
                        eKeyFunction.SchliesstInnen = If(eKeyFunction.SchliesstInnen, usedInside, False)
                        eKeyFunction.SchliesstAussen = If(eKeyFunction.SchliesstAussen, usedOutside, False)
                    End If
                Next
            Next

            ' Deletions wait until every group has been examined, so no row is removed while later
            ' groups are still being checked.
            If toDelete.Count > 0 Then
                For Each eFktionenRow In toDelete
                    eFktionenRow.SaveDelete()
                Next
            End If
        End If




    End Sub

End Class
