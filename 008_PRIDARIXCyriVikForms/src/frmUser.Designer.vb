<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUser
    Inherits PRIDARIX.CyriVik.Controls.CyriVikFormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUser))
        Me.splCont = New System.Windows.Forms.SplitContainer
        Me.grpUser = New System.Windows.Forms.GroupBox
        Me.lnkRemoveUser = New System.Windows.Forms.LinkLabel
        Me.lnkAddUser = New System.Windows.Forms.LinkLabel
        Me.lstUser = New System.Windows.Forms.ListBox
        Me.grpUserData = New System.Windows.Forms.GroupBox
        Me.chkAdmin = New System.Windows.Forms.CheckBox
        Me.txtPassword2 = New System.Windows.Forms.TextBox
        Me.lblPassword2 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.UserData1 = New PRIDARIX.CyriVik.Controls.UserData.UserDataControl
        Me.grpRights = New System.Windows.Forms.GroupBox
        Me.pnRights = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.lblInfo = New System.Windows.Forms.Label
        CType(Me.splCont, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splCont.Panel1.SuspendLayout()
        Me.splCont.Panel2.SuspendLayout()
        Me.splCont.SuspendLayout()
        Me.grpUser.SuspendLayout()
        Me.grpUserData.SuspendLayout()
        Me.grpRights.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splCont
        '
        resources.ApplyResources(Me.splCont, "splCont")
        Me.splCont.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splCont.Name = "splCont"
        '
        'splCont.Panel1
        '
        Me.splCont.Panel1.Controls.Add(Me.grpUser)
        '
        'splCont.Panel2
        '
        Me.splCont.Panel2.Controls.Add(Me.grpUserData)
        Me.splCont.Panel2.Controls.Add(Me.grpRights)
        '
        'grpUser
        '
        resources.ApplyResources(Me.grpUser, "grpUser")
        Me.grpUser.Controls.Add(Me.lnkRemoveUser)
        Me.grpUser.Controls.Add(Me.lnkAddUser)
        Me.grpUser.Controls.Add(Me.lstUser)
        Me.grpUser.Name = "grpUser"
        Me.grpUser.TabStop = False
        '
        'lnkRemoveUser
        '
        resources.ApplyResources(Me.lnkRemoveUser, "lnkRemoveUser")
        Me.lnkRemoveUser.Name = "lnkRemoveUser"
        Me.lnkRemoveUser.TabStop = True
        '
        'lnkAddUser
        '
        resources.ApplyResources(Me.lnkAddUser, "lnkAddUser")
        Me.lnkAddUser.Name = "lnkAddUser"
        Me.lnkAddUser.TabStop = True
        '
        'lstUser
        '
        resources.ApplyResources(Me.lstUser, "lstUser")
        Me.lstUser.FormattingEnabled = True
        Me.lstUser.Name = "lstUser"
        '
        'grpUserData
        '
        resources.ApplyResources(Me.grpUserData, "grpUserData")
        Me.grpUserData.Controls.Add(Me.chkAdmin)
        Me.grpUserData.Controls.Add(Me.txtPassword2)
        Me.grpUserData.Controls.Add(Me.lblPassword2)
        Me.grpUserData.Controls.Add(Me.txtPassword)
        Me.grpUserData.Controls.Add(Me.lblPassword)
        Me.grpUserData.Controls.Add(Me.UserData1)
        Me.grpUserData.Name = "grpUserData"
        Me.grpUserData.TabStop = False
        '
        'chkAdmin
        '
        resources.ApplyResources(Me.chkAdmin, "chkAdmin")
        Me.chkAdmin.Name = "chkAdmin"
        Me.chkAdmin.UseVisualStyleBackColor = True
        '
        'txtPassword2
        '
        resources.ApplyResources(Me.txtPassword2, "txtPassword2")
        Me.txtPassword2.Name = "txtPassword2"
        '
        'lblPassword2
        '
        resources.ApplyResources(Me.lblPassword2, "lblPassword2")
        Me.lblPassword2.Name = "lblPassword2"
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'UserData1
        '
        resources.ApplyResources(Me.UserData1, "UserData1")
        Me.UserData1.Name = "UserData1"
        Me.UserData1.UserSurname = ""
        '
        'grpRights
        '
        resources.ApplyResources(Me.grpRights, "grpRights")
        Me.grpRights.Controls.Add(Me.pnRights)
        Me.grpRights.Name = "grpRights"
        Me.grpRights.TabStop = False
        '
        'pnRights
        '
        resources.ApplyResources(Me.pnRights, "pnRights")
        Me.pnRights.Name = "pnRights"
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.Image = My.Resources.Resources.UserSettings
        Me.lblInfo.Name = "lblInfo"
        Me.HelpProvider1.SetShowHelp(Me.lblInfo, CType(resources.GetObject("lblInfo.ShowHelp"), Boolean))
        '
        'frmUser
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.splCont)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUser"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.splCont.Panel1.ResumeLayout(False)
        Me.splCont.Panel2.ResumeLayout(False)
        CType(Me.splCont, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splCont.ResumeLayout(False)
        Me.grpUser.ResumeLayout(False)
        Me.grpUserData.ResumeLayout(False)
        Me.grpUserData.PerformLayout()
        Me.grpRights.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splCont As System.Windows.Forms.SplitContainer
    Friend WithEvents grpUser As System.Windows.Forms.GroupBox
    Friend WithEvents lstUser As System.Windows.Forms.ListBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grpRights As System.Windows.Forms.GroupBox
    Friend WithEvents pnRights As System.Windows.Forms.Panel
    Friend WithEvents grpUserData As System.Windows.Forms.GroupBox
    Friend WithEvents UserData1 As PRIDARIX.CyriVik.Controls.UserData.UserDataControl
    Friend WithEvents lnkRemoveUser As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAddUser As System.Windows.Forms.LinkLabel
    Friend WithEvents txtPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword2 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents chkAdmin As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
