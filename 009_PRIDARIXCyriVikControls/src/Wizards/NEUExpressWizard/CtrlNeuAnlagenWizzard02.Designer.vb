Namespace Wizards.NEUExpressWizard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlNeuAnlagenWizzard02
    Inherits AdvancedControls.WizardControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtrlNeuAnlagenWizzard02))
        Me.picbxAnlArt = New System.Windows.Forms.PictureBox()
        Me.lblDescrCommonCC = New System.Windows.Forms.Label()
        Me.lblCommonCC = New System.Windows.Forms.Label()
        Me.cbxCommonCC = New System.Windows.Forms.CheckBox()
        Me.grbxCommonCC = New System.Windows.Forms.GroupBox()
        Me.grbxNoOfGroups = New System.Windows.Forms.GroupBox()
        Me.nbxNoOfGroups = New System.Windows.Forms.NumericUpDown()
        Me.lblDescrNoOfGroups = New System.Windows.Forms.Label()
        Me.lblNoOfGroups = New System.Windows.Forms.Label()
        Me.grbxNoOfCyl = New System.Windows.Forms.GroupBox()
        Me.nbxNoOfCyl = New System.Windows.Forms.NumericUpDown()
        Me.lblDescrNoOfCyl = New System.Windows.Forms.Label()
        Me.lblNoOfCyl = New System.Windows.Forms.Label()
        Me.grbxCCperGroup = New System.Windows.Forms.GroupBox()
        Me.lblDescrCCperGroup = New System.Windows.Forms.Label()
        Me.lblCCperGroup = New System.Windows.Forms.Label()
        Me.cbxCCperGroup = New System.Windows.Forms.CheckBox()
        Me.lblInstType = New System.Windows.Forms.Label()
        Me.grbxZUE = New System.Windows.Forms.GroupBox()
        Me.rbAllCylinders = New System.Windows.Forms.RadioButton()
        Me.rbOnlyCC = New System.Windows.Forms.RadioButton()
        Me.lblZUE = New System.Windows.Forms.Label()
        CType(Me.picbxAnlArt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbxCommonCC.SuspendLayout()
        Me.grbxNoOfGroups.SuspendLayout()
        CType(Me.nbxNoOfGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbxNoOfCyl.SuspendLayout()
        CType(Me.nbxNoOfCyl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbxCCperGroup.SuspendLayout()
        Me.grbxZUE.SuspendLayout()
        Me.SuspendLayout()
        '
        'picbxAnlArt
        '
        Me.picbxAnlArt.Image = My.Resources.Resources.AnlagenStruktur_H
        resources.ApplyResources(Me.picbxAnlArt, "picbxAnlArt")
        Me.picbxAnlArt.InitialImage = My.Resources.Resources.AnlagenStruktur_H
        Me.picbxAnlArt.Name = "picbxAnlArt"
        Me.picbxAnlArt.TabStop = False
        '
        'lblDescrCommonCC
        '
        resources.ApplyResources(Me.lblDescrCommonCC, "lblDescrCommonCC")
        Me.lblDescrCommonCC.Name = "lblDescrCommonCC"
        '
        'lblCommonCC
        '
        resources.ApplyResources(Me.lblCommonCC, "lblCommonCC")
        Me.lblCommonCC.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblCommonCC.Name = "lblCommonCC"
        '
        'cbxCommonCC
        '
        resources.ApplyResources(Me.cbxCommonCC, "cbxCommonCC")
        Me.cbxCommonCC.Name = "cbxCommonCC"
        Me.cbxCommonCC.UseVisualStyleBackColor = True
        '
        'grbxCommonCC
        '
        Me.grbxCommonCC.Controls.Add(Me.lblDescrCommonCC)
        Me.grbxCommonCC.Controls.Add(Me.lblCommonCC)
        Me.grbxCommonCC.Controls.Add(Me.cbxCommonCC)
        resources.ApplyResources(Me.grbxCommonCC, "grbxCommonCC")
        Me.grbxCommonCC.Name = "grbxCommonCC"
        Me.grbxCommonCC.TabStop = False
        '
        'grbxNoOfGroups
        '
        Me.grbxNoOfGroups.Controls.Add(Me.nbxNoOfGroups)
        Me.grbxNoOfGroups.Controls.Add(Me.lblDescrNoOfGroups)
        Me.grbxNoOfGroups.Controls.Add(Me.lblNoOfGroups)
        resources.ApplyResources(Me.grbxNoOfGroups, "grbxNoOfGroups")
        Me.grbxNoOfGroups.Name = "grbxNoOfGroups"
        Me.grbxNoOfGroups.TabStop = False
        '
        'nbxNoOfGroups
        '
        Me.nbxNoOfGroups.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.nbxNoOfGroups, "nbxNoOfGroups")
        Me.nbxNoOfGroups.Name = "nbxNoOfGroups"
        '
        'lblDescrNoOfGroups
        '
        resources.ApplyResources(Me.lblDescrNoOfGroups, "lblDescrNoOfGroups")
        Me.lblDescrNoOfGroups.Name = "lblDescrNoOfGroups"
        '
        'lblNoOfGroups
        '
        resources.ApplyResources(Me.lblNoOfGroups, "lblNoOfGroups")
        Me.lblNoOfGroups.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblNoOfGroups.Name = "lblNoOfGroups"
        '
        'grbxNoOfCyl
        '
        Me.grbxNoOfCyl.Controls.Add(Me.nbxNoOfCyl)
        Me.grbxNoOfCyl.Controls.Add(Me.lblDescrNoOfCyl)
        Me.grbxNoOfCyl.Controls.Add(Me.lblNoOfCyl)
        resources.ApplyResources(Me.grbxNoOfCyl, "grbxNoOfCyl")
        Me.grbxNoOfCyl.Name = "grbxNoOfCyl"
        Me.grbxNoOfCyl.TabStop = False
        '
        'nbxNoOfCyl
        '
        Me.nbxNoOfCyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.nbxNoOfCyl, "nbxNoOfCyl")
        Me.nbxNoOfCyl.Name = "nbxNoOfCyl"
        '
        'lblDescrNoOfCyl
        '
        resources.ApplyResources(Me.lblDescrNoOfCyl, "lblDescrNoOfCyl")
        Me.lblDescrNoOfCyl.Name = "lblDescrNoOfCyl"
        '
        'lblNoOfCyl
        '
        resources.ApplyResources(Me.lblNoOfCyl, "lblNoOfCyl")
        Me.lblNoOfCyl.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblNoOfCyl.Name = "lblNoOfCyl"
        '
        'grbxCCperGroup
        '
        Me.grbxCCperGroup.Controls.Add(Me.lblDescrCCperGroup)
        Me.grbxCCperGroup.Controls.Add(Me.lblCCperGroup)
        Me.grbxCCperGroup.Controls.Add(Me.cbxCCperGroup)
        resources.ApplyResources(Me.grbxCCperGroup, "grbxCCperGroup")
        Me.grbxCCperGroup.Name = "grbxCCperGroup"
        Me.grbxCCperGroup.TabStop = False
        '
        'lblDescrCCperGroup
        '
        resources.ApplyResources(Me.lblDescrCCperGroup, "lblDescrCCperGroup")
        Me.lblDescrCCperGroup.Name = "lblDescrCCperGroup"
        '
        'lblCCperGroup
        '
        resources.ApplyResources(Me.lblCCperGroup, "lblCCperGroup")
        Me.lblCCperGroup.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblCCperGroup.Name = "lblCCperGroup"
        '
        'cbxCCperGroup
        '
        resources.ApplyResources(Me.cbxCCperGroup, "cbxCCperGroup")
        Me.cbxCCperGroup.Name = "cbxCCperGroup"
        Me.cbxCCperGroup.UseVisualStyleBackColor = True
        '
        'lblInstType
        '
        resources.ApplyResources(Me.lblInstType, "lblInstType")
        Me.lblInstType.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblInstType.Name = "lblInstType"
        '
        'grbxZUE
        '
        Me.grbxZUE.Controls.Add(Me.rbAllCylinders)
        Me.grbxZUE.Controls.Add(Me.rbOnlyCC)
        Me.grbxZUE.Controls.Add(Me.lblZUE)
        resources.ApplyResources(Me.grbxZUE, "grbxZUE")
        Me.grbxZUE.Name = "grbxZUE"
        Me.grbxZUE.TabStop = False
        '
        'rbAllCylinders
        '
        resources.ApplyResources(Me.rbAllCylinders, "rbAllCylinders")
        Me.rbAllCylinders.Name = "rbAllCylinders"
        Me.rbAllCylinders.UseVisualStyleBackColor = True
        '
        'rbOnlyCC
        '
        resources.ApplyResources(Me.rbOnlyCC, "rbOnlyCC")
        Me.rbOnlyCC.Checked = True
        Me.rbOnlyCC.Name = "rbOnlyCC"
        Me.rbOnlyCC.TabStop = True
        Me.rbOnlyCC.UseVisualStyleBackColor = True
        '
        'lblZUE
        '
        resources.ApplyResources(Me.lblZUE, "lblZUE")
        Me.lblZUE.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblZUE.Name = "lblZUE"
        '
        'CtrlNeuAnlagenWizzard02
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grbxNoOfCyl)
        Me.Controls.Add(Me.grbxNoOfGroups)
        Me.Controls.Add(Me.lblInstType)
        Me.Controls.Add(Me.grbxCCperGroup)
        Me.Controls.Add(Me.grbxZUE)
        Me.Controls.Add(Me.grbxCommonCC)
        Me.Controls.Add(Me.picbxAnlArt)
        Me.Name = "CtrlNeuAnlagenWizzard02"
        CType(Me.picbxAnlArt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbxCommonCC.ResumeLayout(False)
        Me.grbxCommonCC.PerformLayout()
        Me.grbxNoOfGroups.ResumeLayout(False)
        Me.grbxNoOfGroups.PerformLayout()
        CType(Me.nbxNoOfGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbxNoOfCyl.ResumeLayout(False)
        Me.grbxNoOfCyl.PerformLayout()
        CType(Me.nbxNoOfCyl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbxCCperGroup.ResumeLayout(False)
        Me.grbxCCperGroup.PerformLayout()
        Me.grbxZUE.ResumeLayout(False)
        Me.grbxZUE.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents picbxAnlArt As PictureBox
    Friend WithEvents lblDescrCommonCC As Label
    Friend WithEvents lblCommonCC As Label
    Friend WithEvents cbxCommonCC As CheckBox
    Friend WithEvents grbxCommonCC As GroupBox
    Friend WithEvents grbxNoOfGroups As GroupBox
    Friend WithEvents nbxNoOfGroups As NumericUpDown
    Friend WithEvents lblDescrNoOfGroups As Label
    Friend WithEvents lblNoOfGroups As Label
    Friend WithEvents grbxNoOfCyl As GroupBox
    Friend WithEvents nbxNoOfCyl As NumericUpDown
    Friend WithEvents lblDescrNoOfCyl As Label
    Friend WithEvents lblNoOfCyl As Label
    Friend WithEvents grbxCCperGroup As GroupBox
    Friend WithEvents lblDescrCCperGroup As Label
    Friend WithEvents lblCCperGroup As Label
    Friend WithEvents cbxCCperGroup As CheckBox
    Friend WithEvents lblInstType As Label
    Friend WithEvents grbxZUE As GroupBox
    Friend WithEvents rbAllCylinders As RadioButton
    Friend WithEvents rbOnlyCC As RadioButton
    Friend WithEvents lblZUE As Label
End Class
End Namespace
