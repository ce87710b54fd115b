' Handles user accounts in front of the data layer's user manager, which does every database step.
' Login hashes the password, asks the data layer for a user id, loads that user's data set, and
' turns its permission IDs into roles on the application principal. Logout clears that principal.
' Permissions travel as a comma-separated list of "ID$BezeichnungsID" pairs: EncodeUserRoles
' builds the list, DecodeUserRoles parses it, and UpdateRechte compares it with the user's
' Berechtigungen table. Customer numbers are matched to a manufacturer by the number in front of
' "orderfrom" in a permission ID. ResetAuthentication moves the customer numbers to a new firm,
' sends an authentication order, then deletes the old firm and saves.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Security.Principal
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.Localisation

Public Class UserManager : Inherits ManagerBase

#Region " Constructor / Destructor "

  ''' <summary>
  ''' Friend, so only this assembly creates it; the DbManager and parent InfoManager are handed to
  ''' ManagerBase.
  ''' </summary>
  Friend Sub New(ByVal dbManager As DbManager, ByVal parent As InfoManager)
    MyBase.New(dbManager, parent)

  End Sub

#End Region

  Public Function GetAllUsers() As DsBenutzer
    Return DbManager.UserManager.GetAllUsers()
  End Function

  ''' <summary>
  ''' Returns Nothing for an empty name, a rejected login, a missing user row or any exception. On
  ''' an empty name it returns before userExists is assigned, so the caller's value stays.
  ''' </summary>
  Public Function Login(ByVal loginName As String, ByVal password As String, ByRef userExists As Boolean) As DsBenutzer
    If IsDebugEnabled Then Log.DebugFormat("Start login for user '{0}'...", loginName)

    If String.IsNullOrEmpty(loginName) Then Return Nothing

    Try

      Dim pw As String = Nothing
      ' A null or empty password goes to the data layer as Nothing instead of a hash.
      ' ChangePassword hashes the same way, so stored and compared values are built alike.
      If Not String.IsNullOrEmpty(password) Then pw = Common.Logging.Helper.SecurityHelper.ComputeHash(password)

      'prüfen ob berechtigte User/Passwort-Kombi
      'verweis auf die Tabelle 'benutzer', wenn OK

      Dim userId As Guid? = DbManager.UserManager.Login(loginName, pw, userExists)

      ' Nothing means the data layer refused the credentials; userExists, as the data layer set
      ' it, is only logged here.
      If userId Is Nothing Then
        If IsDebugEnabled Then Log.DebugFormat("Login for user '{0}' faild. User exists: {1}.", loginName, userExists)
        Return Nothing
      End If

      Dim benutzerData As DsBenutzer = DbManager.UserManager.GetUser(userId.Value)

      ' A login id whose user data comes back empty is treated as a failed login.
      If benutzerData Is Nothing OrElse benutzerData.Benutzer.Rows.Count = 0 Then Return Nothing

      'Gastrolle ermitteln
      'Benutzer_Berechtigung enthält den Guid der Rolle und die verbundene BenutzerID
      Dim roles As New ArrayList

      ' Each link row in the loaded set adds its permission's ID as one role name.
      For irow As Integer = 0 To benutzerData.Benutzer_Berechtigung.Count - 1
        roles.Add(benutzerData.Benutzer_Berechtigung(irow).BerechtigungenRow.ID)
      Next

      Dim genericIdentity As New GenericIdentity(benutzerData.Benutzer(0).AnmeldeName, "CyriVik")
      ' ToArray(GetType(String)) needs every role ID to be a String. A cast failure lands in the
      ' Catch below, and the method returns Nothing.
      Dim genericPrincipal As GenericPrincipal = New GenericPrincipal(genericIdentity, DirectCast(roles.ToArray(GetType(String)), String()))
      ' Role checks through My.User from here on use these permission IDs until Logout resets the
      ' principal.
      My.User.CurrentPrincipal = genericPrincipal
      If IsDebugEnabled Then Log.DebugFormat("User '{0}' login successfull.", loginName)
      Return benutzerData

    Catch ex As Exception
      ' A failure in hashing, data access or principal building is logged and reported like a
      ' refused login.
      If IsErrorEnabled Then Log.Error("Unknown error while Login.", ex)
      Return Nothing
    End Try

  End Function

  Public Shared Sub Logout()
    ' Afterwards My.User carries no principal until the next successful Login.
    My.User.CurrentPrincipal = Nothing
  End Sub

  ''' <summary>
  ''' Returns True only when the data layer reports at least one changed row. Blank old or new
  ''' passwords are passed as Nothing, and an empty name returns False without touching userExists.
  ''' </summary>
  Public Function ChangePassword(ByVal loginName As String, ByVal oldPwd As String, ByVal newPwd As String, ByRef userExists As Boolean) As Boolean
    If IsDebugEnabled Then Log.DebugFormat("Start change password for '{0}'...", loginName)
    If String.IsNullOrEmpty(loginName) Then Return False

    Dim oldPwdH As String = Nothing
    If Not String.IsNullOrEmpty(oldPwd) Then oldPwdH = Common.Logging.Helper.SecurityHelper.ComputeHash(oldPwd)
    Dim newPwdH As String = Nothing
    If Not String.IsNullOrEmpty(newPwd) Then newPwdH = Common.Logging.Helper.SecurityHelper.ComputeHash(newPwd)
    ' Zero rows, for whatever reason the data layer had, gives False; userExists is whatever the
    ' data layer set.
    Dim rowsAffected As Integer = DbManager.UserManager.ChangePassword(loginName, oldPwdH, newPwdH, userExists)

    If rowsAffected > 0 Then
      If IsDebugEnabled Then Log.DebugFormat("Change password for user '{0}' is successfull.", loginName)
      Return True
    Else
      If IsDebugEnabled Then Log.DebugFormat("Change password for user '{0}' faild. User exists: {1}.", loginName, userExists)
      Return False
    End If

  End Function

