Namespace Wizards.NEUExpressWizard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlNeuAnlagenWizzard04
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'UserControl1 overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtrlNeuAnlagenWizzard04))
        Me.lblKNF = New System.Windows.Forms.Label()
        Me.lblL = New System.Windows.Forms.Label()
        Me.lblOF = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.grbxKNF = New System.Windows.Forms.GroupBox()
        Me.drbxKNF = New System.Windows.Forms.ComboBox()
        Me.grbxL = New System.Windows.Forms.GroupBox()
        Me.txtbxLB = New System.Windows.Forms.TextBox()
        Me.txtbxLA = New System.Windows.Forms.TextBox()
        Me.lblLA = New System.Windows.Forms.Label()
        Me.lblLB = New System.Windows.Forms.Label()
        Me.grbxOF = New System.Windows.Forms.GroupBox()
        Me.rbMP = New System.Windows.Forms.RadioButton()
        Me.rbMG = New System.Windows.Forms.RadioButton()
        Me.rbMV = New System.Windows.Forms.RadioButton()
        Me.grbxProduct = New System.Windows.Forms.GroupBox()
        Me.pctbxHZ = New System.Windows.Forms.PictureBox()
        Me.pctbxKNF = New System.Windows.Forms.PictureBox()
        Me.pctbxDZ = New System.Windows.Forms.PictureBox()
        Me.rbKNF = New System.Windows.Forms.RadioButton()
        Me.rbHZ = New System.Windows.Forms.RadioButton()
        Me.rbDZ = New System.Windows.Forms.RadioButton()
        Me.rbNoArticle = New System.Windows.Forms.RadioButton()
        Me.KnaufImaList = New System.Windows.Forms.ImageList(Me.components)
        Me.rbCS = New System.Windows.Forms.RadioButton()
        Me.grbxKNF.SuspendLayout
        Me.grbxL.SuspendLayout
        Me.grbxOF.SuspendLayout
        Me.grbxProduct.SuspendLayout
        CType(Me.pctbxHZ,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.pctbxKNF,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.pctbxDZ,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'lblKNF
        '
        resources.ApplyResources(Me.lblKNF, "lblKNF")
        Me.lblKNF.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblKNF.Name = "lblKNF"
        '
        'lblL
        '
        resources.ApplyResources(Me.lblL, "lblL")
        Me.lblL.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblL.Name = "lblL"
        '
        'lblOF
        '
        resources.ApplyResources(Me.lblOF, "lblOF")
        Me.lblOF.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblOF.Name = "lblOF"
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblType.Name = "lblType"
        '
        'grbxKNF
        '
        Me.grbxKNF.Controls.Add(Me.drbxKNF)
        resources.ApplyResources(Me.grbxKNF, "grbxKNF")
        Me.grbxKNF.Name = "grbxKNF"
        Me.grbxKNF.TabStop = false
        '
        'drbxKNF
        '
        Me.drbxKNF.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.drbxKNF, "drbxKNF")
        Me.drbxKNF.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.drbxKNF.FormattingEnabled = true
        Me.drbxKNF.Name = "drbxKNF"
        '
        'grbxL
        '
        Me.grbxL.Controls.Add(Me.txtbxLB)
        Me.grbxL.Controls.Add(Me.txtbxLA)
        Me.grbxL.Controls.Add(Me.lblLA)
        Me.grbxL.Controls.Add(Me.lblLB)
        resources.ApplyResources(Me.grbxL, "grbxL")
        Me.grbxL.Name = "grbxL"
        Me.grbxL.TabStop = false
        '
        'txtbxLB
        '
        resources.ApplyResources(Me.txtbxLB, "txtbxLB")
        Me.txtbxLB.Name = "txtbxLB"
        '
        'txtbxLA
        '
        resources.ApplyResources(Me.txtbxLA, "txtbxLA")
        Me.txtbxLA.Name = "txtbxLA"
        '
        'lblLA
        '
        resources.ApplyResources(Me.lblLA, "lblLA")
        Me.lblLA.BackColor = System.Drawing.SystemColors.Control
        Me.lblLA.Name = "lblLA"
        '
        'lblLB
        '
        resources.ApplyResources(Me.lblLB, "lblLB")
        Me.lblLB.BackColor = System.Drawing.SystemColors.Control
        Me.lblLB.Name = "lblLB"
        '
        'grbxOF
        '
        Me.grbxOF.Controls.Add(Me.rbCS)
        Me.grbxOF.Controls.Add(Me.rbMP)
        Me.grbxOF.Controls.Add(Me.rbMG)
        Me.grbxOF.Controls.Add(Me.rbMV)
        resources.ApplyResources(Me.grbxOF, "grbxOF")
        Me.grbxOF.Name = "grbxOF"
        Me.grbxOF.TabStop = false
        '
        'rbMP
        '
        resources.ApplyResources(Me.rbMP, "rbMP")
        Me.rbMP.Name = "rbMP"
        Me.rbMP.UseVisualStyleBackColor = true
        '
        'rbMG
        '
        resources.ApplyResources(Me.rbMG, "rbMG")
        Me.rbMG.Name = "rbMG"
        Me.rbMG.UseVisualStyleBackColor = true
        '
        'rbMV
        '
        resources.ApplyResources(Me.rbMV, "rbMV")
        Me.rbMV.Name = "rbMV"
        Me.rbMV.UseVisualStyleBackColor = true
        '
        'grbxProduct
        '
        Me.grbxProduct.Controls.Add(Me.pctbxHZ)
        Me.grbxProduct.Controls.Add(Me.pctbxKNF)
        Me.grbxProduct.Controls.Add(Me.pctbxDZ)
        Me.grbxProduct.Controls.Add(Me.rbKNF)
        Me.grbxProduct.Controls.Add(Me.rbHZ)
        Me.grbxProduct.Controls.Add(Me.rbDZ)
        Me.grbxProduct.Controls.Add(Me.rbNoArticle)
        Me.grbxProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.grbxProduct, "grbxProduct")
        Me.grbxProduct.Name = "grbxProduct"
        Me.grbxProduct.TabStop = false
        '
        'pctbxHZ
        '
        Me.pctbxHZ.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.HZ_532_jpg
        resources.ApplyResources(Me.pctbxHZ, "pctbxHZ")
        Me.pctbxHZ.Name = "pctbxHZ"
        Me.pctbxHZ.TabStop = false
        '
        'pctbxKNF
        '
        Me.pctbxKNF.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.KNF_534KNK
        resources.ApplyResources(Me.pctbxKNF, "pctbxKNF")
        Me.pctbxKNF.Name = "pctbxKNF"
        Me.pctbxKNF.TabStop = false
        '
        'pctbxDZ
        '
        Me.pctbxDZ.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.DZ_531_jpg
        resources.ApplyResources(Me.pctbxDZ, "pctbxDZ")
        Me.pctbxDZ.Name = "pctbxDZ"
        Me.pctbxDZ.TabStop = false
        '
        'rbKNF
        '
        resources.ApplyResources(Me.rbKNF, "rbKNF")
        Me.rbKNF.Name = "rbKNF"
        Me.rbKNF.UseVisualStyleBackColor = true
        '
        'rbHZ
        '
        resources.ApplyResources(Me.rbHZ, "rbHZ")
        Me.rbHZ.Name = "rbHZ"
        Me.rbHZ.UseVisualStyleBackColor = true
        '
        'rbDZ
        '
        resources.ApplyResources(Me.rbDZ, "rbDZ")
        Me.rbDZ.Name = "rbDZ"
        Me.rbDZ.UseVisualStyleBackColor = true
        '
        'rbNoArticle
        '
        resources.ApplyResources(Me.rbNoArticle, "rbNoArticle")
        Me.rbNoArticle.Name = "rbNoArticle"
        Me.rbNoArticle.UseVisualStyleBackColor = true
        '
        'KnaufImaList
        '
        Me.KnaufImaList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        resources.ApplyResources(Me.KnaufImaList, "KnaufImaList")
        Me.KnaufImaList.TransparentColor = System.Drawing.Color.Transparent
        '
        'rbCS
        '
        resources.ApplyResources(Me.rbCS, "rbCS")
        Me.rbCS.Name = "rbCS"
        Me.rbCS.UseVisualStyleBackColor = true
        '
        'CtrlNeuAnlagenWizzard04
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblKNF)
        Me.Controls.Add(Me.lblL)
        Me.Controls.Add(Me.lblOF)
        Me.Controls.Add(Me.grbxProduct)
        Me.Controls.Add(Me.grbxOF)
        Me.Controls.Add(Me.grbxKNF)
        Me.Controls.Add(Me.grbxL)
        Me.Name = "CtrlNeuAnlagenWizzard04"
        Me.grbxKNF.ResumeLayout(false)
        Me.grbxL.ResumeLayout(false)
        Me.grbxL.PerformLayout
        Me.grbxOF.ResumeLayout(false)
        Me.grbxOF.PerformLayout
        Me.grbxProduct.ResumeLayout(false)
        Me.grbxProduct.PerformLayout
        CType(Me.pctbxHZ,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pctbxKNF,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pctbxDZ,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents rbHZ As System.Windows.Forms.RadioButton
    Friend WithEvents rbDZ As System.Windows.Forms.RadioButton
    Friend WithEvents rbKNF As System.Windows.Forms.RadioButton
    Friend WithEvents rbNoArticle As System.Windows.Forms.RadioButton
    Friend WithEvents grbxL As System.Windows.Forms.GroupBox
    Friend WithEvents txtbxLB As System.Windows.Forms.TextBox
    Friend WithEvents lblLA As System.Windows.Forms.Label
    Friend WithEvents txtbxLA As System.Windows.Forms.TextBox
    Friend WithEvents lblLB As System.Windows.Forms.Label
    Friend WithEvents grbxOF As System.Windows.Forms.GroupBox
    Friend WithEvents rbMP As System.Windows.Forms.RadioButton
    Friend WithEvents rbMG As System.Windows.Forms.RadioButton
    Friend WithEvents rbMV As System.Windows.Forms.RadioButton
    Friend WithEvents grbxProduct As System.Windows.Forms.GroupBox
    Friend WithEvents drbxKNF As System.Windows.Forms.ComboBox
    Friend WithEvents lblL As System.Windows.Forms.Label
    Friend WithEvents lblOF As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblKNF As System.Windows.Forms.Label
    Friend WithEvents grbxKNF As System.Windows.Forms.GroupBox
    Friend WithEvents pctbxHZ As System.Windows.Forms.PictureBox
    Friend WithEvents pctbxKNF As System.Windows.Forms.PictureBox
    Friend WithEvents pctbxDZ As System.Windows.Forms.PictureBox
    Friend WithEvents KnaufImaList As System.Windows.Forms.ImageList
    Friend WithEvents rbCS As System.Windows.Forms.RadioButton


End Class
End Namespace
