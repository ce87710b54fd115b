<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBInstall_06_Finish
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBInstall_06_Finish))
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.pnlAddConnection = New System.Windows.Forms.Panel()
        Me.chkActivateConnection = New System.Windows.Forms.CheckBox()
        Me.tbAddConnectionName = New System.Windows.Forms.TextBox()
        Me.lblActivateConnection = New System.Windows.Forms.Label()
        Me.lblAddConnection = New System.Windows.Forms.Label()
        Me.picSymbol = New System.Windows.Forms.PictureBox()
        Me.pnlAddConnection.SuspendLayout()
        CType(Me.picSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        '
        'pnlAddConnection
        '
        resources.ApplyResources(Me.pnlAddConnection, "pnlAddConnection")
        Me.pnlAddConnection.Controls.Add(Me.chkActivateConnection)
        Me.pnlAddConnection.Controls.Add(Me.tbAddConnectionName)
        Me.pnlAddConnection.Controls.Add(Me.lblActivateConnection)
        Me.pnlAddConnection.Controls.Add(Me.lblAddConnection)
        Me.pnlAddConnection.Name = "pnlAddConnection"
        '
        'chkActivateConnection
        '
        resources.ApplyResources(Me.chkActivateConnection, "chkActivateConnection")
        Me.chkActivateConnection.Name = "chkActivateConnection"
        Me.chkActivateConnection.UseVisualStyleBackColor = True
        '
        'tbAddConnectionName
        '
        resources.ApplyResources(Me.tbAddConnectionName, "tbAddConnectionName")
        Me.tbAddConnectionName.Name = "tbAddConnectionName"
        '
        'lblActivateConnection
        '
        resources.ApplyResources(Me.lblActivateConnection, "lblActivateConnection")
        Me.lblActivateConnection.MaximumSize = New System.Drawing.Size(333, 0)
        Me.lblActivateConnection.Name = "lblActivateConnection"
        '
        'lblAddConnection
        '
        resources.ApplyResources(Me.lblAddConnection, "lblAddConnection")
        Me.lblAddConnection.MaximumSize = New System.Drawing.Size(333, 0)
        Me.lblAddConnection.Name = "lblAddConnection"
        '
        'picSymbol
        '
        resources.ApplyResources(Me.picSymbol, "picSymbol")
        Me.picSymbol.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.Checked_256x256
        Me.picSymbol.Name = "picSymbol"
        Me.picSymbol.TabStop = False
        '
        'DBInstall_06_Finish
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlAddConnection)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.picSymbol)
        Me.Name = "DBInstall_06_Finish"
        Me.pnlAddConnection.ResumeLayout(False)
        Me.pnlAddConnection.PerformLayout()
        CType(Me.picSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents picSymbol As System.Windows.Forms.PictureBox
    Friend WithEvents pnlAddConnection As System.Windows.Forms.Panel
    Friend WithEvents chkActivateConnection As System.Windows.Forms.CheckBox
    Friend WithEvents lblActivateConnection As System.Windows.Forms.Label
    Friend WithEvents tbAddConnectionName As System.Windows.Forms.TextBox
    Friend WithEvents lblAddConnection As System.Windows.Forms.Label

End Class
