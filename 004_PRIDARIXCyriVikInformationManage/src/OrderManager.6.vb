' Keeps orders held in DsAuftrag datasets consistent while they are edited, saved, deleted and
' searched. Address helpers replace one of the first header row's address references: the old
' address row is unlinked and deleted, then the new row is attached. Saving and deleting hand the
' dataset or header ID to DbManager.OrderManager and turn failures into logged, wrapped
' exceptions. Lockchart lookups run an OrderFilter through GetOrderList and then filter the header
' rows. Closure edits (mechanical functions, electronic cylinder types, electronic groups) can ask
' a ConformationDelegate first and stop without changes when it sets Cancel.
Option Strict On
Option Explicit On


Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Common.TypeSafeEnum
Imports PRIDARIX.CyriVik.DataAccessLayer.Database

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.XmlExportImport
Imports PRIDARIX.CyriVik.Common.Validation

Imports PRIDARIX.CyriVik.Common.TransferObjects.Orders

Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.WSProxy

Partial Public Class OrderManager
    Inherits Global.PRIDARIX.CyriVik.InformationManager.ManagerBase


#Region " Methoden, die eine Adresse anlegen "
    ''' <summary>
    ''' Builds an address row from the user with UserManager.UserToAuftragsAdresse and links it to
    ''' the first header row as the address kind given by addressToUse. It returns silently when the
    ''' order is Nothing, has no header row, the user is Nothing or no address row could be built.
    ''' Only header row 0 is ever changed.
    ''' </summary>
    Public Shared Sub AddAddressToOrder(ByVal order As DsAuftrag, ByVal user As DsBenutzer.BenutzerRow, ByVal addressToUse As AddressType)

        If order Is Nothing Then
            Exit Sub
        End If

        If order.AuftragsKopf.Rows.Count = 0 Then
            Exit Sub
        End If

        If user Is Nothing Then
            Exit Sub
        End If

        Dim addrRow As DsAuftrag.AuftragsAdressenRow = UserManager.UserToAuftragsAdresse(user, order, addressToUse)
        If addrRow Is Nothing Then
            Exit Sub
        End If

        ' Every case follows the same steps: if the header already points to an address, clear
        ' that foreign key, delete the old row, then assign the new row. An addressToUse value
        ' outside these four cases leaves the header as it was.
        Select Case addressToUse
            Case AddressType.EditorAddress
                If Not order.AuftragsKopf.Item(0).IsBearbeiterAdressenIDNull Then
                    Dim editor As DsAuftrag.AuftragsAdressenRow = order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_BearbeiterAdresse
                    ' The header's reference is cleared before the old row is deleted, so the
                    ' header never points at a deleted row.
                    order.AuftragsKopf.Item(0).SetBearbeiterAdressenIDNull()
                    editor.Delete()
                End If
                order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_BearbeiterAdresse = addrRow
            Case AddressType.SenderAddress
                If Not order.AuftragsKopf.Item(0).IsAbsenderAdressenIDNull Then
                    Dim senderRow As DsAuftrag.AuftragsAdressenRow = order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_AbsenderAdresse
                    order.AuftragsKopf.Item(0).SetAbsenderAdressenIDNull()
                    senderRow.Delete()
                End If
                order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_AbsenderAdresse = addrRow
            Case AddressType.DeliveryAddress
                If Not order.AuftragsKopf.Item(0).IsALAAdressenIDNull Then
                    Dim deliveryRow As DsAuftrag.AuftragsAdressenRow = order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_ALAAdresse
                    order.AuftragsKopf.Item(0).SetALAAdressenIDNull()
                    deliveryRow.Delete()
                End If
                order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_ALAAdresse = addrRow
            Case AddressType.BillingAddress
                If Not order.AuftragsKopf.Item(0).IsRechnungsAdressenIDNull Then
                    Dim billingRow As DsAuftrag.AuftragsAdressenRow = order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_RechnungsAdresse
                    order.AuftragsKopf.Item(0).SetRechnungsAdressenIDNull()
                    billingRow.Delete()
                End If
                order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_RechnungsAdresse = addrRow
        End Select


    End Sub

    ''' <summary>
    ''' Does the same replacement as the delivery case of AddAddressToOrder, but builds the address
    ''' with AddressType.EditorAddress. The user's own data is converted as an editor address and
    ''' then stored as the delivery address. It has the same silent exits on missing input.
    ''' </summary>
    Private Shared Sub ApplyOwnAdressAsDeliveryAdress(ByVal order As DsAuftrag, ByVal user As DsBenutzer.BenutzerRow)
        If order Is Nothing Then
            Exit Sub
        End If

        If order.AuftragsKopf.Rows.Count = 0 Then
            Exit Sub
        End If

        If user Is Nothing Then
            Exit Sub
        End If

        Dim addrRow As DsAuftrag.AuftragsAdressenRow = UserManager.UserToAuftragsAdresse(user, order, AddressType.EditorAddress)
        If addrRow Is Nothing Then
            Exit Sub
        End If

        If Not order.AuftragsKopf.Item(0).IsALAAdressenIDNull Then
            Dim deliveryRow As DsAuftrag.AuftragsAdressenRow = order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_ALAAdresse
            order.AuftragsKopf.Item(0).SetALAAdressenIDNull()
            deliveryRow.Delete()
        End If
        order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_ALAAdresse = addrRow
    End Sub

    ''' <summary>
    ''' Builds a new address row from the localised standard complaint address resources with a
    ''' fresh Guid. It then makes this row the delivery address of header row 0 and deletes any
    ''' previous delivery address row. It does nothing when the order is Nothing or has no header
    ''' rows.
    ''' </summary>
    Public Shared Sub ApplyStandardComlaintAdressToOrder(ByVal order As DsAuftrag)

        If order Is Nothing OrElse order.AuftragsKopf.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim auftragsAdresse As DsAuftrag.AuftragsAdressenRow = order.AuftragsAdressen.NewAuftragsAdressenRow()

        auftragsAdresse.ID = Guid.NewGuid()
        auftragsAdresse.BenutzerFirmenname1 = Resources.StandardComlaintAdress_CompanyName1
        auftragsAdresse.BenutzerFirmenname2 = Resources.StandardComlaintAdress_CompanyName2
        auftragsAdresse.BenutzerStrasse = Resources.StandardComlaintAdress_Street
        auftragsAdresse.BenutzerPLZ = Resources.StandardComlaintAdress_ZIP
        auftragsAdresse.BenutzerOrt = Resources.StandardComlaintAdress_City
        auftragsAdresse.BenutzerLand = Resources.StandardComlaintAdress_ContryCode

        If Not order.AuftragsKopf.Item(0).IsALAAdressenIDNull Then
            Dim deliveryRow As DsAuftrag.AuftragsAdressenRow = order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_ALAAdresse
            order.AuftragsKopf.Item(0).SetALAAdressenIDNull()
            deliveryRow.Delete()
        End If

        ' The row is added to the AuftragsAdressen table before the header references it, so the
        ' relation resolves inside the same dataset.
        order.AuftragsAdressen.AddAuftragsAdressenRow(auftragsAdresse)
        order.AuftragsKopf.Item(0).AuftragsAdressenRowByFK_ALAAdresse = auftragsAdresse
    End Sub


#End Region

#Region " Update "

    ''' <summary>
    ''' The steps run in a fixed order. Check the dataset, optionally stamp the editor address, run
    ''' AddUserBeforeUpdate on every table, refresh the electronic flag, then persist with
    ''' UpdateOrderNeu. A failed save logs a generic message and each collected error text, calls
    ''' OnUpdateError with the dataset, and throws a CyriVikException.
    ''' </summary>
    Public Sub UpdateOrder(ByVal ds As DsAuftrag, ByVal user As DsBenutzer.BenutzerRow, ByVal setLastEditor As Boolean)
        'Asserts
        Helper.ValidationHelper.CheckObjectIsNotNull(ds, "ds")

        ' The user may be Nothing only when setLastEditor is False; the save then runs with an
        ' empty login name.
        If setLastEditor AndAlso user Is Nothing Then Throw New ArgumentNullException("user")
        If setLastEditor Then AddAddressToOrder(ds, user, AddressType.EditorAddress)


        For i As Integer = 0 To ds.Tables.Count - 1
            Me.AddUserBeforeUpdate(ds.Tables(i))
        Next

        ' Each valid installation header gets its Elektronik column from HasElectronicLayer just
        ' before saving, so the stored flag matches the current layer state.
        For Each ak As DsAuftrag.AnlagenKopfRow In ds.AnlagenKopf.Where(Function(a) a.IsValid)
            ak.Elektronik = ak.HasElectronicLayer
        Next

        Dim errList As New List(Of String)
        Dim user_ As String = String.Empty

        If Not IsNothing(user) Then
            user_ = user.AnmeldeName
        End If

        ' This exception instance is passed to UpdateOrderNeu and becomes the inner exception of
        ' the CyriVikException thrown on failure.
        Dim ex As New Exception()
        If Not DbManager.OrderManager.UpdateOrderNeu(ds, user_, errList, ex) Then
            If Log.IsErrorEnabled Then
                Log.ErrorFormat(Resources.SaveDataUnknownError)
                For Each errorText As String In errList
                    Log.ErrorFormat(errorText)
                Next
            End If

            OnUpdateError(ds)
            Throw New CyriVikException(Resources.SaveDataUnknownError, ex)
        End If

    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Returns the DbManager result unchanged. A result of 2 is logged as a transaction that could
    ''' not be committed, but it is still returned to the caller rather than thrown. Any exception
    ''' from the data layer is rethrown wrapped in an ApplicationException.
    ''' </summary>
    Public Function DeleteOrder(ByVal auftragsKopfId As Guid) As Integer
        Dim retVal As Integer
        Try
            retVal = DbManager.OrderManager.DeleteOrder(auftragsKopfId)
            If retVal = 2 Then
                If IsErrorEnabled Then
                    Log.ErrorFormat("Tried to delete order '{0}'. SP was not able to commit the transaction.", auftragsKopfId.ToString())
                End If
            End If
        Catch ex As Exception
            Throw New ApplicationException("An error occured while deleting an order.", ex)
        End Try

        Return retVal

    End Function


