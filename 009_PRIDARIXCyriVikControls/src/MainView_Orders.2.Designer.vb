Partial Class MainView_Orders
    Inherits PRIDARIX.CyriVik.Controls.MainViewBase

    Friend WithEvents cmsOrdersDataGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tmiOpenOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiPrintOrPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDeleteOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiArchiveOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiMarkDoneOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dgvOrders As System.Windows.Forms.DataGridView
    Friend WithEvents tsSearch As PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStrip
    Friend WithEvents tslSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstbSearchText As PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripTextBox
    Friend WithEvents tsbStartSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslFilter As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tscbFilterOrderType As PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripComboBox
    Friend WithEvents tslFilterOrderState As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tslSearchText As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tslFilterOrderType As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tscbFilterOrderState As PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripComboBox
    Friend WithEvents tsbFilterOwn As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslSpecial As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbFilterDone As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbShowAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tscbSearchContext As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tslSearchContext As System.Windows.Forms.ToolStripLabel

    Friend WithEvents tmiPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintOrderHead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintInstallationChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintPositionList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintFunctionSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintProductSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintMasterKeyList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintKeyBook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiPrintAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewOrderHead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewInstallationChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewPositionList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewFunctionSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewProductSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewMasterKeyList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewKeyBook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiPreviewAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiNewLockingExtension As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiPreviewElectronicInstallationChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintElectronicInstallationChart As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tmiNewPlusCliqExtension As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiNewMKSasCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsActions As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbDeleteOrder As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Id As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
