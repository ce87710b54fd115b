Partial Class MainView_Orders
    Inherits PRIDARIX.CyriVik.Controls.MainViewBase

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainView_Orders))
        Dim DataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvOrders = New System.Windows.Forms.DataGridView()
        Me.Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MatrixAuftragsNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kommission = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnlagenNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuftragsDatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hinweis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AuftragsArtID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PRIDARIXAuftrStatusID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KundenNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.abwKdNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BestellDatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PRIDARIXAuftragsNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PridarixStatusHinweis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsOrdersDataGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmiOpenOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintOrPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewOrderHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewInstallationChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewPositionList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewFunctionSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewProductSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewMasterKeyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewKeyBook = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewShippingList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiPreviewElectronicInstallationChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewegroupchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewElectronicKeyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmipreviewegrouplist = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiPreviewAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewTechValues = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewProductionPapers = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPreviewFunctionchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintOrderHead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintInstallationChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintPositionList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintFunctionSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintProductSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintMasterKeyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintKeyBook = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintShippingList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiPrintElectronicInstallationChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintElectronicGroupChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintElectronicKeyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintEGroupList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiPrintAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintTechValues = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintProductionPapers = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintFunctionchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSendOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiNewLockingExtension = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewPlusCliqExtension = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewMKSasCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPlanpositionenAbrufen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCliqCloneWizard = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCliqReturnAnnouncement = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiCreateDocuOnlyOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiFinishDocuOnlyOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPrintProductionPapers2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCreateSilcaDATfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiArchiveOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiMarkDoneOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiDeleteOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiMoveOrders = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSAMLockchartdata = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSearch = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStrip()
        Me.tsbShowAll = New System.Windows.Forms.ToolStripButton()
        Me.tslSearch = New System.Windows.Forms.ToolStripLabel()
        Me.tslSearchText = New System.Windows.Forms.ToolStripLabel()
        Me.tstbSearchText = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripTextBox()
        Me.tslSearchContext = New System.Windows.Forms.ToolStripLabel()
        Me.tscbSearchContext = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbStartSearch = New System.Windows.Forms.ToolStripButton()
        Me.tslFilter = New System.Windows.Forms.ToolStripLabel()
        Me.tslFilterOrderType = New System.Windows.Forms.ToolStripLabel()
        Me.tscbFilterOrderType = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripComboBox()
        Me.tslFilterOrderState = New System.Windows.Forms.ToolStripLabel()
        Me.tscbFilterOrderState = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripComboBox()
        Me.tslFilterTechnology = New System.Windows.Forms.ToolStripLabel()
        Me.tscbFilterTechnology = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripComboBox()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslSpecial = New System.Windows.Forms.ToolStripLabel()
        Me.tsbFilterOwn = New System.Windows.Forms.ToolStripButton()
        Me.tsbFilterDone = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveFilter = New System.Windows.Forms.ToolStripButton()
        Me.TddDocOnly = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripDropDownButton()
        Me.TsmShowPendingDocuOnly = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmShowReadyForProdDocuOnly = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmShowFinishedDocuOnly = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsActions = New System.Windows.Forms.ToolStrip()
        Me.tsbDeleteOrder = New System.Windows.Forms.ToolStripButton()
        Me.tsbFileImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbReadSika = New System.Windows.Forms.ToolStripButton()
        Me.tsbSchlExpress = New System.Windows.Forms.ToolStripButton()
        Me.tsbZylExpress = New System.Windows.Forms.ToolStripButton()
        Me.tsbNeuExpress = New System.Windows.Forms.ToolStripButton()
        Me.tstbAnlNrSuche = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstbAdressSuche = New System.Windows.Forms.ToolStripTextBox()
        Me.tslblMatrixShare = New System.Windows.Forms.ToolStripLabel()
        Me.tmrValidateRows = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dgvOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsOrdersDataGrid.SuspendLayout()
        Me.tsSearch.SuspendLayout()
        Me.tsActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblViewTitle
        '
        resources.ApplyResources(Me.LblViewTitle, "LblViewTitle")
        '
        'dgvOrders
        '
        Me.dgvOrders.AllowUserToAddRows = False
        Me.dgvOrders.AllowUserToDeleteRows = False
        Me.dgvOrders.AllowUserToResizeRows = False
        DataGridViewCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvOrders.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle
        Me.dgvOrders.BackgroundColor = System.Drawing.Color.White
        Me.dgvOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOrders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Id, Me.MatrixAuftragsNr, Me.Kommission, Me.AnlagenNr, Me.HBN, Me.AuftragsDatum, Me.Hinweis, Me.AuftragsArtID, Me.PRIDARIXAuftrStatusID, Me.KundenNr, Me.abwKdNr, Me.BestellDatum, Me.PRIDARIXAuftragsNr, Me.PridarixStatusHinweis})
        Me.dgvOrders.ContextMenuStrip = Me.cmsOrdersDataGrid
        resources.ApplyResources(Me.dgvOrders, "dgvOrders")
        Me.dgvOrders.Name = "dgvOrders"
        Me.dgvOrders.ReadOnly = True
        Me.dgvOrders.RowHeadersVisible = False
        Me.dgvOrders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Id
        '
        resources.ApplyResources(Me.Id, "Id")
        Me.Id.Name = "Id"
        Me.Id.ReadOnly = True
        '
        'MatrixAuftragsNr
        '
        resources.ApplyResources(Me.MatrixAuftragsNr, "MatrixAuftragsNr")
        Me.MatrixAuftragsNr.Name = "MatrixAuftragsNr"
        Me.MatrixAuftragsNr.ReadOnly = True
        '
        'Kommission
        '
        resources.ApplyResources(Me.Kommission, "Kommission")
        Me.Kommission.Name = "Kommission"
        Me.Kommission.ReadOnly = True
        '
        'AnlagenNr
        '
        resources.ApplyResources(Me.AnlagenNr, "AnlagenNr")
        Me.AnlagenNr.Name = "AnlagenNr"
        Me.AnlagenNr.ReadOnly = True
        '
        'HBN
        '
        resources.ApplyResources(Me.HBN, "HBN")
        Me.HBN.Name = "HBN"
        Me.HBN.ReadOnly = True
        '
        'AuftragsDatum
        '
        resources.ApplyResources(Me.AuftragsDatum, "AuftragsDatum")
        Me.AuftragsDatum.Name = "AuftragsDatum"
        Me.AuftragsDatum.ReadOnly = True
        '
        'Hinweis
        '
        resources.ApplyResources(Me.Hinweis, "Hinweis")
        Me.Hinweis.Name = "Hinweis"
        Me.Hinweis.ReadOnly = True
        '
        'AuftragsArtID
        '
        resources.ApplyResources(Me.AuftragsArtID, "AuftragsArtID")
        Me.AuftragsArtID.Name = "AuftragsArtID"
        Me.AuftragsArtID.ReadOnly = True
        '
        'PRIDARIXAuftrStatusID
        '
        resources.ApplyResources(Me.PRIDARIXAuftrStatusID, "PRIDARIXAuftrStatusID")
        Me.PRIDARIXAuftrStatusID.Name = "PRIDARIXAuftrStatusID"
        Me.PRIDARIXAuftrStatusID.ReadOnly = True
        '
        'KundenNr
        '
        resources.ApplyResources(Me.KundenNr, "KundenNr")
        Me.KundenNr.Name = "KundenNr"
        Me.KundenNr.ReadOnly = True
        '
        'abwKdNr
        '
        resources.ApplyResources(Me.abwKdNr, "abwKdNr")
        Me.abwKdNr.Name = "abwKdNr"
        Me.abwKdNr.ReadOnly = True
        '
        'BestellDatum
        '
        resources.ApplyResources(Me.BestellDatum, "BestellDatum")
        Me.BestellDatum.Name = "BestellDatum"
        Me.BestellDatum.ReadOnly = True
        '
        'PRIDARIXAuftragsNr
        '
        resources.ApplyResources(Me.PRIDARIXAuftragsNr, "PRIDARIXAuftragsNr")
        Me.PRIDARIXAuftragsNr.Name = "PRIDARIXAuftragsNr"
        Me.PRIDARIXAuftragsNr.ReadOnly = True
        '
        'PridarixStatusHinweis
        '
        resources.ApplyResources(Me.PridarixStatusHinweis, "PridarixStatusHinweis")
        Me.PridarixStatusHinweis.Name = "PridarixStatusHinweis"
        Me.PridarixStatusHinweis.ReadOnly = True
        '
        'cmsOrdersDataGrid
        '
        Me.cmsOrdersDataGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiOpenOrder, Me.tmiPrintOrPreview, Me.tmiSendOrder, Me.ToolStripSeparator11, Me.tmiNewLockingExtension, Me.tmiNewPlusCliqExtension, Me.tmiNewMKSasCopy, Me.tmiPlanpositionenAbrufen, Me.tsmiCliqCloneWizard, Me.tsmiCliqReturnAnnouncement, Me.ToolStripSeparator9, Me.tmiCreateDocuOnlyOrder, Me.tmiFinishDocuOnlyOrder, Me.ToolStripSeparator10, Me.tmiArchiveOrder, Me.tmiMarkDoneOrder, Me.ToolStripSeparator8, Me.tmiDeleteOrder, Me.tmiMoveOrders, Me.tmiSAMLockchartdata})
        Me.cmsOrdersDataGrid.Name = "cmsOrdersDataGrid"
        resources.ApplyResources(Me.cmsOrdersDataGrid, "cmsOrdersDataGrid")
        '
        'tmiOpenOrder
        '
        Me.tmiOpenOrder.Name = "tmiOpenOrder"
        resources.ApplyResources(Me.tmiOpenOrder, "tmiOpenOrder")
        '
        'tmiPrintOrPreview
        '
        Me.tmiPrintOrPreview.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiPreview, Me.tmiPrint})
        Me.tmiPrintOrPreview.Name = "tmiPrintOrPreview"
        resources.ApplyResources(Me.tmiPrintOrPreview, "tmiPrintOrPreview")
        '
        'tmiPreview
        '
        Me.tmiPreview.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiPreviewOrderHead, Me.tmiPreviewInstallationChart, Me.tmiPreviewPositionList, Me.tmiPreviewFunctionSummary, Me.tmiPreviewProductSummary, Me.tmiPreviewMasterKeyList, Me.tmiPreviewKeyBook, Me.tmiPreviewShippingList, Me.ToolStripSeparator14, Me.tmiPreviewElectronicInstallationChart, Me.tmiPreviewegroupchart, Me.tmiPreviewElectronicKeyList, Me.tmipreviewegrouplist, Me.ToolStripSeparator7, Me.tmiPreviewAll, Me.tmiPreviewTechValues, Me.tmiPreviewProductionPapers, Me.tmiPreviewFunctionchart})
        Me.tmiPreview.Name = "tmiPreview"
        resources.ApplyResources(Me.tmiPreview, "tmiPreview")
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
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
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
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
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
        'tmiPrint
        '
        Me.tmiPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiPrintOrderHead, Me.tmiPrintInstallationChart, Me.tmiPrintPositionList, Me.tmiPrintFunctionSummary, Me.tmiPrintProductSummary, Me.tmiPrintMasterKeyList, Me.tmiPrintKeyBook, Me.tmiPrintShippingList, Me.ToolStripSeparator15, Me.tmiPrintElectronicInstallationChart, Me.tmiPrintElectronicGroupChart, Me.tmiPrintElectronicKeyList, Me.tmiPrintEGroupList, Me.ToolStripSeparator6, Me.tmiPrintAll, Me.tmiPrintTechValues, Me.tmiPrintProductionPapers, Me.tmiPrintFunctionchart})
        Me.tmiPrint.Name = "tmiPrint"
        resources.ApplyResources(Me.tmiPrint, "tmiPrint")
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
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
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
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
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
        resources.ApplyResources(Me.tmiPrintFunctionchart, "tmiPrintFunctionchart")
        Me.tmiPrintFunctionchart.Name = "tmiPrintFunctionchart"
        '
        'tmiSendOrder
        '
        Me.tmiSendOrder.Name = "tmiSendOrder"
        resources.ApplyResources(Me.tmiSendOrder, "tmiSendOrder")
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'tmiNewLockingExtension
        '
        Me.tmiNewLockingExtension.Name = "tmiNewLockingExtension"
        resources.ApplyResources(Me.tmiNewLockingExtension, "tmiNewLockingExtension")
        '
        'tmiNewPlusCliqExtension
        '
        Me.tmiNewPlusCliqExtension.Name = "tmiNewPlusCliqExtension"
        resources.ApplyResources(Me.tmiNewPlusCliqExtension, "tmiNewPlusCliqExtension")
        '
        'tmiNewMKSasCopy
        '
        Me.tmiNewMKSasCopy.Name = "tmiNewMKSasCopy"
        resources.ApplyResources(Me.tmiNewMKSasCopy, "tmiNewMKSasCopy")
        '
        'tmiPlanpositionenAbrufen
        '
        Me.tmiPlanpositionenAbrufen.Name = "tmiPlanpositionenAbrufen"
        resources.ApplyResources(Me.tmiPlanpositionenAbrufen, "tmiPlanpositionenAbrufen")
        '
        'tsmiCliqCloneWizard
        '
        Me.tsmiCliqCloneWizard.Name = "tsmiCliqCloneWizard"
        resources.ApplyResources(Me.tsmiCliqCloneWizard, "tsmiCliqCloneWizard")
        '
        'tsmiCliqReturnAnnouncement
        '
        Me.tsmiCliqReturnAnnouncement.Name = "tsmiCliqReturnAnnouncement"
        resources.ApplyResources(Me.tsmiCliqReturnAnnouncement, "tsmiCliqReturnAnnouncement")
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'tmiCreateDocuOnlyOrder
        '
        Me.tmiCreateDocuOnlyOrder.Name = "tmiCreateDocuOnlyOrder"
        resources.ApplyResources(Me.tmiCreateDocuOnlyOrder, "tmiCreateDocuOnlyOrder")
        '
        'tmiFinishDocuOnlyOrder
        '
        Me.tmiFinishDocuOnlyOrder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiPrintProductionPapers2, Me.tmiCreateSilcaDATfile})
        Me.tmiFinishDocuOnlyOrder.Name = "tmiFinishDocuOnlyOrder"
        resources.ApplyResources(Me.tmiFinishDocuOnlyOrder, "tmiFinishDocuOnlyOrder")
        '
        'tmiPrintProductionPapers2
        '
        Me.tmiPrintProductionPapers2.Name = "tmiPrintProductionPapers2"
        resources.ApplyResources(Me.tmiPrintProductionPapers2, "tmiPrintProductionPapers2")
        '
        'tmiCreateSilcaDATfile
        '
        Me.tmiCreateSilcaDATfile.Name = "tmiCreateSilcaDATfile"
        resources.ApplyResources(Me.tmiCreateSilcaDATfile, "tmiCreateSilcaDATfile")
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'tmiArchiveOrder
        '
        Me.tmiArchiveOrder.Name = "tmiArchiveOrder"
        resources.ApplyResources(Me.tmiArchiveOrder, "tmiArchiveOrder")
        '
        'tmiMarkDoneOrder
        '
        Me.tmiMarkDoneOrder.Name = "tmiMarkDoneOrder"
        resources.ApplyResources(Me.tmiMarkDoneOrder, "tmiMarkDoneOrder")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'tmiDeleteOrder
        '
        Me.tmiDeleteOrder.Name = "tmiDeleteOrder"
        resources.ApplyResources(Me.tmiDeleteOrder, "tmiDeleteOrder")
        '
        'tmiMoveOrders
        '
        Me.tmiMoveOrders.Name = "tmiMoveOrders"
        resources.ApplyResources(Me.tmiMoveOrders, "tmiMoveOrders")
        '
        'tmiSAMLockchartdata
        '
        Me.tmiSAMLockchartdata.Name = "tmiSAMLockchartdata"
        resources.ApplyResources(Me.tmiSAMLockchartdata, "tmiSAMLockchartdata")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'tsSearch
        '
        Me.tsSearch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbShowAll, Me.ToolStripSeparator2, Me.tslSearch, Me.tslSearchText, Me.tstbSearchText, Me.tslSearchContext, Me.tscbSearchContext, Me.tsbStartSearch, Me.ToolStripSeparator1, Me.tslFilter, Me.tslFilterOrderType, Me.tscbFilterOrderType, Me.tslFilterOrderState, Me.tscbFilterOrderState, Me.tslFilterTechnology, Me.tscbFilterTechnology, Me.toolStripSeparator3, Me.tslSpecial, Me.tsbFilterOwn, Me.tsbFilterDone, Me.tsbSaveFilter, Me.TddDocOnly})
        resources.ApplyResources(Me.tsSearch, "tsSearch")
        Me.tsSearch.Name = "tsSearch"
        '
        'tsbShowAll
        '
        Me.tsbShowAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowAll.Name = "tsbShowAll"
        resources.ApplyResources(Me.tsbShowAll, "tsbShowAll")
        '
        'tslSearch
        '
        resources.ApplyResources(Me.tslSearch, "tslSearch")
        Me.tslSearch.Name = "tslSearch"
        '
        'tslSearchText
        '
        Me.tslSearchText.Name = "tslSearchText"
        resources.ApplyResources(Me.tslSearchText, "tslSearchText")
        '
        'tstbSearchText
        '
        resources.ApplyResources(Me.tstbSearchText, "tstbSearchText")
        Me.tstbSearchText.Name = "tstbSearchText"
        '
        'tslSearchContext
        '
        Me.tslSearchContext.Name = "tslSearchContext"
        resources.ApplyResources(Me.tslSearchContext, "tslSearchContext")
        '
        'tscbSearchContext
        '
        Me.tscbSearchContext.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbSearchContext.DropDownWidth = 200
        resources.ApplyResources(Me.tscbSearchContext, "tscbSearchContext")
        Me.tscbSearchContext.Name = "tscbSearchContext"
        '
        'tsbStartSearch
        '
        Me.tsbStartSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbStartSearch, "tsbStartSearch")
        Me.tsbStartSearch.Name = "tsbStartSearch"
        '
        'tslFilter
        '
        resources.ApplyResources(Me.tslFilter, "tslFilter")
        Me.tslFilter.Name = "tslFilter"
        '
        'tslFilterOrderType
        '
        Me.tslFilterOrderType.Name = "tslFilterOrderType"
        resources.ApplyResources(Me.tslFilterOrderType, "tslFilterOrderType")
        '
        'tscbFilterOrderType
        '
        Me.tscbFilterOrderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbFilterOrderType.DropDownWidth = 200
        resources.ApplyResources(Me.tscbFilterOrderType, "tscbFilterOrderType")
        Me.tscbFilterOrderType.Name = "tscbFilterOrderType"
        '
        'tslFilterOrderState
        '
        Me.tslFilterOrderState.Name = "tslFilterOrderState"
        resources.ApplyResources(Me.tslFilterOrderState, "tslFilterOrderState")
        '
        'tscbFilterOrderState
        '
        Me.tscbFilterOrderState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbFilterOrderState.DropDownWidth = 200
        Me.tscbFilterOrderState.Name = "tscbFilterOrderState"
        resources.ApplyResources(Me.tscbFilterOrderState, "tscbFilterOrderState")
        '
        'tslFilterTechnology
        '
        Me.tslFilterTechnology.Name = "tslFilterTechnology"
        resources.ApplyResources(Me.tslFilterTechnology, "tslFilterTechnology")
        '
        'tscbFilterTechnology
        '
        Me.tscbFilterTechnology.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbFilterTechnology.Name = "tscbFilterTechnology"
        resources.ApplyResources(Me.tscbFilterTechnology, "tscbFilterTechnology")
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        resources.ApplyResources(Me.toolStripSeparator3, "toolStripSeparator3")
        '
        'tslSpecial
        '
        resources.ApplyResources(Me.tslSpecial, "tslSpecial")
        Me.tslSpecial.Name = "tslSpecial"
        '
        'tsbFilterOwn
        '
        Me.tsbFilterOwn.CheckOnClick = True
        Me.tsbFilterOwn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbFilterOwn, "tsbFilterOwn")
        Me.tsbFilterOwn.Name = "tsbFilterOwn"
        '
        'tsbFilterDone
        '
        Me.tsbFilterDone.CheckOnClick = True
        Me.tsbFilterDone.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbFilterDone, "tsbFilterDone")
        Me.tsbFilterDone.Name = "tsbFilterDone"
        '
        'tsbSaveFilter
        '
        Me.tsbSaveFilter.BackColor = System.Drawing.Color.White
        Me.tsbSaveFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSaveFilter, "tsbSaveFilter")
        Me.tsbSaveFilter.Name = "tsbSaveFilter"
        '
        'TddDocOnly
        '
        Me.TddDocOnly.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TddDocOnly.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsmShowPendingDocuOnly, Me.TsmShowReadyForProdDocuOnly, Me.TsmShowFinishedDocuOnly})
        resources.ApplyResources(Me.TddDocOnly, "TddDocOnly")
        Me.TddDocOnly.Name = "TddDocOnly"
        '
        'TsmShowPendingDocuOnly
        '
        Me.TsmShowPendingDocuOnly.CheckOnClick = True
        Me.TsmShowPendingDocuOnly.Name = "TsmShowPendingDocuOnly"
        resources.ApplyResources(Me.TsmShowPendingDocuOnly, "TsmShowPendingDocuOnly")
        '
        'TsmShowReadyForProdDocuOnly
        '
        Me.TsmShowReadyForProdDocuOnly.CheckOnClick = True
        Me.TsmShowReadyForProdDocuOnly.Name = "TsmShowReadyForProdDocuOnly"
        resources.ApplyResources(Me.TsmShowReadyForProdDocuOnly, "TsmShowReadyForProdDocuOnly")
        '
        'TsmShowFinishedDocuOnly
        '
        Me.TsmShowFinishedDocuOnly.CheckOnClick = True
        Me.TsmShowFinishedDocuOnly.Name = "TsmShowFinishedDocuOnly"
        resources.ApplyResources(Me.TsmShowFinishedDocuOnly, "TsmShowFinishedDocuOnly")
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        resources.ApplyResources(Me.toolStripSeparator4, "toolStripSeparator4")
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        resources.ApplyResources(Me.toolStripSeparator5, "toolStripSeparator5")
        '
        'tsActions
        '
        Me.tsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDeleteOrder, Me.tsbFileImport, Me.ToolStripSeparator12, Me.tsbReadSika, Me.tsbSchlExpress, Me.tsbZylExpress, Me.tsbNeuExpress, Me.tstbAnlNrSuche, Me.ToolStripSeparator16, Me.tstbAdressSuche, Me.tslblMatrixShare})
        resources.ApplyResources(Me.tsActions, "tsActions")
        Me.tsActions.Name = "tsActions"
        '
        'tsbDeleteOrder
        '
        Me.tsbDeleteOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbDeleteOrder, "tsbDeleteOrder")
        Me.tsbDeleteOrder.Name = "tsbDeleteOrder"
        '
        'tsbFileImport
        '
        resources.ApplyResources(Me.tsbFileImport, "tsbFileImport")
        Me.tsbFileImport.Name = "tsbFileImport"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'tsbReadSika
        '
        resources.ApplyResources(Me.tsbReadSika, "tsbReadSika")
        Me.tsbReadSika.Name = "tsbReadSika"
        '
        'tsbSchlExpress
        '
        resources.ApplyResources(Me.tsbSchlExpress, "tsbSchlExpress")
        Me.tsbSchlExpress.Name = "tsbSchlExpress"
        '
        'tsbZylExpress
        '
        resources.ApplyResources(Me.tsbZylExpress, "tsbZylExpress")
        Me.tsbZylExpress.Name = "tsbZylExpress"
        '
        'tsbNeuExpress
        '
        Me.tsbNeuExpress.Image = My.Resources.Resources.NeuWizzard
        resources.ApplyResources(Me.tsbNeuExpress, "tsbNeuExpress")
        Me.tsbNeuExpress.Name = "tsbNeuExpress"
        '
        'tstbAnlNrSuche
        '
        Me.tstbAnlNrSuche.BackColor = System.Drawing.SystemColors.ButtonHighlight
        resources.ApplyResources(Me.tstbAnlNrSuche, "tstbAnlNrSuche")
        Me.tstbAnlNrSuche.ForeColor = System.Drawing.SystemColors.GrayText
        Me.tstbAnlNrSuche.Name = "tstbAnlNrSuche"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'tstbAdressSuche
        '
        Me.tstbAdressSuche.BackColor = System.Drawing.SystemColors.ButtonHighlight
        resources.ApplyResources(Me.tstbAdressSuche, "tstbAdressSuche")
        Me.tstbAdressSuche.ForeColor = System.Drawing.SystemColors.GrayText
        Me.tstbAdressSuche.Name = "tstbAdressSuche"
        '
        'tslblMatrixShare
        '
        resources.ApplyResources(Me.tslblMatrixShare, "tslblMatrixShare")
        Me.tslblMatrixShare.ForeColor = System.Drawing.Color.DarkGreen
        Me.tslblMatrixShare.Name = "tslblMatrixShare"
        '
        'tmrValidateRows
        '
        Me.tmrValidateRows.Interval = 60000
        '
        'MainView_Orders
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgvOrders)
        Me.Controls.Add(Me.tsSearch)
        Me.Controls.Add(Me.tsActions)
        Me.Name = "MainView_Orders"
        Me.Controls.SetChildIndex(Me.tsActions, 0)
        Me.Controls.SetChildIndex(Me.LblViewTitle, 0)
        Me.Controls.SetChildIndex(Me.tsSearch, 0)
        Me.Controls.SetChildIndex(Me.dgvOrders, 0)
        CType(Me.dgvOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsOrdersDataGrid.ResumeLayout(False)
        Me.tsSearch.ResumeLayout(False)
        Me.tsSearch.PerformLayout()
        Me.tsActions.ResumeLayout(False)
        Me.tsActions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