#Region " AuftragsAdressen "

  ''' <summary>
  ''' Builds one AuftragsAdressen row from the user's personal fields plus one branch address, adds
  ''' it to the order and returns it. The row is not saved here. It returns Nothing when user or
  ''' order is Nothing, or when the requested delivery or billing address is missing; in that case
  ''' the created row is never added.
  ''' </summary>
  Friend Shared Function UserToAuftragsAdresse(ByVal user As DsBenutzer.BenutzerRow, ByVal order As DsAuftrag, ByVal addressToGenerate As AddressType) As DsAuftrag.AuftragsAdressenRow
    If user Is Nothing Then Return Nothing
    If order Is Nothing Then Return Nothing

    'Adresse anlegen
    Dim adresse As DsAuftrag.AuftragsAdressenRow = order.AuftragsAdressen.NewAuftragsAdressenRow
    Dim sourceRow As DsBenutzer.AdressenRow = Nothing
    ' Abhängig vom übergebenen Adresstyp, muss die passende Adresse verwendet werden
    Select Case addressToGenerate

      Case AddressType.SenderAddress, AddressType.EditorAddress
        ' Sender and editor addresses, and so the Cgen and Kgen aliases, both take the branch's
        ' main address.
        sourceRow = user.FilialenRow.AdressenRowByAdressen_FilialAdresse

      Case AddressType.DeliveryAddress
        If user.FilialenRow.AdressenRowByAdressen_FilialLieferAdresse IsNot Nothing Then
          sourceRow = user.FilialenRow.AdressenRowByAdressen_FilialLieferAdresse
        Else
          ' A branch without a delivery address yields Nothing, and the order gets no row.
          Return Nothing
        End If

      Case AddressType.BillingAddress
        If user.FilialenRow.AdressenRowByAdressen_FilialRechnungsAdresse IsNot Nothing Then
          sourceRow = user.FilialenRow.AdressenRowByAdressen_FilialRechnungsAdresse
        Else
          Return Nothing
        End If

    End Select

    'ID generieren und Felder zuweisen
    adresse.ID = Guid.NewGuid
    ' Nullable user fields are copied only when set, so the new row leaves them DBNull instead of
    ' throwing on a null read. Nachname is copied unconditionally.
    If Not user.IsAnredeNull Then adresse.BenutzerAnrede = user.Anrede
    If Not user.IsVornameNull Then adresse.BenutzerVorname = user.Vorname
    adresse.BenutzerNachname = user.Nachname
    If Not user.IsTelNull Then adresse.BenutzerTel = user.Tel
    If Not user.IsFaxNull Then adresse.BenutzerFax = user.Fax
    If Not user.IsMobilNull Then adresse.BenutzerMobil = user.Mobil
    If Not user.IsMailNull Then adresse.BenutzerMail = user.Mail
    ' The branch and firm IDs tie the order address back to the user's organisation.
    adresse.FilialenID = user.FilialenID
    adresse.FirmierungID = user.FilialenRow.FirmierungID

    ' Firmenname1 is copied unconditionally; the other company and place fields only when not
    ' null.
    adresse.BenutzerFirmenname1 = sourceRow.Firmenname1
    If Not sourceRow.IsFirmenname2Null Then adresse.BenutzerFirmenname2 = sourceRow.Firmenname2
    If Not sourceRow.IsFirmenname3Null Then adresse.BenutzerFirmenname3 = sourceRow.Firmenname3
    If Not sourceRow.IsStrasseNull Then adresse.BenutzerStrasse = sourceRow.Strasse
    If Not sourceRow.IsPLZNull Then adresse.BenutzerPLZ = sourceRow.PLZ
    If Not sourceRow.IsOrtNull Then adresse.BenutzerOrt = sourceRow.Ort
    ' The country is stored as the country row's short designation.
    If sourceRow.LandRow IsNot Nothing AndAlso sourceRow.LandRow.Bezeichnung IsNot Nothing Then adresse.BenutzerLand = sourceRow.LandRow.Kurzbezeichnung

    ' The row joins the order's table here, and saving it is left to the code that saves the
    ' order.
    order.AuftragsAdressen.AddAuftragsAdressenRow(adresse)
    Return adresse

  End Function