#End Region

#Region " Get "

    ''' <summary>
    ''' Gets the installation of a read-only lockchart, by a key number.
    ''' </summary>
    ''' <returns>A <see cref="DsAuftrag.AnlagenKopfRow" /></returns>
    Public Function GetAnlageForKeyNumber(ByVal schlNr As String) As DsAuftrag.AnlagenKopfRow

        ' Searches orders by key number and returns the installation of the first header that is
        ' valid, a read-only lockchart and has an Anlage. It returns Nothing if the search gives
        ' no dataset or no such header.
        Dim filter As New OrderFilter With {.SearchContext = TransferObjects.OrderFilter.SearchContextItem.SearchForKeyNummer, .SearchString = schlNr}
        Dim order As DsAuftrag = Me.GetOrderList(filter)

        If IsNothing(order) OrElse order.AuftragsKopf.Count = 0 Then
            Return Nothing
        End If

        ' The same condition is checked with Any first, so the following First call cannot throw
        ' for lack of a match.
        If Not order.AuftragsKopf.Any(Function(ak) ak.IsValid AndAlso ak.IsReadOnlySpl AndAlso Not ak.Anlage Is Nothing) Then
            Return Nothing
        End If

        Return order.AuftragsKopf.First(Function(ak) ak.IsValid AndAlso ak.IsReadOnlySpl AndAlso Not ak.Anlage Is Nothing).Anlage
    End Function

    ''' <summary>Gets the latest version of a plan for a lockchart for the given lockchartNo.</summary>
    ''' <param name="lockchartNo">The number of the lockchart to load the lockin plan for.</param>
    ''' <returns>
    ''' A ds_Auftrag which contains the found order. If no SPL can be found, 
    ''' this method returns Nothing (Visual Basic) / null (C#).
    ''' </returns>
    Public Function GetLatestLockchart(lockchartNo As String) As DsAuftrag
        ' Returns Nothing when the installation search finds nothing.
        Dim ds As DsAuftrag = Me.GetLockinPlansForInstallNr(lockchartNo)
        If ds Is Nothing Then Return Nothing

        ' Headers are sorted by AuftragsDatum, newest first, and the first one that is not an
        ' empty lockchart and has an installation wins. For example, with headers from March
        ' (empty) and February (filled), the February one is chosen.
        Dim akRow As DsAuftrag.AuftragsKopfRow = ds.AuftragsKopf.OrderByDescending(Function(a) a.AuftragsDatum).FirstOrDefault(Function(a) Not a.IsEmptyLockchart AndAlso Not a.Anlage Is Nothing)
        If akRow Is Nothing Then Return Nothing

        ' The winning order is loaded again by header ID without locking. The result is what that
        ' call returns, not the search dataset.
        Return Me.GetOrderByAuftragsKopfIdWithoutLocking(akRow.ID)
    End Function

    ''' <summary>
    ''' Gets a value indicating if a Spl exists
    ''' </summary>
    ''' <param name="lockchartNo">The number of the lockchart to load the lockin plan for.</param>
    Public Function SplExists(ByVal lockchartNo As String) As System.Boolean
        ' True only when the installation search returns at least one header that is not an empty
        ' lockchart. A Nothing result or only empty lockcharts give False.
        Dim ds As DsAuftrag

        ds = GetLockinPlansForInstallNr(lockchartNo)

        If (Not ds Is Nothing) Then
            Return (ds.AuftragsKopf.Any(Function(c) Not c.IsEmptyLockchart))
        End If
        Return False
    End Function
    ''' <summary>
    ''' Gets a value indicating if a valid Spl exists
    ''' </summary>
    ''' <param name="lockchartNo">The number of the lockchart to load the lockin plan for.</param>
    Public Function SplExistsAndFitToUse(ByVal lockchartNo As String) As System.Boolean
        ' Stricter than SplExists: a matching header must also report IsSpLfitToUse.
        Dim ds As DsAuftrag

        ds = GetLockinPlansForInstallNr(lockchartNo)

        If (Not ds Is Nothing) Then
            Return (ds.AuftragsKopf.Any(Function(c) Not c.IsEmptyLockchart AndAlso c.IsSpLfitToUse))
        End If
        Return False
    End Function


    ''' <summary>
    ''' Gets all plans for lockchart for the given lockchartNo.
    ''' </summary>
    ''' <param name="installationNumber">The lockchartNo to load the lockin plan for.</param>
    ''' <returns>
    ''' A ds_Auftrag which contains the found orders. If no LSP can be found, 
    ''' this method returns Nothing (Visual Basic) / null (C#).
    ''' </returns>
    Public Function GetLockinPlansForInstallNr(ByVal installationNumber As String) As DsAuftrag
        ' The GetOrderList result is returned directly, so callers must handle Nothing.
        Dim filter As New OrderFilter(installationNumber, TransferObjects.OrderFilter.SearchContextItem.SearchForLSNr, CStr(0), False)

        Dim order As DsAuftrag = GetOrderList(filter)
        Return order
    End Function

