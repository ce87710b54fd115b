' Wizard step that gathers the database connection settings, either for a new server setup or for
' adding a database to an existing server. Checkbox and text box events keep the inputs enabled or
' disabled, and each change re-raises OnStatusChanged so ButtonNextEnabled can be re-read. On
' leaving the step, GetConnectionString turns the choices into a CyriVikConnectionString and sets
' flags on the shared InstallContext. That context then checks the connection. The list of servers
' is enumerated on first demand and cached until the refresh button is pressed.
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Common
Imports System.Data
Imports System.Data.Sql
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Localisation.Properties


Public Class DBInstall_02_InstallType
    Inherits WizardControl

#Region " Properties "

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Resources.Install_CreateDatabse
        End Get
    End Property

    ''' <summary>
    ''' Each of the four settings passes either because its checkbox (use the default) is ticked or
    ''' because its text box holds text. The database name is only required while the
    ''' add-to-existing panel is visible.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            If (chkDatabaseServerName.Checked = False AndAlso tbDatabaseServerName.TextLength = 0) Then Return False
            If (chkSAUser.Checked = False AndAlso tbSAUser.TextLength = 0) Then Return False
            If (chkUserName.Checked = False AndAlso tbUserName.TextLength = 0) Then Return False
            If (chkPassword.Checked = False AndAlso tbPassword.TextLength = 0) Then Return False
            If PnlAddDb.Visible AndAlso tbDbName.Text.Length = 0 Then Return False
            Return True
        End Get
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Fetched from the wizard's shared Context on every access, so all steps work on the same
    ''' InstallContext object.
    ''' </summary>
    Private ReadOnly Property InstallContext() As InstallContext
        Get
            Return CType(Context("InstallContext"), InstallContext)
        End Get
    End Property


    ''' <summary>
    ''' The step is skipped in both directions unless the user is an admin and expert settings are
    ''' turned on.
    ''' </summary>
    Public Overrides Function SkipStep(ByVal direction As MoveDirection) As Boolean
        Return (Not InstallContext.IsUserAdmin OrElse Not InstallContext.ShowExpertSettings)
    End Function

    ''' <summary>
    ''' Leaving is refused when SetAndCheckConnection returns False, and the base unload then does
    ''' not run. GetConnectionString is called here, so AddToExisting and SaUserPwd are also written
    ''' at this point.
    ''' </summary>
    Public Overrides Function UnloadControl() As Boolean
        If InstallContext.SetAndCheckConnection(GetConnectionString(), CType(ContainerForm, Form).Text, False) = False Then Return False
        Return MyBase.UnloadControl()
    End Function

#End Region

#Region " Handles "


    Private Sub DBInstall_02_InstallType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HandleAdvancedPanel()
    End Sub

    Private Sub CheckBoxAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        chkDatabaseServerName.CheckedChanged, _
        chkPassword.CheckedChanged, _
        chkSAUser.CheckedChanged, _
        chkUserName.CheckedChanged

        Dim chk As CheckBox = CType(sender, CheckBox)
        If chk Is chkDatabaseServerName Then
            If chk.Checked Then
                If chk.Checked Then
                    tbDatabaseServerName.Text = CyriVikConnectionString.DefaultConnection.InstanceName
                Else
                    tbDatabaseServerName.Text = String.Empty
                End If
            End If
        ElseIf chk.Name <> String.Empty Then
            Dim tb As TextBox

            ' The text box is found by name from the checkbox's name: "chkSAUser" drops its first
            ' three characters to give "SAUser", and the search looks for "tbSAUser" through all
            ' nested controls.
            tb = (From control As TextBox In Me.Controls.Find("tb" & chk.Name.Substring(3), True) Select control).FirstOrDefault
            If Not tb Is Nothing Then
                tb.Enabled = Not chk.Checked
                If chk.Checked Then tb.Text = String.Empty
            End If
        End If

        HandleAdvancedPanel()
    End Sub

    Private Sub TextBoxAdvanced_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatabaseServerName.TextChanged, tbPassword.TextChanged, tbSAUser.TextChanged, tbUserName.TextChanged, tbDbName.TextChanged
        OnStatusChanged(New EventArgs())
    End Sub

    ''' <summary>
    ''' Starts from the default connection. In new-server mode only the fields whose default
    ''' checkbox is cleared are overwritten. SaUserPwd becomes Nothing when its default box is
    ''' ticked.
    ''' </summary>
    Private Function GetConnectionString() As CyriVikConnectionString
        Dim s As CyriVikConnectionString = CyriVikConnectionString.DefaultConnection

        If rbCreateNewServer.Checked Then
            InstallContext.AddToExisting = False
            If chkDatabaseServerName.Checked = False Then s.InstanceName = tbDatabaseServerName.Text
            InstallContext.SaUserPwd = If(chkSAUser.Checked, Nothing, tbSAUser.Text)
            If chkUserName.Checked = False Then s.UserId = tbUserName.Text
            If chkPassword.Checked = False Then s.Password = tbPassword.Text
        Else
            InstallContext.AddToExisting = True

            ' Rebuilt from the default's connection string before the existing-server fields are
            ' applied.
            s = CyriVikConnectionString.GetCustomConnection(s.ConnectionString, False)

            ' A server on the local machine is rewritten to the "." form. If the machine is named
            ' PC01, "pc01\SQLEXPRESS" becomes ".\SQLEXPRESS" and "PC01" becomes ".". The name
            ' comparison ignores case.
            If CbxAvailableServers.Text.Equals(System.Environment.MachineName, StringComparison.OrdinalIgnoreCase) OrElse _
                CbxAvailableServers.Text.StartsWith(System.Environment.MachineName & "\", StringComparison.OrdinalIgnoreCase) Then
                s.DataSource = "." & CbxAvailableServers.Text.Substring(System.Environment.MachineName.Length)
            Else
                s.DataSource = CbxAvailableServers.Text
            End If

            s.InitialCatalog = tbDbName.Text
            s.UserId = TbServerUser.Text
            s.Password = TbServerPw.Text
            ' When Windows credentials are used, the user and password assigned above are empty,
            ' because ChbUseWinCredentials_CheckedChanged clears those boxes.
            s.IntegratedSecurity = ChbUseWinCredentials.Checked
        End If
        Return s
    End Function

    Private Sub HandleAdvancedPanel()
        Me.tbDatabaseServerName.Enabled = (Me.chkDatabaseServerName.Checked = False)
        Me.tbSAUser.Enabled = (Me.chkSAUser.Checked = False)
        Me.tbUserName.Enabled = (Me.chkUserName.Checked = False)
        Me.tbPassword.Enabled = (Me.chkPassword.Checked = False)
        OnStatusChanged(New EventArgs())
    End Sub

    ''' <summary>
    ''' Builds entries of the form ServerName\InstanceName. Rows with an empty instance name are
    ''' left out, and the result is sorted.
    ''' </summary>
    Private Shared Function GetServerList() As List(Of String)
        Dim results As New List(Of String)
        Dim table As DataTable
        Try
            table = SqlDataSourceEnumerator.Instance.GetDataSources
        Catch ex As NotImplementedException
            ' Mono's SqlClient can't look for servers on the network: the list stays empty and the
            ' user types the server's name into the box.
            Return results
        End Try

        For Each row As DataRow In table.Rows
            If (String.IsNullOrEmpty(row("InstanceName").ToString) = False) Then
                results.Add(String.Format("{1}\{0}", CStr(row("InstanceName")), CStr(row("ServerName"))))
            End If
        Next

        results.Sort()
        Return results
    End Function
#End Region

#Region " Check existing "
    ''' <summary>
    ''' Last server value that was handled. Leave and SelectionChangeCommitted can both fire for the
    ''' same choice, and this keeps that choice from being checked twice.
    ''' </summary>
    Private _str As String
    Private Sub SetUpNewServer(sender As Object, e As EventArgs) Handles CbxAvailableServers.Leave, CbxAvailableServers.SelectionChangeCommitted
        Dim db As String = CbxAvailableServers.Text
        ' The bound SelectedValue takes precedence over the typed text whenever an item is
        ' selected.
        If CbxAvailableServers.SelectedValue IsNot Nothing Then db = CbxAvailableServers.SelectedValue.ToString
        If _str <> db Then
            _str = db
            If db = Resources.ComboBoxNullText Then
                tbDbName.Enabled = False
                tbDbName.ForeColor = SystemColors.WindowFrame
            ElseIf Not ProgressBarDlg.CheckSQLServerWorker.CheckConnection(db, If(ChbUseWinCredentials.Checked, Nothing, TbServerUser.Text), TbServerPw.Text) Then
                Common.ExceptionHandler.ShowInformation(Resources.DbInstall_ServerConnectionFailed, "", Nothing, MessageBoxButtons.OK, "")
                tbDbName.Enabled = False
                tbDbName.ForeColor = SystemColors.WindowFrame
                CbxAvailableServers.SelectedIndex = CbxAvailableServers.FindString(Resources.ComboBoxNullText)
            Else
                tbDbName.Enabled = True
                tbDbName.ForeColor = SystemColors.WindowText
                ' A successful check pre-fills a default database name and moves focus there so
                ' the user can change it.
                tbDbName.Text = "CyriVik2"
                tbDbName.Focus()
            End If
        End If
    End Sub

    Private Sub tbDbName_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tbDbName.Validating
        ' Cancelling keeps focus in the box while it is blank or whitespace only, and the
        ' background colour marks the error.
        e.Cancel = String.IsNullOrWhiteSpace(tbDbName.Text)
        If e.Cancel Then
            tbDbName.BackColor = PositionLineColors.Errorbackgroundcolor
        Else
            tbDbName.BackColor = PositionLineColors.StandardBackgroundColour
        End If
    End Sub

    ''' <summary>
    ''' Hides the server login fields and clears them, so GetConnectionString sends empty values
    ''' when Windows credentials are chosen.
    ''' </summary>
    Private Sub ChbUseWinCredentials_CheckedChanged(sender As Object, e As EventArgs) Handles ChbUseWinCredentials.CheckedChanged
        LblServerUser.Visible = Not ChbUseWinCredentials.Checked
        TbServerUser.Visible = Not ChbUseWinCredentials.Checked
        LblServerPw.Visible = Not ChbUseWinCredentials.Checked
        TbServerPw.Visible = Not ChbUseWinCredentials.Checked

        If ChbUseWinCredentials.Checked Then
            TbServerUser.Text = String.Empty
            TbServerPw.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, since checking one fires CheckedChanged on each of them.
    ''' </summary>
    Private Sub rbCreateNewServer_CheckedChanged(sender As Object, e As EventArgs) Handles rbAddToExisting.CheckedChanged, rbCreateNewServer.CheckedChanged
        If rbAddToExisting.Checked Then
            pnAdvancedMode.Visible = False
            PnlAddDb.Visible = True
            lblAdvancedMode.Text = Resources.Wizard_CreateDB_HintAddDBToServer
            ' Lets the panel swap paint before ServerList may block on the first network
            ' enumeration.
            Application.DoEvents()

            CbxAvailableServers.DataSource = ServerList
        Else
            PnlAddDb.Visible = False
            pnAdvancedMode.Visible = True
            lblAdvancedMode.Text = Resources.Wizard_CreateDB_HintNewServerDB
        End If
    End Sub

    Private _serverList As List(Of String)

    ''' <summary>
    ''' Enumerates lazily, so the scan only happens once add-to-existing is first chosen or a
    ''' refresh is requested.
    ''' </summary>
    Private ReadOnly Property ServerList As List(Of String)
        Get
            If _serverList Is Nothing Then RefreshServerLIst()
            Return _serverList
        End Get
    End Property

    Private Sub RefreshServerLIst()
        Cursor = Cursors.WaitCursor
        _serverList = GetServerList()
        ' The placeholder entry is added and then sorted along with the server names, so its
        ' position depends on alphabetical order.
        _serverList.Add(Resources.ComboBoxNullText)
        _serverList.Sort()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Always re-enumerates and rebinds the combo to the new list object.
    ''' </summary>
    Private Sub BtnRefreshServerList_Click(sender As Object, e As EventArgs) Handles BtnRefreshServerList.Click
        RefreshServerLIst()
        CbxAvailableServers.DataSource = _serverList
    End Sub
#End Region

End Class
