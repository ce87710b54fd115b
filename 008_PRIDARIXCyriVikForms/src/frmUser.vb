' Edits users in a data set and saves it back through UserManager. Users who may manage users load
' all users; others load only their own row. The list box is bound to the Benutzer table, and the
' rights panel holds one checkbox per permission row. Before the selection moves, ChangeUser calls
' PersistChanges to copy the shown user's profile, password, rights and admin flag into the data
' set, and a failed check keeps the old user selected. _ignoreUserChanged stops
' SelectedIndexChanged from running ChangeUser while the code changes the selection itself.
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.Controls.UserData
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.ApplicationContext

Friend Class frmUser
    Inherits PRIDARIX.CyriVik.Controls.CyriVikFormBase

    ''' <summary>
    ''' Data set shared by every method: the Benutzer, Berechtigungen and Benutzer_Berechtigung
    ''' tables that hold all pending edits until SaveChanges sends them.
    ''' </summary>
    Private _user As DsBenutzer = Nothing
    Private _rightsContainer As Control = Nothing
    ''' <summary>
    ''' List index of the user whose data the controls show; -1 means none is shown, and ChangeUser
    ''' then skips persisting.
    ''' </summary>
    Private _lastSelectedIndex As Integer = -1
    Private _userCanManageUser As Boolean = False
    ''' <summary>
    ''' While True, lstUser_SelectedIndexChanged returns at once; it is set around selection changes
    ''' the code makes itself.
    ''' </summary>
    Private _ignoreUserChanged As Boolean = False
    Private _userIsAdmin As Boolean = False
    Private _lnkSelectAll As LinkLabel = Nothing
    Private _lnkUnselectAll As LinkLabel = Nothing

    Private Sub frmUser_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears MainFormController's reference to this form once the form has closed.
        MainFormController.UserManagementForm = Nothing
    End Sub

    Private Sub frmUser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Edits of the shown user are first written into the data set. If that fails, or the data
        ' set then has changes, the user is asked whether to save; answering No closes the form
        ' and drops the changes.
        If PersistChanges() = False OrElse (_user IsNot Nothing AndAlso _user.HasChanges) Then
            If ExceptionHandler.ShowQuestion(Resources.SaveDialogConfirm, Resources.SaveDialogTitle, MessageBoxButtons.YesNo, Nothing, "") = System.Windows.Forms.DialogResult.Yes Then
                ' SaveChanges runs PersistChanges again, so a failed check (such as passwords that
                ' differ) cancels the close and the user can correct it.
                If SaveChanges() = False Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub frmUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The two link labels are built in code because BindData clears the rights panel and adds
        ' them again below the checkboxes.
        _lnkSelectAll = New LinkLabel() With {.Anchor = AnchorStyles.Left Or AnchorStyles.Top, .Text = Resources.Buttons_SelectAll}
        _lnkSelectAll.AutoSize = True
        AddHandler _lnkSelectAll.Click, AddressOf lnkSelectAll_Click
        _lnkUnselectAll = New LinkLabel() With {.Anchor = AnchorStyles.Left Or AnchorStyles.Top, .Text = Resources.Buttons_UnselectAll}
        _lnkUnselectAll.AutoSize = True
        AddHandler _lnkUnselectAll.Click, AddressOf lnkUnselectAll_Click
        Me.Icon = My.Resources.User

        ' bind member properties used currently in multiple methods
        _rightsContainer = pnRights
        _userCanManageUser = ContextSecurityHelper.MayManageUser()
        _userIsAdmin = CyriVikContext.IsCurrentUserAdmin

        ' Managers edit every user; other users get only their own data set.
        If _userCanManageUser Then
            _user = InfoManager.UserManager.GetAllUsers()
        Else
            _user = CyriVikContext.CurrentUserDs
        End If

        ' The guard keeps the SelectedIndexChanged raised by binding from reaching ChangeUser;
        ' ChangeUser is then called once by hand, with _lastSelectedIndex still -1, so nothing is
        ' persisted.
        _ignoreUserChanged = True
        BindData()
        ChangeUser()
        _ignoreUserChanged = False

