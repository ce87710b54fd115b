' Runs the login dialog, where the user picks a database connection and then signs in.
' SetRuntimeConfiguration must be called first, because the drop-down loader and the selection
' handler both read _config and fail while it is Nothing. Choosing a connection makes it active
' and points InfoManager at its connection string and the current language. OK checks the
' credentials through CyriVikContext, and on success it stores or clears the saved login name.
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.InformationManager

Public Class frmLogin
    Inherits CyriVikFormBase

    Private _config As ApplicationContext.CyriVikConfig

    Public Sub SetRuntimeConfiguration(
        ByVal config As ApplicationContext.CyriVikConfig)
        _config = config
        LoadConnectionDropDownList()
    End Sub

    Public Property LoginName() As String
        Get
            Return txtLoginName.Text
        End Get
        Set(ByVal value As String)
            txtLoginName.Text = value
        End Set
    End Property

    Public ReadOnly Property Password() As String
        Get
            Return txtPassword.Text
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles btnOK.Click
        ' When the check fails, the error icon appears beside OK and DialogResult stays unset, so
        ' the dialog remains open for another try.
        If Not CyriVikContext.LoginUser(txtLoginName.Text, txtPassword.Text) Then
            ErrorProvider1.SetError(btnOK, Localisation.Properties.Resources.LogonFailed)
        Else
            If chkSaveUserName.Checked Then
                CyriVikConfig.UserConfiguration.UserLoginName = txtLoginName.Text
            Else
                ' Unchecking the box stores an empty name, so an earlier saved name is removed.
                CyriVikConfig.UserConfiguration.UserLoginName = String.Empty
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, _
                              ByVal e As System.EventArgs) Handles Me.Load
        ' A login name set before Load, such as a saved one, ticks the box and moves focus
        ' straight to the password.
        If txtLoginName.TextLength > 0 Then
            chkSaveUserName.Checked = True
            ActiveControl = txtPassword
        End If
        ErrorProvider1.SetIconAlignment( _
                    btnOK, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconPadding(btnOK, 5)
        Me.Activate()
    End Sub

    Private Sub LoadConnectionDropDownList()
        cbxDatabase.SelectedItem = Nothing
        cbxDatabase.Items.Clear()
        ' Each connection is added, and each active one becomes the selection; if several are
        ' active, the last one stays selected.
        For Each conStr As AppConfig.ConnectionString In _
        _config.ConnectionStringManager.GetCompleteList
            cbxDatabase.Items.Add(conStr)
            If _config.ConnectionStringManager.IsActiveConnection(conStr) Then
                cbxDatabase.SelectedItem = conStr
            End If
        Next
        ' Setting SelectedItem in code does not raise SelectionChangeCommitted, so the handler is
        ' called directly to configure InfoManager for the preselected connection.
        Me.cbxDatabase_SelectionChangeCommitted(
            Me.cbxDatabase, New System.EventArgs)
    End Sub

    Private Sub cbxDatabase_SelectionChangeCommitted(
        ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxDatabase.SelectionChangeCommitted
        Dim item As Object = cbxDatabase.SelectedItem
        If item IsNot Nothing Then
            Dim conStr As AppConfig.ConnectionString =
                DirectCast(item,  AppConfig.ConnectionString)
            If _config.ConnectionStringManager.IsActiveConnection(conStr) = False Then
                _config.ConnectionStringManager.ActivateConnectionString(conStr)
            End If
            InfoManager.Configure(
                conStr.CyriVikConnectionString.ConnectionString,
                Me.CyriVikContext.CurrentLanguage.Id)
        End If
    End Sub

    Private Sub btnDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDatabase.Click
        Using cForm As New frmDatabaseConnections
            cForm.Init(_config)
            cForm.PostLogin = False
            cForm.ShowDialog()
            ' Reloads the list so edits made in the connection dialog appear here.
            Me.LoadConnectionDropDownList()
        End Using
    End Sub
End Class
