<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctlKwdImportWizard_03_Finish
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
        Me.picSymbol = New System.Windows.Forms.PictureBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        CType(Me.picSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picSymbol
        '
        Me.picSymbol.Location = New System.Drawing.Point(15, 16)
        Me.picSymbol.Name = "picSymbol"
        Me.picSymbol.Size = New System.Drawing.Size(64, 64)
        Me.picSymbol.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblMessage.Location = New System.Drawing.Point(92, 16)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(339, 120)
        '
        'ctlKwdImportWizard_03_Finish
        '
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.picSymbol)
        Me.Name = "ctlKwdImportWizard_03_Finish"
        Me.Size = New System.Drawing.Size(446, 200)
        CType(Me.picSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents picSymbol As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label

End Class
