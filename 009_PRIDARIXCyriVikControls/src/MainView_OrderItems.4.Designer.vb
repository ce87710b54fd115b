Partial Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl

#Region "New Control definitions "

    Friend WithEvents tmiDuplicateSet As ToolStripMenuItem
    Friend WithEvents tmiSplitPosition As ToolStripMenuItem
    Friend WithEvents tmiNewExtensionForElectronicGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbFilterECylinder As ToolStripButton
    Friend WithEvents tmiSetLineColor As ToolStripMenuItem
    Friend WithEvents tmiRed As ToolStripMenuItem
    Friend WithEvents tmiGreen As ToolStripMenuItem
    Friend WithEvents tmiBlue As ToolStripMenuItem
    Friend WithEvents tmiYellow As ToolStripMenuItem
    Friend WithEvents tmiOrange As ToolStripMenuItem
    Friend WithEvents tmiPink As ToolStripMenuItem
    Friend WithEvents tmiNoColor As ToolStripMenuItem
    Friend WithEvents tmiFilterFromSelection As ToolStripMenuItem
    Friend WithEvents tmiAddNewGroupSeparator As ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents tmiDeleteMasterkeyNonPridarix As ToolStripMenuItem
    Friend WithEvents ctlConfigTotal As ArticleConfiguration.ConfiguratorTotal
    Friend WithEvents tmiCreateReturnAnnouncment As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents tsbInsertSomeBlank As ToolStripButton
    Friend WithEvents cmsColumn_Lieferklammern As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupFromSelection As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupNew As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupNewPositions As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupDeleteGroup As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupIntegrateIntoGroup As ToolStripMenuItem
    Friend WithEvents tmiCylinderGroupSeparator As ToolStripSeparator
    Friend WithEvents tsbShowCylinderGroups As ToolStripButton
    Friend WithEvents sepExpandCollapse As ToolStripSeparator
    Friend WithEvents cmsColumnDeliveryDateOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiCreateNewDocuonlyOrder As ToolStripMenuItem
    Friend WithEvents colGK_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGK_Bezeichnung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGK_AnlagenKopfId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGK_SPos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGK_SchliessungsNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGK_SchliessungsartID As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colGK_ArtikelNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGK_AnzSchluessel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGK_Lieferdatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGK_PRIDARIXAuftragsNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGK_Origin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gbCatalogue As GroupBox
    Friend WithEvents tmiShowMarkingsInGroup As ToolStripMenuItem
    Friend WithEvents colEK_ID As DataGridViewTextBoxColumn
    Friend WithEvents colEK_PositionTree As DataGridTreeViewColumn
    Friend WithEvents colEK_EGroupTree As DataGridTreeViewColumn
    Friend WithEvents colEK_EClosureTree As DataGridTreeViewColumn
    Friend WithEvents colEK_SPos As DataGridViewTextBoxColumn
    Friend WithEvents colEK_ClosureNumber As DataGridViewTextBoxColumn
    Friend WithEvents colEK_Marking As DataGridViewTextBoxColumn
    Friend WithEvents colEK_AltMarking As DataGridViewTextBoxColumn
    Friend WithEvents colEK_Description As DataGridViewTextBoxColumn
    Friend WithEvents colEK_Features As DataGridViewTextBoxColumn
    Friend WithEvents colEK_Color As DataGridViewTextBoxColumn
    Friend WithEvents colEK_Sobez As DataGridViewTextBoxColumn
    Friend WithEvents colEK_Quantity As DataGridViewTextBoxColumn
    Friend WithEvents colEK_ClosureType As DataGridDynDataSourceColumn
    Friend WithEvents colEK_Org As DataGridViewTextBoxColumn
    Friend WithEvents colEK_SobezS As DataGridViewTextBoxColumn
    Friend WithEvents colEK_DeliveryDate As DataGridViewTextBoxColumn
    Friend WithEvents colEK_PRIDARIXAuftragsNr As DataGridViewTextBoxColumn
    Friend WithEvents colEK_ComplaintReason As DataGridViewComboBoxColumn
    Friend WithEvents colDI_ID As DataGridViewTextBoxColumn
    Friend WithEvents colDI_AuftragsPositionenNr As DataGridViewTextBoxColumn
    Friend WithEvents colDI_Kommission As DataGridViewTextBoxColumn
#End Region

End Class
