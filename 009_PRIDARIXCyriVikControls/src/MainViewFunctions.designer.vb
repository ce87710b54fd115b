<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainViewFunctions
    Inherits PRIDARIX.CyriVik.Controls.PositionFilterControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainViewFunctions))
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.tlpContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.tsSearch = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStrip()
        Me.tsbShowAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslSearch = New System.Windows.Forms.ToolStripLabel()
        Me.tslSearchText = New System.Windows.Forms.ToolStripLabel()
        Me.tstbSearchText = New System.Windows.Forms.ToolStripTextBox()
        Me.tslSearchContext = New System.Windows.Forms.ToolStripLabel()
        Me.tscbSearchContext = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbStartSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslSpecial = New System.Windows.Forms.ToolStripLabel()
        Me.tsbFilterMZClosures = New System.Windows.Forms.ToolStripButton()
        Me.tsbFilterECylinder = New System.Windows.Forms.ToolStripButton()
        Me.tsbHideElecronic = New System.Windows.Forms.ToolStripButton()
        Me.tsbShowCylinderGroups = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslMacro = New System.Windows.Forms.ToolStripLabel()
        Me.txtMacro = New System.Windows.Forms.ToolStripTextBox()
        Me.btnMacro = New System.Windows.Forms.ToolStripButton()
        Me.grpInstDetails = New System.Windows.Forms.GroupBox()
        Me.ctlInstallation = New PRIDARIX.CyriVik.Controls.Installation()
        Me.matrix = New PRIDARIX.CyriVik.Controls.FunctionsMatrix.MatrixControl()
        Me.pnGridContainer = New System.Windows.Forms.Panel()
        Me.dgOrderPositions = New PRIDARIX.CyriVik.Controls.PridarixDataGridView()
        Me.colPosNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSPos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClosureNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMarking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAltMarking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colESchliessung = New PRIDARIX.CyriVik.Controls.DataGridViewEClosuresColumn()
        Me.colEMarking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmiMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepMove = New System.Windows.Forms.ToolStripSeparator()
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
        Me.tmiCopyNextSPosNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPasteItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopySameSPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCopyNextSPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewOrderFromItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewReorderWithClosure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewReorderWithClosureKeyReorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepReorder = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiNewExtension = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewExtensionNextSPosCopyFunctions = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepExtension = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiCreateReturnAnnouncment = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCreateNewDocuonlyOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDeleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepEditPos = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiConvertToZClosure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiConvertToMClosure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiApplyPlusCliqClosure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiConvertToElectronic = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiConvertToMechanical = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepEditLocking = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiAddGroupKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddNewGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddNewElectonicKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepSuperiorClosures = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiCylinderGroupFromSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCylinderGroupNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCylinderGroupNewPositions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCylinderGroupDeleteGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiCylinderGroupIntegrateIntoGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepCylGroups = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiSetSPosToNextFree = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRenumberSPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewStartSPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRenumberOrgNr = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepSposHandling = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiSetLineColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNoColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiYellow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiOrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiPink = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiFilterFromSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnGridMargin = New System.Windows.Forms.Panel()
        Me.ToolStripSeparatorCylinderGroup = New System.Windows.Forms.ToolStripSeparator()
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
        Me.tsbCheckOrder = New System.Windows.Forms.ToolStripButton()
        Me.tlpContainer.SuspendLayout()
        Me.tsSearch.SuspendLayout()
        Me.grpInstDetails.SuspendLayout()
        Me.pnGridContainer.SuspendLayout()
        CType(Me.dgOrderPositions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsGrid.SuspendLayout()
        Me.tsActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblViewTitle
        '
        resources.ApplyResources(Me.LblViewTitle, "LblViewTitle")
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.DisplayStyleForCurrentCellOnly = True
        resources.ApplyResources(Me.DataGridViewComboBoxColumn1, "DataGridViewComboBoxColumn1")
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        '
        'tlpContainer
        '
        resources.ApplyResources(Me.tlpContainer, "tlpContainer")
        Me.tlpContainer.Controls.Add(Me.tsSearch, 0, 0)
        Me.tlpContainer.Controls.Add(Me.grpInstDetails, 0, 1)
        Me.tlpContainer.Controls.Add(Me.matrix, 1, 1)
        Me.tlpContainer.Controls.Add(Me.pnGridContainer, 0, 2)
        Me.tlpContainer.Name = "tlpContainer"
        '
        'tsSearch
        '
        Me.tlpContainer.SetColumnSpan(Me.tsSearch, 2)
        Me.tsSearch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbShowAll, Me.ToolStripSeparator2, Me.tslSearch, Me.tslSearchText, Me.tstbSearchText, Me.tslSearchContext, Me.tscbSearchContext, Me.tsbStartSearch, Me.ToolStripSeparator1, Me.tslSpecial, Me.tsbFilterMZClosures, Me.tsbFilterECylinder, Me.tsbHideElecronic, Me.tsbShowCylinderGroups, Me.ToolStripSeparator3, Me.tslMacro, Me.txtMacro, Me.btnMacro})
        resources.ApplyResources(Me.tsSearch, "tsSearch")
        Me.tsSearch.Name = "tsSearch"
        '
        'tsbShowAll
        '
        Me.tsbShowAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowAll.Name = "tsbShowAll"
        resources.ApplyResources(Me.tsbShowAll, "tsbShowAll")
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
        Me.tstbSearchText.Name = "tstbSearchText"
        resources.ApplyResources(Me.tstbSearchText, "tstbSearchText")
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'tslMacro
        '
        Me.tslMacro.Name = "tslMacro"
        resources.ApplyResources(Me.tslMacro, "tslMacro")
        '
        'txtMacro
        '
        Me.txtMacro.Name = "txtMacro"
        resources.ApplyResources(Me.txtMacro, "txtMacro")
        '
        'btnMacro
        '
        Me.btnMacro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnMacro, "btnMacro")
        Me.btnMacro.Name = "btnMacro"
        '
        'grpInstDetails
        '
        Me.grpInstDetails.BackColor = System.Drawing.SystemColors.Control
        Me.grpInstDetails.Controls.Add(Me.ctlInstallation)
        resources.ApplyResources(Me.grpInstDetails, "grpInstDetails")
        Me.grpInstDetails.Name = "grpInstDetails"
        Me.grpInstDetails.TabStop = False
        '
        'ctlInstallation
        '
        Me.ctlInstallation.AnlagenKopf = Nothing
        Me.ctlInstallation.CheckSystemType = False
        resources.ApplyResources(Me.ctlInstallation, "ctlInstallation")
        Me.ctlInstallation.InEditMode = False
        Me.ctlInstallation.IsReadOnly = True
        Me.ctlInstallation.Name = "ctlInstallation"
        Me.ctlInstallation.Order = Nothing
        Me.ctlInstallation.ShowBuPanel = False
        Me.ctlInstallation.ShowEditButtons = False
        Me.ctlInstallation.ShowSiKaPanel = False
        Me.ctlInstallation.ShowSuppPanel = False
        '
        'matrix
        '
        Me.matrix.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.matrix, "matrix")
        Me.matrix.HeaderHeight = 220
        Me.matrix.Name = "matrix"
        Me.tlpContainer.SetRowSpan(Me.matrix, 2)
        Me.matrix.SystemType = PRIDARIX.CyriVik.Common.AnlagenTyp.EVN
        Me.matrix.TabStop = False
        Me.matrix.UseAdvancedGraphics = False
        '
        'pnGridContainer
        '
        Me.pnGridContainer.Controls.Add(Me.dgOrderPositions)
        Me.pnGridContainer.Controls.Add(Me.pnGridMargin)
        resources.ApplyResources(Me.pnGridContainer, "pnGridContainer")
        Me.pnGridContainer.Name = "pnGridContainer"
        '
        'dgOrderPositions
        '
        Me.dgOrderPositions.AllowUserToAddRows = False
        Me.dgOrderPositions.AllowUserToDeleteRows = False
        Me.dgOrderPositions.AllowUserToResizeColumns = False
        Me.dgOrderPositions.AllowUserToResizeRows = False
        Me.dgOrderPositions.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgOrderPositions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgOrderPositions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgOrderPositions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPosNr, Me.colDescription1, Me.colDescription2, Me.colSPos, Me.colClosureNr, Me.colMarking, Me.colAltMarking, Me.colESchliessung, Me.colEMarking})
        Me.dgOrderPositions.ContextMenuStrip = Me.cmsGrid
        resources.ApplyResources(Me.dgOrderPositions, "dgOrderPositions")
        Me.dgOrderPositions.Name = "dgOrderPositions"
        Me.dgOrderPositions.RowHeadersVisible = False
        Me.dgOrderPositions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgOrderPositions.VirtualMode = True
        '
        'colPosNr
        '
        Me.colPosNr.Frozen = True
        resources.ApplyResources(Me.colPosNr, "colPosNr")
        Me.colPosNr.Name = "colPosNr"
        '
        'colDescription1
        '
        Me.colDescription1.Frozen = True
        resources.ApplyResources(Me.colDescription1, "colDescription1")
        Me.colDescription1.Name = "colDescription1"
        '
        'colDescription2
        '
        Me.colDescription2.Frozen = True
        resources.ApplyResources(Me.colDescription2, "colDescription2")
        Me.colDescription2.Name = "colDescription2"
        '
        'colSPos
        '
        Me.colSPos.Frozen = True
        resources.ApplyResources(Me.colSPos, "colSPos")
        Me.colSPos.Name = "colSPos"
        Me.colSPos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colClosureNr
        '
        Me.colClosureNr.Frozen = True
        resources.ApplyResources(Me.colClosureNr, "colClosureNr")
        Me.colClosureNr.Name = "colClosureNr"
        Me.colClosureNr.ReadOnly = True
        Me.colClosureNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colMarking
        '
        Me.colMarking.Frozen = True
        resources.ApplyResources(Me.colMarking, "colMarking")
        Me.colMarking.Name = "colMarking"
        '
        'colAltMarking
        '
        Me.colAltMarking.Frozen = True
        resources.ApplyResources(Me.colAltMarking, "colAltMarking")
        Me.colAltMarking.Name = "colAltMarking"
        '
        'colESchliessung
        '
        Me.colESchliessung.ClosureType = PRIDARIX.CyriVik.Common.AnlagenTyp.None
        Me.colESchliessung.DisplayStyleForCurrentCellOnly = True
        Me.colESchliessung.Frozen = True
        resources.ApplyResources(Me.colESchliessung, "colESchliessung")
        Me.colESchliessung.Name = "colESchliessung"
        Me.colESchliessung.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colEMarking
        '
        resources.ApplyResources(Me.colEMarking, "colEMarking")
        Me.colEMarking.Name = "colEMarking"
        Me.colEMarking.ReadOnly = True
        '
        'cmsGrid
        '
        Me.cmsGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiMoveUp, Me.tmiMoveDown, Me.sepMove, Me.tmiAddBlankNonPridarix, Me.tmiNewItem, Me.tmiCopy, Me.tmiCopyNextSPosNonPridarix, Me.tmiPasteItems, Me.tmiNewOrderFromItems, Me.tmiDeleteItem, Me.sepEditPos, Me.tmiConvertToZClosure, Me.tmiConvertToMClosure, Me.tmiApplyPlusCliqClosure, Me.tmiConvertToElectronic, Me.tmiConvertToMechanical, Me.sepEditLocking, Me.tmiAddGroupKey, Me.tmiAddNewGroup, Me.tmiAddNewElectonicKey, Me.sepSuperiorClosures, Me.tmiCylinderGroupFromSelection, Me.tmiCylinderGroupNew, Me.tmiCylinderGroupNewPositions, Me.tmiCylinderGroupDeleteGroup, Me.tmiCylinderGroupIntegrateIntoGroup, Me.sepCylGroups, Me.tmiSetSPosToNextFree, Me.tmiRenumberSPos, Me.tmiNewStartSPos, Me.tmiRenumberOrgNr, Me.sepSposHandling, Me.tmiSetLineColor, Me.tmiFilterFromSelection})
        Me.cmsGrid.Name = "cmsGrid"
        resources.ApplyResources(Me.cmsGrid, "cmsGrid")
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
        'sepMove
        '
        Me.sepMove.Name = "sepMove"
        resources.ApplyResources(Me.sepMove, "sepMove")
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
        Me.tmiCopy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiCopyToMemory, Me.tmiCountForward, Me.tmiCopyAboveField, Me.tmiCopyAboveRow})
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
        Me.tmiNewOrderFromItems.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiNewReorderWithClosure, Me.tmiNewReorderWithClosureKeyReorder, Me.sepReorder, Me.tmiNewExtension, Me.tmiNewExtensionNextSPosCopyFunctions, Me.sepExtension, Me.tmiCreateReturnAnnouncment, Me.tmiCreateNewDocuonlyOrder})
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
        'sepReorder
        '
        Me.sepReorder.Name = "sepReorder"
        resources.ApplyResources(Me.sepReorder, "sepReorder")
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
        'sepExtension
        '
        Me.sepExtension.Name = "sepExtension"
        resources.ApplyResources(Me.sepExtension, "sepExtension")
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
        'tmiDeleteItem
        '
        Me.tmiDeleteItem.Name = "tmiDeleteItem"
        resources.ApplyResources(Me.tmiDeleteItem, "tmiDeleteItem")
        '
        'sepEditPos
        '
        Me.sepEditPos.Name = "sepEditPos"
        resources.ApplyResources(Me.sepEditPos, "sepEditPos")
        '
        'tmiConvertToZClosure
        '
        Me.tmiConvertToZClosure.Name = "tmiConvertToZClosure"
        resources.ApplyResources(Me.tmiConvertToZClosure, "tmiConvertToZClosure")
        '
        'tmiConvertToMClosure
        '
        Me.tmiConvertToMClosure.Name = "tmiConvertToMClosure"
        resources.ApplyResources(Me.tmiConvertToMClosure, "tmiConvertToMClosure")
        '
        'tmiApplyPlusCliqClosure
        '
        Me.tmiApplyPlusCliqClosure.Name = "tmiApplyPlusCliqClosure"
        resources.ApplyResources(Me.tmiApplyPlusCliqClosure, "tmiApplyPlusCliqClosure")
        '
        'tmiConvertToElectronic
        '
        Me.tmiConvertToElectronic.Name = "tmiConvertToElectronic"
        resources.ApplyResources(Me.tmiConvertToElectronic, "tmiConvertToElectronic")
        '
        'tmiConvertToMechanical
        '
        Me.tmiConvertToMechanical.Name = "tmiConvertToMechanical"
        resources.ApplyResources(Me.tmiConvertToMechanical, "tmiConvertToMechanical")
        '
        'sepEditLocking
        '
        Me.sepEditLocking.Name = "sepEditLocking"
        resources.ApplyResources(Me.sepEditLocking, "sepEditLocking")
        '
        'tmiAddGroupKey
        '
        Me.tmiAddGroupKey.Name = "tmiAddGroupKey"
        resources.ApplyResources(Me.tmiAddGroupKey, "tmiAddGroupKey")
        '
        'tmiAddNewGroup
        '
        Me.tmiAddNewGroup.Name = "tmiAddNewGroup"
        resources.ApplyResources(Me.tmiAddNewGroup, "tmiAddNewGroup")
        '
        'tmiAddNewElectonicKey
        '
        Me.tmiAddNewElectonicKey.Name = "tmiAddNewElectonicKey"
        resources.ApplyResources(Me.tmiAddNewElectonicKey, "tmiAddNewElectonicKey")
        '
        'sepSuperiorClosures
        '
        Me.sepSuperiorClosures.Name = "sepSuperiorClosures"
        resources.ApplyResources(Me.sepSuperiorClosures, "sepSuperiorClosures")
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
        'sepCylGroups
        '
        Me.sepCylGroups.Name = "sepCylGroups"
        resources.ApplyResources(Me.sepCylGroups, "sepCylGroups")
        '
        'tmiSetSPosToNextFree
        '
        Me.tmiSetSPosToNextFree.Name = "tmiSetSPosToNextFree"
        resources.ApplyResources(Me.tmiSetSPosToNextFree, "tmiSetSPosToNextFree")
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
        'sepSposHandling
        '
        Me.sepSposHandling.Name = "sepSposHandling"
        resources.ApplyResources(Me.sepSposHandling, "sepSposHandling")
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
        'pnGridMargin
        '
        resources.ApplyResources(Me.pnGridMargin, "pnGridMargin")
        Me.pnGridMargin.Name = "pnGridMargin"
        '
        'ToolStripSeparatorCylinderGroup
        '
        Me.ToolStripSeparatorCylinderGroup.Name = "ToolStripSeparatorCylinderGroup"
        resources.ApplyResources(Me.ToolStripSeparatorCylinderGroup, "ToolStripSeparatorCylinderGroup")
        '
        'tsActions
        '
        Me.tsActions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAddGroupKey, Me.tsbInsertBlank, Me.tsbAddBlankEndOfList, Me.tsbInsertSomeBlank, Me.tsbAddSomeBlank, Me.ToolStripSeparator9, Me.tsbDeleteItem, Me.tsbMoveUp, Me.tsbMoveDown, Me.tsbCheckOrder})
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
        Me.tsbInsertBlank.Name = "tsbInsertBlank"
        resources.ApplyResources(Me.tsbInsertBlank, "tsbInsertBlank")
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
        'tsbCheckOrder
        '
        Me.tsbCheckOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbCheckOrder, "tsbCheckOrder")
        Me.tsbCheckOrder.Name = "tsbCheckOrder"
        '
        'MainViewFunctions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.tlpContainer)
        Me.Controls.Add(Me.tsActions)
        Me.Name = "MainViewFunctions"
        Me.Controls.SetChildIndex(Me.tsActions, 0)
        Me.Controls.SetChildIndex(Me.LblViewTitle, 0)
        Me.Controls.SetChildIndex(Me.tlpContainer, 0)
        Me.tlpContainer.ResumeLayout(False)
        Me.tlpContainer.PerformLayout()
        Me.tsSearch.ResumeLayout(False)
        Me.tsSearch.PerformLayout()
        Me.grpInstDetails.ResumeLayout(False)
        Me.pnGridContainer.ResumeLayout(False)
        CType(Me.dgOrderPositions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsGrid.ResumeLayout(False)
        Me.tsActions.ResumeLayout(False)
        Me.tsActions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents tlpContainer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tsSearch As FilterStripControls.FilterStrip
    Friend WithEvents tsbShowAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tslSearchText As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstbSearchText As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tslSearchContext As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tscbSearchContext As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbStartSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslSpecial As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbFilterMZClosures As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslMacro As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtMacro As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnMacro As System.Windows.Forms.ToolStripButton
    Friend WithEvents grpInstDetails As System.Windows.Forms.GroupBox
    Friend WithEvents ctlInstallation As Installation
    Friend WithEvents matrix As FunctionsMatrix.MatrixControl
    Friend WithEvents pnGridContainer As Panel
    Friend WithEvents dgOrderPositions As PridarixDataGridView
    Friend WithEvents pnGridMargin As Panel
    Friend WithEvents cmsGrid As ContextMenuStrip
    Friend WithEvents tmiMoveUp As ToolStripMenuItem
    Friend WithEvents tmiMoveDown As ToolStripMenuItem
    Friend WithEvents sepMove As ToolStripSeparator
    Friend WithEvents sepEditLocking As ToolStripSeparator
    Friend WithEvents tmiDeleteItem As ToolStripMenuItem
    Friend WithEvents sepEditPos As ToolStripSeparator
    Friend WithEvents tmiConvertToZClosure As ToolStripMenuItem
    Friend WithEvents tmiConvertToMClosure As ToolStripMenuItem
    Friend WithEvents tmiConvertToElectronic As ToolStripMenuItem
    Friend WithEvents tmiConvertToMechanical As ToolStripMenuItem
    Friend WithEvents tsActions As ToolStrip
    Friend WithEvents tsbInsertBlank As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents tsbDeleteItem As ToolStripButton
    Friend WithEvents tsbMoveUp As ToolStripButton
    Friend WithEvents tsbMoveDown As ToolStripButton
    Friend WithEvents tmiSetSPosToNextFree As ToolStripMenuItem
    Friend WithEvents tmiNewItem As ToolStripMenuItem
    Friend WithEvents tmiAddBlank As ToolStripMenuItem
    Friend WithEvents tmiAddBlankNextSPos As ToolStripMenuItem
    Friend WithEvents tmiAddBlankNextSPosCopyFunctions As ToolStripMenuItem
    Friend WithEvents tmiNewOrderFromItems As ToolStripMenuItem
    Friend WithEvents tmiNewReorderWithClosure As ToolStripMenuItem
    Friend WithEvents sepReorder As ToolStripSeparator
    Friend WithEvents tmiNewExtension As ToolStripMenuItem
    Friend WithEvents tmiNewExtensionNextSPosCopyFunctions As ToolStripMenuItem
    Friend WithEvents tmiNewReorderWithClosureKeyReorder As ToolStripMenuItem
    Friend WithEvents tsbAddBlankEndOfList As ToolStripButton
    Friend WithEvents tsbHideElecronic As ToolStripButton
    Friend WithEvents tmiPasteItems As ToolStripMenuItem
    Friend WithEvents tmiCopySameSPos As ToolStripMenuItem
    Friend WithEvents tmiCopyNextSPos As ToolStripMenuItem
    Friend WithEvents tmiCopy As ToolStripMenuItem
    Friend WithEvents tmiCopyToMemory As ToolStripMenuItem
    Friend WithEvents tmiCountForward As ToolStripMenuItem
    Friend WithEvents tmiCopyAboveField As ToolStripMenuItem
    Friend WithEvents tmiCopyAboveRow As ToolStripMenuItem
    Friend WithEvents tmiAddNewGroup As ToolStripMenuItem
    Friend WithEvents sepSuperiorClosures As ToolStripSeparator
    Friend WithEvents tmiAddNewElectonicKey As ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorCylinderGroup As ToolStripSeparator
    Friend WithEvents tmiRenumberSPos As ToolStripMenuItem
    Friend WithEvents tmiNewStartSPos As ToolStripMenuItem
    Friend WithEvents tsbCheckOrder As ToolStripButton
    Friend WithEvents tmiRenumberOrgNr As ToolStripMenuItem
    Friend WithEvents tmiAddBlankNonPridarix As ToolStripMenuItem
    Friend WithEvents tmiCopyNextSPosNonPridarix As ToolStripMenuItem
    Friend WithEvents colPosNr As DataGridViewTextBoxColumn
    Friend WithEvents colDescription1 As DataGridViewTextBoxColumn
    Friend WithEvents colDescription2 As DataGridViewTextBoxColumn
    Friend WithEvents colSPos As DataGridViewTextBoxColumn
    Friend WithEvents colClosureNr As DataGridViewTextBoxColumn
    Friend WithEvents colMarking As DataGridViewTextBoxColumn
    Friend WithEvents colAltMarking As DataGridViewTextBoxColumn
    Friend WithEvents colESchliessung As DataGridViewEClosuresColumn
    Friend WithEvents colEMarking As DataGridViewTextBoxColumn
    Friend WithEvents tsbAddGroupKey As ToolStripButton
    Friend WithEvents tmiAddGroupKey As ToolStripMenuItem
    Friend WithEvents tmiApplyPlusCliqClosure As ToolStripMenuItem
    Friend WithEvents tsbFilterECylinder As ToolStripButton
    Friend WithEvents tmiSetLineColor As ToolStripMenuItem
    Friend WithEvents tmiNoColor As ToolStripMenuItem
    Friend WithEvents tmiRed As ToolStripMenuItem
    Friend WithEvents tmiGreen As ToolStripMenuItem
    Friend WithEvents tmiBlue As ToolStripMenuItem
    Friend WithEvents tmiYellow As ToolStripMenuItem
    Friend WithEvents tmiOrange As ToolStripMenuItem
    Friend WithEvents tmiPink As ToolStripMenuItem
    Friend WithEvents tmiFilterFromSelection As ToolStripMenuItem
    Friend WithEvents sepExtension As ToolStripSeparator
    Friend WithEvents tmiCreateReturnAnnouncment As ToolStripMenuItem
    Friend WithEvents tsbInsertSomeBlank As ToolStripButton
    Friend WithEvents tsbAddSomeBlank As ToolStripButton
    Friend WithEvents tmiCylinderGroupFromSelection As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupNew As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupNewPositions As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupDeleteGroup As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupIntegrateIntoGroup As ToolStripMenuItem
    Friend WithEvents sepCylGroups As ToolStripSeparator
    Friend WithEvents tsbShowCylinderGroups As ToolStripButton
    Friend WithEvents sepSposHandling As ToolStripSeparator
    Friend WithEvents tmiCreateNewDocuonlyOrder As ToolStripMenuItem
End Class
