<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainView_Closures
    Inherits MainViewBase

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainView_Closures))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnContainer = New System.Windows.Forms.Panel()
        Me.dgClosures = New System.Windows.Forms.DataGridView()
        Me.cmsGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmiReorderKeys = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiNewOrderLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddElectronicKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSetFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSearch = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStrip()
        Me.tslSpecial = New System.Windows.Forms.ToolStripLabel()
        Me.tsbFilterGSClosures = New System.Windows.Forms.ToolStripButton()
        Me.tsbFilterNonGSClosures = New System.Windows.Forms.ToolStripButton()
        Me.tsbFilterMZClosures = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.colSPos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSchlNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSchlArt = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colBezeichnung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMerkmale = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSobez = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSobezKennzeichenTDBSchl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSobezKennzeichenTDBZyl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnContainer.SuspendLayout()
        CType(Me.dgClosures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsGrid.SuspendLayout()
        Me.tsSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblViewTitle
        '
        resources.ApplyResources(Me.LblViewTitle, "LblViewTitle")
        '
        'pnContainer
        '
        Me.pnContainer.Controls.Add(Me.dgClosures)
        Me.pnContainer.Controls.Add(Me.tsSearch)
        resources.ApplyResources(Me.pnContainer, "pnContainer")
        Me.pnContainer.Name = "pnContainer"
        '
        'dgClosures
        '
        Me.dgClosures.AllowUserToAddRows = False
        Me.dgClosures.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgClosures.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgClosures.BackgroundColor = System.Drawing.Color.White
        Me.dgClosures.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgClosures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSPos, Me.colSchlNr, Me.colSchlArt, Me.colBezeichnung, Me.colMerkmale, Me.colRD, Me.colSobez, Me.colSobezKennzeichenTDBSchl, Me.colSobezKennzeichenTDBZyl})
        Me.dgClosures.ContextMenuStrip = Me.cmsGrid
        resources.ApplyResources(Me.dgClosures, "dgClosures")
        Me.dgClosures.Name = "dgClosures"
        Me.dgClosures.RowHeadersVisible = False
        Me.dgClosures.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'cmsGrid
        '
        Me.cmsGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiReorderKeys, Me.tmiNewOrderLine, Me.tmiAddElectronicKey, Me.tmiSetFilter})
        Me.cmsGrid.Name = "cmsGrid"
        resources.ApplyResources(Me.cmsGrid, "cmsGrid")
        '
        'tmiReorderKeys
        '
        Me.tmiReorderKeys.Name = "tmiReorderKeys"
        resources.ApplyResources(Me.tmiReorderKeys, "tmiReorderKeys")
        '
        'tmiNewOrderLine
        '
        Me.tmiNewOrderLine.Name = "tmiNewOrderLine"
        resources.ApplyResources(Me.tmiNewOrderLine, "tmiNewOrderLine")
        '
        'tmiAddElectronicKey
        '
        Me.tmiAddElectronicKey.Name = "tmiAddElectronicKey"
        resources.ApplyResources(Me.tmiAddElectronicKey, "tmiAddElectronicKey")
        '
        'tmiSetFilter
        '
        Me.tmiSetFilter.Name = "tmiSetFilter"
        resources.ApplyResources(Me.tmiSetFilter, "tmiSetFilter")
        '
        'tsSearch
        '
        Me.tsSearch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslSpecial, Me.tsbFilterGSClosures, Me.tsbFilterNonGSClosures, Me.tsbFilterMZClosures, Me.ToolStripSeparator1, Me.tsbDelete})
        resources.ApplyResources(Me.tsSearch, "tsSearch")
        Me.tsSearch.Name = "tsSearch"
        '
        'tslSpecial
        '
        resources.ApplyResources(Me.tslSpecial, "tslSpecial")
        Me.tslSpecial.Name = "tslSpecial"
        '
        'tsbFilterGSClosures
        '
        Me.tsbFilterGSClosures.Checked = True
        Me.tsbFilterGSClosures.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsbFilterGSClosures.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilterGSClosures.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.NurGS
        resources.ApplyResources(Me.tsbFilterGSClosures, "tsbFilterGSClosures")
        Me.tsbFilterGSClosures.Name = "tsbFilterGSClosures"
        '
        'tsbFilterNonGSClosures
        '
        Me.tsbFilterNonGSClosures.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilterNonGSClosures.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.NurES
        resources.ApplyResources(Me.tsbFilterNonGSClosures, "tsbFilterNonGSClosures")
        Me.tsbFilterNonGSClosures.Name = "tsbFilterNonGSClosures"
        Me.tsbFilterNonGSClosures.Tag = ""
        '
        'tsbFilterMZClosures
        '
        Me.tsbFilterMZClosures.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilterMZClosures.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.nurZ
        resources.ApplyResources(Me.tsbFilterMZClosures, "tsbFilterMZClosures")
        Me.tsbFilterMZClosures.Name = "tsbFilterMZClosures"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbDelete, "tsbDelete")
        Me.tsbDelete.Name = "tsbDelete"
        '
        'colSPos
        '
        resources.ApplyResources(Me.colSPos, "colSPos")
        Me.colSPos.Name = "colSPos"
        '
        'colSchlNr
        '
        resources.ApplyResources(Me.colSchlNr, "colSchlNr")
        Me.colSchlNr.Name = "colSchlNr"
        '
        'colSchlArt
        '
        Me.colSchlArt.DisplayStyleForCurrentCellOnly = True
        resources.ApplyResources(Me.colSchlArt, "colSchlArt")
        Me.colSchlArt.Name = "colSchlArt"
        Me.colSchlArt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSchlArt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colBezeichnung
        '
        resources.ApplyResources(Me.colBezeichnung, "colBezeichnung")
        Me.colBezeichnung.Name = "colBezeichnung"
        '
        'colMerkmale
        '
        resources.ApplyResources(Me.colMerkmale, "colMerkmale")
        Me.colMerkmale.Name = "colMerkmale"
        '
        'colRD
        '
        resources.ApplyResources(Me.colRD, "colRD")
        Me.colRD.Name = "colRD"
        '
        'colSobez
        '
        resources.ApplyResources(Me.colSobez, "colSobez")
        Me.colSobez.Name = "colSobez"
        '
        'colSobezKennzeichenTDBSchl
        '
        resources.ApplyResources(Me.colSobezKennzeichenTDBSchl, "colSobezKennzeichenTDBSchl")
        Me.colSobezKennzeichenTDBSchl.Name = "colSobezKennzeichenTDBSchl"
        '
        'colSobezKennzeichenTDBZyl
        '
        resources.ApplyResources(Me.colSobezKennzeichenTDBZyl, "colSobezKennzeichenTDBZyl")
        Me.colSobezKennzeichenTDBZyl.Name = "colSobezKennzeichenTDBZyl"
        '
        'MainView_Closures
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnContainer)
        Me.Name = "MainView_Closures"
        Me.Controls.SetChildIndex(Me.LblViewTitle, 0)
        Me.Controls.SetChildIndex(Me.pnContainer, 0)
        Me.pnContainer.ResumeLayout(False)
        Me.pnContainer.PerformLayout()
        CType(Me.dgClosures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsGrid.ResumeLayout(False)
        Me.tsSearch.ResumeLayout(False)
        Me.tsSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnContainer As System.Windows.Forms.Panel
    Friend WithEvents dgClosures As System.Windows.Forms.DataGridView
    Friend WithEvents tsSearch As FilterStripControls.FilterStrip
    Friend WithEvents tslSpecial As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbFilterGSClosures As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFilterNonGSClosures As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFilterMZClosures As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tmiReorderKeys As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiNewOrderLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiAddElectronicKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiSetFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colSPos As DataGridViewTextBoxColumn
    Friend WithEvents colSchlNr As DataGridViewTextBoxColumn
    Friend WithEvents colSchlArt As DataGridViewComboBoxColumn
    Friend WithEvents colBezeichnung As DataGridViewTextBoxColumn
    Friend WithEvents colMerkmale As DataGridViewTextBoxColumn
    Friend WithEvents colRD As DataGridViewTextBoxColumn
    Friend WithEvents colSobez As DataGridViewTextBoxColumn
    Friend WithEvents colSobezKennzeichenTDBSchl As DataGridViewTextBoxColumn
    Friend WithEvents colSobezKennzeichenTDBZyl As DataGridViewTextBoxColumn
End Class
