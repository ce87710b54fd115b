Namespace Wizards.NEUExpressWizard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlNeuAnlagenWizzard03
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtrlNeuAnlagenWizzard03))
        Me.grbxPlatform = New System.Windows.Forms.GroupBox
        Me.picbxPlatform = New System.Windows.Forms.PictureBox
        Me.rbRadienProfileSW = New System.Windows.Forms.RadioButton
        Me.rbRadienProfileExtra = New System.Windows.Forms.RadioButton
        Me.rbRadienProfile = New System.Windows.Forms.RadioButton
        Me.rbRW6 = New System.Windows.Forms.RadioButton
        Me.rbD11Protec2 = New System.Windows.Forms.RadioButton
        Me.rbSK6VectorRibExtra = New System.Windows.Forms.RadioButton
        Me.rbSK6VectorRib = New System.Windows.Forms.RadioButton
        Me.rbSK6SW = New System.Windows.Forms.RadioButton
        Me.lblPlatform = New System.Windows.Forms.Label
        Me.grbxPlatform.SuspendLayout()
        CType(Me.picbxPlatform, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grbxPlatform
        '
        Me.grbxPlatform.Controls.Add(Me.picbxPlatform)
        Me.grbxPlatform.Controls.Add(Me.rbRadienProfileSW)
        Me.grbxPlatform.Controls.Add(Me.rbRadienProfileExtra)
        Me.grbxPlatform.Controls.Add(Me.rbRadienProfile)
        Me.grbxPlatform.Controls.Add(Me.rbRW6)
        Me.grbxPlatform.Controls.Add(Me.rbD11Protec2)
        Me.grbxPlatform.Controls.Add(Me.rbSK6VectorRibExtra)
        Me.grbxPlatform.Controls.Add(Me.rbSK6VectorRib)
        Me.grbxPlatform.Controls.Add(Me.rbSK6SW)
        resources.ApplyResources(Me.grbxPlatform, "grbxPlatform")
        Me.grbxPlatform.Name = "grbxPlatform"
        Me.grbxPlatform.TabStop = False
        '
        'picbxPlatform
        '
        resources.ApplyResources(Me.picbxPlatform, "picbxPlatform")
        Me.picbxPlatform.Name = "picbxPlatform"
        Me.picbxPlatform.TabStop = False
        '
        'rbRadienProfileSW
        '
        resources.ApplyResources(Me.rbRadienProfileSW, "rbRadienProfileSW")
        Me.rbRadienProfileSW.Name = "rbRadienProfileSW"
        Me.rbRadienProfileSW.TabStop = True
        Me.rbRadienProfileSW.UseVisualStyleBackColor = True
        '
        'rbRadienProfileExtra
        '
        resources.ApplyResources(Me.rbRadienProfileExtra, "rbRadienProfileExtra")
        Me.rbRadienProfileExtra.Name = "rbRadienProfileExtra"
        Me.rbRadienProfileExtra.TabStop = True
        Me.rbRadienProfileExtra.UseVisualStyleBackColor = True
        '
        'rbRadienProfile
        '
        resources.ApplyResources(Me.rbRadienProfile, "rbRadienProfile")
        Me.rbRadienProfile.Name = "rbRadienProfile"
        Me.rbRadienProfile.TabStop = True
        Me.rbRadienProfile.UseVisualStyleBackColor = True
        '
        'rbRW6
        '
        resources.ApplyResources(Me.rbRW6, "rbRW6")
        Me.rbRW6.Name = "rbRW6"
        Me.rbRW6.TabStop = True
        Me.rbRW6.UseVisualStyleBackColor = True
        '
        'rbD11Protec2
        '
        resources.ApplyResources(Me.rbD11Protec2, "rbD11Protec2")
        Me.rbD11Protec2.Name = "rbD11Protec2"
        Me.rbD11Protec2.TabStop = True
        Me.rbD11Protec2.UseVisualStyleBackColor = True
        '
        'rbSK6VectorRibExtra
        '
        resources.ApplyResources(Me.rbSK6VectorRibExtra, "rbSK6VectorRibExtra")
        Me.rbSK6VectorRibExtra.Name = "rbSK6VectorRibExtra"
        Me.rbSK6VectorRibExtra.TabStop = True
        Me.rbSK6VectorRibExtra.UseVisualStyleBackColor = True
        '
        'rbSK6VectorRib
        '
        resources.ApplyResources(Me.rbSK6VectorRib, "rbSK6VectorRib")
        Me.rbSK6VectorRib.Name = "rbSK6VectorRib"
        Me.rbSK6VectorRib.TabStop = True
        Me.rbSK6VectorRib.UseVisualStyleBackColor = True
        '
        'rbSK6SW
        '
        resources.ApplyResources(Me.rbSK6SW, "rbSK6SW")
        Me.rbSK6SW.Name = "rbSK6SW"
        Me.rbSK6SW.TabStop = True
        Me.rbSK6SW.UseVisualStyleBackColor = True
        '
        'lblPlatform
        '
        resources.ApplyResources(Me.lblPlatform, "lblPlatform")
        Me.lblPlatform.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblPlatform.Name = "lblPlatform"
        '
        'CtrlNeuAnlagenWizzard03
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblPlatform)
        Me.Controls.Add(Me.grbxPlatform)
        Me.Name = "CtrlNeuAnlagenWizzard03"
        Me.grbxPlatform.ResumeLayout(False)
        Me.grbxPlatform.PerformLayout()
        CType(Me.picbxPlatform, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grbxPlatform As System.Windows.Forms.GroupBox
    Friend WithEvents lblPlatform As System.Windows.Forms.Label
    Friend WithEvents picbxPlatform As System.Windows.Forms.PictureBox
    Friend WithEvents rbD11Protec2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSK6VectorRibExtra As System.Windows.Forms.RadioButton
    Friend WithEvents rbSK6VectorRib As System.Windows.Forms.RadioButton
    Friend WithEvents rbSK6SW As System.Windows.Forms.RadioButton
    Friend WithEvents rbRW6 As System.Windows.Forms.RadioButton
    Friend WithEvents rbRadienProfileSW As System.Windows.Forms.RadioButton
    Friend WithEvents rbRadienProfileExtra As System.Windows.Forms.RadioButton
    Friend WithEvents rbRadienProfile As System.Windows.Forms.RadioButton
End Class
End Namespace
