<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBInstall_02_InstallType
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBInstall_02_InstallType))
        Me.lblAdvancedMode = New System.Windows.Forms.Label()
        Me.pnAdvancedMode = New System.Windows.Forms.Panel()
        Me.chkPassword = New System.Windows.Forms.CheckBox()
        Me.chkUserName = New System.Windows.Forms.CheckBox()
        Me.chkSAUser = New System.Windows.Forms.CheckBox()
        Me.chkDatabaseServerName = New System.Windows.Forms.CheckBox()
        Me.tbSAUser = New System.Windows.Forms.TextBox()
        Me.tbPassword = New System.Windows.Forms.TextBox()
        Me.lblSAUser = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.tbUserName = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.tbDatabaseServerName = New System.Windows.Forms.TextBox()
        Me.lblDatabaseServerName = New System.Windows.Forms.Label()
        Me.PnlAddDb = New System.Windows.Forms.Panel()
        Me.BtnRefreshServerList = New System.Windows.Forms.Button()
        Me.TbServerPw = New System.Windows.Forms.TextBox()
        Me.LblServerPw = New System.Windows.Forms.Label()
        Me.TbServerUser = New System.Windows.Forms.TextBox()
        Me.LblServerUser = New System.Windows.Forms.Label()
        Me.ChbUseWinCredentials = New System.Windows.Forms.CheckBox()
        Me.tbDbName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CbxAvailableServers = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbCreateNewServer = New System.Windows.Forms.RadioButton()
        Me.rbAddToExisting = New System.Windows.Forms.RadioButton()
        Me.pnAdvancedMode.SuspendLayout()
        Me.PnlAddDb.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAdvancedMode
        '
        resources.ApplyResources(Me.lblAdvancedMode, "lblAdvancedMode")
        Me.lblAdvancedMode.Name = "lblAdvancedMode"
        '
        'pnAdvancedMode
        '
        Me.pnAdvancedMode.CausesValidation = False
        Me.pnAdvancedMode.Controls.Add(Me.chkPassword)
        Me.pnAdvancedMode.Controls.Add(Me.chkUserName)
        Me.pnAdvancedMode.Controls.Add(Me.chkSAUser)
        Me.pnAdvancedMode.Controls.Add(Me.chkDatabaseServerName)
        Me.pnAdvancedMode.Controls.Add(Me.tbSAUser)
        Me.pnAdvancedMode.Controls.Add(Me.tbPassword)
        Me.pnAdvancedMode.Controls.Add(Me.lblSAUser)
        Me.pnAdvancedMode.Controls.Add(Me.lblPassword)
        Me.pnAdvancedMode.Controls.Add(Me.tbUserName)
        Me.pnAdvancedMode.Controls.Add(Me.lblUserName)
        Me.pnAdvancedMode.Controls.Add(Me.tbDatabaseServerName)
        Me.pnAdvancedMode.Controls.Add(Me.lblDatabaseServerName)
        resources.ApplyResources(Me.pnAdvancedMode, "pnAdvancedMode")
        Me.pnAdvancedMode.Name = "pnAdvancedMode"
        '
        'chkPassword
        '
        resources.ApplyResources(Me.chkPassword, "chkPassword")
        Me.chkPassword.Checked = True
        Me.chkPassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPassword.Name = "chkPassword"
        Me.chkPassword.UseVisualStyleBackColor = True
        '
        'chkUserName
        '
        resources.ApplyResources(Me.chkUserName, "chkUserName")
        Me.chkUserName.Checked = True
        Me.chkUserName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUserName.Name = "chkUserName"
        Me.chkUserName.UseVisualStyleBackColor = True
        '
        'chkSAUser
        '
        resources.ApplyResources(Me.chkSAUser, "chkSAUser")
        Me.chkSAUser.Checked = True
        Me.chkSAUser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSAUser.Name = "chkSAUser"
        Me.chkSAUser.UseVisualStyleBackColor = True
        '
        'chkDatabaseServerName
        '
        resources.ApplyResources(Me.chkDatabaseServerName, "chkDatabaseServerName")
        Me.chkDatabaseServerName.Checked = True
        Me.chkDatabaseServerName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDatabaseServerName.Name = "chkDatabaseServerName"
        Me.chkDatabaseServerName.UseVisualStyleBackColor = True
        '
        'tbSAUser
        '
        resources.ApplyResources(Me.tbSAUser, "tbSAUser")
        Me.tbSAUser.Name = "tbSAUser"
        '
        'tbPassword
        '
        resources.ApplyResources(Me.tbPassword, "tbPassword")
        Me.tbPassword.Name = "tbPassword"
        '
        'lblSAUser
        '
        resources.ApplyResources(Me.lblSAUser, "lblSAUser")
        Me.lblSAUser.Name = "lblSAUser"
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'tbUserName
        '
        resources.ApplyResources(Me.tbUserName, "tbUserName")
        Me.tbUserName.Name = "tbUserName"
        '
        'lblUserName
        '
        resources.ApplyResources(Me.lblUserName, "lblUserName")
        Me.lblUserName.Name = "lblUserName"
        '
        'tbDatabaseServerName
        '
        resources.ApplyResources(Me.tbDatabaseServerName, "tbDatabaseServerName")
        Me.tbDatabaseServerName.Name = "tbDatabaseServerName"
        '
        'lblDatabaseServerName
        '
        resources.ApplyResources(Me.lblDatabaseServerName, "lblDatabaseServerName")
        Me.lblDatabaseServerName.Name = "lblDatabaseServerName"
        '
        'PnlAddDb
        '
        Me.PnlAddDb.Controls.Add(Me.BtnRefreshServerList)
        Me.PnlAddDb.Controls.Add(Me.TbServerPw)
        Me.PnlAddDb.Controls.Add(Me.LblServerPw)
        Me.PnlAddDb.Controls.Add(Me.TbServerUser)
        Me.PnlAddDb.Controls.Add(Me.LblServerUser)
        Me.PnlAddDb.Controls.Add(Me.ChbUseWinCredentials)
        Me.PnlAddDb.Controls.Add(Me.tbDbName)
        Me.PnlAddDb.Controls.Add(Me.Label2)
        Me.PnlAddDb.Controls.Add(Me.CbxAvailableServers)
        Me.PnlAddDb.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PnlAddDb, "PnlAddDb")
        Me.PnlAddDb.Name = "PnlAddDb"
        '
        'BtnRefreshServerList
        '
        resources.ApplyResources(Me.BtnRefreshServerList, "BtnRefreshServerList")
        Me.BtnRefreshServerList.Name = "BtnRefreshServerList"
        Me.BtnRefreshServerList.UseVisualStyleBackColor = True
        '
        'TbServerPw
        '
        resources.ApplyResources(Me.TbServerPw, "TbServerPw")
        Me.TbServerPw.Name = "TbServerPw"
        '
        'LblServerPw
        '
        resources.ApplyResources(Me.LblServerPw, "LblServerPw")
        Me.LblServerPw.Name = "LblServerPw"
        '
        'TbServerUser
        '
        resources.ApplyResources(Me.TbServerUser, "TbServerUser")
        Me.TbServerUser.Name = "TbServerUser"
        '
        'LblServerUser
        '
        resources.ApplyResources(Me.LblServerUser, "LblServerUser")
        Me.LblServerUser.Name = "LblServerUser"
        '
        'ChbUseWinCredentials
        '
        resources.ApplyResources(Me.ChbUseWinCredentials, "ChbUseWinCredentials")
        Me.ChbUseWinCredentials.Checked = True
        Me.ChbUseWinCredentials.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChbUseWinCredentials.Name = "ChbUseWinCredentials"
        Me.ChbUseWinCredentials.UseVisualStyleBackColor = True
        '
        'tbDbName
        '
        resources.ApplyResources(Me.tbDbName, "tbDbName")
        Me.tbDbName.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.tbDbName.Name = "tbDbName"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'CbxAvailableServers
        '
        resources.ApplyResources(Me.CbxAvailableServers, "CbxAvailableServers")
        Me.CbxAvailableServers.DropDownWidth = 300
        Me.CbxAvailableServers.FormattingEnabled = True
        Me.CbxAvailableServers.Name = "CbxAvailableServers"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'rbCreateNewServer
        '
        resources.ApplyResources(Me.rbCreateNewServer, "rbCreateNewServer")
        Me.rbCreateNewServer.Checked = True
        Me.rbCreateNewServer.Name = "rbCreateNewServer"
        Me.rbCreateNewServer.TabStop = True
        Me.rbCreateNewServer.UseVisualStyleBackColor = True
        '
        'rbAddToExisting
        '
        resources.ApplyResources(Me.rbAddToExisting, "rbAddToExisting")
        Me.rbAddToExisting.Name = "rbAddToExisting"
        Me.rbAddToExisting.UseVisualStyleBackColor = True
        '
        'DBInstall_02_InstallType
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.rbCreateNewServer)
        Me.Controls.Add(Me.rbAddToExisting)
        Me.Controls.Add(Me.lblAdvancedMode)
        Me.Controls.Add(Me.pnAdvancedMode)
        Me.Controls.Add(Me.PnlAddDb)
        Me.Name = "DBInstall_02_InstallType"
        Me.pnAdvancedMode.ResumeLayout(False)
        Me.pnAdvancedMode.PerformLayout()
        Me.PnlAddDb.ResumeLayout(False)
        Me.PnlAddDb.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAdvancedMode As System.Windows.Forms.Label
    Friend WithEvents pnAdvancedMode As System.Windows.Forms.Panel
    Friend WithEvents tbPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents tbUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents tbDatabaseServerName As System.Windows.Forms.TextBox
    Friend WithEvents tbSAUser As System.Windows.Forms.TextBox
    Friend WithEvents lblSAUser As System.Windows.Forms.Label
    Friend WithEvents PnlAddDb As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CbxAvailableServers As System.Windows.Forms.ComboBox
    Friend WithEvents tbDbName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TbServerPw As System.Windows.Forms.TextBox
    Friend WithEvents LblServerPw As System.Windows.Forms.Label
    Friend WithEvents TbServerUser As System.Windows.Forms.TextBox
    Friend WithEvents LblServerUser As System.Windows.Forms.Label
    Friend WithEvents ChbUseWinCredentials As System.Windows.Forms.CheckBox
    Friend WithEvents rbCreateNewServer As System.Windows.Forms.RadioButton
    Friend WithEvents rbAddToExisting As System.Windows.Forms.RadioButton
    Friend WithEvents BtnRefreshServerList As System.Windows.Forms.Button
    Friend WithEvents lblDatabaseServerName As System.Windows.Forms.Label
    Friend WithEvents chkPassword As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserName As System.Windows.Forms.CheckBox
    Friend WithEvents chkSAUser As System.Windows.Forms.CheckBox
    Friend WithEvents chkDatabaseServerName As System.Windows.Forms.CheckBox

End Class
