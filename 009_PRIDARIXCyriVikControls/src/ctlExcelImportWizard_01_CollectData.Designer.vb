<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlExcelImportWizard_01_CollectData
    Inherits Global.PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ctlExcelImportWizard_01_CollectData))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cbxVorlagen = New System.Windows.Forms.ComboBox()
        Me.lblVorlagen = New System.Windows.Forms.Label()
        Me.grpOrderType = New System.Windows.Forms.GroupBox()
        Me.lblWarnung = New System.Windows.Forms.Label()
        Me.lblAnlNr = New System.Windows.Forms.Label()
        Me.txtAnlNr = New System.Windows.Forms.TextBox()
        Me.rdbExtension = New System.Windows.Forms.RadioButton()
        Me.rdbNewOrder = New System.Windows.Forms.RadioButton()
        Me.btnOpenFile = New System.Windows.Forms.Button()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.btnCheckSPL = New System.Windows.Forms.Button()
        Me.cbxCheckBeforImport = New System.Windows.Forms.CheckBox()
        Me.grpOrderType.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "xlsx"
        '
        'cbxVorlagen
        '
        Me.cbxVorlagen.FormattingEnabled = True
        resources.ApplyResources(Me.cbxVorlagen, "cbxVorlagen")
        Me.cbxVorlagen.Name = "cbxVorlagen"
        Me.HelpProvider1.SetShowHelp(Me.cbxVorlagen, CType(resources.GetObject("cbxVorlagen.ShowHelp"), Boolean))
        '
        'lblVorlagen
        '
        Me.lblVorlagen.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.lblVorlagen, "lblVorlagen")
        Me.lblVorlagen.Name = "lblVorlagen"
        Me.HelpProvider1.SetShowHelp(Me.lblVorlagen, CType(resources.GetObject("lblVorlagen.ShowHelp"), Boolean))
        '
        'grpOrderType
        '
        resources.ApplyResources(Me.grpOrderType, "grpOrderType")
        Me.grpOrderType.Controls.Add(Me.lblWarnung)
        Me.grpOrderType.Controls.Add(Me.lblAnlNr)
        Me.grpOrderType.Controls.Add(Me.txtAnlNr)
        Me.grpOrderType.Controls.Add(Me.rdbExtension)
        Me.grpOrderType.Controls.Add(Me.rdbNewOrder)
        Me.grpOrderType.Name = "grpOrderType"
        Me.HelpProvider1.SetShowHelp(Me.grpOrderType, CType(resources.GetObject("grpOrderType.ShowHelp"), Boolean))
        Me.grpOrderType.TabStop = False
        '
        'lblWarnung
        '
        resources.ApplyResources(Me.lblWarnung, "lblWarnung")
        Me.lblWarnung.Name = "lblWarnung"
        Me.HelpProvider1.SetShowHelp(Me.lblWarnung, CType(resources.GetObject("lblWarnung.ShowHelp"), Boolean))
        '
        'lblAnlNr
        '
        resources.ApplyResources(Me.lblAnlNr, "lblAnlNr")
        Me.lblAnlNr.Name = "lblAnlNr"
        Me.HelpProvider1.SetShowHelp(Me.lblAnlNr, CType(resources.GetObject("lblAnlNr.ShowHelp"), Boolean))
        '
        'txtAnlNr
        '
        Me.txtAnlNr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        resources.ApplyResources(Me.txtAnlNr, "txtAnlNr")
        Me.txtAnlNr.Name = "txtAnlNr"
        Me.HelpProvider1.SetShowHelp(Me.txtAnlNr, CType(resources.GetObject("txtAnlNr.ShowHelp"), Boolean))
        '
        'rdbExtension
        '
        resources.ApplyResources(Me.rdbExtension, "rdbExtension")
        Me.rdbExtension.Name = "rdbExtension"
        Me.HelpProvider1.SetShowHelp(Me.rdbExtension, CType(resources.GetObject("rdbExtension.ShowHelp"), Boolean))
        Me.rdbExtension.TabStop = True
        Me.rdbExtension.UseVisualStyleBackColor = True
        '
        'rdbNewOrder
        '
        resources.ApplyResources(Me.rdbNewOrder, "rdbNewOrder")
        Me.rdbNewOrder.Checked = True
        Me.rdbNewOrder.Name = "rdbNewOrder"
        Me.HelpProvider1.SetShowHelp(Me.rdbNewOrder, CType(resources.GetObject("rdbNewOrder.ShowHelp"), Boolean))
        Me.rdbNewOrder.TabStop = True
        Me.rdbNewOrder.UseVisualStyleBackColor = True
        '
        'btnOpenFile
        '
        resources.ApplyResources(Me.btnOpenFile, "btnOpenFile")
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.HelpProvider1.SetShowHelp(Me.btnOpenFile, CType(resources.GetObject("btnOpenFile.ShowHelp"), Boolean))
        Me.btnOpenFile.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        resources.ApplyResources(Me.txtPath, "txtPath")
        Me.txtPath.Name = "txtPath"
        Me.HelpProvider1.SetShowHelp(Me.txtPath, CType(resources.GetObject("txtPath.ShowHelp"), Boolean))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.HelpProvider1.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        Me.HelpProvider1.SetShowHelp(Me.lblMessage, CType(resources.GetObject("lblMessage.ShowHelp"), Boolean))
        '
        'btnCheckSPL
        '
        resources.ApplyResources(Me.btnCheckSPL, "btnCheckSPL")
        Me.HelpProvider1.SetHelpString(Me.btnCheckSPL, resources.GetString("btnCheckSPL.HelpString"))
        Me.btnCheckSPL.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.CheckList
        Me.btnCheckSPL.Name = "btnCheckSPL"
        Me.HelpProvider1.SetShowHelp(Me.btnCheckSPL, CType(resources.GetObject("btnCheckSPL.ShowHelp"), Boolean))
        Me.btnCheckSPL.UseVisualStyleBackColor = True
        '
        'cbxCheckBeforImport
        '
        resources.ApplyResources(Me.cbxCheckBeforImport, "cbxCheckBeforImport")
        Me.cbxCheckBeforImport.Checked = True
        Me.cbxCheckBeforImport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxCheckBeforImport.Name = "cbxCheckBeforImport"
        Me.cbxCheckBeforImport.UseVisualStyleBackColor = True
        '
        'ctlExcelImportWizard_01_CollectData
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.cbxCheckBeforImport)
        Me.Controls.Add(Me.cbxVorlagen)
        Me.Controls.Add(Me.lblVorlagen)
        Me.Controls.Add(Me.grpOrderType)
        Me.Controls.Add(Me.btnCheckSPL)
        Me.Controls.Add(Me.btnOpenFile)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMessage)
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.Name = "ctlExcelImportWizard_01_CollectData"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.grpOrderType.ResumeLayout(False)
        Me.grpOrderType.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents grpOrderType As System.Windows.Forms.GroupBox
    Friend WithEvents rdbExtension As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNewOrder As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblAnlNr As System.Windows.Forms.Label
    Friend WithEvents txtAnlNr As System.Windows.Forms.TextBox
    Friend WithEvents lblWarnung As System.Windows.Forms.Label
    Private WithEvents lblVorlagen As System.Windows.Forms.Label
    Private WithEvents cbxVorlagen As System.Windows.Forms.ComboBox
    Friend WithEvents btnCheckSPL As System.Windows.Forms.Button
    Friend WithEvents cbxCheckBeforImport As System.Windows.Forms.CheckBox

End Class
