Namespace FunctionsMatrix
    Partial Class MatrixHeaderFrameControl
        Inherits MatrixFrameControlBase

        Private components As System.ComponentModel.IContainer
        Friend WithEvents cmsMatrixHeader As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents tmiDeleteElektronicClosure As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents sepKeys As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents tmiAddNewKey As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiAddNewGroup As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiDeleteGroup As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents sepGroups As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents tmiDeleteKey As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents sepElectroniClosure As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents tmiNewPosition As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiAddMultipleNewKeys As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiAddNewMasterkey As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiDeleteMasterkey As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiInsertNewMasterkey As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiRenumberGroups As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents sepMasterKeys As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents tmiSetFilter As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiNewOrderForGS As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents sepFilter As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents tmiExpandAll As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiCollapseAll As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiChangeQuantity As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiAddGroupKeyNonPridarix As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiInsertNewMasterkeyNonPridarix As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiAddMultipleGroups As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiAddMultipleMasterkeys As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiAddMultipleGroupKeysNonPridarix As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiExpandGroups As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiGotoOrderPosition As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiNewExtensionForElectronicGroup As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiMarkGroupAsE3 As System.Windows.Forms.ToolStripMenuItem

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MatrixHeaderFrameControl))
            Me.cmsMatrixHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.tmiAddNewGroup = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiAddMultipleGroups = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiRenumberGroups = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiDeleteGroup = New System.Windows.Forms.ToolStripMenuItem()
            Me.sepGroups = New System.Windows.Forms.ToolStripSeparator()
            Me.tmiAddNewKey = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiAddMultipleNewKeys = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiDeleteKey = New System.Windows.Forms.ToolStripMenuItem()
            Me.sepKeys = New System.Windows.Forms.ToolStripSeparator()
            Me.tmiDeleteElektronicClosure = New System.Windows.Forms.ToolStripMenuItem()
            Me.sepElectroniClosure = New System.Windows.Forms.ToolStripSeparator()
            Me.tmiNewPosition = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiChangeQuantity = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiAddNewMasterkey = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiAddMultipleMasterkeys = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiAddGroupKeyNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiAddMultipleGroupKeysNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiInsertNewMasterkey = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiInsertNewMasterkeyNonPridarix = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiDeleteMasterkey = New System.Windows.Forms.ToolStripMenuItem()
            Me.sepMasterKeys = New System.Windows.Forms.ToolStripSeparator()
            Me.tmiSetFilter = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiNewOrderForGS = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiNewExtensionForElectronicGroup = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiGotoOrderPosition = New System.Windows.Forms.ToolStripMenuItem()
            Me.sepFilter = New System.Windows.Forms.ToolStripSeparator()
            Me.tmiExpandGroups = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiExpandAll = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiMarkGroupAsE3 = New System.Windows.Forms.ToolStripMenuItem()
            Me.cmsMatrixHeader.SuspendLayout()
            Me.SuspendLayout()
            '
            'cmsMatrixHeader
            '
            Me.cmsMatrixHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiAddNewGroup, Me.tmiAddMultipleGroups, Me.tmiRenumberGroups, Me.tmiMarkGroupAsE3, Me.tmiDeleteGroup, Me.sepGroups, Me.tmiAddNewKey, Me.tmiAddMultipleNewKeys, Me.tmiDeleteKey, Me.sepKeys, Me.tmiDeleteElektronicClosure, Me.sepElectroniClosure, Me.tmiNewPosition, Me.tmiChangeQuantity, Me.tmiAddNewMasterkey, Me.tmiAddMultipleMasterkeys, Me.tmiAddGroupKeyNonPridarix, Me.tmiAddMultipleGroupKeysNonPridarix, Me.tmiInsertNewMasterkey, Me.tmiInsertNewMasterkeyNonPridarix, Me.tmiDeleteMasterkey, Me.sepMasterKeys, Me.tmiSetFilter, Me.tmiNewOrderForGS, Me.tmiNewExtensionForElectronicGroup, Me.tmiGotoOrderPosition, Me.sepFilter, Me.tmiExpandGroups, Me.tmiExpandAll, Me.tmiCollapseAll})
            Me.cmsMatrixHeader.Name = "cmsMatrixHeader"
            resources.ApplyResources(Me.cmsMatrixHeader, "cmsMatrixHeader")
            '
            'tmiAddNewGroup
            '
            Me.tmiAddNewGroup.Name = "tmiAddNewGroup"
            resources.ApplyResources(Me.tmiAddNewGroup, "tmiAddNewGroup")
            '
            'tmiAddMultipleGroups
            '
            Me.tmiAddMultipleGroups.Name = "tmiAddMultipleGroups"
            resources.ApplyResources(Me.tmiAddMultipleGroups, "tmiAddMultipleGroups")
            '
            'tmiRenumberGroups
            '
            Me.tmiRenumberGroups.Name = "tmiRenumberGroups"
            resources.ApplyResources(Me.tmiRenumberGroups, "tmiRenumberGroups")
            '
            'tmiDeleteGroup
            '
            Me.tmiDeleteGroup.Name = "tmiDeleteGroup"
            resources.ApplyResources(Me.tmiDeleteGroup, "tmiDeleteGroup")
            '
            'sepGroups
            '
            Me.sepGroups.Name = "sepGroups"
            resources.ApplyResources(Me.sepGroups, "sepGroups")
            '
            'tmiAddNewKey
            '
            Me.tmiAddNewKey.Name = "tmiAddNewKey"
            resources.ApplyResources(Me.tmiAddNewKey, "tmiAddNewKey")
            '
            'tmiAddMultipleNewKeys
            '
            Me.tmiAddMultipleNewKeys.Name = "tmiAddMultipleNewKeys"
            resources.ApplyResources(Me.tmiAddMultipleNewKeys, "tmiAddMultipleNewKeys")
            '
            'tmiDeleteKey
            '
            Me.tmiDeleteKey.Name = "tmiDeleteKey"
            resources.ApplyResources(Me.tmiDeleteKey, "tmiDeleteKey")
            '
            'sepKeys
            '
            Me.sepKeys.Name = "sepKeys"
            resources.ApplyResources(Me.sepKeys, "sepKeys")
            '
            'tmiDeleteElektronicClosure
            '
            Me.tmiDeleteElektronicClosure.Name = "tmiDeleteElektronicClosure"
            resources.ApplyResources(Me.tmiDeleteElektronicClosure, "tmiDeleteElektronicClosure")
            '
            'sepElectroniClosure
            '
            Me.sepElectroniClosure.Name = "sepElectroniClosure"
            resources.ApplyResources(Me.sepElectroniClosure, "sepElectroniClosure")
            '
            'tmiNewPosition
            '
            Me.tmiNewPosition.Name = "tmiNewPosition"
            resources.ApplyResources(Me.tmiNewPosition, "tmiNewPosition")
            '
            'tmiChangeQuantity
            '
            Me.tmiChangeQuantity.Name = "tmiChangeQuantity"
            resources.ApplyResources(Me.tmiChangeQuantity, "tmiChangeQuantity")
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
            'tmiInsertNewMasterkey
            '
            Me.tmiInsertNewMasterkey.Name = "tmiInsertNewMasterkey"
            resources.ApplyResources(Me.tmiInsertNewMasterkey, "tmiInsertNewMasterkey")
            '
            'tmiInsertNewMasterkeyNonPridarix
            '
            Me.tmiInsertNewMasterkeyNonPridarix.Name = "tmiInsertNewMasterkeyNonPridarix"
            resources.ApplyResources(Me.tmiInsertNewMasterkeyNonPridarix, "tmiInsertNewMasterkeyNonPridarix")
            '
            'tmiDeleteMasterkey
            '
            Me.tmiDeleteMasterkey.Name = "tmiDeleteMasterkey"
            resources.ApplyResources(Me.tmiDeleteMasterkey, "tmiDeleteMasterkey")
            '
            'sepMasterKeys
            '
            Me.sepMasterKeys.Name = "sepMasterKeys"
            resources.ApplyResources(Me.sepMasterKeys, "sepMasterKeys")
            '
            'tmiSetFilter
            '
            Me.tmiSetFilter.Name = "tmiSetFilter"
            resources.ApplyResources(Me.tmiSetFilter, "tmiSetFilter")
            '
            'tmiNewOrderForGS
            '
            Me.tmiNewOrderForGS.Name = "tmiNewOrderForGS"
            resources.ApplyResources(Me.tmiNewOrderForGS, "tmiNewOrderForGS")
            '
            'tmiNewExtensionForElectronicGroup
            '
            Me.tmiNewExtensionForElectronicGroup.Name = "tmiNewExtensionForElectronicGroup"
            resources.ApplyResources(Me.tmiNewExtensionForElectronicGroup, "tmiNewExtensionForElectronicGroup")
            '
            'tmiGotoOrderPosition
            '
            Me.tmiGotoOrderPosition.Name = "tmiGotoOrderPosition"
            resources.ApplyResources(Me.tmiGotoOrderPosition, "tmiGotoOrderPosition")
            '
            'sepFilter
            '
            Me.sepFilter.Name = "sepFilter"
            resources.ApplyResources(Me.sepFilter, "sepFilter")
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
            'tmiMarkGroupAsE3
            '
            Me.tmiMarkGroupAsE3.Name = "tmiMarkGroupAsE3"
            resources.ApplyResources(Me.tmiMarkGroupAsE3, "tmiMarkGroupAsE3")
            '
            'MatrixHeaderFrameControl
            '
            Me.Name = "MatrixHeaderFrameControl"
            Me.cmsMatrixHeader.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