#End Region

#Region "Zuhaltung (F)"

    ''' <summary>
    ''' Checks the key/lock pair with CheckKeyLockCombination first, working in the key's own
    ''' dataset. If a Funktionen row already exists for the key ID and lock ID, it is removed
    ''' through RemoveMechFunction, which may ask for confirmation, and that result is returned.
    ''' Otherwise a new mechanical function is created; funcRow is Nothing at that point.
    ''' </summary>
    Friend Function ToggleMechFunction(ByVal key As DsAuftrag.SchliessungenRow, ByVal lock As DsAuftrag.SchliessungenRow, ByVal conformation As ConformationDelegate) As Boolean
        Dim ds As DsAuftrag = key.MyDataSet
        Dim sender As DsAuftrag.FunktionenDataTable = ds.Funktionen

        sender.CheckKeyLockCombination(key, lock)


        Dim funcRow As DsAuftrag.FunktionenRow = sender.GetFunktionenRow(key.ID, lock.ID)

        If Not funcRow Is Nothing Then Return RemoveMechFunction(key, lock, New DsAuftrag.FunktionenRow() {funcRow}, conformation)

        Return sender.CreateMechFunction(key, lock, funcRow)
    End Function

#End Region

#Region "Z und M Funktionen löschen"
    ''' <summary>
    ''' Acts only on closures whose type usage is 4; all others return False without changes. When a
    ''' confirmation delegate is given, type "M" shows the M-function prompt and every other type
    ''' shows the Z-function prompt. Returns True after deleting.
    ''' </summary>
    Private Function Delete_Z_M_Function(ByVal schliessung As DsAuftrag.SchliessungenRow, ByVal conformation As ConformationDelegate) As Boolean
        'Assert
        Helper.ValidationHelper.CheckObjectIsNotNull(schliessung, "schliessung")

        If schliessung.IsSchliessungsArtIDNull OrElse schliessung.SchliessungsArtVerwendung <> 4 Then Return False
        If Not conformation Is Nothing AndAlso Not schliessung.IsSchliessungsArtIDNull() Then
            Dim e As ConformationEventArg
            If schliessung.SchliessungsArtID = "M" Then
                e = New ConformationEventArg(Resources.ConfirmDeleteMFunction)
            Else
                e = New ConformationEventArg(Resources.ConfirmDeleteZFunction)
            End If
            conformation.Invoke(Me, e)
            'Wenn sich der Benutzer nicht sicher ist, was er löschen will
            'bzw. sich falsch entschieden hat, wird hier abgebrochen.
            If e.Cancel Then Return False
        End If

        ' Uses the function rows in which this closure is on the Y side.
        Dim existingFunctions() As DsAuftrag.FunktionenRow = schliessung.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId()


        ' For each such function whose type is not "X", the electronic functions between its
        ' X-side closure and this closure are deleted before the mechanical row itself. Functions
        ' of type "X" are kept.
        For i As Integer = existingFunctions.Length - 1 To 0 Step -1
            Dim func As DsAuftrag.FunktionenRow = existingFunctions(i)
            If func.SchliessungsArtID <> "X" Then
                'Elektronische Funktionen löschen
                DeleteRows(schliessung.MyDataSet.GetElectronicFunctions(func.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId, schliessung))
                'Mechanische Funktionen löschen
                func.Delete()
            End If
        Next

        'Wenn keine mechanischen Funktionen mehr vorliegen, dann muss die Schliessungsart auf "E" gesetzt werden,
        'Wenn mechanische Funktionen vorhanden sind, muss der Typ wieder auf "I" zurückgesetzt werden.
        If schliessung.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId.Length = 0 Then
            ' The remaining-function check looks at rows where this closure is on the X side. For
            ' example, two such rows give "I" and none gives "E".
            schliessung.SchliessungsArtID = "E"
        Else
            schliessung.SchliessungsArtID = "I"
        End If


        Return True

    End Function

#End Region

#Region " schliessung.Elektronic setzen "

    ''' <summary>
    ''' Returns False for a Nothing position, an Undefined type, a cancelled confirmation, or an
    ''' unchanged cylinder type. Missing closures, markings or SPos raise UserInformationException;
    ''' a missing key code type, or a group key outside Moebel, raises InvalidOperationException.
    ''' AZ2 and ODZ take the mechanical path; every other type builds or updates the electronic
    ''' closure.
    ''' </summary>
    Public Function SetElektronicType(position As DsAuftrag.PositionenRow, newType As ECylinderType, conformation As ConformationDelegate) As Boolean
        If position Is Nothing Then Return False
        If newType = ECylinderType.Undefined Then Return False

        Dim schl = position.SchliessungenRow
        Dim schlAT = position.AnlagenTyp

        If schl Is Nothing Then
            ' Moebel and EK_MOBIL positions report a missing marking; all other installation types
            ' report a missing SPos.
            If {AnlagenTyp.Moebel, AnlagenTyp.EK_MOBIL}.Contains(schlAT) Then Throw New UserInformationException(Resources.Matrix_NoMarkingSet)
            Throw New UserInformationException(Resources.Matrix_NoSPosSet)
        End If

        'ESPos-Wechsel kann immer vorgenommen werden, da dies bei elektronischen Walzen eine Voraussetzung ist. 
        If {AnlagenTyp.Moebel}.Contains(schlAT) AndAlso IsNothing(position.ESchlSPos) Then Throw New UserInformationException(Resources.Matrix_NoMarkingSet)

        '=> check, ob 'Zuhaltung möglich'
        Dim skArt = schl.SchliessungsArtRow

        If skArt Is Nothing Then Throw New InvalidOperationException("The key code must have a key code type set.")
        If Not {AnlagenTyp.Moebel}.Contains(schlAT) AndAlso skArt.Verwendung = 1 Then Throw New InvalidOperationException("Group keys have no elektronic type.")
        If schl.IsSPosNull Then Throw New UserInformationException(Resources.Matrix_NoSPosSet)


        If newType = ECylinderType.AZ2 OrElse newType = ECylinderType.ODZ Then
            'Eine Mechanische Schliessung soll aus einer E-Schliessung generiert werden,
            'deshalb muss die bestehende E-Funktion gelöscht werden.
            If MakePositionNonElectronic(position, conformation) = False Then
                Return False
            End If
            position.ECylinderType = newType
        Else
            'Es handelt sich um eine E-Schliessung
            'Vergleichen, ob der Typ sich geändert hat

            'Schliessung so aufbauen, dass sie elektronisch ist.
            schl.MakeElectronicIfNeeded()


            Dim eSchl = position.ESchliessungenRow
            ' Caps the Z count at 1: an AnzahlZ of 3 becomes 1, 0 stays 0.
            Dim zValue As Integer = Math.Min(position.AnzahlZ, 1)

            'When the Type of a CES position should be changed, the ZylinderTyp of 
            '  standard CES has to be set to AZ2 (CES) 
            If schlAT = AnlagenTyp.Moebel AndAlso position.PositionenArt <> PositionenArt.ZylinderGruppe Then
                position.ECylinderType = newType
            End If

            Dim ds = (DirectCast(position.Table.DataSet, DsAuftrag))
            If eSchl Is Nothing Then
                ' A new electronic closure of kind ZylinderAenderung is created and linked to the
                ' position. The position's S count is reset and its Z count capped inside one
                ' BeginEdit/EndEdit block. Finally guarantees EndEdit even when an assignment
                ' throws.
                eSchl = ds.ESchliessungen.AddNewESchliessungenRow(schl, Nothing, ESchliessungsArt.ZylinderAenderung, newType, Nothing)

                Try
                    position.BeginEdit()
                    position.ESchliessungenID = eSchl.ID

                    If position.AnzahlS <> 0 Then position.AnzahlS = 0
                    'z-Wert muss erhalten bleiben, dieser wird vor überschrieben.!
                    If (position.AnzahlZ <> zValue) Then position.AnzahlZ = zValue
                Finally
                    position.EndEdit()
                End Try

            Else
                '---Prüfen, ob der Typ gleich ist.
                If eSchl.ZylinderTyp = newType Then Return False

                '---Typ hat sich geändert, E-Wert anpassen!
                ds.UpdateEFunctionsForECylinder(eSchl, newType)

                eSchl.ZylinderTyp = newType
                position.BeginEdit()

                Try

                    'z-Wert muss erhalten bleiben, dieser wird hier wieder überschrieben.
                    Dim flag As Boolean = True

                    ' The flag records whether any column was written. Cylinder group positions
                    ' keep their S count.
                    If position.AnzahlS <> 0 And position.PositionenArt <> PositionenArt.ZylinderGruppe Then
                        position.AnzahlS = 0
                        flag = False
                    End If
                    If (position.AnzahlZ <> zValue) Then
                        position.AnzahlZ = zValue
                        flag = False
                    End If

                    If flag Then
                        'Hier wird die Reihenfolge so geändert, dass ein Refresh ausgelöst wird.
                        Dim aux1 As Object = 0
                        Dim restore As Object = System.DBNull.Value
                        If Not position.IsReihenfolgeNull Then
                            aux1 = System.DBNull.Value
                            restore = position.Reihenfolge
                        End If
                        position(DataSetWithPridarixTables.Positionen.ReihenfolgeColumn.ColumnName) = aux1
                        position(DataSetWithPridarixTables.Positionen.ReihenfolgeColumn.ColumnName) = restore
                    End If

                Finally
                    position.EndEdit()
                End Try
            End If
        End If

        Return True
    End Function