#End Region 'AuftragsAdressen

#Region " User "

  ''' <summary>
  ''' Passes each table of the set to AddUserBeforeUpdate, then saves the whole set through the data
  ''' layer in one call. A null set is rejected by CheckObjectIsNotNull.
  ''' </summary>
  Public Sub UpdateUser(ByVal dsBenutzer As DsBenutzer)
    CheckObjectIsNotNull(dsBenutzer, "dsBenutzer")

    For i As Integer = 0 To dsBenutzer.Tables.Count - 1
      AddUserBeforeUpdate(dsBenutzer.Tables(i))
    Next

    DbManager.UserManager.UpdateUser(dsBenutzer)
  End Sub

  Public Sub AddAllRightForUser(ByVal user As DsBenutzer.BenutzerRow)
    CheckObjectIsNotNull(user, "user")

    DbManager.UserManager.AddAllRightForUser(user)
  End Sub

  ''' <summary>
  ''' Used only by UpdateRechte, for each permission it has just created.
  ''' </summary>
  Private Sub AddRightForAllAdmins(ByVal right As DsBenutzer.BerechtigungenRow)
    CheckObjectIsNotNull(right, "right")

    DbManager.UserManager.AddRightForAllAdmins(right)
  End Sub

  Public Function GetDescriptionForBerechtigung(ByVal role As String) As String
    Return DbManager.UserManager.GetDescriptionForBerechtigungsID(role)
  End Function

  ''' <summary>
  ''' Führt je nach Übergabeparameter entweder ein Insert oder Delete für die Benutzerberechtigungen durch.
  ''' </summary>
  ''' <param name="user">Benutzer dessen Berechtigungen geändert werden sollen.</param>
  ''' <param name="rights">Enthält die anzustrebenden Berechtigungen.</param>
  ''' <returns>Gibt <c>true</c> zurück wenn Berechtigungen hinzugefügt oder gelöscht wurden, ansonsten <c>false</c>.</returns>
  Friend Function UpdateRechte(ByVal user As DsBenutzer, ByVal rights As String) As Boolean
    CheckObjectIsNotNull(user, "user")
    CheckObjectIsNotNull(rights, "rights")

    Dim neueRechte As Boolean = False

    ' Target permissions as ID to BezeichnungsID. Entries that match an existing row are removed
    ' in the loop below, so whatever stays in the dictionary must be created.
    Dim berechtigungen As Dictionary(Of String, Integer) = UserManager.DecodeUserRoles(rights)

    ' Runs backwards because Delete on a row still in the Added state removes it from Rows at
    ' once, which would shift the indices of a forward loop. Example: the user has A and B, and
    ' rights is "A$1,C$2". B and its link rows are deleted, A leaves the dictionary, C is created,
    ' and the result is True.
    For i As Integer = user.Berechtigungen.Rows.Count - 1 To 0 Step -1
      Dim berechtigungRow As DsBenutzer.BerechtigungenRow = user.Berechtigungen(i)
      If IsValid(berechtigungRow) Then
        'Prüfen, ob eine bestehende Berechtigung entfernt wurde.
        If Not berechtigungen.ContainsKey(berechtigungRow.ID) Then
          ' Link rows go first so that no Benutzer_Berechtigung row keeps pointing at the deleted
          ' permission.
          DeleteRows(berechtigungRow.GetBenutzer_BerechtigungRows())
          berechtigungRow.Delete()
          neueRechte = True
        Else
          'Berechtigung schon vorhanden, aus Liste entfernen.
          berechtigungen.Remove(berechtigungRow.ID)
        End If
      End If
    Next

    'Alle Berechtigungen, die nun noch in der dict liegen, sind neue Berechtigungen, für welche
    'sämtliche Adminrechte vergeben werden müssen und die verlinkte Kundendaten besitzen können.
    'Diese werden nun angelegt.
    Dim newRightsForAllAdmin As New List(Of DsBenutzer.BerechtigungenRow)
    For Each berechtigung As KeyValuePair(Of String, Integer) In berechtigungen
      newRightsForAllAdmin.Add(user.AddNewBerechtigung(berechtigung.Key, berechtigung.Value))
    Next

    For Each kunde As DsBenutzer.KundennummernRow In user.Kundennummern.[Where](Function(kd As DsBenutzer.KundennummernRow) IsValid(kd))
      ' Customer numbers left with no permission row are deleted along with it.
      If IsNothing(kunde.BerechtigungenRow) Then kunde.Delete()
    Next

    'Alle neuen Berechtigungen müssen für sämtliche Admins zugewiesen werden.
    If newRightsForAllAdmin.Count > 0 Then
      ' The user set is saved before the admin grants, so the new permission rows are stored when
      ' the data layer links them. When permissions were only removed, nothing is saved here, and
      ' the deletions stay pending for the caller.
      UpdateUser(user)
      For i As Integer = 0 To newRightsForAllAdmin.Count - 1
        AddRightForAllAdmins(newRightsForAllAdmin(i))
      Next
    End If

    ' True when any permission was removed or added.
    Return neueRechte OrElse newRightsForAllAdmin.Count > 0
  End Function

  ''' <summary>
  ''' Inverse of DecodeUserRoles. Links with IDs X and Y and BezeichnungsIDs 3 and 7 give "X$3,Y$7";
  ''' with no links the result is an empty string. An ID containing "," or "$" would not decode
  ''' back.
  ''' </summary>
  Friend Shared Function EncodeUserRoles(ByVal user As DsBenutzer.BenutzerRow) As String
    CheckObjectIsNotNull(user, "user")

    Dim userRoleList As New List(Of String)

    ' Benutzer_Berechtigung strukturiert den BenutzerRow
    ' enthält aber nur die Berechtigungs-GUIDs (BerechtigungsID)

    For Each userRow As DsBenutzer.Benutzer_BerechtigungRow In user.GetBenutzer_BerechtigungRows
      ' Berechtigungen lesen, um an BezeichnungsID ranzukommen
      Dim berechtigungRow As DsBenutzer.BerechtigungenRow = userRow.BerechtigungenRow
      userRoleList.Add(berechtigungRow.ID & "$" & berechtigungRow.BezeichnungsID)
    Next

    Return String.Join(",", userRoleList.ToArray())
  End Function

  ''' <summary>
  ''' Returns an empty dictionary for null or empty input. It skips empty segments, segments without
  ''' exactly one "$", empty halves and non-integer second halves. "A$1,,B$x,C$2$3" gives only A→1.
  ''' A repeated ID makes Dictionary.Add throw.
  ''' </summary>
  Public Shared Function DecodeUserRoles(ByVal rolesString As String) As Dictionary(Of String, Integer)
    Dim berechtigungen As New Dictionary(Of String, Integer)
    If String.IsNullOrEmpty(rolesString) Then Return berechtigungen

    Dim rollen() As String = rolesString.Split(","c)
    For Each userrolle As String In rollen
      If String.IsNullOrEmpty(userrolle) Then Continue For
      Dim userrole() As String = userrolle.Split("$"c)
      If userrole.Length = 2 AndAlso Not String.IsNullOrEmpty(userrole(0)) AndAlso Not String.IsNullOrEmpty(userrole(1)) Then
        Dim role As Integer = 0
        If Integer.TryParse(userrole(1), role) Then berechtigungen.Add(userrole(0), role)
      End If
    Next

    Return berechtigungen
  End Function

  ''' <summary>
  ''' Returns the first link row whose BerechtigungsID begins with the manufacturer's enum number
  ''' followed by "orderfrom", so "12orderfrom…" matches value 12. IDs without "orderfrom" are
  ''' skipped. An empty or non-numeric prefix makes CInt throw.
  ''' </summary>
  Public Shared Function GetBenutzerBerechtigungRowByHerstellerId(ByVal user As DsBenutzer.BenutzerRow, ByVal herstellerId As Hersteller) As DsBenutzer.Benutzer_BerechtigungRow
    CheckObjectIsNotNull(user, "user")

    For Each benutzerRowBerechtigung As DsBenutzer.Benutzer_BerechtigungRow In user.GetBenutzer_BerechtigungRows()
      Dim index As Integer = benutzerRowBerechtigung.BerechtigungsID.IndexOf("orderfrom", StringComparison.Ordinal)
      If index > -1 AndAlso CInt(herstellerId) = CInt(benutzerRowBerechtigung.BerechtigungsID.Substring(0, index)) Then
        Return benutzerRowBerechtigung
      End If
    Next

    Return Nothing
  End Function

  ''' <summary>
  ''' Same prefix matching, over the customer numbers of the firm behind the user's branch; the
  ''' first match wins.
  ''' </summary>
  Public Shared Function GetKunde(ByVal user As DsBenutzer.BenutzerRow, ByVal herstellerId As Hersteller) As DsBenutzer.KundennummernRow
    CheckObjectIsNotNull(user, "user")

    ' A user without a branch has no customer number. The firm row behind an existing branch is
    ' used without a check.
    If user.FilialenRow Is Nothing Then Return Nothing

    For Each customerRowBerechtigung As DsBenutzer.KundennummernRow In user.FilialenRow.FirmierungenRow.GetKundennummernRows()
      Dim index As Integer = customerRowBerechtigung.BerechtigungID.IndexOf("orderfrom", StringComparison.Ordinal)
      If index >= 0 AndAlso CInt(herstellerId) = CInt(customerRowBerechtigung.BerechtigungID.Substring(0, index)) Then
        Return customerRowBerechtigung
      End If
    Next

    Return Nothing
  End Function

  ''' <summary>
  ''' The manufacturer's customer number for this user, or Nothing when GetKunde finds no row.
  ''' </summary>
  Public Shared Function GetKundenNr(ByVal user As DsBenutzer.BenutzerRow, ByVal herstellerId As Hersteller) As String
    Dim kunde As DsBenutzer.KundennummernRow = GetKunde(user, herstellerId)
    If kunde Is Nothing Then Return Nothing
    Return kunde.KundenNr
  End Function

  ''' <summary>
  ''' Replaces the user's firm with a new one that keeps the customer number but is marked unknown
  ''' with confirmed role 0. It moves every customer number across, sends an authentication order
  ''' naming the old firm's ID, then deletes the old firm and saves. It returns True whenever it
  ''' finishes; failures surface as exceptions.
  ''' </summary>
  Public Function ResetAuthentication(ByVal user As DsBenutzer.BenutzerRow, ByVal userConfig As UserConfigNeu.UserConfig) As Boolean
    'neue Firmierung
    Dim firmRow As DsBenutzer.FirmierungenRow = user.FilialenRow.FirmierungenRow
    Dim newFirmRow As DsBenutzer.FirmierungenRow = user.MyDataSet.AddNewFirma
    newFirmRow.KundenNr = firmRow.KundenNr
    newFirmRow.KundeBekannt = False
    newFirmRow.BestaetigteRolle = 0
    'Kundennummern übertragen und am Benutzer veknüpfen
    'vorhandene Kundennummern löschen
    For Each row As DsBenutzer.KundennummernRow In user.FilialenRow.FirmierungenRow.GetKundennummernRows
      ' GetKundennummernRows returns an array, so deleting each old row inside the loop does not
      ' disturb the iteration.
      user.MyDataSet.AddNewKundennummer(newFirmRow, row.BerechtigungID, row.KundenNr)
      row.Delete()
    Next
    'Verlinkung
    user.FilialenRow.FirmierungID = newFirmRow.ID

    ' Erzeugt einen Authentifizierungsauftrag
    Dim o As DsAuftrag = InfoManager.Current.OrderManager.GetNewAuthenticationOrder(user, userConfig, firmRow.ID)
    ' Sendet den Auftrag an den Webservice
    Dim args As OrderManager.SendOrderArgs = Nothing
    ' The order, target web service URL and user data set are set one by one on args before
    ' sending.
    args.Order = o
    args.Url = userConfig.ClientWebServiceUrl
    args.User = user.MyDataSet
    ' The order goes out before the old firm row is deleted, so its ID is still read from a live
    ' row when the order is built.
    InfoManager.Current.OrderManager.SendOrder2(args)

    ' Lösche alte Firmendaten
    firmRow.Delete()
    ' Speichere Änderungen
    UpdateUser(user.MyDataSet)

    Return True
  End Function

#End Region 'Benutzer

End Class
