<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBInstall_03_UserData
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'Control overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBInstall_03_UserData))
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lnkPassword = New System.Windows.Forms.Label()
        Me.txtPassword2 = New System.Windows.Forms.TextBox()
        Me.lblPassword2 = New System.Windows.Forms.Label()
        Me.UserData1 = New PRIDARIX.CyriVik.Controls.UserData.UserDataControl()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        '
        'lnkPassword
        '
        resources.ApplyResources(Me.lnkPassword, "lnkPassword")
        Me.lnkPassword.Name = "lnkPassword"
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
        'UserData1
        '
        resources.ApplyResources(Me.UserData1, "UserData1")
        Me.UserData1.Name = "UserData1"
        Me.UserData1.UserSurname = ""
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'DBInstall_03_UserData
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.txtPassword2)
        Me.Controls.Add(Me.UserData1)
        Me.Controls.Add(Me.lblPassword2)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lnkPassword)
        Me.Name = "DBInstall_03_UserData"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lnkPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword2 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents UserData1 As PRIDARIX.CyriVik.Controls.UserData.UserDataControl
End Class
