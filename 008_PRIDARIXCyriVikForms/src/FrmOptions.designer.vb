<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOptions
    Inherits PRIDARIX.CyriVik.Controls.CyriVikFormBase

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOptions))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnChangeLogo = New System.Windows.Forms.Button
        Me.btnResetLogo = New System.Windows.Forms.Button
        Me.cbxCompressSPL = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.tbpExtras = New System.Windows.Forms.TabPage
        Me.lblPrintBackGround = New System.Windows.Forms.Label
        Me.txtPrintBackground = New System.Windows.Forms.TextBox
        Me.grbxHBN = New System.Windows.Forms.GroupBox
        Me.NumberGenerator1 = New PRIDARIX.CyriVik.Controls.UserData.NumberGenerator
        Me.cbxUseHBNgeneration = New System.Windows.Forms.CheckBox
        Me.lblPrintLogo = New System.Windows.Forms.Label
        Me.pbxLogo = New System.Windows.Forms.PictureBox
        Me.tbpDatabase = New System.Windows.Forms.TabPage
        Me.lnkTeamViewer = New System.Windows.Forms.LinkLabel
        Me.grpDataExport = New System.Windows.Forms.GroupBox
        Me.txtAutoBackupPath = New System.Windows.Forms.TextBox
        Me.txtCIPExportPath = New System.Windows.Forms.TextBox
        Me.txtXMLExportPath = New System.Windows.Forms.TextBox
        Me.cbxCompressOnSend = New System.Windows.Forms.CheckBox
        Me.cbxCIPExport = New System.Windows.Forms.CheckBox
        Me.cbxAutoBackup = New System.Windows.Forms.CheckBox
        Me.cbxXMLExport = New System.Windows.Forms.CheckBox
        Me.btnCreateDatabase = New System.Windows.Forms.Button
        Me.DatabaseConnections1 = New PRIDARIX.CyriVik.Controls.UserData.DatabaseConnections
        Me.tbpApplication = New System.Windows.Forms.TabPage
        Me.grpOthers = New System.Windows.Forms.GroupBox
        Me.cbCatalogUpdateFrequency = New System.Windows.Forms.ComboBox
        Me.lblCatalogUpdateFrequency = New System.Windows.Forms.Label
        Me.txtRuePerMail = New System.Windows.Forms.TextBox
        Me.cbxRuePerMail = New System.Windows.Forms.CheckBox
        Me.cbxTranslateEngSikastring = New System.Windows.Forms.CheckBox
        Me.cbxShowTips = New System.Windows.Forms.CheckBox
        Me.cbxALA = New System.Windows.Forms.CheckBox
        Me.lblApplicationInfo = New System.Windows.Forms.Label
        Me.grpWebServices = New System.Windows.Forms.GroupBox
        Me.lnkResoreDefaultWS = New System.Windows.Forms.LinkLabel
        Me.lblClientWS = New System.Windows.Forms.Label
        Me.txtClientWebService = New System.Windows.Forms.TextBox
        Me.chkConfirmWebServices = New System.Windows.Forms.CheckBox
        Me.grpLogging = New System.Windows.Forms.GroupBox
        Me.lblLogLevel = New System.Windows.Forms.Label
        Me.cmbLogLevel = New System.Windows.Forms.ComboBox
        Me.cbxAutoErrorReports = New System.Windows.Forms.CheckBox
        Me.grpInterface = New System.Windows.Forms.GroupBox
        Me.cmbLanguage = New System.Windows.Forms.ComboBox
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.tbpFirm = New System.Windows.Forms.TabPage
        Me.LnkHelpResetAuthentication = New System.Windows.Forms.LinkLabel
        Me.BtnResetAuthentication = New System.Windows.Forms.Button
        Me.FirmData1 = New PRIDARIX.CyriVik.Controls.UserData.FirmData
        Me.tbpUserData = New System.Windows.Forms.TabPage
        Me.chkNewsLetterOk = New System.Windows.Forms.CheckBox
        Me.chkSaveLoginname = New System.Windows.Forms.CheckBox
        Me.lblChangePassword = New System.Windows.Forms.LinkLabel
        Me.UserData1 = New PRIDARIX.CyriVik.Controls.UserData.UserDataControl
        Me.tbcContainer = New System.Windows.Forms.TabControl
        Me.lblTitle = New System.Windows.Forms.Label
        Me.tbpExtras.SuspendLayout()
        Me.grbxHBN.SuspendLayout()
        CType(Me.pbxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpDatabase.SuspendLayout()
        Me.grpDataExport.SuspendLayout()
        Me.tbpApplication.SuspendLayout()
        Me.grpOthers.SuspendLayout()
        Me.grpWebServices.SuspendLayout()
        Me.grpLogging.SuspendLayout()
        Me.grpInterface.SuspendLayout()
        Me.tbpFirm.SuspendLayout()
        Me.tbpUserData.SuspendLayout()
        Me.tbcContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnChangeLogo
        '
        resources.ApplyResources(Me.btnChangeLogo, "btnChangeLogo")
        Me.btnChangeLogo.Name = "btnChangeLogo"
        Me.HelpProvider1.SetShowHelp(Me.btnChangeLogo, CType(resources.GetObject("btnChangeLogo.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnChangeLogo, resources.GetString("btnChangeLogo.ToolTip"))
        Me.btnChangeLogo.UseVisualStyleBackColor = True
        '
        'btnResetLogo
        '
        Me.btnResetLogo.Image = Global.PRIDARIX.CyriVik.Forms.My.Resources.Resources.DeleteSmall
        resources.ApplyResources(Me.btnResetLogo, "btnResetLogo")
        Me.btnResetLogo.Name = "btnResetLogo"
        Me.HelpProvider1.SetShowHelp(Me.btnResetLogo, CType(resources.GetObject("btnResetLogo.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnResetLogo, resources.GetString("btnResetLogo.ToolTip"))
        Me.btnResetLogo.UseVisualStyleBackColor = True
        '
        'cbxCompressSPL
        '
        resources.ApplyResources(Me.cbxCompressSPL, "cbxCompressSPL")
        Me.cbxCompressSPL.Name = "cbxCompressSPL"
        Me.HelpProvider1.SetShowHelp(Me.cbxCompressSPL, CType(resources.GetObject("cbxCompressSPL.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.cbxCompressSPL, resources.GetString("cbxCompressSPL.ToolTip"))
        Me.cbxCompressSPL.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, CType(resources.GetObject("btnCancel.ShowHelp"), Boolean))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.HelpProvider1.SetShowHelp(Me.btnOK, CType(resources.GetObject("btnOK.ShowHelp"), Boolean))
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'tbpExtras
        '
        Me.tbpExtras.Controls.Add(Me.lblPrintBackGround)
        Me.tbpExtras.Controls.Add(Me.txtPrintBackground)
        Me.tbpExtras.Controls.Add(Me.grbxHBN)
        Me.tbpExtras.Controls.Add(Me.lblPrintLogo)
        Me.tbpExtras.Controls.Add(Me.btnResetLogo)
        Me.tbpExtras.Controls.Add(Me.btnChangeLogo)
        Me.tbpExtras.Controls.Add(Me.pbxLogo)
        resources.ApplyResources(Me.tbpExtras, "tbpExtras")
        Me.tbpExtras.Name = "tbpExtras"
        Me.HelpProvider1.SetShowHelp(Me.tbpExtras, CType(resources.GetObject("tbpExtras.ShowHelp"), Boolean))
        Me.tbpExtras.UseVisualStyleBackColor = True
        '
        'lblPrintBackGround
        '
        resources.ApplyResources(Me.lblPrintBackGround, "lblPrintBackGround")
        Me.lblPrintBackGround.Name = "lblPrintBackGround"
        Me.HelpProvider1.SetShowHelp(Me.lblPrintBackGround, CType(resources.GetObject("lblPrintBackGround.ShowHelp"), Boolean))
        '
        'txtPrintBackground
        '
        resources.ApplyResources(Me.txtPrintBackground, "txtPrintBackground")
        Me.txtPrintBackground.Name = "txtPrintBackground"
        Me.HelpProvider1.SetShowHelp(Me.txtPrintBackground, CType(resources.GetObject("txtPrintBackground.ShowHelp"), Boolean))
        '
        'grbxHBN
        '
        Me.grbxHBN.Controls.Add(Me.NumberGenerator1)
        Me.grbxHBN.Controls.Add(Me.cbxUseHBNgeneration)
        resources.ApplyResources(Me.grbxHBN, "grbxHBN")
        Me.grbxHBN.Name = "grbxHBN"
        Me.HelpProvider1.SetShowHelp(Me.grbxHBN, CType(resources.GetObject("grbxHBN.ShowHelp"), Boolean))
        Me.grbxHBN.TabStop = False
        '
        'NumberGenerator1
        '
        resources.ApplyResources(Me.NumberGenerator1, "NumberGenerator1")
        Me.NumberGenerator1.Name = "NumberGenerator1"
        Me.HelpProvider1.SetShowHelp(Me.NumberGenerator1, CType(resources.GetObject("NumberGenerator1.ShowHelp"), Boolean))
        '
        'cbxUseHBNgeneration
        '
        resources.ApplyResources(Me.cbxUseHBNgeneration, "cbxUseHBNgeneration")
        Me.cbxUseHBNgeneration.Name = "cbxUseHBNgeneration"
        Me.HelpProvider1.SetShowHelp(Me.cbxUseHBNgeneration, CType(resources.GetObject("cbxUseHBNgeneration.ShowHelp"), Boolean))
        Me.cbxUseHBNgeneration.UseVisualStyleBackColor = True
        '
        'lblPrintLogo
        '
        resources.ApplyResources(Me.lblPrintLogo, "lblPrintLogo")
        Me.lblPrintLogo.Name = "lblPrintLogo"
        Me.HelpProvider1.SetShowHelp(Me.lblPrintLogo, CType(resources.GetObject("lblPrintLogo.ShowHelp"), Boolean))
        '
        'pbxLogo
        '
        Me.pbxLogo.Image = Global.PRIDARIX.CyriVik.Forms.My.Resources.Resources.AA_Logo_Silber
        resources.ApplyResources(Me.pbxLogo, "pbxLogo")
        Me.pbxLogo.Name = "pbxLogo"
        Me.HelpProvider1.SetShowHelp(Me.pbxLogo, CType(resources.GetObject("pbxLogo.ShowHelp"), Boolean))
        Me.pbxLogo.TabStop = False
        '
        'tbpDatabase
        '
        Me.tbpDatabase.Controls.Add(Me.lnkTeamViewer)
        Me.tbpDatabase.Controls.Add(Me.grpDataExport)
        Me.tbpDatabase.Controls.Add(Me.btnCreateDatabase)
        Me.tbpDatabase.Controls.Add(Me.DatabaseConnections1)
        resources.ApplyResources(Me.tbpDatabase, "tbpDatabase")
        Me.tbpDatabase.Name = "tbpDatabase"
        Me.HelpProvider1.SetShowHelp(Me.tbpDatabase, CType(resources.GetObject("tbpDatabase.ShowHelp"), Boolean))
        Me.tbpDatabase.UseVisualStyleBackColor = True
        '
        'lnkTeamViewer
        '
        resources.ApplyResources(Me.lnkTeamViewer, "lnkTeamViewer")
        Me.lnkTeamViewer.Name = "lnkTeamViewer"
        Me.HelpProvider1.SetShowHelp(Me.lnkTeamViewer, CType(resources.GetObject("lnkTeamViewer.ShowHelp"), Boolean))
        Me.lnkTeamViewer.TabStop = True
        '
        'grpDataExport
        '
        Me.grpDataExport.Controls.Add(Me.txtAutoBackupPath)
        Me.grpDataExport.Controls.Add(Me.txtCIPExportPath)
        Me.grpDataExport.Controls.Add(Me.txtXMLExportPath)
        Me.grpDataExport.Controls.Add(Me.cbxCompressOnSend)
        Me.grpDataExport.Controls.Add(Me.cbxCIPExport)
        Me.grpDataExport.Controls.Add(Me.cbxAutoBackup)
        Me.grpDataExport.Controls.Add(Me.cbxXMLExport)
        resources.ApplyResources(Me.grpDataExport, "grpDataExport")
        Me.grpDataExport.Name = "grpDataExport"
        Me.HelpProvider1.SetShowHelp(Me.grpDataExport, CType(resources.GetObject("grpDataExport.ShowHelp"), Boolean))
        Me.grpDataExport.TabStop = False
        '
        'txtAutoBackupPath
        '
        resources.ApplyResources(Me.txtAutoBackupPath, "txtAutoBackupPath")
        Me.txtAutoBackupPath.Name = "txtAutoBackupPath"
        Me.HelpProvider1.SetShowHelp(Me.txtAutoBackupPath, CType(resources.GetObject("txtAutoBackupPath.ShowHelp"), Boolean))
        '
        'txtCIPExportPath
        '
        resources.ApplyResources(Me.txtCIPExportPath, "txtCIPExportPath")
        Me.txtCIPExportPath.Name = "txtCIPExportPath"
        Me.HelpProvider1.SetShowHelp(Me.txtCIPExportPath, CType(resources.GetObject("txtCIPExportPath.ShowHelp"), Boolean))
        '
        'txtXMLExportPath
        '
        resources.ApplyResources(Me.txtXMLExportPath, "txtXMLExportPath")
        Me.txtXMLExportPath.Name = "txtXMLExportPath"
        Me.HelpProvider1.SetShowHelp(Me.txtXMLExportPath, CType(resources.GetObject("txtXMLExportPath.ShowHelp"), Boolean))
        '
        'cbxCompressOnSend
        '
        resources.ApplyResources(Me.cbxCompressOnSend, "cbxCompressOnSend")
        Me.cbxCompressOnSend.Name = "cbxCompressOnSend"
        Me.HelpProvider1.SetShowHelp(Me.cbxCompressOnSend, CType(resources.GetObject("cbxCompressOnSend.ShowHelp"), Boolean))
        Me.cbxCompressOnSend.UseVisualStyleBackColor = True
        '
        'cbxCIPExport
        '
        resources.ApplyResources(Me.cbxCIPExport, "cbxCIPExport")
        Me.cbxCIPExport.Name = "cbxCIPExport"
        Me.HelpProvider1.SetShowHelp(Me.cbxCIPExport, CType(resources.GetObject("cbxCIPExport.ShowHelp"), Boolean))
        Me.cbxCIPExport.UseVisualStyleBackColor = True
        '
        'cbxAutoBackup
        '
        resources.ApplyResources(Me.cbxAutoBackup, "cbxAutoBackup")
        Me.cbxAutoBackup.Name = "cbxAutoBackup"
        Me.HelpProvider1.SetShowHelp(Me.cbxAutoBackup, CType(resources.GetObject("cbxAutoBackup.ShowHelp"), Boolean))
        Me.cbxAutoBackup.UseVisualStyleBackColor = True
        '
        'cbxXMLExport
        '
        resources.ApplyResources(Me.cbxXMLExport, "cbxXMLExport")
        Me.cbxXMLExport.Name = "cbxXMLExport"
        Me.HelpProvider1.SetShowHelp(Me.cbxXMLExport, CType(resources.GetObject("cbxXMLExport.ShowHelp"), Boolean))
        Me.cbxXMLExport.UseVisualStyleBackColor = True
        '
        'btnCreateDatabase
        '
        resources.ApplyResources(Me.btnCreateDatabase, "btnCreateDatabase")
        Me.btnCreateDatabase.Name = "btnCreateDatabase"
        Me.HelpProvider1.SetShowHelp(Me.btnCreateDatabase, CType(resources.GetObject("btnCreateDatabase.ShowHelp"), Boolean))
        Me.btnCreateDatabase.UseVisualStyleBackColor = True
        '
        'DatabaseConnections1
        '
        resources.ApplyResources(Me.DatabaseConnections1, "DatabaseConnections1")
        Me.DatabaseConnections1.Name = "DatabaseConnections1"
        Me.HelpProvider1.SetShowHelp(Me.DatabaseConnections1, CType(resources.GetObject("DatabaseConnections1.ShowHelp"), Boolean))
        '
        'tbpApplication
        '
        Me.tbpApplication.Controls.Add(Me.grpOthers)
        Me.tbpApplication.Controls.Add(Me.lblApplicationInfo)
        Me.tbpApplication.Controls.Add(Me.grpWebServices)
        Me.tbpApplication.Controls.Add(Me.grpLogging)
        Me.tbpApplication.Controls.Add(Me.grpInterface)
        resources.ApplyResources(Me.tbpApplication, "tbpApplication")
        Me.tbpApplication.Name = "tbpApplication"
        Me.HelpProvider1.SetShowHelp(Me.tbpApplication, CType(resources.GetObject("tbpApplication.ShowHelp"), Boolean))
        Me.tbpApplication.UseVisualStyleBackColor = True
        '
        'grpOthers
        '
        Me.grpOthers.Controls.Add(Me.cbCatalogUpdateFrequency)
        Me.grpOthers.Controls.Add(Me.lblCatalogUpdateFrequency)
        Me.grpOthers.Controls.Add(Me.txtRuePerMail)
        Me.grpOthers.Controls.Add(Me.cbxRuePerMail)
        Me.grpOthers.Controls.Add(Me.cbxCompressSPL)
        Me.grpOthers.Controls.Add(Me.cbxTranslateEngSikastring)
        Me.grpOthers.Controls.Add(Me.cbxShowTips)
        Me.grpOthers.Controls.Add(Me.cbxALA)
        resources.ApplyResources(Me.grpOthers, "grpOthers")
        Me.grpOthers.Name = "grpOthers"
        Me.HelpProvider1.SetShowHelp(Me.grpOthers, CType(resources.GetObject("grpOthers.ShowHelp"), Boolean))
        Me.grpOthers.TabStop = False
        '
        'cbCatalogUpdateFrequency
        '
        Me.cbCatalogUpdateFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCatalogUpdateFrequency.FormattingEnabled = True
        resources.ApplyResources(Me.cbCatalogUpdateFrequency, "cbCatalogUpdateFrequency")
        Me.cbCatalogUpdateFrequency.Name = "cbCatalogUpdateFrequency"
        Me.HelpProvider1.SetShowHelp(Me.cbCatalogUpdateFrequency, CType(resources.GetObject("cbCatalogUpdateFrequency.ShowHelp"), Boolean))
        '
        'lblCatalogUpdateFrequency
        '
        resources.ApplyResources(Me.lblCatalogUpdateFrequency, "lblCatalogUpdateFrequency")
        Me.lblCatalogUpdateFrequency.Name = "lblCatalogUpdateFrequency"
        Me.HelpProvider1.SetShowHelp(Me.lblCatalogUpdateFrequency, CType(resources.GetObject("lblCatalogUpdateFrequency.ShowHelp"), Boolean))
        '
        'txtRuePerMail
        '
        resources.ApplyResources(Me.txtRuePerMail, "txtRuePerMail")
        Me.txtRuePerMail.Name = "txtRuePerMail"
        Me.HelpProvider1.SetShowHelp(Me.txtRuePerMail, CType(resources.GetObject("txtRuePerMail.ShowHelp"), Boolean))
        '
        'cbxRuePerMail
        '
        resources.ApplyResources(Me.cbxRuePerMail, "cbxRuePerMail")
        Me.cbxRuePerMail.Name = "cbxRuePerMail"
        Me.HelpProvider1.SetShowHelp(Me.cbxRuePerMail, CType(resources.GetObject("cbxRuePerMail.ShowHelp"), Boolean))
        Me.cbxRuePerMail.UseVisualStyleBackColor = True
        '
        'cbxTranslateEngSikastring
        '
        resources.ApplyResources(Me.cbxTranslateEngSikastring, "cbxTranslateEngSikastring")
        Me.cbxTranslateEngSikastring.Name = "cbxTranslateEngSikastring"
        Me.HelpProvider1.SetShowHelp(Me.cbxTranslateEngSikastring, CType(resources.GetObject("cbxTranslateEngSikastring.ShowHelp"), Boolean))
        Me.cbxTranslateEngSikastring.UseVisualStyleBackColor = True
        '
        'cbxShowTips
        '
        resources.ApplyResources(Me.cbxShowTips, "cbxShowTips")
        Me.cbxShowTips.Name = "cbxShowTips"
        Me.HelpProvider1.SetShowHelp(Me.cbxShowTips, CType(resources.GetObject("cbxShowTips.ShowHelp"), Boolean))
        Me.cbxShowTips.UseVisualStyleBackColor = True
        '
        'cbxALA
        '
        resources.ApplyResources(Me.cbxALA, "cbxALA")
        Me.cbxALA.Name = "cbxALA"
        Me.HelpProvider1.SetShowHelp(Me.cbxALA, CType(resources.GetObject("cbxALA.ShowHelp"), Boolean))
        Me.cbxALA.UseVisualStyleBackColor = True
        '
        'lblApplicationInfo
        '
        resources.ApplyResources(Me.lblApplicationInfo, "lblApplicationInfo")
        Me.lblApplicationInfo.ForeColor = System.Drawing.Color.Red
        Me.lblApplicationInfo.Name = "lblApplicationInfo"
        Me.HelpProvider1.SetShowHelp(Me.lblApplicationInfo, CType(resources.GetObject("lblApplicationInfo.ShowHelp"), Boolean))
        '
        'grpWebServices
        '
        Me.grpWebServices.Controls.Add(Me.lnkResoreDefaultWS)
        Me.grpWebServices.Controls.Add(Me.lblClientWS)
        Me.grpWebServices.Controls.Add(Me.txtClientWebService)
        Me.grpWebServices.Controls.Add(Me.chkConfirmWebServices)
        resources.ApplyResources(Me.grpWebServices, "grpWebServices")
        Me.grpWebServices.Name = "grpWebServices"
        Me.HelpProvider1.SetShowHelp(Me.grpWebServices, CType(resources.GetObject("grpWebServices.ShowHelp"), Boolean))
        Me.grpWebServices.TabStop = False
        '
        'lnkResoreDefaultWS
        '
        resources.ApplyResources(Me.lnkResoreDefaultWS, "lnkResoreDefaultWS")
        Me.lnkResoreDefaultWS.Name = "lnkResoreDefaultWS"
        Me.HelpProvider1.SetShowHelp(Me.lnkResoreDefaultWS, CType(resources.GetObject("lnkResoreDefaultWS.ShowHelp"), Boolean))
        Me.lnkResoreDefaultWS.TabStop = True
        '
        'lblClientWS
        '
        resources.ApplyResources(Me.lblClientWS, "lblClientWS")
        Me.lblClientWS.Name = "lblClientWS"
        Me.HelpProvider1.SetShowHelp(Me.lblClientWS, CType(resources.GetObject("lblClientWS.ShowHelp"), Boolean))
        '
        'txtClientWebService
        '
        resources.ApplyResources(Me.txtClientWebService, "txtClientWebService")
        Me.txtClientWebService.Name = "txtClientWebService"
        Me.HelpProvider1.SetShowHelp(Me.txtClientWebService, CType(resources.GetObject("txtClientWebService.ShowHelp"), Boolean))
        '
        'chkConfirmWebServices
        '
        resources.ApplyResources(Me.chkConfirmWebServices, "chkConfirmWebServices")
        Me.chkConfirmWebServices.Name = "chkConfirmWebServices"
        Me.HelpProvider1.SetShowHelp(Me.chkConfirmWebServices, CType(resources.GetObject("chkConfirmWebServices.ShowHelp"), Boolean))
        Me.chkConfirmWebServices.UseVisualStyleBackColor = True
        '
        'grpLogging
        '
        Me.grpLogging.Controls.Add(Me.lblLogLevel)
        Me.grpLogging.Controls.Add(Me.cmbLogLevel)
        Me.grpLogging.Controls.Add(Me.cbxAutoErrorReports)
        resources.ApplyResources(Me.grpLogging, "grpLogging")
        Me.grpLogging.Name = "grpLogging"
        Me.HelpProvider1.SetShowHelp(Me.grpLogging, CType(resources.GetObject("grpLogging.ShowHelp"), Boolean))
        Me.grpLogging.TabStop = False
        '
        'lblLogLevel
        '
        resources.ApplyResources(Me.lblLogLevel, "lblLogLevel")
        Me.lblLogLevel.Name = "lblLogLevel"
        Me.HelpProvider1.SetShowHelp(Me.lblLogLevel, CType(resources.GetObject("lblLogLevel.ShowHelp"), Boolean))
        '
        'cmbLogLevel
        '
        resources.ApplyResources(Me.cmbLogLevel, "cmbLogLevel")
        Me.cmbLogLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLogLevel.FormattingEnabled = True
        Me.cmbLogLevel.Name = "cmbLogLevel"
        Me.HelpProvider1.SetShowHelp(Me.cmbLogLevel, CType(resources.GetObject("cmbLogLevel.ShowHelp"), Boolean))
        '
        'cbxAutoErrorReports
        '
        resources.ApplyResources(Me.cbxAutoErrorReports, "cbxAutoErrorReports")
        Me.cbxAutoErrorReports.Name = "cbxAutoErrorReports"
        Me.HelpProvider1.SetShowHelp(Me.cbxAutoErrorReports, CType(resources.GetObject("cbxAutoErrorReports.ShowHelp"), Boolean))
        Me.cbxAutoErrorReports.UseVisualStyleBackColor = True
        '
        'grpInterface
        '
        Me.grpInterface.Controls.Add(Me.cmbLanguage)
        Me.grpInterface.Controls.Add(Me.lblLanguage)
        resources.ApplyResources(Me.grpInterface, "grpInterface")
        Me.grpInterface.Name = "grpInterface"
        Me.HelpProvider1.SetShowHelp(Me.grpInterface, CType(resources.GetObject("grpInterface.ShowHelp"), Boolean))
        Me.grpInterface.TabStop = False
        '
        'cmbLanguage
        '
        resources.ApplyResources(Me.cmbLanguage, "cmbLanguage")
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.HelpProvider1.SetShowHelp(Me.cmbLanguage, CType(resources.GetObject("cmbLanguage.ShowHelp"), Boolean))
        '
        'lblLanguage
        '
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.Name = "lblLanguage"
        Me.HelpProvider1.SetShowHelp(Me.lblLanguage, CType(resources.GetObject("lblLanguage.ShowHelp"), Boolean))
        '
        'tbpFirm
        '
        Me.tbpFirm.Controls.Add(Me.LnkHelpResetAuthentication)
        Me.tbpFirm.Controls.Add(Me.BtnResetAuthentication)
        Me.tbpFirm.Controls.Add(Me.FirmData1)
        resources.ApplyResources(Me.tbpFirm, "tbpFirm")
        Me.tbpFirm.Name = "tbpFirm"
        Me.HelpProvider1.SetShowHelp(Me.tbpFirm, CType(resources.GetObject("tbpFirm.ShowHelp"), Boolean))
        Me.tbpFirm.UseVisualStyleBackColor = True
        '
        'LnkHelpResetAuthentication
        '
        resources.ApplyResources(Me.LnkHelpResetAuthentication, "LnkHelpResetAuthentication")
        Me.HelpProvider1.SetHelpKeyword(Me.LnkHelpResetAuthentication, resources.GetString("LnkHelpResetAuthentication.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LnkHelpResetAuthentication, CType(resources.GetObject("LnkHelpResetAuthentication.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.LnkHelpResetAuthentication.Name = "LnkHelpResetAuthentication"
        Me.HelpProvider1.SetShowHelp(Me.LnkHelpResetAuthentication, CType(resources.GetObject("LnkHelpResetAuthentication.ShowHelp"), Boolean))
        Me.LnkHelpResetAuthentication.TabStop = True
        '
        'BtnResetAuthentication
        '
        resources.ApplyResources(Me.BtnResetAuthentication, "BtnResetAuthentication")
        Me.BtnResetAuthentication.Name = "BtnResetAuthentication"
        Me.BtnResetAuthentication.UseVisualStyleBackColor = True
        '
        'FirmData1
        '
        resources.ApplyResources(Me.FirmData1, "FirmData1")
        Me.FirmData1.MaxVisibleCustomerNumbers = 3
        Me.FirmData1.Name = "FirmData1"
        Me.HelpProvider1.SetShowHelp(Me.FirmData1, CType(resources.GetObject("FirmData1.ShowHelp"), Boolean))
        '
        'tbpUserData
        '
        Me.tbpUserData.Controls.Add(Me.chkNewsLetterOk)
        Me.tbpUserData.Controls.Add(Me.chkSaveLoginname)
        Me.tbpUserData.Controls.Add(Me.lblChangePassword)
        Me.tbpUserData.Controls.Add(Me.UserData1)
        resources.ApplyResources(Me.tbpUserData, "tbpUserData")
        Me.tbpUserData.Name = "tbpUserData"
        Me.HelpProvider1.SetShowHelp(Me.tbpUserData, CType(resources.GetObject("tbpUserData.ShowHelp"), Boolean))
        Me.tbpUserData.UseVisualStyleBackColor = True
        '
        'chkNewsLetterOk
        '
        resources.ApplyResources(Me.chkNewsLetterOk, "chkNewsLetterOk")
        Me.chkNewsLetterOk.Name = "chkNewsLetterOk"
        Me.HelpProvider1.SetShowHelp(Me.chkNewsLetterOk, CType(resources.GetObject("chkNewsLetterOk.ShowHelp"), Boolean))
        Me.chkNewsLetterOk.UseVisualStyleBackColor = True
        '
        'chkSaveLoginname
        '
        resources.ApplyResources(Me.chkSaveLoginname, "chkSaveLoginname")
        Me.chkSaveLoginname.Name = "chkSaveLoginname"
        Me.HelpProvider1.SetShowHelp(Me.chkSaveLoginname, CType(resources.GetObject("chkSaveLoginname.ShowHelp"), Boolean))
        Me.chkSaveLoginname.UseVisualStyleBackColor = True
        '
        'lblChangePassword
        '
        resources.ApplyResources(Me.lblChangePassword, "lblChangePassword")
        Me.lblChangePassword.Name = "lblChangePassword"
        Me.HelpProvider1.SetShowHelp(Me.lblChangePassword, CType(resources.GetObject("lblChangePassword.ShowHelp"), Boolean))
        Me.lblChangePassword.TabStop = True
        '
        'UserData1
        '
        resources.ApplyResources(Me.UserData1, "UserData1")
        Me.UserData1.Name = "UserData1"
        Me.HelpProvider1.SetShowHelp(Me.UserData1, CType(resources.GetObject("UserData1.ShowHelp"), Boolean))
        Me.UserData1.UserSurname = ""
        '
        'tbcContainer
        '
        resources.ApplyResources(Me.tbcContainer, "tbcContainer")
        Me.tbcContainer.Controls.Add(Me.tbpUserData)
        Me.tbcContainer.Controls.Add(Me.tbpFirm)
        Me.tbcContainer.Controls.Add(Me.tbpApplication)
        Me.tbcContainer.Controls.Add(Me.tbpDatabase)
        Me.tbcContainer.Controls.Add(Me.tbpExtras)
        Me.tbcContainer.Name = "tbcContainer"
        Me.tbcContainer.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.tbcContainer, CType(resources.GetObject("tbcContainer.ShowHelp"), Boolean))
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Image = Global.PRIDARIX.CyriVik.Forms.My.Resources.Resources.Settings
        Me.lblTitle.Name = "lblTitle"
        '
        'FrmOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tbcContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOptions"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.tbpExtras.ResumeLayout(False)
        Me.tbpExtras.PerformLayout()
        Me.grbxHBN.ResumeLayout(False)
        Me.grbxHBN.PerformLayout()
        CType(Me.pbxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpDatabase.ResumeLayout(False)
        Me.tbpDatabase.PerformLayout()
        Me.grpDataExport.ResumeLayout(False)
        Me.grpDataExport.PerformLayout()
        Me.tbpApplication.ResumeLayout(False)
        Me.grpOthers.ResumeLayout(False)
        Me.grpOthers.PerformLayout()
        Me.grpWebServices.ResumeLayout(False)
        Me.grpWebServices.PerformLayout()
        Me.grpLogging.ResumeLayout(False)
        Me.grpLogging.PerformLayout()
        Me.grpInterface.ResumeLayout(False)
        Me.tbpFirm.ResumeLayout(False)
        Me.tbpFirm.PerformLayout()
        Me.tbpUserData.ResumeLayout(False)
        Me.tbcContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents tbpExtras As System.Windows.Forms.TabPage
    Friend WithEvents lblPrintBackGround As System.Windows.Forms.Label
    Friend WithEvents txtPrintBackground As System.Windows.Forms.TextBox
    Friend WithEvents grbxHBN As System.Windows.Forms.GroupBox
    Friend WithEvents NumberGenerator1 As PRIDARIX.CyriVik.Controls.UserData.NumberGenerator
    Friend WithEvents cbxUseHBNgeneration As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrintLogo As System.Windows.Forms.Label
    Friend WithEvents btnResetLogo As System.Windows.Forms.Button
    Friend WithEvents btnChangeLogo As System.Windows.Forms.Button
    Friend WithEvents pbxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents tbpDatabase As System.Windows.Forms.TabPage
    Friend WithEvents lnkTeamViewer As System.Windows.Forms.LinkLabel
    Friend WithEvents grpDataExport As System.Windows.Forms.GroupBox
    Friend WithEvents txtAutoBackupPath As System.Windows.Forms.TextBox
    Friend WithEvents txtCIPExportPath As System.Windows.Forms.TextBox
    Friend WithEvents txtXMLExportPath As System.Windows.Forms.TextBox
    Friend WithEvents cbxCompressOnSend As System.Windows.Forms.CheckBox
    Friend WithEvents cbxCIPExport As System.Windows.Forms.CheckBox
    Friend WithEvents cbxAutoBackup As System.Windows.Forms.CheckBox
    Friend WithEvents cbxXMLExport As System.Windows.Forms.CheckBox
    Friend WithEvents btnCreateDatabase As System.Windows.Forms.Button
    Friend WithEvents DatabaseConnections1 As PRIDARIX.CyriVik.Controls.UserData.DatabaseConnections
    Friend WithEvents tbpApplication As System.Windows.Forms.TabPage
    Friend WithEvents grpOthers As System.Windows.Forms.GroupBox
    Friend WithEvents cbCatalogUpdateFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents lblCatalogUpdateFrequency As System.Windows.Forms.Label
    Friend WithEvents txtRuePerMail As System.Windows.Forms.TextBox
    Friend WithEvents cbxRuePerMail As System.Windows.Forms.CheckBox
    Friend WithEvents cbxCompressSPL As System.Windows.Forms.CheckBox
    Friend WithEvents cbxTranslateEngSikastring As System.Windows.Forms.CheckBox
    Friend WithEvents cbxShowTips As System.Windows.Forms.CheckBox
    Friend WithEvents cbxALA As System.Windows.Forms.CheckBox
    Friend WithEvents lblApplicationInfo As System.Windows.Forms.Label
    Friend WithEvents grpWebServices As System.Windows.Forms.GroupBox
    Friend WithEvents lnkResoreDefaultWS As System.Windows.Forms.LinkLabel
    Friend WithEvents lblClientWS As System.Windows.Forms.Label
    Friend WithEvents txtClientWebService As System.Windows.Forms.TextBox
    Friend WithEvents chkConfirmWebServices As System.Windows.Forms.CheckBox
    Friend WithEvents grpLogging As System.Windows.Forms.GroupBox
    Friend WithEvents lblLogLevel As System.Windows.Forms.Label
    Friend WithEvents cmbLogLevel As System.Windows.Forms.ComboBox
    Friend WithEvents cbxAutoErrorReports As System.Windows.Forms.CheckBox
    Friend WithEvents grpInterface As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents tbpFirm As System.Windows.Forms.TabPage
    Friend WithEvents FirmData1 As PRIDARIX.CyriVik.Controls.UserData.FirmData
    Friend WithEvents tbpUserData As System.Windows.Forms.TabPage
    Friend WithEvents chkNewsLetterOk As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveLoginname As System.Windows.Forms.CheckBox
    Friend WithEvents lblChangePassword As System.Windows.Forms.LinkLabel
    Friend WithEvents UserData1 As PRIDARIX.CyriVik.Controls.UserData.UserDataControl
    Friend WithEvents tbcContainer As System.Windows.Forms.TabControl
    Friend WithEvents LnkHelpResetAuthentication As System.Windows.Forms.LinkLabel
    Friend WithEvents BtnResetAuthentication As System.Windows.Forms.Button
End Class