#Region "HelpProvider"
        HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpKeyword(Me, Resources.Help_Keyword_UserAdministration)
        HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile
        ' KeywordIndex makes the help provider open the help file's index at the user
        ' administration keyword.
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, Resources.Help_Keyword_UserAdministration)
#End Region
    End Sub

    ''' <summary>
    ''' Returns the row at _lastSelectedIndex rather than the live SelectedIndex, so during a
    ''' selection change it still gives the user shown before. Returns Nothing if the index is out
    ''' of range or ValidationHelper rejects the row.
    ''' </summary>
    Private ReadOnly Property CurrentUser() As DsBenutzer.BenutzerRow
        Get
            Dim currentUserRow As DsBenutzer.BenutzerRow
            If _lastSelectedIndex > -1 AndAlso _lastSelectedIndex < lstUser.Items.Count Then
                Dim userRow As DsBenutzer.BenutzerRow = DirectCast(DirectCast(lstUser.Items(_lastSelectedIndex), DataRowView).Row, DsBenutzer.BenutzerRow)
                If ValidationHelper.IsRowInValidState(userRow) Then
                    currentUserRow = userRow
                Else
                    currentUserRow = Nothing
                End If
            Else
                currentUserRow = Nothing
            End If
            Return currentUserRow
        End Get
    End Property

    Private Sub BindData()
        ' Clearing the panel removes the old checkboxes and the two link labels, which are added
        ' back further down.
        _rightsContainer.Controls.Clear()
        lstUser.DataSource = Nothing
        If _user IsNot Nothing Then
            ' create checkboxes for rights
            Dim bottom As Integer = 0
            For i As Integer = 0 To _user.Berechtigungen.Count - 1
                Dim rechteRow As DsBenutzer.BerechtigungenRow = _user.Berechtigungen(i)
                Dim chk As New CheckBox()
                ' The permission ID in Tag is how BindRights and PersistRights map each checkbox
                ' back to its rows.
                chk.Tag = rechteRow.ID
                If rechteRow.IsBezeichnungNull = False Then
                    chk.Text = rechteRow.Bezeichnung
                End If
                ' Checkboxes are stacked top to bottom. With a default height h, the first sits at
                ' y=0 and is h+5 high, so the next one starts at h+10.
                chk.Location = New Point(0, bottom)
                chk.AutoSize = False
                chk.Width = _rightsContainer.Width
                With chk
                    .Height = chk.Height + 5
                End With
                chk.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                _rightsContainer.Controls.Add(chk)
                bottom = chk.Bottom + 5
            Next

            ' create link buttons for select all/unselect all
            bottom = bottom + 10
            _lnkSelectAll.Location = New Point(0, bottom)
            _rightsContainer.Controls.Add(_lnkSelectAll)
            ' The unselect link sits 5 pixels right of the select link, on the same row, 10 pixels
            ' below the last checkbox.
            _lnkUnselectAll.Location = New Point(_lnkSelectAll.Right + 5, bottom)
            _rightsContainer.Controls.Add(_lnkUnselectAll)

            ' Setting DataSource can raise SelectedIndexChanged, so callers set _ignoreUserChanged
            ' first.
            lstUser.DataSource = _user.Benutzer
            lstUser.ValueMember = _user.Benutzer.IDColumn.ColumnName
            lstUser.DisplayMember = _user.Benutzer.DisplayNameColumn.ColumnName
        End If
    End Sub

    Private Sub ChangeUser()
        ' If the shown user's edits fail validation, the list returns to that user under the guard
        ' so the handler does not run again; the error icon stays visible.
        If _lastSelectedIndex > -1 AndAlso PersistChanges() = False Then
            ' reselect old user
            _ignoreUserChanged = True
            lstUser.SelectedIndex = _lastSelectedIndex
            _ignoreUserChanged = False
        Else
            ' Only after this line does CurrentUser refer to the newly selected row.
            _lastSelectedIndex = lstUser.SelectedIndex
            Dim u As DsBenutzer.BenutzerRow = CurrentUser
            RefreshVisibility(u)

            ' assign password
            Dim newPasswordHash As String = String.Empty
            Dim newAdmin As Boolean = False
            If u IsNot Nothing Then
                If u.IsPasswortHashNull = False Then
                    newPasswordHash = u.PasswortHash
                End If
                If u.IsAdminNull = False Then
                    newAdmin = u.Admin
                End If
            End If
            ' The boxes get the stored hash, not a plain password. PersistPassword treats text
            ' equal to the stored hash as unchanged.
            txtPassword.Text = newPasswordHash
            txtPassword2.Text = newPasswordHash
            chkAdmin.Checked = newAdmin
        End If
    End Sub

    Private Sub BindRights(ByVal user As DsBenutzer.BenutzerRow)
        For Each ctl As Control In _rightsContainer.Controls
            Dim chk As CheckBox = TryCast(ctl, CheckBox)
            If chk IsNot Nothing Then
                If user Is Nothing Then
                    chk.Checked = False
                Else
                    ' A right is checked when a Benutzer_Berechtigung row exists for the pair
                    ' (user ID, permission ID).
                    Dim rechteId As String = chk.Tag.ToString()
                    Dim rowBenutzer_Berechtigung As DsBenutzer.Benutzer_BerechtigungRow = _user.Benutzer_Berechtigung.FindByBenutzerIDBerechtigungsID(user.ID, rechteId)
                    chk.Checked = (rowBenutzer_Berechtigung IsNot Nothing)
                End If
            End If
        Next
    End Sub

    Private Sub lstUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUser.SelectedIndexChanged
        If _ignoreUserChanged Then
            Exit Sub
        End If
        ChangeUser()
    End Sub

    Private Function PersistChanges() As Boolean
        Dim u As DsBenutzer.BenutzerRow = CurrentUser
        If u Is Nothing Then
            Return True
        End If

        ' Or, not OrElse, makes both checks run every time, so profile and password errors can
        ' show together. Rights and admin flag are written only when both checks pass.
        If UserData1.PersistChanges() = False Or PersistPassword(u) = False Then
            Return False
        End If
        PersistRights(u)
        PersistAdmin(u)
        Return True
    End Function

    Private Sub PersistRights(ByVal u As DsBenutzer.BenutzerRow)
        If u Is Nothing Then
            Exit Sub
        End If
        For Each ctl As Control In _rightsContainer.Controls
            Dim chk As CheckBox = TryCast(ctl, CheckBox)
            If chk IsNot Nothing Then
                Dim rowBerechtigung As DsBenutzer.BerechtigungenRow = _user.Berechtigungen.FindByID(chk.Tag.ToString())
                If rowBerechtigung IsNot Nothing Then
                    Dim rowBenutzer_Berechtigung As DsBenutzer.Benutzer_BerechtigungRow = _user.Benutzer_Berechtigung.FindByBenutzerIDBerechtigungsID(u.ID, rowBerechtigung.ID)
                    ' Checked and no link row: a link row is added. Unchecked with a link row: it
                    ' is deleted. Otherwise the data set is left alone.
                    If chk.Checked Then
                        If rowBenutzer_Berechtigung Is Nothing Then
                            ' does not exist, so add
                            _user.AddNewBenutzer_BerechtigungRow(u, rowBerechtigung)
                        End If
                    Else
                        ' Only a link row that passes IsValid is deleted.
                        If rowBenutzer_Berechtigung IsNot Nothing AndAlso rowBenutzer_Berechtigung.IsValid Then
                            rowBenutzer_Berechtigung.Delete()
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    Private Function PersistPassword(ByVal user As DsBenutzer.BenutzerRow) As Boolean
        If user Is Nothing Then
            Return True
        End If

        ' check password
        If txtPassword.Text <> txtPassword2.Text Then
            SetErrorProvider(txtPassword, Resources.PasswordsAreNotIdentical)
            Return False
        End If

        ' get new password
        Dim newPasswordHash As String = txtPassword.Text

        ' delete password?
        If String.IsNullOrEmpty(newPasswordHash) Then
            If Not user.IsPasswortHashNull Then
                user.SetPasswortHashNull()
            End If
            Return True
        End If

        ' Text equal to the stored hash means the boxes were not edited, so it is not hashed
        ' again.
        If Not user.IsPasswortHashNull Then
            If user.PasswortHash = newPasswordHash Then
                Return True
            End If
        End If

        ' update hash
        _ignoreUserChanged = True
        ' Any other text is taken as a new plain password. After typing "abc" twice, the row
        ' stores ComputeHash("abc") and both boxes show that hash, so the next call finds them
        ' equal and does not hash it again.
        user.PasswortHash = SecurityHelper.ComputeHash(newPasswordHash)
        txtPassword.Text = user.PasswortHash
        txtPassword2.Text = user.PasswortHash
        _ignoreUserChanged = False
        Return True
    End Function

    Private Sub PersistAdmin(ByVal user As DsBenutzer.BenutzerRow)
        If user Is Nothing Then
            Exit Sub
        End If

        ' The column is written only when its value differs from the checkbox, so an unchanged
        ' checkbox leaves the row alone.
        If chkAdmin.Checked Then
            If user.IsAdminNull OrElse user.Admin = False Then
                user.Admin = True
            End If
        Else
            If Not user.IsAdminNull AndAlso user.Admin = True Then
                user.Admin = False
            End If
        End If
    End Sub

    Private Function SaveChanges() As Boolean
        ' Edits still on screen are copied into the data set first. UpdateUser gets the whole data
        ' set, and only when it has changes.
        If PersistChanges() = False Then
            Return False
        End If
        If _user IsNot Nothing Then
            If _user.HasChanges Then
                InfoManager.UserManager.UpdateUser(_user)
            End If
        End If
        Return True
    End Function

    Private Sub lnkAddUser_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddUser.LinkClicked
        ' check if changes are ok
        If PersistChanges() = False Then
            Return
        End If

        ' add user
        _ignoreUserChanged = True
        ' The new row goes at the end of the Benutzer table, so the bound list shows it as its
        ' last item.
        Dim userRow As DsBenutzer.BenutzerRow = _user.AddNewBenutzer("<New user>")
        UserData1.UserSurname = String.Empty

        ' assign current office
        Dim loggedInUser As DsBenutzer.BenutzerRow = CyriVikContext.CurrentUser
        ' The new user gets the logged-in user's branch when that user has one.
        If loggedInUser IsNot Nothing AndAlso loggedInUser.IsFilialenIDNull = False Then
            userRow.FilialenID = loggedInUser.FilialenID
        End If
        _ignoreUserChanged = False

        ' select new user
        _lastSelectedIndex = -1
        lstUser.SelectedIndex = lstUser.Items.Count - 1
    End Sub

    Private Sub lnkRemoveUser_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRemoveUser.LinkClicked
        Dim userRow As DsBenutzer.BenutzerRow = CurrentUser
        If userRow Is Nothing Then
            Exit Sub
        End If
        ' The last remaining admin cannot be deleted, so at least one admin account always exists.
        If IsUserLastAdmin(userRow) Then
            ExceptionHandler.ShowError(Resources.CannotDeleteLastAdmin)
            Exit Sub
        End If

        _ignoreUserChanged = True
        ' Delete marks the row as deleted. Resetting the index keeps ChangeUser from persisting
        ' into that row before it shows whatever the list now selects.
        userRow.Delete()
        _lastSelectedIndex = -1
        ChangeUser()
        _ignoreUserChanged = False
    End Sub

    Private Sub chkAdmin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdmin.CheckedChanged
        Dim userRow As DsBenutzer.BenutzerRow = CurrentUser
        If userRow Is Nothing Then
            Exit Sub
        End If

        ' Unchecking admin on the only admin is undone at once, for the same reason that user
        ' cannot be deleted.
        If (chkAdmin.Checked = False) AndAlso (IsUserLastAdmin(userRow)) Then
            ExceptionHandler.ShowError(Resources.CannotDeleteLastAdmin)
            chkAdmin.Checked = True
        End If
    End Sub

    Private Sub lnkSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each ctl As Control In _rightsContainer.Controls
            Dim chk As CheckBox = TryCast(ctl, CheckBox)
            If chk IsNot Nothing Then
                chk.Checked = True
            End If
        Next
    End Sub

    Private Sub lnkUnselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each ctl As Control In _rightsContainer.Controls
            Dim chk As CheckBox = TryCast(ctl, CheckBox)
            If chk IsNot Nothing Then
                chk.Checked = False
            End If
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub RefreshVisibility(ByVal curUser As DsBenutzer.BenutzerRow)
        ' Rules used below: permission to manage users decides what is visible, and whether a user
        ' is selected decides what is enabled. Rights checkboxes need both, so users who may not
        ' manage users see their rights but cannot change them.
        Dim userIsActive As Boolean = (curUser IsNot Nothing)

        UserData1.Init(_user, curUser, True)
        UserData1.Enabled = userIsActive

        lnkAddUser.Visible = (_userCanManageUser)
        lnkRemoveUser.Visible = _userCanManageUser
        lnkRemoveUser.Enabled = (lstUser.SelectedIndex > -1)

        BindRights(curUser)

        ErrorProvider1.Clear()
        txtPassword.Visible = _userCanManageUser
        txtPassword2.Visible = _userCanManageUser
        lblPassword.Visible = _userCanManageUser
        lblPassword2.Visible = _userCanManageUser
        txtPassword.Enabled = userIsActive
        txtPassword2.Enabled = userIsActive
        lblPassword.Enabled = userIsActive
        lblPassword2.Enabled = userIsActive
        ' The admin checkbox is shown only to admins.
        chkAdmin.Visible = _userIsAdmin
        chkAdmin.Enabled = userIsActive
        _lnkSelectAll.Visible = _userCanManageUser
        _lnkUnselectAll.Visible = _userCanManageUser
        _lnkSelectAll.Enabled = userIsActive
        _lnkUnselectAll.Enabled = userIsActive
        Dim enableRights As Boolean = userIsActive And _userCanManageUser
        For Each chk As CheckBox In _rightsContainer.Controls.OfType(Of CheckBox)()
            chk.Enabled = enableRights
        Next
    End Sub

    Private Sub SetErrorProvider(ByVal ctl As Control, ByVal msg As String)
        ' The error icon sits left of the control, 2 pixels away from it.
        ErrorProvider1.SetIconAlignment(ctl, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconPadding(ctl, 2)
        ErrorProvider1.SetError(ctl, msg)
    End Sub

    ''' <summary>
    ''' True only when the given user is an admin and no other row that passes IsValid has Admin
    ''' set. With admins A and B, checking A finds B and returns False; with A as the only admin it
    ''' returns True.
    ''' </summary>
    Private Function IsUserLastAdmin(ByVal user As DsBenutzer.BenutzerRow) As Boolean
        If _user Is Nothing OrElse user Is Nothing Then
            Return False
        End If
        If user.IsAdminNull OrElse user.Admin = False Then
            Return False
        End If

        For i As Integer = 0 To _user.Benutzer.Count - 1
            Dim currentUserRow As DsBenutzer.BenutzerRow = _user.Benutzer(i)
            If currentUserRow.IsValid AndAlso _
                (currentUserRow.IsAdminNull = False AndAlso currentUserRow.Admin = True) AndAlso _
                currentUserRow.ID <> user.ID Then
                Return False
            End If
        Next
        Return True
    End Function
End Class
