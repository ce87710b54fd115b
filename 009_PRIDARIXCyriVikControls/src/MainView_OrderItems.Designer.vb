Partial Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl
    Implements ITriggerChanges

    'NOTE: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    '      Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    '      Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainView_OrderItems))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.scGrid = New System.Windows.Forms.SplitContainer()
        Me.dgvElectronicKeys = New PRIDARIX.CyriVik.Controls.DataGridTreeView(Me.components)
        Me.colEK_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_PositionTree = New PRIDARIX.CyriVik.Controls.DataGridTreeViewColumn()
        Me.colEK_EGroupTree = New PRIDARIX.CyriVik.Controls.DataGridTreeViewColumn()
        Me.colEK_EClosureTree = New PRIDARIX.CyriVik.Controls.DataGridTreeViewColumn()
        Me.colEK_SPos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_ClosureNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_Marking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_AltMarking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_Features = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_Color = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_Sobez = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_Quantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_ClosureType = New PRIDARIX.CyriVik.Controls.DataGridDynDataSourceColumn(Me.components)
        Me.colEK_Org = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_SobezS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_DeliveryDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_PRIDARIXAuftragsNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEK_ComplaintReason = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cmsGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmiPrintDebug = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiMoveUpAndDownSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiAssociateWithSiKa = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopySika = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiAddGroupKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiSetSPosToNextFree = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiApplyPlusCliqClosure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddBlankNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddBlank = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddBlankNextSPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddBlankNextSPosCopyFunctions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopyToMemory = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCountForward = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopyAboveField = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopyAboveRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopyAboveArticle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopyNextSPosNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPasteItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopySameSPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopyNextSPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewOrderFromItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewReorderWithClosure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewReorderWithClosureKeyReorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiNewExtension = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewExtensionNextSPosCopyFunctions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiCreateReturnAnnouncment = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCreateNewDocuonlyOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSplitPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDuplicateSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiDeleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiFunktionWie = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRenumberSposSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiRenumberSPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewStartSPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRenumberOrgNr = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddNewGroupSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiAddNewGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddMultipleGroups = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDeleteGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRenumberGroups = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddNewKeySeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiAddNewKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddMultipleNewKeys = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddNewElectronicKeyForExistingClosure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewExtensionForElectronicGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDeleteKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewPositionSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiAddNewMasterkey = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddMultipleMasterkeys = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiInsertNewMasterkey = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDeleteMasterkey = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiAddGroupKeyNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddMultipleGroupKeysNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiInsertNewMasterkeyNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDeleteMasterkeyNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiNewPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiChangeQuantity = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDeletePosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewOrderForGS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewOrderForGSSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiExpandGroups = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepExpandCollapse = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiCylinderGroupFromSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCylinderGroupNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCylinderGroupNewPositions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCylinderGroupDeleteGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCylinderGroupIntegrateIntoGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiShowMarkingsInGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCylinderGroupSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiAutoFill = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPasteFromClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSetLineColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNoColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiYellow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPink = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiFilterFromSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvGroupKeys = New PRIDARIX.CyriVik.Controls.PridarixDataGridView()
        Me.colGK_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGK_Bezeichnung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGK_AnlagenKopfId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGK_SPos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGK_SchliessungsNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGK_SchliessungsartID = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colGK_ArtikelNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGK_AnzSchluessel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGK_Lieferdatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGK_PRIDARIXAuftragsNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGK_Origin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvItems = New PRIDARIX.CyriVik.Controls.PridarixDataGridView()
        Me.colDI_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AuftragsPositionenNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Kommission = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Bezeichnung1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Bezeichnung2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AnlagenKopfId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SPos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SchliessungsNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_CliqMarking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Serienprofil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_CliqAltMarking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_ESchliessung = New PRIDARIX.CyriVik.Controls.DataGridViewEClosuresColumn()
        Me.colDI_OrgNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_ArtikelNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AnzZylinder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AnzSchluessel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Oberflaeche = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_LaengeA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_LaengeB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SobezZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SobezS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_PlusCliqMarking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SikaOK = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colDI_Lieferdatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_OrderNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_ComplaintReason = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colDI_LieferKlammer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Origin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tlpTop = New System.Windows.Forms.TableLayoutPanel()
        Me.gbInstallationDetails = New System.Windows.Forms.GroupBox()
        Me.ctlInstallation = New PRIDARIX.CyriVik.Controls.Installation()
        Me.gbArticleConfiguration = New System.Windows.Forms.GroupBox()
        Me.ctlConfiguratorHierarchy = New PRIDARIX.CyriVik.Controls.ArticleConfiguration.ConfiguratorHierarchy()
        Me.ctlConfiguratorObject = New PRIDARIX.CyriVik.Controls.ConfiguratorObject()
        Me.gbCatalogue = New System.Windows.Forms.GroupBox()
        Me.ctlConfigTotal = New PRIDARIX.CyriVik.Controls.ArticleConfiguration.ConfiguratorTotal()
        Me.tsSearch = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStrip()
        Me.tslShow = New System.Windows.Forms.ToolStripLabel()
        Me.tsbShowDeliveryItems = New System.Windows.Forms.ToolStripButton()
        Me.tsbShowGroupKeys = New System.Windows.Forms.ToolStripButton()
        Me.tsbShowElectronicKeys = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbShowAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbShowAllKeys = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslSearch = New System.Windows.Forms.ToolStripLabel()
        Me.tslSearchText = New System.Windows.Forms.ToolStripLabel()
        Me.tstbSearchText = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripTextBox()
        Me.tstbSearchKeyText = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripTextBox()
        Me.tslSearchContext = New System.Windows.Forms.ToolStripLabel()
        Me.tscbSearchContext = New System.Windows.Forms.ToolStripComboBox()
        Me.tscbSearchKeyContext = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbStartSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsbStartSearchKey = New System.Windows.Forms.ToolStripButton()
        Me.tssSpecial = New System.Windows.Forms.ToolStripSeparator()
        Me.tslSpecial = New System.Windows.Forms.ToolStripLabel()
        Me.tsbFilterMZClosures = New System.Windows.Forms.ToolStripButton()
        Me.tsbFilterECylinder = New System.Windows.Forms.ToolStripButton()
        Me.tsbHideElecronic = New System.Windows.Forms.ToolStripButton()
        Me.tsbShowCylinderGroups = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSearchReplace = New System.Windows.Forms.ToolStripButton()
        Me.tssSearchKey = New System.Windows.Forms.ToolStripSeparator()
        Me.tsActions = New System.Windows.Forms.ToolStrip()
        Me.tsbAddGroupKey = New System.Windows.Forms.ToolStripButton()
        Me.tsbInsertBlank = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddBlankEndOfList = New System.Windows.Forms.ToolStripButton()
        Me.tsbInsertSomeBlank = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddSomeBlank = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.tsbMoveUp = New System.Windows.Forms.ToolStripButton()
        Me.tsbMoveDown = New System.Windows.Forms.ToolStripButton()
        Me.tsbAssociateWithSiKa = New System.Windows.Forms.ToolStripButton()
        Me.tsbCopySika = New System.Windows.Forms.ToolStripButton()
        Me.tsbCheckOrder = New System.Windows.Forms.ToolStripButton()
        Me.cmsColumnsView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsColumn_SobezZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsColumn_SobezS = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsColumn_Marking = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsColumn_AltMarking = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsColumn_Designations = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsColumn_Lieferklammern = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsColumnDeliveryDateOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ilSikaOK = New System.Windows.Forms.ImageList(Me.components)
        Me.tmiCreateCloneOrder = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.scGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scGrid.Panel1.SuspendLayout()
        Me.scGrid.Panel2.SuspendLayout()
        Me.scGrid.SuspendLayout()
        CType(Me.dgvElectronicKeys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsGrid.SuspendLayout()
        CType(Me.dgvGroupKeys, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpTop.SuspendLayout()
        Me.gbInstallationDetails.SuspendLayout()
        Me.gbArticleConfiguration.SuspendLayout()
        Me.gbCatalogue.SuspendLayout()
        Me.tsSearch.SuspendLayout()
        Me.tsActions.SuspendLayout()
        Me.cmsColumnsView.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblViewTitle
        '
        Me.LblViewTitle.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LblViewTitle, "LblViewTitle")
        '
        'scGrid
        '
        resources.ApplyResources(Me.scGrid, "scGrid")
        Me.scGrid.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.scGrid.Name = "scGrid"
        '
        'scGrid.Panel1
        '
        Me.scGrid.Panel1.Controls.Add(Me.dgvElectronicKeys)
        Me.scGrid.Panel1.Controls.Add(Me.dgvGroupKeys)
        Me.scGrid.Panel1.Controls.Add(Me.dgvItems)
        Me.scGrid.Panel1.Controls.Add(Me.tlpTop)
        '
        'scGrid.Panel2
        '
        Me.scGrid.Panel2.Controls.Add(Me.gbArticleConfiguration)
        Me.scGrid.Panel2.Controls.Add(Me.gbCatalogue)
        '
        'dgvElectronicKeys
        '
        Me.dgvElectronicKeys.AllowUserToAddRows = False
        Me.dgvElectronicKeys.AllowUserToDeleteRows = False
        Me.dgvElectronicKeys.AllowUserToResizeRows = False
        Me.dgvElectronicKeys.BackgroundColor = System.Drawing.Color.White
        Me.dgvElectronicKeys.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvElectronicKeys.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.dgvElectronicKeys.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvElectronicKeys.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colEK_ID, Me.colEK_PositionTree, Me.colEK_EGroupTree, Me.colEK_EClosureTree, Me.colEK_SPos, Me.colEK_ClosureNumber, Me.colEK_Marking, Me.colEK_AltMarking, Me.colEK_Description, Me.colEK_Features, Me.colEK_Color, Me.colEK_Sobez, Me.colEK_Quantity, Me.colEK_ClosureType, Me.colEK_Org, Me.colEK_SobezS, Me.colEK_DeliveryDate, Me.colEK_PRIDARIXAuftragsNr, Me.colEK_ComplaintReason})
        Me.dgvElectronicKeys.ContextMenuStrip = Me.cmsGrid
        Me.dgvElectronicKeys.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        resources.ApplyResources(Me.dgvElectronicKeys, "dgvElectronicKeys")
        Me.dgvElectronicKeys.Name = "dgvElectronicKeys"
        Me.dgvElectronicKeys.RowHeadersVisible = False
        Me.dgvElectronicKeys.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvElectronicKeys.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colEK_ID
        '
        Me.colEK_ID.DataPropertyName = "IsMClosureTreeNode"
        resources.ApplyResources(Me.colEK_ID, "colEK_ID")
        Me.colEK_ID.Name = "colEK_ID"
        Me.colEK_ID.ReadOnly = True
        Me.colEK_ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_PositionTree
        '
        Me.colEK_PositionTree.DataPropertyName = "PositionTreeValue"
        resources.ApplyResources(Me.colEK_PositionTree, "colEK_PositionTree")
        Me.colEK_PositionTree.Name = "colEK_PositionTree"
        Me.colEK_PositionTree.ParentTreeColumn = Nothing
        Me.colEK_PositionTree.ParentTreeColumnName = Nothing
        Me.colEK_PositionTree.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colEK_EGroupTree
        '
        Me.colEK_EGroupTree.DataPropertyName = "EGroupTreeValue"
        resources.ApplyResources(Me.colEK_EGroupTree, "colEK_EGroupTree")
        Me.colEK_EGroupTree.Name = "colEK_EGroupTree"
        Me.colEK_EGroupTree.ParentTreeColumn = Me.colEK_PositionTree
        Me.colEK_EGroupTree.ParentTreeColumnName = Nothing
        Me.colEK_EGroupTree.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colEK_EClosureTree
        '
        Me.colEK_EClosureTree.DataPropertyName = "EClosureTreeValue"
        resources.ApplyResources(Me.colEK_EClosureTree, "colEK_EClosureTree")
        Me.colEK_EClosureTree.Name = "colEK_EClosureTree"
        Me.colEK_EClosureTree.ParentTreeColumn = Me.colEK_EGroupTree
        Me.colEK_EClosureTree.ParentTreeColumnName = Nothing
        Me.colEK_EClosureTree.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colEK_SPos
        '
        Me.colEK_SPos.DataPropertyName = "SPos"
        resources.ApplyResources(Me.colEK_SPos, "colEK_SPos")
        Me.colEK_SPos.Name = "colEK_SPos"
        Me.colEK_SPos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_ClosureNumber
        '
        Me.colEK_ClosureNumber.DataPropertyName = "ClosureNumber"
        resources.ApplyResources(Me.colEK_ClosureNumber, "colEK_ClosureNumber")
        Me.colEK_ClosureNumber.Name = "colEK_ClosureNumber"
        Me.colEK_ClosureNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_Marking
        '
        Me.colEK_Marking.DataPropertyName = "Marking"
        resources.ApplyResources(Me.colEK_Marking, "colEK_Marking")
        Me.colEK_Marking.Name = "colEK_Marking"
        Me.colEK_Marking.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_AltMarking
        '
        Me.colEK_AltMarking.DataPropertyName = "AltMarking"
        resources.ApplyResources(Me.colEK_AltMarking, "colEK_AltMarking")
        Me.colEK_AltMarking.Name = "colEK_AltMarking"
        Me.colEK_AltMarking.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_Description
        '
        Me.colEK_Description.DataPropertyName = "Description"
        resources.ApplyResources(Me.colEK_Description, "colEK_Description")
        Me.colEK_Description.MaxInputLength = 18
        Me.colEK_Description.Name = "colEK_Description"
        Me.colEK_Description.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_Features
        '
        Me.colEK_Features.DataPropertyName = "Features"
        resources.ApplyResources(Me.colEK_Features, "colEK_Features")
        Me.colEK_Features.Name = "colEK_Features"
        Me.colEK_Features.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_Color
        '
        Me.colEK_Color.DataPropertyName = "ColorMark"
        resources.ApplyResources(Me.colEK_Color, "colEK_Color")
        Me.colEK_Color.Name = "colEK_Color"
        Me.colEK_Color.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_Sobez
        '
        Me.colEK_Sobez.DataPropertyName = "SpecialMark"
        resources.ApplyResources(Me.colEK_Sobez, "colEK_Sobez")
        Me.colEK_Sobez.Name = "colEK_Sobez"
        Me.colEK_Sobez.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_Quantity
        '
        Me.colEK_Quantity.DataPropertyName = "Quantity"
        resources.ApplyResources(Me.colEK_Quantity, "colEK_Quantity")
        Me.colEK_Quantity.Name = "colEK_Quantity"
        Me.colEK_Quantity.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colEK_Quantity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_ClosureType
        '
        Me.colEK_ClosureType.ControlType = GetType(System.Windows.Forms.ComboBox)
        Me.colEK_ClosureType.DataPropertyName = "ClosureType"
        Me.colEK_ClosureType.DisplayMember = Nothing
        resources.ApplyResources(Me.colEK_ClosureType, "colEK_ClosureType")
        Me.colEK_ClosureType.Name = "colEK_ClosureType"
        Me.colEK_ClosureType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEK_ClosureType.ValueMember = Nothing
        '
        'colEK_Org
        '
        Me.colEK_Org.DataPropertyName = "Org"
        resources.ApplyResources(Me.colEK_Org, "colEK_Org")
        Me.colEK_Org.Name = "colEK_Org"
        Me.colEK_Org.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_SobezS
        '
        Me.colEK_SobezS.DataPropertyName = "Mark"
        resources.ApplyResources(Me.colEK_SobezS, "colEK_SobezS")
        Me.colEK_SobezS.Name = "colEK_SobezS"
        Me.colEK_SobezS.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_DeliveryDate
        '
        Me.colEK_DeliveryDate.DataPropertyName = "DeliveryDate"
        resources.ApplyResources(Me.colEK_DeliveryDate, "colEK_DeliveryDate")
        Me.colEK_DeliveryDate.Name = "colEK_DeliveryDate"
        Me.colEK_DeliveryDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_PRIDARIXAuftragsNr
        '
        Me.colEK_PRIDARIXAuftragsNr.DataPropertyName = "OrderNumber"
        resources.ApplyResources(Me.colEK_PRIDARIXAuftragsNr, "colEK_PRIDARIXAuftragsNr")
        Me.colEK_PRIDARIXAuftragsNr.Name = "colEK_PRIDARIXAuftragsNr"
        Me.colEK_PRIDARIXAuftragsNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEK_ComplaintReason
        '
        Me.colEK_ComplaintReason.DataPropertyName = "ComplaintReason"
        Me.colEK_ComplaintReason.DropDownWidth = 2
        resources.ApplyResources(Me.colEK_ComplaintReason, "colEK_ComplaintReason")
        Me.colEK_ComplaintReason.Name = "colEK_ComplaintReason"
        Me.colEK_ComplaintReason.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEK_ComplaintReason.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'cmsGrid
        '
        Me.cmsGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiPrintDebug, Me.tmiMoveUp, Me.tmiMoveDown, Me.tmiMoveUpAndDownSeparator, Me.tmiAssociateWithSiKa, Me.tmiCopySika, Me.ToolStripSeparator8, Me.tmiAddGroupKey, Me.ToolStripSeparator5, Me.tmiSetSPosToNextFree, Me.tmiApplyPlusCliqClosure, Me.tmiAddBlankNonPridarix, Me.tmiNewItem, Me.tmiCopy, Me.tmiCopyNextSPosNonPridarix, Me.tmiPasteItems, Me.tmiNewOrderFromItems, Me.tmiSplitPosition, Me.tmiDuplicateSet, Me.ToolStripSeparator4, Me.tmiDeleteItem, Me.tmiFunktionWie, Me.tmiRenumberSposSeparator, Me.tmiRenumberSPos, Me.tmiNewStartSPos, Me.tmiRenumberOrgNr, Me.tmiAddNewGroupSeparator, Me.tmiAddNewGroup, Me.tmiAddMultipleGroups, Me.tmiDeleteGroup, Me.tmiRenumberGroups, Me.tmiAddNewKeySeparator, Me.tmiAddNewKey, Me.tmiAddMultipleNewKeys, Me.tmiAddNewElectronicKeyForExistingClosure, Me.tmiNewExtensionForElectronicGroup, Me.tmiDeleteKey, Me.tmiNewPositionSeparator, Me.tmiAddNewMasterkey, Me.tmiAddMultipleMasterkeys, Me.tmiInsertNewMasterkey, Me.tmiDeleteMasterkey, Me.ToolStripSeparator14, Me.tmiAddGroupKeyNonPridarix, Me.tmiAddMultipleGroupKeysNonPridarix, Me.tmiInsertNewMasterkeyNonPridarix, Me.tmiDeleteMasterkeyNonPridarix, Me.ToolStripSeparator13, Me.tmiNewPosition, Me.tmiChangeQuantity, Me.tmiDeletePosition, Me.tmiNewOrderForGS, Me.tmiNewOrderForGSSeparator, Me.tmiExpandGroups, Me.tmiExpandAll, Me.tmiCollapseAll, Me.sepExpandCollapse, Me.tmiCylinderGroupFromSelection, Me.tmiCylinderGroupNew, Me.tmiCylinderGroupNewPositions, Me.tmiCylinderGroupDeleteGroup, Me.tmiCylinderGroupIntegrateIntoGroup, Me.tmiShowMarkingsInGroup, Me.tmiCylinderGroupSeparator, Me.tmiAutoFill, Me.tmiPasteFromClipboard, Me.tmiSetLineColor, Me.tmiFilterFromSelection})
        Me.cmsGrid.Name = "cmsGrid"
        resources.ApplyResources(Me.cmsGrid, "cmsGrid")
        '
        'tmiPrintDebug
        '
        Me.tmiPrintDebug.ForeColor = System.Drawing.Color.Red
        Me.tmiPrintDebug.Name = "tmiPrintDebug"
        resources.ApplyResources(Me.tmiPrintDebug, "tmiPrintDebug")
        '
        'tmiMoveUp
        '
        Me.tmiMoveUp.Name = "tmiMoveUp"
        resources.ApplyResources(Me.tmiMoveUp, "tmiMoveUp")
        '
        'tmiMoveDown
        '
        Me.tmiMoveDown.Name = "tmiMoveDown"
        resources.ApplyResources(Me.tmiMoveDown, "tmiMoveDown")
        '
        'tmiMoveUpAndDownSeparator
        '
        Me.tmiMoveUpAndDownSeparator.Name = "tmiMoveUpAndDownSeparator"
        resources.ApplyResources(Me.tmiMoveUpAndDownSeparator, "tmiMoveUpAndDownSeparator")
        '
        'tmiAssociateWithSiKa
        '
        Me.tmiAssociateWithSiKa.Name = "tmiAssociateWithSiKa"
        resources.ApplyResources(Me.tmiAssociateWithSiKa, "tmiAssociateWithSiKa")
        '
        'tmiCopySika
        '
        Me.tmiCopySika.Name = "tmiCopySika"
        resources.ApplyResources(Me.tmiCopySika, "tmiCopySika")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'tmiAddGroupKey
        '
        Me.tmiAddGroupKey.Name = "tmiAddGroupKey"
        resources.ApplyResources(Me.tmiAddGroupKey, "tmiAddGroupKey")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'tmiSetSPosToNextFree
        '
        Me.tmiSetSPosToNextFree.Name = "tmiSetSPosToNextFree"
        resources.ApplyResources(Me.tmiSetSPosToNextFree, "tmiSetSPosToNextFree")
        '
        'tmiApplyPlusCliqClosure
        '
        Me.tmiApplyPlusCliqClosure.Name = "tmiApplyPlusCliqClosure"
        resources.ApplyResources(Me.tmiApplyPlusCliqClosure, "tmiApplyPlusCliqClosure")
        '
        'tmiAddBlankNonPridarix
        '
        Me.tmiAddBlankNonPridarix.Name = "tmiAddBlankNonPridarix"
        resources.ApplyResources(Me.tmiAddBlankNonPridarix, "tmiAddBlankNonPridarix")
        '
        'tmiNewItem
        '
        Me.tmiNewItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiAddBlank, Me.tmiAddBlankNextSPos, Me.tmiAddBlankNextSPosCopyFunctions})
        Me.tmiNewItem.Name = "tmiNewItem"
        resources.ApplyResources(Me.tmiNewItem, "tmiNewItem")
        '
        'tmiAddBlank
        '
        Me.tmiAddBlank.Name = "tmiAddBlank"
        resources.ApplyResources(Me.tmiAddBlank, "tmiAddBlank")
        '
        'tmiAddBlankNextSPos
        '
        Me.tmiAddBlankNextSPos.Name = "tmiAddBlankNextSPos"
        resources.ApplyResources(Me.tmiAddBlankNextSPos, "tmiAddBlankNextSPos")
        '
        'tmiAddBlankNextSPosCopyFunctions
        '
        Me.tmiAddBlankNextSPosCopyFunctions.Name = "tmiAddBlankNextSPosCopyFunctions"
        resources.ApplyResources(Me.tmiAddBlankNextSPosCopyFunctions, "tmiAddBlankNextSPosCopyFunctions")
        '
        'tmiCopy
        '
        Me.tmiCopy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiCopyToMemory, Me.tmiCountForward, Me.tmiCopyAboveField, Me.tmiCopyAboveRow, Me.tmiCopyAboveArticle})
        Me.tmiCopy.Name = "tmiCopy"
        resources.ApplyResources(Me.tmiCopy, "tmiCopy")
        '
        'tmiCopyToMemory
        '
        Me.tmiCopyToMemory.Name = "tmiCopyToMemory"
        resources.ApplyResources(Me.tmiCopyToMemory, "tmiCopyToMemory")
        '
        'tmiCountForward
        '
        Me.tmiCountForward.Name = "tmiCountForward"
        resources.ApplyResources(Me.tmiCountForward, "tmiCountForward")
        '
        'tmiCopyAboveField
        '
        Me.tmiCopyAboveField.Name = "tmiCopyAboveField"
        resources.ApplyResources(Me.tmiCopyAboveField, "tmiCopyAboveField")
        '
        'tmiCopyAboveRow
        '
        Me.tmiCopyAboveRow.Name = "tmiCopyAboveRow"
        resources.ApplyResources(Me.tmiCopyAboveRow, "tmiCopyAboveRow")
        '
        'tmiCopyAboveArticle
        '
        Me.tmiCopyAboveArticle.Name = "tmiCopyAboveArticle"
        resources.ApplyResources(Me.tmiCopyAboveArticle, "tmiCopyAboveArticle")
        '
        'tmiCopyNextSPosNonPridarix
        '
        Me.tmiCopyNextSPosNonPridarix.Name = "tmiCopyNextSPosNonPridarix"
        resources.ApplyResources(Me.tmiCopyNextSPosNonPridarix, "tmiCopyNextSPosNonPridarix")
        '
        'tmiPasteItems
        '
        Me.tmiPasteItems.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiCopySameSPos, Me.tmiCopyNextSPos})
        Me.tmiPasteItems.Name = "tmiPasteItems"
        resources.ApplyResources(Me.tmiPasteItems, "tmiPasteItems")
        '
        'tmiCopySameSPos
        '
        Me.tmiCopySameSPos.Name = "tmiCopySameSPos"
        resources.ApplyResources(Me.tmiCopySameSPos, "tmiCopySameSPos")
        '
        'tmiCopyNextSPos
        '
        Me.tmiCopyNextSPos.Name = "tmiCopyNextSPos"
        resources.ApplyResources(Me.tmiCopyNextSPos, "tmiCopyNextSPos")
        '
        'tmiNewOrderFromItems
        '
        Me.tmiNewOrderFromItems.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiNewReorderWithClosure, Me.tmiNewReorderWithClosureKeyReorder, Me.ToolStripSeparator6, Me.tmiNewExtension, Me.tmiNewExtensionNextSPosCopyFunctions, Me.ToolStripSeparator15, Me.tmiCreateReturnAnnouncment, Me.tmiCreateNewDocuonlyOrder, Me.tmiCreateCloneOrder})
        Me.tmiNewOrderFromItems.Name = "tmiNewOrderFromItems"
        resources.ApplyResources(Me.tmiNewOrderFromItems, "tmiNewOrderFromItems")
        '
        'tmiNewReorderWithClosure
        '
        Me.tmiNewReorderWithClosure.Name = "tmiNewReorderWithClosure"
        resources.ApplyResources(Me.tmiNewReorderWithClosure, "tmiNewReorderWithClosure")
        '
        'tmiNewReorderWithClosureKeyReorder
        '
        Me.tmiNewReorderWithClosureKeyReorder.Name = "tmiNewReorderWithClosureKeyReorder"
        resources.ApplyResources(Me.tmiNewReorderWithClosureKeyReorder, "tmiNewReorderWithClosureKeyReorder")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'tmiNewExtension
        '
        Me.tmiNewExtension.Name = "tmiNewExtension"
        resources.ApplyResources(Me.tmiNewExtension, "tmiNewExtension")
        '
        'tmiNewExtensionNextSPosCopyFunctions
        '
        Me.tmiNewExtensionNextSPosCopyFunctions.Name = "tmiNewExtensionNextSPosCopyFunctions"
        resources.ApplyResources(Me.tmiNewExtensionNextSPosCopyFunctions, "tmiNewExtensionNextSPosCopyFunctions")
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'tmiCreateReturnAnnouncment
        '
        Me.tmiCreateReturnAnnouncment.Name = "tmiCreateReturnAnnouncment"
        resources.ApplyResources(Me.tmiCreateReturnAnnouncment, "tmiCreateReturnAnnouncment")
        '
        'tmiCreateNewDocuonlyOrder
        '
        Me.tmiCreateNewDocuonlyOrder.Name = "tmiCreateNewDocuonlyOrder"
        resources.ApplyResources(Me.tmiCreateNewDocuonlyOrder, "tmiCreateNewDocuonlyOrder")
        '
        'tmiSplitPosition
        '
        Me.tmiSplitPosition.Name = "tmiSplitPosition"
        resources.ApplyResources(Me.tmiSplitPosition, "tmiSplitPosition")
        '
        'tmiDuplicateSet
        '
        Me.tmiDuplicateSet.Name = "tmiDuplicateSet"
        resources.ApplyResources(Me.tmiDuplicateSet, "tmiDuplicateSet")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'tmiDeleteItem
        '
        Me.tmiDeleteItem.Name = "tmiDeleteItem"
        resources.ApplyResources(Me.tmiDeleteItem, "tmiDeleteItem")
        '
        'tmiFunktionWie
        '
        Me.tmiFunktionWie.Name = "tmiFunktionWie"
        resources.ApplyResources(Me.tmiFunktionWie, "tmiFunktionWie")
        '
        'tmiRenumberSposSeparator
        '
        Me.tmiRenumberSposSeparator.Name = "tmiRenumberSposSeparator"
        resources.ApplyResources(Me.tmiRenumberSposSeparator, "tmiRenumberSposSeparator")
        '
        'tmiRenumberSPos
        '
        Me.tmiRenumberSPos.Name = "tmiRenumberSPos"
        resources.ApplyResources(Me.tmiRenumberSPos, "tmiRenumberSPos")
        '
        'tmiNewStartSPos
        '
        Me.tmiNewStartSPos.Name = "tmiNewStartSPos"
        resources.ApplyResources(Me.tmiNewStartSPos, "tmiNewStartSPos")
        '
        'tmiRenumberOrgNr
        '
        Me.tmiRenumberOrgNr.Name = "tmiRenumberOrgNr"
        resources.ApplyResources(Me.tmiRenumberOrgNr, "tmiRenumberOrgNr")
        '
        'tmiAddNewGroupSeparator
        '
        Me.tmiAddNewGroupSeparator.Name = "tmiAddNewGroupSeparator"
        resources.ApplyResources(Me.tmiAddNewGroupSeparator, "tmiAddNewGroupSeparator")
        '
        'tmiAddNewGroup
        '
        Me.tmiAddNewGroup.BackColor = System.Drawing.SystemColors.Control
        Me.tmiAddNewGroup.Name = "tmiAddNewGroup"
        resources.ApplyResources(Me.tmiAddNewGroup, "tmiAddNewGroup")
        '
        'tmiAddMultipleGroups
        '
        Me.tmiAddMultipleGroups.BackColor = System.Drawing.SystemColors.Control
        Me.tmiAddMultipleGroups.Name = "tmiAddMultipleGroups"
        resources.ApplyResources(Me.tmiAddMultipleGroups, "tmiAddMultipleGroups")
        '
        'tmiDeleteGroup
        '
        Me.tmiDeleteGroup.BackColor = System.Drawing.SystemColors.Control
        Me.tmiDeleteGroup.Name = "tmiDeleteGroup"
        resources.ApplyResources(Me.tmiDeleteGroup, "tmiDeleteGroup")
        '
        'tmiRenumberGroups
        '
        Me.tmiRenumberGroups.BackColor = System.Drawing.SystemColors.Control
        Me.tmiRenumberGroups.Name = "tmiRenumberGroups"
        resources.ApplyResources(Me.tmiRenumberGroups, "tmiRenumberGroups")
        '
        'tmiAddNewKeySeparator
        '
        Me.tmiAddNewKeySeparator.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tmiAddNewKeySeparator.Name = "tmiAddNewKeySeparator"
        resources.ApplyResources(Me.tmiAddNewKeySeparator, "tmiAddNewKeySeparator")
        '
        'tmiAddNewKey
        '
        Me.tmiAddNewKey.BackColor = System.Drawing.SystemColors.Control
        Me.tmiAddNewKey.Name = "tmiAddNewKey"
        resources.ApplyResources(Me.tmiAddNewKey, "tmiAddNewKey")
        '
        'tmiAddMultipleNewKeys
        '
        Me.tmiAddMultipleNewKeys.BackColor = System.Drawing.SystemColors.Control
        Me.tmiAddMultipleNewKeys.Name = "tmiAddMultipleNewKeys"
        resources.ApplyResources(Me.tmiAddMultipleNewKeys, "tmiAddMultipleNewKeys")
        '
        'tmiAddNewElectronicKeyForExistingClosure
        '
        Me.tmiAddNewElectronicKeyForExistingClosure.BackColor = System.Drawing.SystemColors.Control
        Me.tmiAddNewElectronicKeyForExistingClosure.Name = "tmiAddNewElectronicKeyForExistingClosure"
        resources.ApplyResources(Me.tmiAddNewElectronicKeyForExistingClosure, "tmiAddNewElectronicKeyForExistingClosure")
        '
        'tmiNewExtensionForElectronicGroup
        '
        Me.tmiNewExtensionForElectronicGroup.BackColor = System.Drawing.SystemColors.Control
        Me.tmiNewExtensionForElectronicGroup.Name = "tmiNewExtensionForElectronicGroup"
        resources.ApplyResources(Me.tmiNewExtensionForElectronicGroup, "tmiNewExtensionForElectronicGroup")
        '
        'tmiDeleteKey
        '
        Me.tmiDeleteKey.BackColor = System.Drawing.SystemColors.Control
        Me.tmiDeleteKey.Name = "tmiDeleteKey"
        resources.ApplyResources(Me.tmiDeleteKey, "tmiDeleteKey")
        '
        'tmiNewPositionSeparator
        '
        Me.tmiNewPositionSeparator.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tmiNewPositionSeparator.Name = "tmiNewPositionSeparator"
        resources.ApplyResources(Me.tmiNewPositionSeparator, "tmiNewPositionSeparator")
        '
        'tmiAddNewMasterkey
        '
        Me.tmiAddNewMasterkey.Name = "tmiAddNewMasterkey"
        resources.ApplyResources(Me.tmiAddNewMasterkey, "tmiAddNewMasterkey")
        '
        'tmiAddMultipleMasterkeys
        '
        Me.tmiAddMultipleMasterkeys.Name = "tmiAddMultipleMasterkeys"
        resources.ApplyResources(Me.tmiAddMultipleMasterkeys, "tmiAddMultipleMasterkeys")
        '
        'tmiInsertNewMasterkey
        '
        Me.tmiInsertNewMasterkey.Name = "tmiInsertNewMasterkey"
        resources.ApplyResources(Me.tmiInsertNewMasterkey, "tmiInsertNewMasterkey")
        '
        'tmiDeleteMasterkey
        '
        Me.tmiDeleteMasterkey.Name = "tmiDeleteMasterkey"
        resources.ApplyResources(Me.tmiDeleteMasterkey, "tmiDeleteMasterkey")
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'tmiAddGroupKeyNonPridarix
        '
        Me.tmiAddGroupKeyNonPridarix.Name = "tmiAddGroupKeyNonPridarix"
        resources.ApplyResources(Me.tmiAddGroupKeyNonPridarix, "tmiAddGroupKeyNonPridarix")
        '
        'tmiAddMultipleGroupKeysNonPridarix
        '
        Me.tmiAddMultipleGroupKeysNonPridarix.Name = "tmiAddMultipleGroupKeysNonPridarix"
        resources.ApplyResources(Me.tmiAddMultipleGroupKeysNonPridarix, "tmiAddMultipleGroupKeysNonPridarix")
        '
        'tmiInsertNewMasterkeyNonPridarix
        '
        Me.tmiInsertNewMasterkeyNonPridarix.Name = "tmiInsertNewMasterkeyNonPridarix"
        resources.ApplyResources(Me.tmiInsertNewMasterkeyNonPridarix, "tmiInsertNewMasterkeyNonPridarix")
        '
        'tmiDeleteMasterkeyNonPridarix
        '
        Me.tmiDeleteMasterkeyNonPridarix.Name = "tmiDeleteMasterkeyNonPridarix"
        resources.ApplyResources(Me.tmiDeleteMasterkeyNonPridarix, "tmiDeleteMasterkeyNonPridarix")
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'tmiNewPosition
        '
        Me.tmiNewPosition.BackColor = System.Drawing.SystemColors.Control
        Me.tmiNewPosition.Name = "tmiNewPosition"
        resources.ApplyResources(Me.tmiNewPosition, "tmiNewPosition")
        '
        'tmiChangeQuantity
        '
        Me.tmiChangeQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.tmiChangeQuantity.Name = "tmiChangeQuantity"
        resources.ApplyResources(Me.tmiChangeQuantity, "tmiChangeQuantity")
        '
        'tmiDeletePosition
        '
        Me.tmiDeletePosition.BackColor = System.Drawing.SystemColors.Control
        Me.tmiDeletePosition.Name = "tmiDeletePosition"
        resources.ApplyResources(Me.tmiDeletePosition, "tmiDeletePosition")
        '
        'tmiNewOrderForGS
        '
        Me.tmiNewOrderForGS.Name = "tmiNewOrderForGS"
        resources.ApplyResources(Me.tmiNewOrderForGS, "tmiNewOrderForGS")
        '
        'tmiNewOrderForGSSeparator
        '
        Me.tmiNewOrderForGSSeparator.Name = "tmiNewOrderForGSSeparator"
        resources.ApplyResources(Me.tmiNewOrderForGSSeparator, "tmiNewOrderForGSSeparator")
        '
        'tmiExpandGroups
        '
        Me.tmiExpandGroups.Name = "tmiExpandGroups"
        resources.ApplyResources(Me.tmiExpandGroups, "tmiExpandGroups")
        '
        'tmiExpandAll
        '
        Me.tmiExpandAll.Name = "tmiExpandAll"
        resources.ApplyResources(Me.tmiExpandAll, "tmiExpandAll")
        '
        'tmiCollapseAll
        '
        Me.tmiCollapseAll.Name = "tmiCollapseAll"
        resources.ApplyResources(Me.tmiCollapseAll, "tmiCollapseAll")
        '
        'sepExpandCollapse
        '
        Me.sepExpandCollapse.Name = "sepExpandCollapse"
        resources.ApplyResources(Me.sepExpandCollapse, "sepExpandCollapse")
        '
        'tmiCylinderGroupFromSelection
        '
        Me.tmiCylinderGroupFromSelection.Name = "tmiCylinderGroupFromSelection"
        resources.ApplyResources(Me.tmiCylinderGroupFromSelection, "tmiCylinderGroupFromSelection")
        '
        'tmiCylinderGroupNew
        '
        Me.tmiCylinderGroupNew.Name = "tmiCylinderGroupNew"
        resources.ApplyResources(Me.tmiCylinderGroupNew, "tmiCylinderGroupNew")
        '
        'tmiCylinderGroupNewPositions
        '
        Me.tmiCylinderGroupNewPositions.Name = "tmiCylinderGroupNewPositions"
        resources.ApplyResources(Me.tmiCylinderGroupNewPositions, "tmiCylinderGroupNewPositions")
        '
        'tmiCylinderGroupDeleteGroup
        '
        Me.tmiCylinderGroupDeleteGroup.Name = "tmiCylinderGroupDeleteGroup"
        resources.ApplyResources(Me.tmiCylinderGroupDeleteGroup, "tmiCylinderGroupDeleteGroup")
        '
        'tmiCylinderGroupIntegrateIntoGroup
        '
        Me.tmiCylinderGroupIntegrateIntoGroup.Name = "tmiCylinderGroupIntegrateIntoGroup"
        resources.ApplyResources(Me.tmiCylinderGroupIntegrateIntoGroup, "tmiCylinderGroupIntegrateIntoGroup")
        '
        'tmiShowMarkingsInGroup
        '
        Me.tmiShowMarkingsInGroup.Name = "tmiShowMarkingsInGroup"
        resources.ApplyResources(Me.tmiShowMarkingsInGroup, "tmiShowMarkingsInGroup")
        '
        'tmiCylinderGroupSeparator
        '
        Me.tmiCylinderGroupSeparator.Name = "tmiCylinderGroupSeparator"
        resources.ApplyResources(Me.tmiCylinderGroupSeparator, "tmiCylinderGroupSeparator")
        '
        'tmiAutoFill
        '
        Me.tmiAutoFill.Name = "tmiAutoFill"
        resources.ApplyResources(Me.tmiAutoFill, "tmiAutoFill")
        '
        'tmiPasteFromClipboard
        '
        resources.ApplyResources(Me.tmiPasteFromClipboard, "tmiPasteFromClipboard")
        Me.tmiPasteFromClipboard.Name = "tmiPasteFromClipboard"
        '
        'tmiSetLineColor
        '
        Me.tmiSetLineColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiNoColor, Me.tmiRed, Me.tmiGreen, Me.tmiBlue, Me.tmiYellow, Me.tmiOrange, Me.tmiPink})
        Me.tmiSetLineColor.Name = "tmiSetLineColor"
        resources.ApplyResources(Me.tmiSetLineColor, "tmiSetLineColor")
        '
        'tmiNoColor
        '
        Me.tmiNoColor.Name = "tmiNoColor"
        resources.ApplyResources(Me.tmiNoColor, "tmiNoColor")
        '
        'tmiRed
        '
        Me.tmiRed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tmiRed.Name = "tmiRed"
        resources.ApplyResources(Me.tmiRed, "tmiRed")
        '
        'tmiGreen
        '
        Me.tmiGreen.Name = "tmiGreen"
        resources.ApplyResources(Me.tmiGreen, "tmiGreen")
        '
        'tmiBlue
        '
        Me.tmiBlue.Name = "tmiBlue"
        resources.ApplyResources(Me.tmiBlue, "tmiBlue")
        '
        'tmiYellow
        '
        Me.tmiYellow.Name = "tmiYellow"
        resources.ApplyResources(Me.tmiYellow, "tmiYellow")
        '
        'tmiOrange
        '
        Me.tmiOrange.Name = "tmiOrange"
        resources.ApplyResources(Me.tmiOrange, "tmiOrange")
        '
        'tmiPink
        '
        Me.tmiPink.Name = "tmiPink"
        resources.ApplyResources(Me.tmiPink, "tmiPink")
        '
        'tmiFilterFromSelection
        '
        Me.tmiFilterFromSelection.Name = "tmiFilterFromSelection"
        resources.ApplyResources(Me.tmiFilterFromSelection, "tmiFilterFromSelection")
        '
        'dgvGroupKeys
        '
        Me.dgvGroupKeys.AllowUserToAddRows = False
        Me.dgvGroupKeys.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvGroupKeys.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGroupKeys.BackgroundColor = System.Drawing.Color.White
        Me.dgvGroupKeys.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGroupKeys.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.dgvGroupKeys.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvGroupKeys.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colGK_ID, Me.colGK_Bezeichnung, Me.colGK_AnlagenKopfId, Me.colGK_SPos, Me.colGK_SchliessungsNr, Me.colGK_SchliessungsartID, Me.colGK_ArtikelNr, Me.colGK_AnzSchluessel, Me.colGK_Lieferdatum, Me.colGK_PRIDARIXAuftragsNr, Me.ColGK_Origin})
        Me.dgvGroupKeys.ContextMenuStrip = Me.cmsGrid
        Me.dgvGroupKeys.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        resources.ApplyResources(Me.dgvGroupKeys, "dgvGroupKeys")
        Me.dgvGroupKeys.Name = "dgvGroupKeys"
        Me.dgvGroupKeys.RowHeadersVisible = False
        Me.dgvGroupKeys.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvGroupKeys.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGroupKeys.VirtualMode = True
        '
        'colGK_ID
        '
        resources.ApplyResources(Me.colGK_ID, "colGK_ID")
        Me.colGK_ID.Name = "colGK_ID"
        Me.colGK_ID.ReadOnly = True
        Me.colGK_ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGK_Bezeichnung
        '
        resources.ApplyResources(Me.colGK_Bezeichnung, "colGK_Bezeichnung")
        Me.colGK_Bezeichnung.MaxInputLength = 18
        Me.colGK_Bezeichnung.Name = "colGK_Bezeichnung"
        Me.colGK_Bezeichnung.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGK_AnlagenKopfId
        '
        resources.ApplyResources(Me.colGK_AnlagenKopfId, "colGK_AnlagenKopfId")
        Me.colGK_AnlagenKopfId.Name = "colGK_AnlagenKopfId"
        Me.colGK_AnlagenKopfId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGK_SPos
        '
        resources.ApplyResources(Me.colGK_SPos, "colGK_SPos")
        Me.colGK_SPos.Name = "colGK_SPos"
        Me.colGK_SPos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGK_SchliessungsNr
        '
        resources.ApplyResources(Me.colGK_SchliessungsNr, "colGK_SchliessungsNr")
        Me.colGK_SchliessungsNr.Name = "colGK_SchliessungsNr"
        Me.colGK_SchliessungsNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGK_SchliessungsartID
        '
        Me.colGK_SchliessungsartID.DisplayStyleForCurrentCellOnly = True
        resources.ApplyResources(Me.colGK_SchliessungsartID, "colGK_SchliessungsartID")
        Me.colGK_SchliessungsartID.Name = "colGK_SchliessungsartID"
        Me.colGK_SchliessungsartID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colGK_ArtikelNr
        '
        resources.ApplyResources(Me.colGK_ArtikelNr, "colGK_ArtikelNr")
        Me.colGK_ArtikelNr.Name = "colGK_ArtikelNr"
        Me.colGK_ArtikelNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGK_AnzSchluessel
        '
        resources.ApplyResources(Me.colGK_AnzSchluessel, "colGK_AnzSchluessel")
        Me.colGK_AnzSchluessel.Name = "colGK_AnzSchluessel"
        Me.colGK_AnzSchluessel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGK_Lieferdatum
        '
        resources.ApplyResources(Me.colGK_Lieferdatum, "colGK_Lieferdatum")
        Me.colGK_Lieferdatum.Name = "colGK_Lieferdatum"
        Me.colGK_Lieferdatum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGK_PRIDARIXAuftragsNr
        '
        resources.ApplyResources(Me.colGK_PRIDARIXAuftragsNr, "colGK_PRIDARIXAuftragsNr")
        Me.colGK_PRIDARIXAuftragsNr.MaxInputLength = 20
        Me.colGK_PRIDARIXAuftragsNr.Name = "colGK_PRIDARIXAuftragsNr"
        Me.colGK_PRIDARIXAuftragsNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColGK_Origin
        '
        Me.ColGK_Origin.Name = "ColGK_Origin"
        Me.ColGK_Origin.ReadOnly = True
        resources.ApplyResources(Me.ColGK_Origin, "ColGK_Origin")
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToAddRows = False
        Me.dgvItems.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvItems.BackgroundColor = System.Drawing.Color.White
        Me.dgvItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvItems.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDI_ID, Me.colDI_AuftragsPositionenNr, Me.colDI_Kommission, Me.colDI_Bezeichnung1, Me.colDI_Bezeichnung2, Me.colDI_AnlagenKopfId, Me.colDI_SPos, Me.colDI_SchliessungsNr, Me.colDI_CliqMarking, Me.colDI_Serienprofil, Me.colDI_CliqAltMarking, Me.colDI_ESchliessung, Me.colDI_OrgNr, Me.colDI_ArtikelNr, Me.colDI_AnzZylinder, Me.colDI_AnzSchluessel, Me.colDI_Oberflaeche, Me.colDI_LaengeA, Me.colDI_LaengeB, Me.colDI_SobezZ, Me.colDI_SobezS, Me.colDI_PlusCliqMarking, Me.colDI_AK, Me.colDI_SikaOK, Me.colDI_Lieferdatum, Me.colDI_OrderNo, Me.colDI_ComplaintReason, Me.colDI_LieferKlammer, Me.colDI_Origin})
        Me.dgvItems.ContextMenuStrip = Me.cmsGrid
        Me.dgvItems.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        resources.ApplyResources(Me.dgvItems, "dgvItems")
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.ReadOnly = True
        Me.dgvItems.RowHeadersVisible = False
        Me.dgvItems.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItems.VirtualMode = True
        '
        'colDI_ID
        '
        resources.ApplyResources(Me.colDI_ID, "colDI_ID")
        Me.colDI_ID.Name = "colDI_ID"
        Me.colDI_ID.ReadOnly = True
        Me.colDI_ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AuftragsPositionenNr
        '
        resources.ApplyResources(Me.colDI_AuftragsPositionenNr, "colDI_AuftragsPositionenNr")
        Me.colDI_AuftragsPositionenNr.Name = "colDI_AuftragsPositionenNr"
        Me.colDI_AuftragsPositionenNr.ReadOnly = True
        Me.colDI_AuftragsPositionenNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Kommission
        '
        resources.ApplyResources(Me.colDI_Kommission, "colDI_Kommission")
        Me.colDI_Kommission.Name = "colDI_Kommission"
        Me.colDI_Kommission.ReadOnly = True
        Me.colDI_Kommission.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Bezeichnung1
        '
        resources.ApplyResources(Me.colDI_Bezeichnung1, "colDI_Bezeichnung1")
        Me.colDI_Bezeichnung1.Name = "colDI_Bezeichnung1"
        Me.colDI_Bezeichnung1.ReadOnly = True
        Me.colDI_Bezeichnung1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Bezeichnung2
        '
        resources.ApplyResources(Me.colDI_Bezeichnung2, "colDI_Bezeichnung2")
        Me.colDI_Bezeichnung2.Name = "colDI_Bezeichnung2"
        Me.colDI_Bezeichnung2.ReadOnly = True
        Me.colDI_Bezeichnung2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AnlagenKopfId
        '
        resources.ApplyResources(Me.colDI_AnlagenKopfId, "colDI_AnlagenKopfId")
        Me.colDI_AnlagenKopfId.MaxInputLength = 8
        Me.colDI_AnlagenKopfId.Name = "colDI_AnlagenKopfId"
        Me.colDI_AnlagenKopfId.ReadOnly = True
        Me.colDI_AnlagenKopfId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_SPos
        '
        resources.ApplyResources(Me.colDI_SPos, "colDI_SPos")
        Me.colDI_SPos.Name = "colDI_SPos"
        Me.colDI_SPos.ReadOnly = True
        Me.colDI_SPos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_SchliessungsNr
        '
        resources.ApplyResources(Me.colDI_SchliessungsNr, "colDI_SchliessungsNr")
        Me.colDI_SchliessungsNr.Name = "colDI_SchliessungsNr"
        Me.colDI_SchliessungsNr.ReadOnly = True
        Me.colDI_SchliessungsNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_CliqMarking
        '
        resources.ApplyResources(Me.colDI_CliqMarking, "colDI_CliqMarking")
        Me.colDI_CliqMarking.MaxInputLength = 12
        Me.colDI_CliqMarking.Name = "colDI_CliqMarking"
        Me.colDI_CliqMarking.ReadOnly = True
        Me.colDI_CliqMarking.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Serienprofil
        '
        resources.ApplyResources(Me.colDI_Serienprofil, "colDI_Serienprofil")
        Me.colDI_Serienprofil.Name = "colDI_Serienprofil"
        Me.colDI_Serienprofil.ReadOnly = True
        '
        'colDI_CliqAltMarking
        '
        resources.ApplyResources(Me.colDI_CliqAltMarking, "colDI_CliqAltMarking")
        Me.colDI_CliqAltMarking.Name = "colDI_CliqAltMarking"
        Me.colDI_CliqAltMarking.ReadOnly = True
        Me.colDI_CliqAltMarking.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_ESchliessung
        '
        Me.colDI_ESchliessung.ClosureType = PRIDARIX.CyriVik.Common.AnlagenTyp.Einzelanlage
        Me.colDI_ESchliessung.DisplayStyleForCurrentCellOnly = True
        resources.ApplyResources(Me.colDI_ESchliessung, "colDI_ESchliessung")
        Me.colDI_ESchliessung.Name = "colDI_ESchliessung"
        Me.colDI_ESchliessung.ReadOnly = True
        '
        'colDI_OrgNr
        '
        resources.ApplyResources(Me.colDI_OrgNr, "colDI_OrgNr")
        Me.colDI_OrgNr.Name = "colDI_OrgNr"
        Me.colDI_OrgNr.ReadOnly = True
        '
        'colDI_ArtikelNr
        '
        resources.ApplyResources(Me.colDI_ArtikelNr, "colDI_ArtikelNr")
        Me.colDI_ArtikelNr.Name = "colDI_ArtikelNr"
        Me.colDI_ArtikelNr.ReadOnly = True
        Me.colDI_ArtikelNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AnzZylinder
        '
        resources.ApplyResources(Me.colDI_AnzZylinder, "colDI_AnzZylinder")
        Me.colDI_AnzZylinder.Name = "colDI_AnzZylinder"
        Me.colDI_AnzZylinder.ReadOnly = True
        Me.colDI_AnzZylinder.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AnzSchluessel
        '
        resources.ApplyResources(Me.colDI_AnzSchluessel, "colDI_AnzSchluessel")
        Me.colDI_AnzSchluessel.Name = "colDI_AnzSchluessel"
        Me.colDI_AnzSchluessel.ReadOnly = True
        Me.colDI_AnzSchluessel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Oberflaeche
        '
        resources.ApplyResources(Me.colDI_Oberflaeche, "colDI_Oberflaeche")
        Me.colDI_Oberflaeche.Name = "colDI_Oberflaeche"
        Me.colDI_Oberflaeche.ReadOnly = True
        Me.colDI_Oberflaeche.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_LaengeA
        '
        resources.ApplyResources(Me.colDI_LaengeA, "colDI_LaengeA")
        Me.colDI_LaengeA.Name = "colDI_LaengeA"
        Me.colDI_LaengeA.ReadOnly = True
        Me.colDI_LaengeA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_LaengeB
        '
        resources.ApplyResources(Me.colDI_LaengeB, "colDI_LaengeB")
        Me.colDI_LaengeB.Name = "colDI_LaengeB"
        Me.colDI_LaengeB.ReadOnly = True
        Me.colDI_LaengeB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_SobezZ
        '
        resources.ApplyResources(Me.colDI_SobezZ, "colDI_SobezZ")
        Me.colDI_SobezZ.Name = "colDI_SobezZ"
        Me.colDI_SobezZ.ReadOnly = True
        Me.colDI_SobezZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_SobezS
        '
        resources.ApplyResources(Me.colDI_SobezS, "colDI_SobezS")
        Me.colDI_SobezS.Name = "colDI_SobezS"
        Me.colDI_SobezS.ReadOnly = True
        Me.colDI_SobezS.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_PlusCliqMarking
        '
        resources.ApplyResources(Me.colDI_PlusCliqMarking, "colDI_PlusCliqMarking")
        Me.colDI_PlusCliqMarking.MaxInputLength = 12
        Me.colDI_PlusCliqMarking.Name = "colDI_PlusCliqMarking"
        Me.colDI_PlusCliqMarking.ReadOnly = True
        Me.colDI_PlusCliqMarking.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AK
        '
        resources.ApplyResources(Me.colDI_AK, "colDI_AK")
        Me.colDI_AK.Name = "colDI_AK"
        Me.colDI_AK.ReadOnly = True
        '
        'colDI_SikaOK
        '
        resources.ApplyResources(Me.colDI_SikaOK, "colDI_SikaOK")
        Me.colDI_SikaOK.Name = "colDI_SikaOK"
        Me.colDI_SikaOK.ReadOnly = True
        '
        'colDI_Lieferdatum
        '
        resources.ApplyResources(Me.colDI_Lieferdatum, "colDI_Lieferdatum")
        Me.colDI_Lieferdatum.Name = "colDI_Lieferdatum"
        Me.colDI_Lieferdatum.ReadOnly = True
        Me.colDI_Lieferdatum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_OrderNo
        '
        resources.ApplyResources(Me.colDI_OrderNo, "colDI_OrderNo")
        Me.colDI_OrderNo.MaxInputLength = 20
        Me.colDI_OrderNo.Name = "colDI_OrderNo"
        Me.colDI_OrderNo.ReadOnly = True
        Me.colDI_OrderNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_ComplaintReason
        '
        resources.ApplyResources(Me.colDI_ComplaintReason, "colDI_ComplaintReason")
        Me.colDI_ComplaintReason.Name = "colDI_ComplaintReason"
        Me.colDI_ComplaintReason.ReadOnly = True
        Me.colDI_ComplaintReason.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colDI_ComplaintReason.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colDI_LieferKlammer
        '
        resources.ApplyResources(Me.colDI_LieferKlammer, "colDI_LieferKlammer")
        Me.colDI_LieferKlammer.Name = "colDI_LieferKlammer"
        Me.colDI_LieferKlammer.ReadOnly = True
        Me.colDI_LieferKlammer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Origin
        '
        resources.ApplyResources(Me.colDI_Origin, "colDI_Origin")
        Me.colDI_Origin.Name = "colDI_Origin"
        Me.colDI_Origin.ReadOnly = True
        Me.colDI_Origin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tlpTop
        '
        resources.ApplyResources(Me.tlpTop, "tlpTop")
        Me.tlpTop.Controls.Add(Me.gbInstallationDetails, 0, 0)
        Me.tlpTop.Name = "tlpTop"
        '
        'gbInstallationDetails
        '
        resources.ApplyResources(Me.gbInstallationDetails, "gbInstallationDetails")
        Me.gbInstallationDetails.Controls.Add(Me.ctlInstallation)
        Me.gbInstallationDetails.Name = "gbInstallationDetails"
        Me.gbInstallationDetails.TabStop = False
        '
        'ctlInstallation
        '
        Me.ctlInstallation.CheckSystemType = False
        resources.ApplyResources(Me.ctlInstallation, "ctlInstallation")
        Me.ctlInstallation.InEditMode = False
        Me.ctlInstallation.IsReadOnly = True
        Me.ctlInstallation.Name = "ctlInstallation"
        Me.ctlInstallation.ShowBuPanel = False
        Me.ctlInstallation.ShowEditButtons = False
        Me.ctlInstallation.ShowSiKaPanel = False
        Me.ctlInstallation.ShowSuppPanel = False
        '
        'gbArticleConfiguration
        '
        resources.ApplyResources(Me.gbArticleConfiguration, "gbArticleConfiguration")
        Me.gbArticleConfiguration.Controls.Add(Me.ctlConfiguratorHierarchy)
        Me.gbArticleConfiguration.Controls.Add(Me.ctlConfiguratorObject)
        Me.gbArticleConfiguration.Name = "gbArticleConfiguration"
        Me.gbArticleConfiguration.TabStop = False
        '
        'ctlConfiguratorHierarchy
        '
        Me.ctlConfiguratorHierarchy.ArticleDs = Nothing
        Me.ctlConfiguratorHierarchy.Configurator = Nothing
        Me.ctlConfiguratorHierarchy.Installation = Nothing
        Me.ctlConfiguratorHierarchy.Items = Nothing
        resources.ApplyResources(Me.ctlConfiguratorHierarchy, "ctlConfiguratorHierarchy")
        Me.ctlConfiguratorHierarchy.MessageLabel = Nothing
        Me.ctlConfiguratorHierarchy.Name = "ctlConfiguratorHierarchy"
        Me.ctlConfiguratorHierarchy.OrderDs = Nothing
        '
        'ctlConfiguratorObject
        '
        Me.ctlConfiguratorObject.ArticleDs = Nothing
        Me.ctlConfiguratorObject.ArticleType = PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog.ItemType.Single
        Me.ctlConfiguratorObject.Configurator = Nothing
        Me.ctlConfiguratorObject.Installation = Nothing
        Me.ctlConfiguratorObject.Items = Nothing
        resources.ApplyResources(Me.ctlConfiguratorObject, "ctlConfiguratorObject")
        Me.ctlConfiguratorObject.MessageLabel = Nothing
        Me.ctlConfiguratorObject.Name = "ctlConfiguratorObject"
        Me.ctlConfiguratorObject.OrderDs = Nothing
        '
        'gbCatalogue
        '
        resources.ApplyResources(Me.gbCatalogue, "gbCatalogue")
        Me.gbCatalogue.Controls.Add(Me.ctlConfigTotal)
        Me.gbCatalogue.Name = "gbCatalogue"
        Me.gbCatalogue.TabStop = False
        '
        'ctlConfigTotal
        '
        resources.ApplyResources(Me.ctlConfigTotal, "ctlConfigTotal")
        Me.ctlConfigTotal.Name = "ctlConfigTotal"
        Me.ctlConfigTotal.SupressEvents = False
        '
        'tsSearch
        '
        Me.tsSearch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslShow, Me.tsbShowDeliveryItems, Me.tsbShowGroupKeys, Me.tsbShowElectronicKeys, Me.ToolStripSeparator7, Me.tsbShowAll, Me.tsbShowAllKeys, Me.ToolStripSeparator2, Me.tslSearch, Me.tslSearchText, Me.tstbSearchText, Me.tstbSearchKeyText, Me.tslSearchContext, Me.tscbSearchContext, Me.tscbSearchKeyContext, Me.tsbStartSearch, Me.tsbStartSearchKey, Me.tssSpecial, Me.tslSpecial, Me.tsbFilterMZClosures, Me.tsbFilterECylinder, Me.tsbHideElecronic, Me.tsbShowCylinderGroups, Me.ToolStripSeparator10, Me.tsbSearchReplace, Me.tssSearchKey})
        resources.ApplyResources(Me.tsSearch, "tsSearch")
        Me.tsSearch.Name = "tsSearch"
        '
        'tslShow
        '
        resources.ApplyResources(Me.tslShow, "tslShow")
        Me.tslShow.Name = "tslShow"
        '
        'tsbShowDeliveryItems
        '
        Me.tsbShowDeliveryItems.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbShowDeliveryItems, "tsbShowDeliveryItems")
        Me.tsbShowDeliveryItems.Name = "tsbShowDeliveryItems"
        '
        'tsbShowGroupKeys
        '
        Me.tsbShowGroupKeys.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbShowGroupKeys, "tsbShowGroupKeys")
        Me.tsbShowGroupKeys.Name = "tsbShowGroupKeys"
        '
        'tsbShowElectronicKeys
        '
        Me.tsbShowElectronicKeys.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbShowElectronicKeys, "tsbShowElectronicKeys")
        Me.tsbShowElectronicKeys.Name = "tsbShowElectronicKeys"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'tsbShowAll
        '
        Me.tsbShowAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowAll.Name = "tsbShowAll"
        resources.ApplyResources(Me.tsbShowAll, "tsbShowAll")
        '
        'tsbShowAllKeys
        '
        Me.tsbShowAllKeys.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbShowAllKeys, "tsbShowAllKeys")
        Me.tsbShowAllKeys.Name = "tsbShowAllKeys"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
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
        'tstbSearchKeyText
        '
        resources.ApplyResources(Me.tstbSearchKeyText, "tstbSearchKeyText")
        Me.tstbSearchKeyText.Name = "tstbSearchKeyText"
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
        'tscbSearchKeyContext
        '
        Me.tscbSearchKeyContext.Name = "tscbSearchKeyContext"
        resources.ApplyResources(Me.tscbSearchKeyContext, "tscbSearchKeyContext")
        '
        'tsbStartSearch
        '
        Me.tsbStartSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbStartSearch, "tsbStartSearch")
        Me.tsbStartSearch.Name = "tsbStartSearch"
        '
        'tsbStartSearchKey
        '
        Me.tsbStartSearchKey.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbStartSearchKey, "tsbStartSearchKey")
        Me.tsbStartSearchKey.Name = "tsbStartSearchKey"
        '
        'tssSpecial
        '
        Me.tssSpecial.Name = "tssSpecial"
        resources.ApplyResources(Me.tssSpecial, "tssSpecial")
        '
        'tslSpecial
        '
        resources.ApplyResources(Me.tslSpecial, "tslSpecial")
        Me.tslSpecial.Name = "tslSpecial"
        '
        'tsbFilterMZClosures
        '
        Me.tsbFilterMZClosures.CheckOnClick = True
        Me.tsbFilterMZClosures.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilterMZClosures.Image = My.Resources.Resources.nurZ
        resources.ApplyResources(Me.tsbFilterMZClosures, "tsbFilterMZClosures")
        Me.tsbFilterMZClosures.Name = "tsbFilterMZClosures"
        '
        'tsbFilterECylinder
        '
        Me.tsbFilterECylinder.CheckOnClick = True
        Me.tsbFilterECylinder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilterECylinder.Image = My.Resources.Resources.FilterForECylinder
        resources.ApplyResources(Me.tsbFilterECylinder, "tsbFilterECylinder")
        Me.tsbFilterECylinder.Name = "tsbFilterECylinder"
        '
        'tsbHideElecronic
        '
        Me.tsbHideElecronic.CheckOnClick = True
        Me.tsbHideElecronic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbHideElecronic, "tsbHideElecronic")
        Me.tsbHideElecronic.Name = "tsbHideElecronic"
        '
        'tsbShowCylinderGroups
        '
        Me.tsbShowCylinderGroups.CheckOnClick = True
        Me.tsbShowCylinderGroups.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbShowCylinderGroups, "tsbShowCylinderGroups")
        Me.tsbShowCylinderGroups.Name = "tsbShowCylinderGroups"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'tsbSearchReplace
        '
        Me.tsbSearchReplace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSearchReplace, "tsbSearchReplace")
        Me.tsbSearchReplace.Name = "tsbSearchReplace"
        '
        'tssSearchKey
        '
        Me.tssSearchKey.Name = "tssSearchKey"
        resources.ApplyResources(Me.tssSearchKey, "tssSearchKey")
        '
        'tsActions
        '
        Me.tsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAddGroupKey, Me.tsbInsertBlank, Me.tsbAddBlankEndOfList, Me.tsbInsertSomeBlank, Me.tsbAddSomeBlank, Me.ToolStripSeparator9, Me.tsbDeleteItem, Me.tsbMoveUp, Me.tsbMoveDown, Me.tsbAssociateWithSiKa, Me.tsbCopySika, Me.tsbCheckOrder})
        resources.ApplyResources(Me.tsActions, "tsActions")
        Me.tsActions.Name = "tsActions"
        '
        'tsbAddGroupKey
        '
        Me.tsbAddGroupKey.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbAddGroupKey, "tsbAddGroupKey")
        Me.tsbAddGroupKey.Name = "tsbAddGroupKey"
        '
        'tsbInsertBlank
        '
        Me.tsbInsertBlank.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbInsertBlank, "tsbInsertBlank")
        Me.tsbInsertBlank.Name = "tsbInsertBlank"
        '
        'tsbAddBlankEndOfList
        '
        Me.tsbAddBlankEndOfList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbAddBlankEndOfList, "tsbAddBlankEndOfList")
        Me.tsbAddBlankEndOfList.Name = "tsbAddBlankEndOfList"
        '
        'tsbInsertSomeBlank
        '
        Me.tsbInsertSomeBlank.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbInsertSomeBlank, "tsbInsertSomeBlank")
        Me.tsbInsertSomeBlank.Name = "tsbInsertSomeBlank"
        '
        'tsbAddSomeBlank
        '
        Me.tsbAddSomeBlank.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbAddSomeBlank, "tsbAddSomeBlank")
        Me.tsbAddSomeBlank.Name = "tsbAddSomeBlank"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'tsbDeleteItem
        '
        Me.tsbDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbDeleteItem, "tsbDeleteItem")
        Me.tsbDeleteItem.Name = "tsbDeleteItem"
        '
        'tsbMoveUp
        '
        Me.tsbMoveUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbMoveUp, "tsbMoveUp")
        Me.tsbMoveUp.Name = "tsbMoveUp"
        '
        'tsbMoveDown
        '
        Me.tsbMoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbMoveDown, "tsbMoveDown")
        Me.tsbMoveDown.Name = "tsbMoveDown"
        '
        'tsbAssociateWithSiKa
        '
        Me.tsbAssociateWithSiKa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbAssociateWithSiKa, "tsbAssociateWithSiKa")
        Me.tsbAssociateWithSiKa.Name = "tsbAssociateWithSiKa"
        '
        'tsbCopySika
        '
        Me.tsbCopySika.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbCopySika, "tsbCopySika")
        Me.tsbCopySika.Name = "tsbCopySika"
        '
        'tsbCheckOrder
        '
        Me.tsbCheckOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbCheckOrder, "tsbCheckOrder")
        Me.tsbCheckOrder.Name = "tsbCheckOrder"
        '
        'cmsColumnsView
        '
        Me.cmsColumnsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsColumn_SobezZ, Me.cmsColumn_SobezS, Me.cmsColumn_Marking, Me.cmsColumn_AltMarking, Me.cmsColumn_Designations, Me.cmsColumn_Lieferklammern, Me.cmsColumnDeliveryDateOrder})
        Me.cmsColumnsView.Name = "cmsColumnsView"
        resources.ApplyResources(Me.cmsColumnsView, "cmsColumnsView")
        '
        'cmsColumn_SobezZ
        '
        Me.cmsColumn_SobezZ.Name = "cmsColumn_SobezZ"
        resources.ApplyResources(Me.cmsColumn_SobezZ, "cmsColumn_SobezZ")
        '
        'cmsColumn_SobezS
        '
        Me.cmsColumn_SobezS.Name = "cmsColumn_SobezS"
        resources.ApplyResources(Me.cmsColumn_SobezS, "cmsColumn_SobezS")
        '
        'cmsColumn_Marking
        '
        Me.cmsColumn_Marking.Name = "cmsColumn_Marking"
        resources.ApplyResources(Me.cmsColumn_Marking, "cmsColumn_Marking")
        '
        'cmsColumn_AltMarking
        '
        Me.cmsColumn_AltMarking.Name = "cmsColumn_AltMarking"
        resources.ApplyResources(Me.cmsColumn_AltMarking, "cmsColumn_AltMarking")
        '
        'cmsColumn_Designations
        '
        Me.cmsColumn_Designations.Name = "cmsColumn_Designations"
        resources.ApplyResources(Me.cmsColumn_Designations, "cmsColumn_Designations")
        '
        'cmsColumn_Lieferklammern
        '
        Me.cmsColumn_Lieferklammern.Name = "cmsColumn_Lieferklammern"
        resources.ApplyResources(Me.cmsColumn_Lieferklammern, "cmsColumn_Lieferklammern")
        '
        'cmsColumnDeliveryDateOrder
        '
        Me.cmsColumnDeliveryDateOrder.Name = "cmsColumnDeliveryDateOrder"
        resources.ApplyResources(Me.cmsColumnDeliveryDateOrder, "cmsColumnDeliveryDateOrder")
        '
        'ilSikaOK
        '
        Me.ilSikaOK.ImageStream = CType(resources.GetObject("ilSikaOK.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilSikaOK.TransparentColor = System.Drawing.Color.Transparent
        Me.ilSikaOK.Images.SetKeyName(0, "Sika_not_ok.ico")
        Me.ilSikaOK.Images.SetKeyName(1, "Sika_ok.ico")
        Me.ilSikaOK.Images.SetKeyName(2, "white.ico")
        Me.ilSikaOK.Images.SetKeyName(3, "Blank.ico")
        '
        'tmiCreateCloneOrder
        '
        Me.tmiCreateCloneOrder.Name = "tmiCreateCloneOrder"
        resources.ApplyResources(Me.tmiCreateCloneOrder, "tmiCreateCloneOrder")
        '
        'MainView_OrderItems
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tsActions)
        Me.Controls.Add(Me.scGrid)
        Me.Controls.Add(Me.tsSearch)
        Me.Name = "MainView_OrderItems"
        Me.Controls.SetChildIndex(Me.LblViewTitle, 0)
        Me.Controls.SetChildIndex(Me.tsSearch, 0)
        Me.Controls.SetChildIndex(Me.scGrid, 0)
        Me.Controls.SetChildIndex(Me.tsActions, 0)
        Me.scGrid.Panel1.ResumeLayout(False)
        Me.scGrid.Panel2.ResumeLayout(False)
        CType(Me.scGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scGrid.ResumeLayout(False)
        CType(Me.dgvElectronicKeys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsGrid.ResumeLayout(False)
        CType(Me.dgvGroupKeys, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpTop.ResumeLayout(False)
        Me.gbInstallationDetails.ResumeLayout(False)
        Me.gbArticleConfiguration.ResumeLayout(False)
        Me.gbCatalogue.ResumeLayout(False)
        Me.tsSearch.ResumeLayout(False)
        Me.tsSearch.PerformLayout()
        Me.tsActions.ResumeLayout(False)
        Me.tsActions.PerformLayout()
        Me.cmsColumnsView.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
