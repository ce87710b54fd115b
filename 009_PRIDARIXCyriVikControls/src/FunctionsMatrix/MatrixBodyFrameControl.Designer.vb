Namespace FunctionsMatrix
    Partial Class MatrixBodyFrameControl

        Private components As System.ComponentModel.IContainer

        Friend WithEvents cmsMatrixBody As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents tmiSetMechFunc As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiRemoveAllFunc As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmsElectronicSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents tmiSetAll As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiSetOutside As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiSetInside As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiRemoveSelection As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tssSelection As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents tmiSelectColumn As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmiSelectAll As System.Windows.Forms.ToolStripMenuItem

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MatrixBodyFrameControl))
            Me.cmsMatrixBody = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.tmiSetAll = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiSetOutside = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiSetInside = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiSetMechFunc = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmsElectronicSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.tmiRemoveAllFunc = New System.Windows.Forms.ToolStripMenuItem()
            Me.tssSelection = New System.Windows.Forms.ToolStripSeparator()
            Me.tmiSelectColumn = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
            Me.tmiRemoveSelection = New System.Windows.Forms.ToolStripMenuItem()
            Me.cmsMatrixBody.SuspendLayout()
            Me.SuspendLayout()
            '
            'cmsMatrixBody
            '
            resources.ApplyResources(Me.cmsMatrixBody, "cmsMatrixBody")
            Me.cmsMatrixBody.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiSetAll, Me.tmiSetOutside, Me.tmiSetInside, Me.tmiSetMechFunc, Me.tmsElectronicSeparator, Me.tmiRemoveAllFunc, Me.tssSelection, Me.tmiSelectColumn, Me.tmiSelectAll, Me.tmiRemoveSelection})
            Me.cmsMatrixBody.Name = "cmsMatrixBody"
            '
            'tmiSetAll
            '
            resources.ApplyResources(Me.tmiSetAll, "tmiSetAll")
            Me.tmiSetAll.Name = "tmiSetAll"
            '
            'tmiSetOutside
            '
            resources.ApplyResources(Me.tmiSetOutside, "tmiSetOutside")
            Me.tmiSetOutside.Name = "tmiSetOutside"
            '
            'tmiSetInside
            '
            resources.ApplyResources(Me.tmiSetInside, "tmiSetInside")
            Me.tmiSetInside.Name = "tmiSetInside"
            '
            'tmiSetMechFunc
            '
            resources.ApplyResources(Me.tmiSetMechFunc, "tmiSetMechFunc")
            Me.tmiSetMechFunc.Name = "tmiSetMechFunc"
            '
            'tmsElectronicSeparator
            '
            resources.ApplyResources(Me.tmsElectronicSeparator, "tmsElectronicSeparator")
            Me.tmsElectronicSeparator.Name = "tmsElectronicSeparator"
            '
            'tmiRemoveAllFunc
            '
            resources.ApplyResources(Me.tmiRemoveAllFunc, "tmiRemoveAllFunc")
            Me.tmiRemoveAllFunc.Name = "tmiRemoveAllFunc"
            '
            'tssSelection
            '
            resources.ApplyResources(Me.tssSelection, "tssSelection")
            Me.tssSelection.Name = "tssSelection"
            '
            'tmiSelectColumn
            '
            resources.ApplyResources(Me.tmiSelectColumn, "tmiSelectColumn")
            Me.tmiSelectColumn.Name = "tmiSelectColumn"
            '
            'tmiSelectAll
            '
            resources.ApplyResources(Me.tmiSelectAll, "tmiSelectAll")
            Me.tmiSelectAll.Name = "tmiSelectAll"
            '
            'tmiRemoveSelection
            '
            resources.ApplyResources(Me.tmiRemoveSelection, "tmiRemoveSelection")
            Me.tmiRemoveSelection.Name = "tmiRemoveSelection"
            '
            'MatrixBodyFrameControl
            '
            resources.ApplyResources(Me, "$this")
            Me.Name = "MatrixBodyFrameControl"
            Me.cmsMatrixBody.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
