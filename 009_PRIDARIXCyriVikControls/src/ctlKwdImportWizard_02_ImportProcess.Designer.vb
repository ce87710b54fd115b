<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctlKwdImportWizard_02_ImportProcess
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.prgProgress = New System.Windows.Forms.ProgressBar()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'prgProgress
        '
        Me.prgProgress.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.prgProgress.Location = New System.Drawing.Point(15, 40)
        Me.prgProgress.Name = "prgProgress"
        Me.prgProgress.Size = New System.Drawing.Size(416, 23)
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(12, 72)
        Me.lblProgress.Name = "lblProgress"
        '
        'ctlKwdImportWizard_02_ImportProcess
        '
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.prgProgress)
        Me.Name = "ctlKwdImportWizard_02_ImportProcess"
        Me.Size = New System.Drawing.Size(446, 200)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents prgProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress As System.Windows.Forms.Label

End Class