#End Region

#Region " E-Funktionen löschen "

    ''' <summary>
    ''' Returns without asking anything when the closure has neither electronic closures nor
    ''' electronic groups. After confirmation, the cylinder group positions of every electronic
    ''' closure are collected. Cylinder closures (ESchliessungsArt other than 1) are deleted at
    ''' once, then the collected positions, then the electronic groups, and the group closure of
    ''' kind 1 last.
    ''' </summary>
    Public Sub DeleteElectronicClosure(ByVal schliessung As DsAuftrag.SchliessungenRow, ByVal conformation As ConformationDelegate)

        'Assert
        Helper.ValidationHelper.CheckObjectIsNotNull(schliessung, "schlRow")

        'Betrachten, ob es für die Schliessung eine elektronische Funktionen gibt.
        Dim existingEFunctions() As DsAuftrag.ESchliessungenRow = schliessung.GetESchliessungenRows()
        Dim existingEGruppen() As DsAuftrag.EGruppenRow = schliessung.GetEGruppenRows()


        If existingEFunctions.Length = 0 AndAlso existingEGruppen.Length = 0 Then
            Exit Sub
        End If

        'User Intervention
        If Not conformation Is Nothing Then
            Dim e As New ConformationEventArg(Resources.ConfirmDeleteElectronic)
            conformation.Invoke(Me, e)
            If e.Cancel Then
                Exit Sub
            End If
        End If

        Dim regularESchlsToDelete As DsAuftrag.ESchliessungenRow = Nothing
        Dim ePositionsToDelete As New List(Of DataRow)

        For iESchl As Integer = 0 To existingEFunctions.Length - 1
            Dim eSchl As DsAuftrag.ESchliessungenRow = existingEFunctions(iESchl)

            Dim poss As DsAuftrag.PositionenRow() = eSchl.GetPositionenRows()
            For iPos As Integer = 0 To poss.Length - 1
                If poss(iPos).PositionenArt = PositionenArt.ZylinderGruppe Then
                    ePositionsToDelete.Add(poss(iPos))
                End If
            Next

            ' Only one kind-1 closure is held for the final step; it is deleted after the
            ' positions and groups that belong to it.
            If eSchl.ESchliessungsArt = 1 Then
                'Gruppenschliessung ist zu löschen, wird aber als letzes gelöscht
                regularESchlsToDelete = eSchl
            Else
                'Es handelt sich um einen Zylinder
                DeleteRows(New DataRow() {eSchl})
            End If
        Next

        DeleteRows(ePositionsToDelete.ToArray)
        DeleteRows(existingEGruppen)

        If Not regularESchlsToDelete Is Nothing Then
            DeleteRows(New DataRow() {regularESchlsToDelete})
        End If

    End Sub

#End Region

#Region " E-Typ löschen "

    ''' <summary>
    ''' Returns True when the position has no electronic closure, and False only when the user
    ''' cancels. The prompt is shown only if the closure reports IsPositionElectronic.
    ''' </summary>
    Private Function MakePositionNonElectronic(ByVal position As DsAuftrag.PositionenRow, ByVal conformation As ConformationDelegate) As Boolean

        'assert
        Helper.ValidationHelper.CheckObjectIsNotNull(position, "position")

        Dim eSchl As DsAuftrag.ESchliessungenRow = position.ESchliessungenRow
        'Prüfen, ob es für die Position eine E-Funktion vorhanden ist.
        If eSchl Is Nothing Then Return True

        'Userintervention
        If Not conformation Is Nothing AndAlso eSchl.IsPositionElectronic Then
            Dim e As New ConformationEventArg(Resources.DialogMessage_DeleteEFunctions)
            conformation.Invoke(Me, e)
            If e.Cancel Then
                'Wenn der Benutzer abbricht, wird die Funktion hier beendet.
                Return False
            End If
        End If

        'PositionsTyp wechseln
        If position.IsInCylinderGroup Then position.MoveOutOfCylinderGroup()

        DeleteRows(New DataRow() {eSchl})

        ' After the row is deleted, the position's foreign key is cleared and its cylinder type
        ' reset to Undefined, so it no longer refers to electronic data.
        If Not position.IsESchliessungenIDNull Then position.SetESchliessungenIDNull()
        position.ECylinderType = ECylinderType.Undefined
        Return True

    End Function

#End Region

#Region "E-Gruppen löschen"

    ''' <summary>Löscht einen Eintrag aus der EGruppen-Tabelle.</summary>
    ''' <param name="eGroup">Zu löschende EGruppe</param>
    ''' <param name="conformation">Wird benötigt um zu prüfen ob die Aktion bestätigt wurde, oder ob sie abgebrochen wurde.</param>
    ''' <returns>True wenn es geklappt hat, False wenn abgebrochen wurde.</returns>
    Public Function DeleteElectronicGroup(ByVal eGroup As DsAuftrag.EGruppenRow, ByVal conformation As ConformationDelegate) As Boolean
        'Assertions
        Helper.ValidationHelper.CheckObjectIsNotNull(eGroup, "eGroup")

        'Nachfragen ob die Aktion wirklich ausgeführt werden soll
        If Not Confirm(conformation, Resources.ConfirmDeleteEGroup) Then
            Return False
        End If

        eGroup.Remove()

        Return True
    End Function

#End Region

End Class
