<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBInstall_01_Welcome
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBInstall_01_Welcome))
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.chkExpert = New System.Windows.Forms.CheckBox()
        Me.picDatabase = New System.Windows.Forms.PictureBox()
        CType(Me.picDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblWelcome
        '
        resources.ApplyResources(Me.lblWelcome, "lblWelcome")
        Me.lblWelcome.Name = "lblWelcome"
        '
        'chkExpert
        '
        resources.ApplyResources(Me.chkExpert, "chkExpert")
        Me.chkExpert.Name = "chkExpert"
        Me.chkExpert.UseVisualStyleBackColor = True
        '
        'picDatabase
        '
        Me.picDatabase.Image = My.Resources.Resources.Import_256x256
        resources.ApplyResources(Me.picDatabase, "picDatabase")
        Me.picDatabase.Name = "picDatabase"
        Me.picDatabase.TabStop = False
        '
        'DBInstall_01_Welcome
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.chkExpert)
        Me.Controls.Add(Me.lblWelcome)
        Me.Controls.Add(Me.picDatabase)
        Me.Name = "DBInstall_01_Welcome"
        CType(Me.picDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents picDatabase As System.Windows.Forms.PictureBox
    Friend WithEvents chkExpert As System.Windows.Forms.CheckBox

End Class
