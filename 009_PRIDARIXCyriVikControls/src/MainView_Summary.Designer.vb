<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainView_Summary
    Inherits PositionFilterControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainView_Summary))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tsActions = New System.Windows.Forms.ToolStrip()
        Me.tsbFilter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.tstbxHideColumnsText = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbHideColums = New System.Windows.Forms.ToolStripButton()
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
        Me.dgSummary = New System.Windows.Forms.DataGridView()
        Me.tsActions.SuspendLayout()
        Me.tsSearch.SuspendLayout()
        CType(Me.dgSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblViewTitle
        '
        resources.ApplyResources(Me.LblViewTitle, "LblViewTitle")
        '
        'tsActions
        '
        Me.tsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFilter, Me.ToolStripSeparator3, Me.ToolStripLabel2, Me.tstbxHideColumnsText, Me.tsbHideColums})
        resources.ApplyResources(Me.tsActions, "tsActions")
        Me.tsActions.Name = "tsActions"
        '
        'tsbFilter
        '
        Me.tsbFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbFilter, "tsbFilter")
        Me.tsbFilter.Name = "tsbFilter"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripLabel2
        '
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        '
        'tstbxHideColumnsText
        '
        resources.ApplyResources(Me.tstbxHideColumnsText, "tstbxHideColumnsText")
        Me.tstbxHideColumnsText.Name = "tstbxHideColumnsText"
        '
        'tsbHideColums
        '
        Me.tsbHideColums.CheckOnClick = True
        Me.tsbHideColums.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbHideColums, "tsbHideColums")
        Me.tsbHideColums.Name = "tsbHideColums"
        '
        'tsSearch
        '
        Me.tsSearch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbShowAll, Me.ToolStripSeparator2, Me.tslSearch, Me.tslSearchText, Me.tstbSearchText, Me.tslSearchContext, Me.tscbSearchContext, Me.tsbStartSearch, Me.ToolStripSeparator1, Me.tslSpecial, Me.tsbFilterMZClosures})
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
        Me.tsbFilterMZClosures.Image = My.Resources.nurZ
        resources.ApplyResources(Me.tsbFilterMZClosures, "tsbFilterMZClosures")
        Me.tsbFilterMZClosures.Name = "tsbFilterMZClosures"
        '
        'dgSummary
        '
        Me.dgSummary.AllowUserToAddRows = False
        Me.dgSummary.AllowUserToDeleteRows = False
        Me.dgSummary.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgSummary.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgSummary.BackgroundColor = System.Drawing.Color.White
        Me.dgSummary.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgSummary.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        resources.ApplyResources(Me.dgSummary, "dgSummary")
        Me.dgSummary.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgSummary.Name = "dgSummary"
        Me.dgSummary.ReadOnly = True
        Me.dgSummary.RowHeadersVisible = False
        Me.dgSummary.RowTemplate.Height = 20
        Me.dgSummary.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'MainView_Summary
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgSummary)
        Me.Controls.Add(Me.tsSearch)
        Me.Controls.Add(Me.tsActions)
        Me.Name = "MainView_Summary"
        Me.Controls.SetChildIndex(Me.LblViewTitle, 0)
        Me.Controls.SetChildIndex(Me.tsActions, 0)
        Me.Controls.SetChildIndex(Me.tsSearch, 0)
        Me.Controls.SetChildIndex(Me.dgSummary, 0)
        Me.tsActions.ResumeLayout(False)
        Me.tsActions.PerformLayout()
        Me.tsSearch.ResumeLayout(False)
        Me.tsSearch.PerformLayout()
        CType(Me.dgSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsActions As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbHideColums As System.Windows.Forms.ToolStripButton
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
    Friend WithEvents dgSummary As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstbxHideColumnsText As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

End Class
