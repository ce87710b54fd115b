Partial Class frmMain

    Inherits Controls.CyriVikFormBase

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tsMainMenu = New System.Windows.Forms.ToolStrip()
        Me.tsbNewOrder = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveOrder = New System.Windows.Forms.ToolStripButton()
        Me.tsbCloseOrder = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbUpdateOrderStates = New System.Windows.Forms.ToolStripButton()
        Me.tsbSendOrder = New System.Windows.Forms.ToolStripButton()
        Me.tsbGetLockingPlans = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPreviewCurrentView = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintCurrentView = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbOpenAddressBook = New System.Windows.Forms.ToolStripButton()
        Me.msMainMenu = New System.Windows.Forms.MenuStrip()
        Me.tmiFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSaveOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDuplicateOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrderParts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCloseOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSendReceive = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSendOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiUpdateOrderStates = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiGetLockingPlans = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiPreviewOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewOrderHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewInstallationChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewPositionList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewFunctionSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewProductSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewMasterKeyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewKeyBook = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewShippingList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiPreviewElectronicInstallationChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewegroupchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewElectronicKeyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmipreviewegrouplist = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiPreviewAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewTechValues = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewProductionPapers = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewFunctionchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintOrderHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintInstallationChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintPositionList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintFunctionSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintProductSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintMasterKeyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintKeyBook = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintShippingList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiPrintElectronicInstallationChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintElectronicGroupChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintElectronicKeyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintEGroupList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiPrintAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintTechValues = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintProductionPapers = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintFunctionchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiFinishDocuOnlyOrders = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintAllDocuOnlyOrders = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCreateSilcaDatFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiDeleteOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiImdImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrderImportExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrderImportExcelTemplates = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrderImportKwd = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmiImportDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiImdExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrderExportExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiXMLExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSAMLockchartdata = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiExportWinFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiExportKWD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiExportKWDIkonizer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.TmiExportDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiView = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiOrders = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrderHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrderItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiFunctions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiClosures = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiMassDetermination = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrderTracking = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiViewMenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPRIDARIX = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiProcessOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiFactoryExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiHeimdalExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCMatrixExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiImportAEfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiFactoryExportVmx = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiHeimdalExportVmx = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCMatrixExportVmx = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiImportAEfileVmx = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiTaldetraExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiTaldetraImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRelease2Supplier = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiShowNewFromExtern = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCIPExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmQrCodeReader = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCheckOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiUnlockOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSetStartForOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiSendSecCardCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopySika = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSaveSika = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiShowSikas = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiShowSikaReplacement = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiShowSikaReplacementMech = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiShowSikaReplacementCliq = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiGoToMySolriRex = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiGoToWebshop = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiGoToComplaintForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiGoToOrdertracking = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiUserManagement = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiOptimizeDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiLastDbConnections = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AuthenticationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCheckAuthenticationState = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiResendAuthenticationOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiHelpTopics = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiManuel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiShowFAQs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiTeamViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowTips = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowShortcuts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSearchForUpdatesSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiSearchForUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSearchForUpdatesApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSearchForUpdatesData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCallWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiTrainingVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlpMaster = New System.Windows.Forms.TableLayoutPanel()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.tsMainFunctions = New System.Windows.Forms.ToolStrip()
        Me.tsbOrders = New System.Windows.Forms.ToolStripButton()
        Me.tsbOrderHead = New System.Windows.Forms.ToolStripButton()
        Me.tsbOrderItems = New System.Windows.Forms.ToolStripButton()
        Me.tsbFunctions = New System.Windows.Forms.ToolStripButton()
        Me.tsbClosures = New System.Windows.Forms.ToolStripButton()
        Me.tsbMassDetermination = New System.Windows.Forms.ToolStripButton()
        Me.tsbSummary = New System.Windows.Forms.ToolStripButton()
        Me.tsbOrderTracking = New System.Windows.Forms.ToolStripButton()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.sspMain = New System.Windows.Forms.StatusStrip()
        Me.tsslView = New System.Windows.Forms.ToolStripStatusLabel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.bgwGetAnzahlSPL = New System.ComponentModel.BackgroundWorker()
        Me.tmrGetAnzahlSPL = New System.Windows.Forms.Timer(Me.components)
        Me.bgwSendOrder = New System.ComponentModel.BackgroundWorker()
        Me.bgwLoadLockcharts = New System.ComponentModel.BackgroundWorker()
        Me.bgwUpdateOrderStates = New System.ComponentModel.BackgroundWorker()
        Me.bgwCheckForNewFromExtern = New System.ComponentModel.BackgroundWorker()
        Me.tsMainMenu.SuspendLayout()
        Me.msMainMenu.SuspendLayout()
        Me.tlpMaster.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsMainFunctions.SuspendLayout()
        Me.sspMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMainMenu
        '
        Me.tsMainMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbNewOrder, Me.tsbSaveOrder, Me.tsbCloseOrder, Me.ToolStripSeparator12, Me.tsbUpdateOrderStates, Me.tsbSendOrder, Me.tsbGetLockingPlans, Me.ToolStripSeparator6, Me.tsbPreviewCurrentView, Me.tsbPrintCurrentView, Me.ToolStripSeparator9, Me.tsbOpenAddressBook})
        resources.ApplyResources(Me.tsMainMenu, "tsMainMenu")
        Me.tsMainMenu.Name = "tsMainMenu"
        '
        'tsbNewOrder
        '
        Me.tsbNewOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbNewOrder, "tsbNewOrder")
        Me.tsbNewOrder.Name = "tsbNewOrder"
        '
        'tsbSaveOrder
        '
        Me.tsbSaveOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSaveOrder, "tsbSaveOrder")
        Me.tsbSaveOrder.Name = "tsbSaveOrder"
        '
        'tsbCloseOrder
        '
        Me.tsbCloseOrder.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbCloseOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbCloseOrder, "tsbCloseOrder")
        Me.tsbCloseOrder.Name = "tsbCloseOrder"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'tsbUpdateOrderStates
        '
        Me.tsbUpdateOrderStates.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUpdateOrderStates.Name = "tsbUpdateOrderStates"
        resources.ApplyResources(Me.tsbUpdateOrderStates, "tsbUpdateOrderStates")
        '
        'tsbSendOrder
        '
        Me.tsbSendOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSendOrder.Name = "tsbSendOrder"
        resources.ApplyResources(Me.tsbSendOrder, "tsbSendOrder")
        '
        'tsbGetLockingPlans
        '
        Me.tsbGetLockingPlans.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGetLockingPlans.Name = "tsbGetLockingPlans"
        resources.ApplyResources(Me.tsbGetLockingPlans, "tsbGetLockingPlans")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'tsbPreviewCurrentView
        '
        Me.tsbPreviewCurrentView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbPreviewCurrentView, "tsbPreviewCurrentView")
        Me.tsbPreviewCurrentView.Name = "tsbPreviewCurrentView"
        '
        'tsbPrintCurrentView
        '
        Me.tsbPrintCurrentView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbPrintCurrentView, "tsbPrintCurrentView")
        Me.tsbPrintCurrentView.Name = "tsbPrintCurrentView"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'tsbOpenAddressBook
        '
        Me.tsbOpenAddressBook.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbOpenAddressBook, "tsbOpenAddressBook")
        Me.tsbOpenAddressBook.Name = "tsbOpenAddressBook"
        '
        'msMainMenu
        '
        Me.msMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiFile, Me.tmiEdit, Me.tmiView, Me.tmiPRIDARIX, Me.tmiTools, Me.tmiHelp})
        resources.ApplyResources(Me.msMainMenu, "msMainMenu")
        Me.msMainMenu.Name = "msMainMenu"
        '
        'tmiFile
        '
        Me.tmiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiNewOrder, Me.tmiSaveOrder, Me.tmiDuplicateOrder, Me.tmiOrderParts, Me.tmiCloseOrder, Me.tmiSendReceive, Me.ToolStripSeparator2, Me.tmiPreviewOrder, Me.tmiPrintOrder, Me.tmiFinishDocuOnlyOrders, Me.ToolStripSeparator10, Me.tmiDeleteOrder, Me.ToolStripSeparator3, Me.tmiImport, Me.tmiExport, Me.ToolStripSeparator1, Me.tmiExit})
        Me.tmiFile.Name = "tmiFile"
        resources.ApplyResources(Me.tmiFile, "tmiFile")
        '
        'tmiNewOrder
        '
        Me.tmiNewOrder.Name = "tmiNewOrder"
        resources.ApplyResources(Me.tmiNewOrder, "tmiNewOrder")
        '
        'tmiSaveOrder
        '
        Me.tmiSaveOrder.Name = "tmiSaveOrder"
        resources.ApplyResources(Me.tmiSaveOrder, "tmiSaveOrder")
        '
        'tmiDuplicateOrder
        '
        Me.tmiDuplicateOrder.Name = "tmiDuplicateOrder"
        resources.ApplyResources(Me.tmiDuplicateOrder, "tmiDuplicateOrder")
        '
        'tmiOrderParts
        '
        Me.tmiOrderParts.Name = "tmiOrderParts"
        resources.ApplyResources(Me.tmiOrderParts, "tmiOrderParts")
        '
        'tmiCloseOrder
        '
        Me.tmiCloseOrder.Name = "tmiCloseOrder"
        resources.ApplyResources(Me.tmiCloseOrder, "tmiCloseOrder")
        '
        'tmiSendReceive
        '
        Me.tmiSendReceive.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiSendOrder, Me.tmiUpdateOrderStates, Me.tmiGetLockingPlans})
        Me.tmiSendReceive.Name = "tmiSendReceive"
        resources.ApplyResources(Me.tmiSendReceive, "tmiSendReceive")
        '
        'tmiSendOrder
        '
        Me.tmiSendOrder.Name = "tmiSendOrder"
        resources.ApplyResources(Me.tmiSendOrder, "tmiSendOrder")
        '
        'tmiUpdateOrderStates
        '
        Me.tmiUpdateOrderStates.Name = "tmiUpdateOrderStates"
        resources.ApplyResources(Me.tmiUpdateOrderStates, "tmiUpdateOrderStates")
        '
        'tmiGetLockingPlans
        '
        Me.tmiGetLockingPlans.Name = "tmiGetLockingPlans"
        resources.ApplyResources(Me.tmiGetLockingPlans, "tmiGetLockingPlans")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'tmiPreviewOrder
        '
        Me.tmiPreviewOrder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiPreviewOrderHead, Me.tmiPreviewInstallationChart, Me.tmiPreviewPositionList, Me.tmiPreviewFunctionSummary, Me.tmiPreviewProductSummary, Me.tmiPreviewMasterKeyList, Me.tmiPreviewKeyBook, Me.tmiPreviewShippingList, Me.ToolStripSeparator16, Me.tmiPreviewElectronicInstallationChart, Me.tmiPreviewegroupchart, Me.tmiPreviewElectronicKeyList, Me.tmipreviewegrouplist, Me.ToolStripSeparator4, Me.tmiPreviewAll, Me.tmiPreviewTechValues, Me.tmiPreviewProductionPapers, Me.tmiPreviewFunctionchart})
        Me.tmiPreviewOrder.Name = "tmiPreviewOrder"
        resources.ApplyResources(Me.tmiPreviewOrder, "tmiPreviewOrder")
        '
        'tmiPreviewOrderHead
        '
        Me.tmiPreviewOrderHead.Name = "tmiPreviewOrderHead"
        resources.ApplyResources(Me.tmiPreviewOrderHead, "tmiPreviewOrderHead")
        '
        'tmiPreviewInstallationChart
        '
        Me.tmiPreviewInstallationChart.Name = "tmiPreviewInstallationChart"
        resources.ApplyResources(Me.tmiPreviewInstallationChart, "tmiPreviewInstallationChart")
        '
        'tmiPreviewPositionList
        '
        Me.tmiPreviewPositionList.Name = "tmiPreviewPositionList"
        resources.ApplyResources(Me.tmiPreviewPositionList, "tmiPreviewPositionList")
        '
        'tmiPreviewFunctionSummary
        '
        Me.tmiPreviewFunctionSummary.Name = "tmiPreviewFunctionSummary"
        resources.ApplyResources(Me.tmiPreviewFunctionSummary, "tmiPreviewFunctionSummary")
        '
        'tmiPreviewProductSummary
        '
        Me.tmiPreviewProductSummary.Name = "tmiPreviewProductSummary"
        resources.ApplyResources(Me.tmiPreviewProductSummary, "tmiPreviewProductSummary")
        '
        'tmiPreviewMasterKeyList
        '
        Me.tmiPreviewMasterKeyList.Name = "tmiPreviewMasterKeyList"
        resources.ApplyResources(Me.tmiPreviewMasterKeyList, "tmiPreviewMasterKeyList")
        '
        'tmiPreviewKeyBook
        '
        Me.tmiPreviewKeyBook.Name = "tmiPreviewKeyBook"
        resources.ApplyResources(Me.tmiPreviewKeyBook, "tmiPreviewKeyBook")
        '
        'tmiPreviewShippingList
        '
        Me.tmiPreviewShippingList.Name = "tmiPreviewShippingList"
        resources.ApplyResources(Me.tmiPreviewShippingList, "tmiPreviewShippingList")
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'tmiPreviewElectronicInstallationChart
        '
        Me.tmiPreviewElectronicInstallationChart.Name = "tmiPreviewElectronicInstallationChart"
        resources.ApplyResources(Me.tmiPreviewElectronicInstallationChart, "tmiPreviewElectronicInstallationChart")
        '
        'tmiPreviewegroupchart
        '
        Me.tmiPreviewegroupchart.Name = "tmiPreviewegroupchart"
        resources.ApplyResources(Me.tmiPreviewegroupchart, "tmiPreviewegroupchart")
        '
        'tmiPreviewElectronicKeyList
        '
        Me.tmiPreviewElectronicKeyList.Name = "tmiPreviewElectronicKeyList"
        resources.ApplyResources(Me.tmiPreviewElectronicKeyList, "tmiPreviewElectronicKeyList")
        '
        'tmipreviewegrouplist
        '
        Me.tmipreviewegrouplist.Name = "tmipreviewegrouplist"
        resources.ApplyResources(Me.tmipreviewegrouplist, "tmipreviewegrouplist")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'tmiPreviewAll
        '
        Me.tmiPreviewAll.Name = "tmiPreviewAll"
        resources.ApplyResources(Me.tmiPreviewAll, "tmiPreviewAll")
        '
        'tmiPreviewTechValues
        '
        Me.tmiPreviewTechValues.Name = "tmiPreviewTechValues"
        resources.ApplyResources(Me.tmiPreviewTechValues, "tmiPreviewTechValues")
        '
        'tmiPreviewProductionPapers
        '
        Me.tmiPreviewProductionPapers.Name = "tmiPreviewProductionPapers"
        resources.ApplyResources(Me.tmiPreviewProductionPapers, "tmiPreviewProductionPapers")
        '
        'tmiPreviewFunctionchart
        '
        Me.tmiPreviewFunctionchart.Name = "tmiPreviewFunctionchart"
        resources.ApplyResources(Me.tmiPreviewFunctionchart, "tmiPreviewFunctionchart")
        '
        'tmiPrintOrder
        '
        Me.tmiPrintOrder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiPrintOrderHead, Me.tmiPrintInstallationChart, Me.tmiPrintPositionList, Me.tmiPrintFunctionSummary, Me.tmiPrintProductSummary, Me.tmiPrintMasterKeyList, Me.tmiPrintKeyBook, Me.tmiPrintShippingList, Me.ToolStripSeparator17, Me.tmiPrintElectronicInstallationChart, Me.tmiPrintElectronicGroupChart, Me.tmiPrintElectronicKeyList, Me.tmiPrintEGroupList, Me.ToolStripSeparator5, Me.tmiPrintAll, Me.tmiPrintTechValues, Me.tmiPrintProductionPapers, Me.tmiPrintFunctionchart})
        Me.tmiPrintOrder.Name = "tmiPrintOrder"
        resources.ApplyResources(Me.tmiPrintOrder, "tmiPrintOrder")
        '
        'tmiPrintOrderHead
        '
        Me.tmiPrintOrderHead.Name = "tmiPrintOrderHead"
        resources.ApplyResources(Me.tmiPrintOrderHead, "tmiPrintOrderHead")
        '
        'tmiPrintInstallationChart
        '
        Me.tmiPrintInstallationChart.Name = "tmiPrintInstallationChart"
        resources.ApplyResources(Me.tmiPrintInstallationChart, "tmiPrintInstallationChart")
        '
        'tmiPrintPositionList
        '
        Me.tmiPrintPositionList.Name = "tmiPrintPositionList"
        resources.ApplyResources(Me.tmiPrintPositionList, "tmiPrintPositionList")
        '
        'tmiPrintFunctionSummary
        '
        Me.tmiPrintFunctionSummary.Name = "tmiPrintFunctionSummary"
        resources.ApplyResources(Me.tmiPrintFunctionSummary, "tmiPrintFunctionSummary")
        '
        'tmiPrintProductSummary
        '
        Me.tmiPrintProductSummary.Name = "tmiPrintProductSummary"
        resources.ApplyResources(Me.tmiPrintProductSummary, "tmiPrintProductSummary")
        '
        'tmiPrintMasterKeyList
        '
        Me.tmiPrintMasterKeyList.Name = "tmiPrintMasterKeyList"
        resources.ApplyResources(Me.tmiPrintMasterKeyList, "tmiPrintMasterKeyList")
        '
        'tmiPrintKeyBook
        '
        Me.tmiPrintKeyBook.Name = "tmiPrintKeyBook"
        resources.ApplyResources(Me.tmiPrintKeyBook, "tmiPrintKeyBook")
        '
        'tmiPrintShippingList
        '
        Me.tmiPrintShippingList.Name = "tmiPrintShippingList"
        resources.ApplyResources(Me.tmiPrintShippingList, "tmiPrintShippingList")
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        resources.ApplyResources(Me.ToolStripSeparator17, "ToolStripSeparator17")
        '
        'tmiPrintElectronicInstallationChart
        '
        Me.tmiPrintElectronicInstallationChart.Name = "tmiPrintElectronicInstallationChart"
        resources.ApplyResources(Me.tmiPrintElectronicInstallationChart, "tmiPrintElectronicInstallationChart")
        '
        'tmiPrintElectronicGroupChart
        '
        Me.tmiPrintElectronicGroupChart.Name = "tmiPrintElectronicGroupChart"
        resources.ApplyResources(Me.tmiPrintElectronicGroupChart, "tmiPrintElectronicGroupChart")
        '
        'tmiPrintElectronicKeyList
        '
        Me.tmiPrintElectronicKeyList.Name = "tmiPrintElectronicKeyList"
        resources.ApplyResources(Me.tmiPrintElectronicKeyList, "tmiPrintElectronicKeyList")
        '
        'tmiPrintEGroupList
        '
        Me.tmiPrintEGroupList.Name = "tmiPrintEGroupList"
        resources.ApplyResources(Me.tmiPrintEGroupList, "tmiPrintEGroupList")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'tmiPrintAll
        '
        Me.tmiPrintAll.Name = "tmiPrintAll"
        resources.ApplyResources(Me.tmiPrintAll, "tmiPrintAll")
        '
        'tmiPrintTechValues
        '
        Me.tmiPrintTechValues.Name = "tmiPrintTechValues"
        resources.ApplyResources(Me.tmiPrintTechValues, "tmiPrintTechValues")
        '
        'tmiPrintProductionPapers
        '
        Me.tmiPrintProductionPapers.Name = "tmiPrintProductionPapers"
        resources.ApplyResources(Me.tmiPrintProductionPapers, "tmiPrintProductionPapers")
        '
        'tmiPrintFunctionchart
        '
        Me.tmiPrintFunctionchart.Name = "tmiPrintFunctionchart"
        resources.ApplyResources(Me.tmiPrintFunctionchart, "tmiPrintFunctionchart")
        '
        'tmiFinishDocuOnlyOrders
        '
        Me.tmiFinishDocuOnlyOrders.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiPrintAllDocuOnlyOrders, Me.tmiCreateSilcaDatFile})
        Me.tmiFinishDocuOnlyOrders.Name = "tmiFinishDocuOnlyOrders"
        resources.ApplyResources(Me.tmiFinishDocuOnlyOrders, "tmiFinishDocuOnlyOrders")
        '
        'tmiPrintAllDocuOnlyOrders
        '
        Me.tmiPrintAllDocuOnlyOrders.Name = "tmiPrintAllDocuOnlyOrders"
        resources.ApplyResources(Me.tmiPrintAllDocuOnlyOrders, "tmiPrintAllDocuOnlyOrders")
        '
        'tmiCreateSilcaDatFile
        '
        Me.tmiCreateSilcaDatFile.Name = "tmiCreateSilcaDatFile"
        resources.ApplyResources(Me.tmiCreateSilcaDatFile, "tmiCreateSilcaDatFile")
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'tmiDeleteOrder
        '
        Me.tmiDeleteOrder.Name = "tmiDeleteOrder"
        resources.ApplyResources(Me.tmiDeleteOrder, "tmiDeleteOrder")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'tmiImport
        '
        Me.tmiImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiImdImport, Me.tmiOrderImportExcel, Me.tmiOrderImportExcelTemplates, Me.tmiOrderImportKwd, Me.TmiImportDatabase})
        Me.tmiImport.Name = "tmiImport"
        resources.ApplyResources(Me.tmiImport, "tmiImport")
        '
        'tmiImdImport
        '
        resources.ApplyResources(Me.tmiImdImport, "tmiImdImport")
        Me.tmiImdImport.Name = "tmiImdImport"
        '
        'tmiOrderImportExcel
        '
        Me.tmiOrderImportExcel.Image = My.Resources.Resources.FromExcel
        Me.tmiOrderImportExcel.Name = "tmiOrderImportExcel"
        resources.ApplyResources(Me.tmiOrderImportExcel, "tmiOrderImportExcel")
        '
        'tmiOrderImportExcelTemplates
        '
        Me.tmiOrderImportExcelTemplates.Name = "tmiOrderImportExcelTemplates"
        resources.ApplyResources(Me.tmiOrderImportExcelTemplates, "tmiOrderImportExcelTemplates")
        '
        'tmiOrderImportKwd
        '
        Me.tmiOrderImportKwd.Image = My.Resources.Resources.KWDImport
        Me.tmiOrderImportKwd.Name = "tmiOrderImportKwd"
        resources.ApplyResources(Me.tmiOrderImportKwd, "tmiOrderImportKwd")
        '
        'TmiImportDatabase
        '
        Me.TmiImportDatabase.Name = "TmiImportDatabase"
        resources.ApplyResources(Me.TmiImportDatabase, "TmiImportDatabase")
        '
        'tmiExport
        '
        Me.tmiExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiImdExport, Me.tmiOrderExportExcel, Me.ToolStripSeparator18, Me.tmiXMLExport, Me.tmiSAMLockchartdata, Me.tmiExportWinFile, Me.tmiExportKWD, Me.tmiExportKWDIkonizer, Me.ToolStripSeparator19, Me.TmiExportDatabase})
        Me.tmiExport.Name = "tmiExport"
        resources.ApplyResources(Me.tmiExport, "tmiExport")
        '
        'tmiImdExport
        '
        resources.ApplyResources(Me.tmiImdExport, "tmiImdExport")
        Me.tmiImdExport.Name = "tmiImdExport"
        '
        'tmiOrderExportExcel
        '
        Me.tmiOrderExportExcel.Image = My.Resources.Resources.To_Excel
        Me.tmiOrderExportExcel.Name = "tmiOrderExportExcel"
        resources.ApplyResources(Me.tmiOrderExportExcel, "tmiOrderExportExcel")
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        resources.ApplyResources(Me.ToolStripSeparator18, "ToolStripSeparator18")
        '
        'tmiXMLExport
        '
        Me.tmiXMLExport.Name = "tmiXMLExport"
        resources.ApplyResources(Me.tmiXMLExport, "tmiXMLExport")
        '
        'tmiSAMLockchartdata
        '
        Me.tmiSAMLockchartdata.Name = "tmiSAMLockchartdata"
        resources.ApplyResources(Me.tmiSAMLockchartdata, "tmiSAMLockchartdata")
        '
        'tmiExportWinFile
        '
        resources.ApplyResources(Me.tmiExportWinFile, "tmiExportWinFile")
        Me.tmiExportWinFile.Name = "tmiExportWinFile"
        '
        'tmiExportKWD
        '
        resources.ApplyResources(Me.tmiExportKWD, "tmiExportKWD")
        Me.tmiExportKWD.Name = "tmiExportKWD"
        '
        'tmiExportKWDIkonizer
        '
        resources.ApplyResources(Me.tmiExportKWDIkonizer, "tmiExportKWDIkonizer")
        Me.tmiExportKWDIkonizer.Name = "tmiExportKWDIkonizer"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        resources.ApplyResources(Me.ToolStripSeparator19, "ToolStripSeparator19")
        '
        'TmiExportDatabase
        '
        Me.TmiExportDatabase.Name = "TmiExportDatabase"
        resources.ApplyResources(Me.TmiExportDatabase, "TmiExportDatabase")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tmiExit
        '
        Me.tmiExit.Name = "tmiExit"
        resources.ApplyResources(Me.tmiExit, "tmiExit")
        '
        'tmiEdit
        '
        Me.tmiEdit.Name = "tmiEdit"
        resources.ApplyResources(Me.tmiEdit, "tmiEdit")
        '
        'tmiView
        '
        Me.tmiView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiRefresh, Me.ToolStripSeparator7, Me.tmiOrders, Me.tmiOrderHead, Me.tmiOrderItems, Me.tmiFunctions, Me.tmiClosures, Me.tmiMassDetermination, Me.tmiSummary, Me.tmiOrderTracking, Me.tmiViewMenuSeparator, Me.tmiViewMenu})
        Me.tmiView.Name = "tmiView"
        resources.ApplyResources(Me.tmiView, "tmiView")
        '
        'tmiRefresh
        '
        Me.tmiRefresh.Name = "tmiRefresh"
        resources.ApplyResources(Me.tmiRefresh, "tmiRefresh")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'tmiOrders
        '
        Me.tmiOrders.Name = "tmiOrders"
        resources.ApplyResources(Me.tmiOrders, "tmiOrders")
        '
        'tmiOrderHead
        '
        Me.tmiOrderHead.Name = "tmiOrderHead"
        resources.ApplyResources(Me.tmiOrderHead, "tmiOrderHead")
        '
        'tmiOrderItems
        '
        Me.tmiOrderItems.Name = "tmiOrderItems"
        resources.ApplyResources(Me.tmiOrderItems, "tmiOrderItems")
        '
        'tmiFunctions
        '
        Me.tmiFunctions.Name = "tmiFunctions"
        resources.ApplyResources(Me.tmiFunctions, "tmiFunctions")
        '
        'tmiClosures
        '
        Me.tmiClosures.Name = "tmiClosures"
        resources.ApplyResources(Me.tmiClosures, "tmiClosures")
        '
        'tmiMassDetermination
        '
        Me.tmiMassDetermination.Name = "tmiMassDetermination"
        resources.ApplyResources(Me.tmiMassDetermination, "tmiMassDetermination")
        '
        'tmiSummary
        '
        Me.tmiSummary.Name = "tmiSummary"
        resources.ApplyResources(Me.tmiSummary, "tmiSummary")
        '
        'tmiOrderTracking
        '
        Me.tmiOrderTracking.Name = "tmiOrderTracking"
        resources.ApplyResources(Me.tmiOrderTracking, "tmiOrderTracking")
        '
        'tmiViewMenuSeparator
        '
        Me.tmiViewMenuSeparator.Name = "tmiViewMenuSeparator"
        resources.ApplyResources(Me.tmiViewMenuSeparator, "tmiViewMenuSeparator")
        '
        'tmiViewMenu
        '
        Me.tmiViewMenu.Name = "tmiViewMenu"
        resources.ApplyResources(Me.tmiViewMenu, "tmiViewMenu")
        '
        'tmiPRIDARIX
        '
        Me.tmiPRIDARIX.BackColor = System.Drawing.SystemColors.Control
        Me.tmiPRIDARIX.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiProcessOrder, Me.ToolStripSeparator20, Me.tmiFactoryExport, Me.tmiHeimdalExport, Me.tmiCMatrixExport, Me.tmiImportAEfile, Me.ToolStripSeparator8, Me.tmiFactoryExportVmx, Me.tmiHeimdalExportVmx, Me.tmiCMatrixExportVmx, Me.tmiImportAEfileVmx, Me.ToolStripSeparator22, Me.tmiTaldetraExport, Me.tmiTaldetraImport, Me.tmiRelease2Supplier, Me.tmiShowNewFromExtern, Me.tmiCIPExport, Me.ToolStripSeparator23, Me.tsmQrCodeReader})
        Me.tmiPRIDARIX.Name = "tmiPRIDARIX"
        resources.ApplyResources(Me.tmiPRIDARIX, "tmiPRIDARIX")
        '
        'tmiProcessOrder
        '
        Me.tmiProcessOrder.Name = "tmiProcessOrder"
        resources.ApplyResources(Me.tmiProcessOrder, "tmiProcessOrder")
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        resources.ApplyResources(Me.ToolStripSeparator20, "ToolStripSeparator20")
        '
        'tmiFactoryExport
        '
        Me.tmiFactoryExport.Name = "tmiFactoryExport"
        resources.ApplyResources(Me.tmiFactoryExport, "tmiFactoryExport")
        '
        'tmiHeimdalExport
        '
        resources.ApplyResources(Me.tmiHeimdalExport, "tmiHeimdalExport")
        Me.tmiHeimdalExport.Name = "tmiHeimdalExport"
        '
        'tmiCMatrixExport
        '
        Me.tmiCMatrixExport.Name = "tmiCMatrixExport"
        resources.ApplyResources(Me.tmiCMatrixExport, "tmiCMatrixExport")
        '
        'tmiImportAEfile
        '
        Me.tmiImportAEfile.Name = "tmiImportAEfile"
        resources.ApplyResources(Me.tmiImportAEfile, "tmiImportAEfile")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'tmiFactoryExportVmx
        '
        Me.tmiFactoryExportVmx.Name = "tmiFactoryExportVmx"
        resources.ApplyResources(Me.tmiFactoryExportVmx, "tmiFactoryExportVmx")
        '
        'tmiHeimdalExportVmx
        '
        Me.tmiHeimdalExportVmx.Name = "tmiHeimdalExportVmx"
        resources.ApplyResources(Me.tmiHeimdalExportVmx, "tmiHeimdalExportVmx")
        '
        'tmiCMatrixExportVmx
        '
        Me.tmiCMatrixExportVmx.Name = "tmiCMatrixExportVmx"
        resources.ApplyResources(Me.tmiCMatrixExportVmx, "tmiCMatrixExportVmx")
        '
        'tmiImportAEfileVmx
        '
        Me.tmiImportAEfileVmx.Name = "tmiImportAEfileVmx"
        resources.ApplyResources(Me.tmiImportAEfileVmx, "tmiImportAEfileVmx")
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        resources.ApplyResources(Me.ToolStripSeparator22, "ToolStripSeparator22")
        '
        'tmiTaldetraExport
        '
        Me.tmiTaldetraExport.Name = "tmiTaldetraExport"
        resources.ApplyResources(Me.tmiTaldetraExport, "tmiTaldetraExport")
        '
        'tmiTaldetraImport
        '
        Me.tmiTaldetraImport.Name = "tmiTaldetraImport"
        resources.ApplyResources(Me.tmiTaldetraImport, "tmiTaldetraImport")
        '
        'tmiRelease2Supplier
        '
        Me.tmiRelease2Supplier.Name = "tmiRelease2Supplier"
        resources.ApplyResources(Me.tmiRelease2Supplier, "tmiRelease2Supplier")
        '
        'tmiShowNewFromExtern
        '
        Me.tmiShowNewFromExtern.Name = "tmiShowNewFromExtern"
        resources.ApplyResources(Me.tmiShowNewFromExtern, "tmiShowNewFromExtern")
        '
        'tmiCIPExport
        '
        Me.tmiCIPExport.Name = "tmiCIPExport"
        resources.ApplyResources(Me.tmiCIPExport, "tmiCIPExport")
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        resources.ApplyResources(Me.ToolStripSeparator23, "ToolStripSeparator23")
        '
        'tsmQrCodeReader
        '
        resources.ApplyResources(Me.tsmQrCodeReader, "tsmQrCodeReader")
        Me.tsmQrCodeReader.Name = "tsmQrCodeReader"
        '
        'tmiTools
        '
        Me.tmiTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiCheckOrder, Me.tmiUnlockOrder, Me.tmiSetStartForOrder, Me.ToolStripSeparator15, Me.tmiSendSecCardCopy, Me.tmiCopySika, Me.tmiSaveSika, Me.tmiShowSikas, Me.ToolStripSeparator21, Me.tmiShowSikaReplacement, Me.tmiGoToMySolriRex, Me.ToolStripSeparator14, Me.tmiUserManagement, Me.ToolStripSeparator11, Me.tmiOptimizeDatabase, Me.tmiLastDbConnections, Me.ToolStripMenuItem1, Me.AuthenticationToolStripMenuItem, Me.tmiOptions})
        Me.tmiTools.Name = "tmiTools"
        resources.ApplyResources(Me.tmiTools, "tmiTools")
        '
        'tmiCheckOrder
        '
        Me.tmiCheckOrder.Name = "tmiCheckOrder"
        resources.ApplyResources(Me.tmiCheckOrder, "tmiCheckOrder")
        '
        'tmiUnlockOrder
        '
        Me.tmiUnlockOrder.Name = "tmiUnlockOrder"
        resources.ApplyResources(Me.tmiUnlockOrder, "tmiUnlockOrder")
        '
        'tmiSetStartForOrder
        '
        Me.tmiSetStartForOrder.Name = "tmiSetStartForOrder"
        resources.ApplyResources(Me.tmiSetStartForOrder, "tmiSetStartForOrder")
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'tmiSendSecCardCopy
        '
        Me.tmiSendSecCardCopy.Name = "tmiSendSecCardCopy"
        resources.ApplyResources(Me.tmiSendSecCardCopy, "tmiSendSecCardCopy")
        '
        'tmiCopySika
        '
        Me.tmiCopySika.Name = "tmiCopySika"
        resources.ApplyResources(Me.tmiCopySika, "tmiCopySika")
        '
        'tmiSaveSika
        '
        Me.tmiSaveSika.Name = "tmiSaveSika"
        resources.ApplyResources(Me.tmiSaveSika, "tmiSaveSika")
        '
        'tmiShowSikas
        '
        Me.tmiShowSikas.Name = "tmiShowSikas"
        resources.ApplyResources(Me.tmiShowSikas, "tmiShowSikas")
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        resources.ApplyResources(Me.ToolStripSeparator21, "ToolStripSeparator21")
        '
        'tmiShowSikaReplacement
        '
        Me.tmiShowSikaReplacement.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiShowSikaReplacementMech, Me.tmiShowSikaReplacementCliq})
        Me.tmiShowSikaReplacement.Name = "tmiShowSikaReplacement"
        resources.ApplyResources(Me.tmiShowSikaReplacement, "tmiShowSikaReplacement")
        '
        'tmiShowSikaReplacementMech
        '
        Me.tmiShowSikaReplacementMech.Name = "tmiShowSikaReplacementMech"
        resources.ApplyResources(Me.tmiShowSikaReplacementMech, "tmiShowSikaReplacementMech")
        '
        'tmiShowSikaReplacementCliq
        '
        Me.tmiShowSikaReplacementCliq.Name = "tmiShowSikaReplacementCliq"
        resources.ApplyResources(Me.tmiShowSikaReplacementCliq, "tmiShowSikaReplacementCliq")
        '
        'tmiGoToMySolriRex
        '
        Me.tmiGoToMySolriRex.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiGoToWebshop, Me.tmiGoToComplaintForm, Me.tmiGoToOrdertracking})
        Me.tmiGoToMySolriRex.Image = My.Resources.Resources.favicon_AA
        Me.tmiGoToMySolriRex.Name = "tmiGoToMySolriRex"
        resources.ApplyResources(Me.tmiGoToMySolriRex, "tmiGoToMySolriRex")
        '
        'tmiGoToWebshop
        '
        Me.tmiGoToWebshop.Name = "tmiGoToWebshop"
        resources.ApplyResources(Me.tmiGoToWebshop, "tmiGoToWebshop")
        '
        'tmiGoToComplaintForm
        '
        Me.tmiGoToComplaintForm.Name = "tmiGoToComplaintForm"
        resources.ApplyResources(Me.tmiGoToComplaintForm, "tmiGoToComplaintForm")
        '
        'tmiGoToOrdertracking
        '
        Me.tmiGoToOrdertracking.Name = "tmiGoToOrdertracking"
        resources.ApplyResources(Me.tmiGoToOrdertracking, "tmiGoToOrdertracking")
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'tmiUserManagement
        '
        Me.tmiUserManagement.Name = "tmiUserManagement"
        resources.ApplyResources(Me.tmiUserManagement, "tmiUserManagement")
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'tmiOptimizeDatabase
        '
        Me.tmiOptimizeDatabase.Image = My.Resources.Resources.DataBaseRepair_16x16
        Me.tmiOptimizeDatabase.Name = "tmiOptimizeDatabase"
        resources.ApplyResources(Me.tmiOptimizeDatabase, "tmiOptimizeDatabase")
        '
        'tmiLastDbConnections
        '
        Me.tmiLastDbConnections.Name = "tmiLastDbConnections"
        resources.ApplyResources(Me.tmiLastDbConnections, "tmiLastDbConnections")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AuthenticationToolStripMenuItem
        '
        Me.AuthenticationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiCheckAuthenticationState, Me.tmiResendAuthenticationOrder})
        Me.AuthenticationToolStripMenuItem.Name = "AuthenticationToolStripMenuItem"
        resources.ApplyResources(Me.AuthenticationToolStripMenuItem, "AuthenticationToolStripMenuItem")
        '
        'tmiCheckAuthenticationState
        '
        Me.tmiCheckAuthenticationState.Name = "tmiCheckAuthenticationState"
        resources.ApplyResources(Me.tmiCheckAuthenticationState, "tmiCheckAuthenticationState")
        '
        'tmiResendAuthenticationOrder
        '
        Me.tmiResendAuthenticationOrder.Name = "tmiResendAuthenticationOrder"
        resources.ApplyResources(Me.tmiResendAuthenticationOrder, "tmiResendAuthenticationOrder")
        '
        'tmiOptions
        '
        Me.tmiOptions.Name = "tmiOptions"
        resources.ApplyResources(Me.tmiOptions, "tmiOptions")
        '
        'tmiHelp
        '
        Me.tmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiHelpTopics, Me.tmiManuel, Me.tmiShowFAQs, Me.tmiTeamViewer, Me.tsmShowTips, Me.tsmShowShortcuts, Me.tmiSearchForUpdatesSeparator, Me.tmiSearchForUpdates, Me.ToolStripSeparator13, Me.tmiAbout, Me.tmiCallWebsite, Me.tmiTrainingVideos})
        Me.tmiHelp.Name = "tmiHelp"
        resources.ApplyResources(Me.tmiHelp, "tmiHelp")
        '
        'tmiHelpTopics
        '
        resources.ApplyResources(Me.tmiHelpTopics, "tmiHelpTopics")
        Me.tmiHelpTopics.Name = "tmiHelpTopics"
        '
        'tmiManuel
        '
        resources.ApplyResources(Me.tmiManuel, "tmiManuel")
        Me.tmiManuel.Name = "tmiManuel"
        '
        'tmiShowFAQs
        '
        Me.tmiShowFAQs.Name = "tmiShowFAQs"
        resources.ApplyResources(Me.tmiShowFAQs, "tmiShowFAQs")
        '
        'tmiTeamViewer
        '
        resources.ApplyResources(Me.tmiTeamViewer, "tmiTeamViewer")
        Me.tmiTeamViewer.Name = "tmiTeamViewer"
        '
        'tsmShowTips
        '
        Me.tsmShowTips.Name = "tsmShowTips"
        resources.ApplyResources(Me.tsmShowTips, "tsmShowTips")
        '
        'tsmShowShortcuts
        '
        Me.tsmShowShortcuts.Name = "tsmShowShortcuts"
        resources.ApplyResources(Me.tsmShowShortcuts, "tsmShowShortcuts")
        '
        'tmiSearchForUpdatesSeparator
        '
        Me.tmiSearchForUpdatesSeparator.Name = "tmiSearchForUpdatesSeparator"
        resources.ApplyResources(Me.tmiSearchForUpdatesSeparator, "tmiSearchForUpdatesSeparator")
        '
        'tmiSearchForUpdates
        '
        Me.tmiSearchForUpdates.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiSearchForUpdatesApplication, Me.tmiSearchForUpdatesData})
        Me.tmiSearchForUpdates.Name = "tmiSearchForUpdates"
        resources.ApplyResources(Me.tmiSearchForUpdates, "tmiSearchForUpdates")
        '
        'tmiSearchForUpdatesApplication
        '
        Me.tmiSearchForUpdatesApplication.Name = "tmiSearchForUpdatesApplication"
        resources.ApplyResources(Me.tmiSearchForUpdatesApplication, "tmiSearchForUpdatesApplication")
        '
        'tmiSearchForUpdatesData
        '
        Me.tmiSearchForUpdatesData.Name = "tmiSearchForUpdatesData"
        resources.ApplyResources(Me.tmiSearchForUpdatesData, "tmiSearchForUpdatesData")
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'tmiAbout
        '
        Me.tmiAbout.Name = "tmiAbout"
        resources.ApplyResources(Me.tmiAbout, "tmiAbout")
        '
        'tmiCallWebsite
        '
        Me.tmiCallWebsite.Name = "tmiCallWebsite"
        resources.ApplyResources(Me.tmiCallWebsite, "tmiCallWebsite")
        '
        'tmiTrainingVideos
        '
        Me.tmiTrainingVideos.Name = "tmiTrainingVideos"
        resources.ApplyResources(Me.tmiTrainingVideos, "tmiTrainingVideos")
        '
        'tlpMaster
        '
        resources.ApplyResources(Me.tlpMaster, "tlpMaster")
        Me.tlpMaster.Controls.Add(Me.pbLogo, 0, 0)
        Me.tlpMaster.Controls.Add(Me.tsMainFunctions, 0, 1)
        Me.tlpMaster.Controls.Add(Me.pnlContent, 1, 0)
        Me.tlpMaster.Controls.Add(Me.sspMain, 1, 2)
        Me.tlpMaster.Name = "tlpMaster"
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pbLogo, "pbLogo")
        Me.pbLogo.Image = My.Resources.Resources.Matrix_II_AA_Logo
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.TabStop = False
        '
        'tsMainFunctions
        '
        resources.ApplyResources(Me.tsMainFunctions, "tsMainFunctions")
        Me.tsMainFunctions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMainFunctions.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMainFunctions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbOrders, Me.tsbOrderHead, Me.tsbOrderItems, Me.tsbFunctions, Me.tsbClosures, Me.tsbMassDetermination, Me.tsbSummary, Me.tsbOrderTracking})
        Me.tsMainFunctions.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tsMainFunctions.Name = "tsMainFunctions"
        Me.tlpMaster.SetRowSpan(Me.tsMainFunctions, 2)
        '
        'tsbOrders
        '
        resources.ApplyResources(Me.tsbOrders, "tsbOrders")
        Me.tsbOrders.Name = "tsbOrders"
        Me.tsbOrders.Padding = New System.Windows.Forms.Padding(5)
        '
        'tsbOrderHead
        '
        resources.ApplyResources(Me.tsbOrderHead, "tsbOrderHead")
        Me.tsbOrderHead.Name = "tsbOrderHead"
        Me.tsbOrderHead.Padding = New System.Windows.Forms.Padding(5)
        '
        'tsbOrderItems
        '
        resources.ApplyResources(Me.tsbOrderItems, "tsbOrderItems")
        Me.tsbOrderItems.Name = "tsbOrderItems"
        Me.tsbOrderItems.Padding = New System.Windows.Forms.Padding(5)
        '
        'tsbFunctions
        '
        resources.ApplyResources(Me.tsbFunctions, "tsbFunctions")
        Me.tsbFunctions.Name = "tsbFunctions"
        Me.tsbFunctions.Padding = New System.Windows.Forms.Padding(5)
        '
        'tsbClosures
        '
        resources.ApplyResources(Me.tsbClosures, "tsbClosures")
        Me.tsbClosures.Name = "tsbClosures"
        Me.tsbClosures.Padding = New System.Windows.Forms.Padding(5)
        '
        'tsbMassDetermination
        '
        resources.ApplyResources(Me.tsbMassDetermination, "tsbMassDetermination")
        Me.tsbMassDetermination.Name = "tsbMassDetermination"
        Me.tsbMassDetermination.Padding = New System.Windows.Forms.Padding(5)
        '
        'tsbSummary
        '
        resources.ApplyResources(Me.tsbSummary, "tsbSummary")
        Me.tsbSummary.Name = "tsbSummary"
        Me.tsbSummary.Padding = New System.Windows.Forms.Padding(5)
        '
        'tsbOrderTracking
        '
        resources.ApplyResources(Me.tsbOrderTracking, "tsbOrderTracking")
        Me.tsbOrderTracking.Name = "tsbOrderTracking"
        Me.tsbOrderTracking.Padding = New System.Windows.Forms.Padding(5)
        '
        'pnlContent
        '
        resources.ApplyResources(Me.pnlContent, "pnlContent")
        Me.pnlContent.Name = "pnlContent"
        Me.tlpMaster.SetRowSpan(Me.pnlContent, 2)
        '
        'sspMain
        '
        Me.sspMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslView})
        resources.ApplyResources(Me.sspMain, "sspMain")
        Me.sspMain.Name = "sspMain"
        Me.sspMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        '
        'tsslView
        '
        Me.tsslView.Name = "tsslView"
        resources.ApplyResources(Me.tsslView, "tsslView")
        '
        'HelpProvider1
        '
        '
        'bgwGetAnzahlSPL
        '
        Me.bgwGetAnzahlSPL.WorkerReportsProgress = True
        '
        'tmrGetAnzahlSPL
        '
        Me.tmrGetAnzahlSPL.Enabled = True
        Me.tmrGetAnzahlSPL.Interval = 60000
        '
        'bgwSendOrder
        '
        Me.bgwSendOrder.WorkerReportsProgress = True
        '
        'bgwLoadLockcharts
        '
        Me.bgwLoadLockcharts.WorkerReportsProgress = True
        '
        'bgwUpdateOrderStates
        '
        '
        'bgwCheckForNewFromExtern
        '
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpMaster)
        Me.Controls.Add(Me.tsMainMenu)
        Me.Controls.Add(Me.msMainMenu)
        Me.MainMenuStrip = Me.msMainMenu
        Me.Name = "frmMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tsMainMenu.ResumeLayout(False)
        Me.tsMainMenu.PerformLayout()
        Me.msMainMenu.ResumeLayout(False)
        Me.msMainMenu.PerformLayout()
        Me.tlpMaster.ResumeLayout(False)
        Me.tlpMaster.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsMainFunctions.ResumeLayout(False)
        Me.tsMainFunctions.PerformLayout()
        Me.sspMain.ResumeLayout(False)
        Me.sspMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
