<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewOrder
    Inherits CyriVikFormBase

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewOrder))
        Me.gbInstallation = New System.Windows.Forms.GroupBox()
        Me.cbxDocuOnly = New System.Windows.Forms.CheckBox()
        Me.chkBxPreset = New System.Windows.Forms.CheckBox()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.ctlInstallation = New PRIDARIX.CyriVik.Controls.Installation()
        Me.cbSupplier = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lnkReturnForm = New System.Windows.Forms.LinkLabel()
        Me.lnkWebshop = New System.Windows.Forms.LinkLabel()
        Me.rbCliqGo = New System.Windows.Forms.RadioButton()
        Me.rbRequestForSAMData = New System.Windows.Forms.RadioButton()
        Me.rbRequestForLockingPlan = New System.Windows.Forms.RadioButton()
        Me.rbReorder = New System.Windows.Forms.RadioButton()
        Me.rbSeriesLockingSystem = New System.Windows.Forms.RadioButton()
        Me.rbLockingInstallationExtension = New System.Windows.Forms.RadioButton()
        Me.rbNewLockingInstallation = New System.Windows.Forms.RadioButton()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.prbWaitingForLockchart = New System.Windows.Forms.ProgressBar()
        Me.lblWaitingForLockchart = New System.Windows.Forms.Label()
        Me.gbInstallation.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbInstallation
        '
        Me.gbInstallation.Controls.Add(Me.cbxDocuOnly)
        Me.gbInstallation.Controls.Add(Me.chkBxPreset)
        Me.gbInstallation.Controls.Add(Me.lblSupplier)
        Me.gbInstallation.Controls.Add(Me.ctlInstallation)
        Me.gbInstallation.Controls.Add(Me.cbSupplier)
        resources.ApplyResources(Me.gbInstallation, "gbInstallation")
        Me.gbInstallation.Name = "gbInstallation"
        Me.HelpProvider1.SetShowHelp(Me.gbInstallation, CType(resources.GetObject("gbInstallation.ShowHelp"), Boolean))
        Me.gbInstallation.TabStop = False
        '
        'cbxDocuOnly
        '
        resources.ApplyResources(Me.cbxDocuOnly, "cbxDocuOnly")
        Me.cbxDocuOnly.Name = "cbxDocuOnly"
        Me.HelpProvider1.SetShowHelp(Me.cbxDocuOnly, CType(resources.GetObject("cbxDocuOnly.ShowHelp"), Boolean))
        Me.cbxDocuOnly.UseVisualStyleBackColor = True
        '
        'chkBxPreset
        '
        resources.ApplyResources(Me.chkBxPreset, "chkBxPreset")
        Me.chkBxPreset.Name = "chkBxPreset"
        Me.chkBxPreset.UseVisualStyleBackColor = True
        '
        'lblSupplier
        '
        resources.ApplyResources(Me.lblSupplier, "lblSupplier")
        Me.lblSupplier.Name = "lblSupplier"
        '
        'ctlInstallation
        '
        Me.ctlInstallation.CheckSystemType = False
        resources.ApplyResources(Me.ctlInstallation, "ctlInstallation")
        Me.ctlInstallation.InEditMode = False
        Me.ctlInstallation.IsReadOnly = False
        Me.ctlInstallation.Name = "ctlInstallation"
        Me.ctlInstallation.ShowBuPanel = True
        Me.ctlInstallation.ShowEditButtons = False
        Me.HelpProvider1.SetShowHelp(Me.ctlInstallation, CType(resources.GetObject("ctlInstallation.ShowHelp"), Boolean))
        Me.ctlInstallation.ShowSiKaPanel = True
        Me.ctlInstallation.ShowSuppPanel = True
        '
        'cbSupplier
        '
        Me.cbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSupplier.FormattingEnabled = True
        resources.ApplyResources(Me.cbSupplier, "cbSupplier")
        Me.cbSupplier.Name = "cbSupplier"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lnkReturnForm)
        Me.GroupBox1.Controls.Add(Me.lnkWebshop)
        Me.GroupBox1.Controls.Add(Me.rbCliqGo)
        Me.GroupBox1.Controls.Add(Me.rbRequestForSAMData)
        Me.GroupBox1.Controls.Add(Me.rbRequestForLockingPlan)
        Me.GroupBox1.Controls.Add(Me.rbReorder)
        Me.GroupBox1.Controls.Add(Me.rbSeriesLockingSystem)
        Me.GroupBox1.Controls.Add(Me.rbLockingInstallationExtension)
        Me.GroupBox1.Controls.Add(Me.rbNewLockingInstallation)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox1, CType(resources.GetObject("GroupBox1.ShowHelp"), Boolean))
        Me.GroupBox1.TabStop = False
        '
        'lnkReturnForm
        '
        resources.ApplyResources(Me.lnkReturnForm, "lnkReturnForm")
        Me.lnkReturnForm.Name = "lnkReturnForm"
        Me.HelpProvider1.SetShowHelp(Me.lnkReturnForm, CType(resources.GetObject("lnkReturnForm.ShowHelp"), Boolean))
        Me.lnkReturnForm.TabStop = True
        '
        'lnkWebshop
        '
        resources.ApplyResources(Me.lnkWebshop, "lnkWebshop")
        Me.lnkWebshop.Name = "lnkWebshop"
        Me.lnkWebshop.TabStop = True
        '
        'rbCliqGo
        '
        resources.ApplyResources(Me.rbCliqGo, "rbCliqGo")
        Me.rbCliqGo.Name = "rbCliqGo"
        Me.HelpProvider1.SetShowHelp(Me.rbCliqGo, CType(resources.GetObject("rbCliqGo.ShowHelp"), Boolean))
        Me.rbCliqGo.UseVisualStyleBackColor = True
        '
        'rbRequestForSAMData
        '
        resources.ApplyResources(Me.rbRequestForSAMData, "rbRequestForSAMData")
        Me.rbRequestForSAMData.Name = "rbRequestForSAMData"
        Me.HelpProvider1.SetShowHelp(Me.rbRequestForSAMData, CType(resources.GetObject("rbRequestForSAMData.ShowHelp"), Boolean))
        Me.rbRequestForSAMData.UseVisualStyleBackColor = True
        '
        'rbRequestForLockingPlan
        '
        resources.ApplyResources(Me.rbRequestForLockingPlan, "rbRequestForLockingPlan")
        Me.rbRequestForLockingPlan.Name = "rbRequestForLockingPlan"
        Me.HelpProvider1.SetShowHelp(Me.rbRequestForLockingPlan, CType(resources.GetObject("rbRequestForLockingPlan.ShowHelp"), Boolean))
        Me.rbRequestForLockingPlan.UseVisualStyleBackColor = True
        '
        'rbReorder
        '
        resources.ApplyResources(Me.rbReorder, "rbReorder")
        Me.rbReorder.Name = "rbReorder"
        Me.HelpProvider1.SetShowHelp(Me.rbReorder, CType(resources.GetObject("rbReorder.ShowHelp"), Boolean))
        Me.rbReorder.UseVisualStyleBackColor = True
        '
        'rbSeriesLockingSystem
        '
        resources.ApplyResources(Me.rbSeriesLockingSystem, "rbSeriesLockingSystem")
        Me.rbSeriesLockingSystem.Name = "rbSeriesLockingSystem"
        Me.HelpProvider1.SetShowHelp(Me.rbSeriesLockingSystem, CType(resources.GetObject("rbSeriesLockingSystem.ShowHelp"), Boolean))
        Me.rbSeriesLockingSystem.UseVisualStyleBackColor = True
        '
        'rbLockingInstallationExtension
        '
        resources.ApplyResources(Me.rbLockingInstallationExtension, "rbLockingInstallationExtension")
        Me.rbLockingInstallationExtension.Name = "rbLockingInstallationExtension"
        Me.HelpProvider1.SetShowHelp(Me.rbLockingInstallationExtension, CType(resources.GetObject("rbLockingInstallationExtension.ShowHelp"), Boolean))
        Me.rbLockingInstallationExtension.UseVisualStyleBackColor = True
        '
        'rbNewLockingInstallation
        '
        resources.ApplyResources(Me.rbNewLockingInstallation, "rbNewLockingInstallation")
        Me.rbNewLockingInstallation.Checked = True
        Me.rbNewLockingInstallation.Name = "rbNewLockingInstallation"
        Me.HelpProvider1.SetShowHelp(Me.rbNewLockingInstallation, CType(resources.GetObject("rbNewLockingInstallation.ShowHelp"), Boolean))
        Me.rbNewLockingInstallation.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rbNewLockingInstallation, resources.GetString("rbNewLockingInstallation.ToolTip"))
        Me.rbNewLockingInstallation.UseVisualStyleBackColor = True
        '
        'lblHint
        '
        resources.ApplyResources(Me.lblHint, "lblHint")
        Me.lblHint.Name = "lblHint"
        Me.HelpProvider1.SetShowHelp(Me.lblHint, CType(resources.GetObject("lblHint.ShowHelp"), Boolean))
        '
        'btnCreate
        '
        resources.ApplyResources(Me.btnCreate, "btnCreate")
        Me.btnCreate.Name = "btnCreate"
        Me.HelpProvider1.SetShowHelp(Me.btnCreate, CType(resources.GetObject("btnCreate.ShowHelp"), Boolean))
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, CType(resources.GetObject("btnCancel.ShowHelp"), Boolean))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Image = My.Resources.Resources.createNewDoc
        Me.lblTitle.Name = "lblTitle"
        Me.HelpProvider1.SetShowHelp(Me.lblTitle, CType(resources.GetObject("lblTitle.ShowHelp"), Boolean))
        '
        'prbWaitingForLockchart
        '
        resources.ApplyResources(Me.prbWaitingForLockchart, "prbWaitingForLockchart")
        Me.prbWaitingForLockchart.Name = "prbWaitingForLockchart"
        '
        'lblWaitingForLockchart
        '
        resources.ApplyResources(Me.lblWaitingForLockchart, "lblWaitingForLockchart")
        Me.lblWaitingForLockchart.Name = "lblWaitingForLockchart"
        '
        'frmNewOrder
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.prbWaitingForLockchart)
        Me.Controls.Add(Me.lblWaitingForLockchart)
        Me.Controls.Add(Me.lblHint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbInstallation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewOrder"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowInTaskbar = False
        Me.gbInstallation.ResumeLayout(False)
        Me.gbInstallation.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctlInstallation As Installation
    Friend WithEvents gbInstallation As Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents btnCreate As Windows.Forms.Button
    Friend WithEvents btnCancel As Windows.Forms.Button
    Friend WithEvents rbLockingInstallationExtension As Windows.Forms.RadioButton
    Friend WithEvents rbNewLockingInstallation As Windows.Forms.RadioButton
    Friend WithEvents rbSeriesLockingSystem As Windows.Forms.RadioButton
    Friend WithEvents rbRequestForLockingPlan As Windows.Forms.RadioButton
    Friend WithEvents rbReorder As Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As Windows.Forms.ToolTip
    Friend WithEvents lblHint As Windows.Forms.Label
    Friend WithEvents HelpProvider1 As Windows.Forms.HelpProvider
    Friend WithEvents cbSupplier As Windows.Forms.ComboBox
    Friend WithEvents lblSupplier As Windows.Forms.Label
    Friend WithEvents rbRequestForSAMData As Windows.Forms.RadioButton
    Friend WithEvents rbCliqGo As Windows.Forms.RadioButton
    Friend WithEvents prbWaitingForLockchart As Windows.Forms.ProgressBar
    Friend WithEvents lblWaitingForLockchart As Windows.Forms.Label
    Friend WithEvents chkBxPreset As Windows.Forms.CheckBox
    Friend WithEvents lblTitle As Windows.Forms.Label
    Friend WithEvents cbxDocuOnly As Windows.Forms.CheckBox
    Friend WithEvents lnkWebshop As Windows.Forms.LinkLabel
    Friend WithEvents lnkReturnForm As Windows.Forms.LinkLabel
End Class
