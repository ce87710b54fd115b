Namespace Wizards.NEUExpressWizard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlNeuAnlagenWizzard01
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtrlNeuAnlagenWizzard01))
        Me.btnH = New System.Windows.Forms.Button()
        Me.btnZ = New System.Windows.Forms.Button()
        Me.btnKHZ = New System.Windows.Forms.Button()
        Me.btnGH = New System.Windows.Forms.Button()
        Me.lblH = New System.Windows.Forms.Label()
        Me.lblDescriptionH = New System.Windows.Forms.Label()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.lblKHZ = New System.Windows.Forms.Label()
        Me.lblGH = New System.Windows.Forms.Label()
        Me.lblDescriptionZ = New System.Windows.Forms.Label()
        Me.lblDescriptionKHZ = New System.Windows.Forms.Label()
        Me.lblDescriptionGH = New System.Windows.Forms.Label()
        Me.chbxSVA = New System.Windows.Forms.CheckBox()
        Me.chbxCalcOnly = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnH
        '
        resources.ApplyResources(Me.btnH, "btnH")
        Me.btnH.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnH.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.btnH.Image = My.Resources.Resources.AnlagenArt_H
        Me.btnH.Name = "btnH"
        Me.btnH.UseVisualStyleBackColor = True
        '
        'btnZ
        '
        resources.ApplyResources(Me.btnZ, "btnZ")
        Me.btnZ.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnZ.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.btnZ.Image = My.Resources.Resources.AnlagenArt_Z
        Me.btnZ.Name = "btnZ"
        Me.btnZ.UseVisualStyleBackColor = True
        '
        'btnKHZ
        '
        resources.ApplyResources(Me.btnKHZ, "btnKHZ")
        Me.btnKHZ.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnKHZ.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.btnKHZ.Image = My.Resources.Resources.AnlagenArt_KHZ
        Me.btnKHZ.Name = "btnKHZ"
        Me.btnKHZ.UseVisualStyleBackColor = True
        '
        'btnGH
        '
        resources.ApplyResources(Me.btnGH, "btnGH")
        Me.btnGH.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnGH.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.btnGH.Image = My.Resources.Resources.AnlagenArt_GH
        Me.btnGH.Name = "btnGH"
        Me.btnGH.UseVisualStyleBackColor = True
        '
        'lblH
        '
        resources.ApplyResources(Me.lblH, "lblH")
        Me.lblH.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblH.Name = "lblH"
        '
        'lblDescriptionH
        '
        resources.ApplyResources(Me.lblDescriptionH, "lblDescriptionH")
        Me.lblDescriptionH.Name = "lblDescriptionH"
        '
        'lblZ
        '
        resources.ApplyResources(Me.lblZ, "lblZ")
        Me.lblZ.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblZ.Name = "lblZ"
        '
        'lblKHZ
        '
        resources.ApplyResources(Me.lblKHZ, "lblKHZ")
        Me.lblKHZ.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblKHZ.Name = "lblKHZ"
        '
        'lblGH
        '
        resources.ApplyResources(Me.lblGH, "lblGH")
        Me.lblGH.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblGH.Name = "lblGH"
        '
        'lblDescriptionZ
        '
        resources.ApplyResources(Me.lblDescriptionZ, "lblDescriptionZ")
        Me.lblDescriptionZ.Name = "lblDescriptionZ"
        '
        'lblDescriptionKHZ
        '
        resources.ApplyResources(Me.lblDescriptionKHZ, "lblDescriptionKHZ")
        Me.lblDescriptionKHZ.Name = "lblDescriptionKHZ"
        '
        'lblDescriptionGH
        '
        resources.ApplyResources(Me.lblDescriptionGH, "lblDescriptionGH")
        Me.lblDescriptionGH.Name = "lblDescriptionGH"
        '
        'chbxSVA
        '
        resources.ApplyResources(Me.chbxSVA, "chbxSVA")
        Me.chbxSVA.Name = "chbxSVA"
        Me.chbxSVA.UseVisualStyleBackColor = True
        '
        'chbxCalcOnly
        '
        resources.ApplyResources(Me.chbxCalcOnly, "chbxCalcOnly")
        Me.chbxCalcOnly.Name = "chbxCalcOnly"
        Me.chbxCalcOnly.UseVisualStyleBackColor = True
        '
        'CtrlNeuAnlagenWizzard01
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chbxCalcOnly)
        Me.Controls.Add(Me.chbxSVA)
        Me.Controls.Add(Me.lblDescriptionGH)
        Me.Controls.Add(Me.lblDescriptionKHZ)
        Me.Controls.Add(Me.lblDescriptionZ)
        Me.Controls.Add(Me.lblDescriptionH)
        Me.Controls.Add(Me.lblGH)
        Me.Controls.Add(Me.lblKHZ)
        Me.Controls.Add(Me.lblZ)
        Me.Controls.Add(Me.lblH)
        Me.Controls.Add(Me.btnGH)
        Me.Controls.Add(Me.btnKHZ)
        Me.Controls.Add(Me.btnZ)
        Me.Controls.Add(Me.btnH)
        Me.Name = "CtrlNeuAnlagenWizzard01"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnH As System.Windows.Forms.Button
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents btnKHZ As System.Windows.Forms.Button
    Friend WithEvents btnGH As System.Windows.Forms.Button
    Friend WithEvents lblH As System.Windows.Forms.Label
    Friend WithEvents lblDescriptionH As System.Windows.Forms.Label
    Friend WithEvents lblZ As System.Windows.Forms.Label
    Friend WithEvents lblKHZ As System.Windows.Forms.Label
    Friend WithEvents lblGH As System.Windows.Forms.Label
    Friend WithEvents lblDescriptionZ As System.Windows.Forms.Label
    Friend WithEvents lblDescriptionKHZ As System.Windows.Forms.Label
    Friend WithEvents lblDescriptionGH As System.Windows.Forms.Label
    Friend WithEvents chbxSVA As System.Windows.Forms.CheckBox
    Friend WithEvents chbxCalcOnly As System.Windows.Forms.CheckBox
End Class
End Namespace
