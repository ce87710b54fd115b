<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainView_MassDetermination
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainView_MassDetermination))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tsActions = New System.Windows.Forms.ToolStrip()
        Me.tsbFilter = New System.Windows.Forms.ToolStripButton()
        Me.tsbCheckOrder = New System.Windows.Forms.ToolStripButton()
        Me.tsSearch = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStrip()
        Me.tslView = New System.Windows.Forms.ToolStripLabel()
        Me.tsbSwitchToView1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbSwitchToView2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.dgMass = New System.Windows.Forms.DataGridView()
        Me.Article = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberOfLocks = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberOfKeys = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tsActions.SuspendLayout()
        Me.tsSearch.SuspendLayout()
        CType(Me.dgMass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblViewTitle
        '
        resources.ApplyResources(Me.LblViewTitle, "LblViewTitle")
        '
        'tsActions
        '
        Me.tsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFilter, Me.tsbCheckOrder})
        resources.ApplyResources(Me.tsActions, "tsActions")
        Me.tsActions.Name = "tsActions"
        '
        'tsbFilter
        '
        Me.tsbFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbFilter, "tsbFilter")
        Me.tsbFilter.Name = "tsbFilter"
        '
        'tsbCheckOrder
        '
        Me.tsbCheckOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbCheckOrder, "tsbCheckOrder")
        Me.tsbCheckOrder.Name = "tsbCheckOrder"
        '
        'tsSearch
        '
        Me.tsSearch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslView, Me.tsbSwitchToView1, Me.tsbSwitchToView2, Me.ToolStripSeparator3, Me.tsbShowAll, Me.ToolStripSeparator2, Me.tslSearch, Me.tslSearchText, Me.tstbSearchText, Me.tslSearchContext, Me.tscbSearchContext, Me.tsbStartSearch, Me.ToolStripSeparator1, Me.tslSpecial, Me.tsbFilterMZClosures})
        resources.ApplyResources(Me.tsSearch, "tsSearch")
        Me.tsSearch.Name = "tsSearch"
        '
        'tslView
        '
        resources.ApplyResources(Me.tslView, "tslView")
        Me.tslView.Name = "tslView"
        '
        'tsbSwitchToView1
        '
        Me.tsbSwitchToView1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSwitchToView1, "tsbSwitchToView1")
        Me.tsbSwitchToView1.Name = "tsbSwitchToView1"
        '
        'tsbSwitchToView2
        '
        Me.tsbSwitchToView2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSwitchToView2.Name = "tsbSwitchToView2"
        resources.ApplyResources(Me.tsbSwitchToView2, "tsbSwitchToView2")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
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
        Me.tsbFilterMZClosures.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.nurZ
        resources.ApplyResources(Me.tsbFilterMZClosures, "tsbFilterMZClosures")
        Me.tsbFilterMZClosures.Name = "tsbFilterMZClosures"
        '
        'dgMass
        '
        Me.dgMass.AllowUserToAddRows = False
        Me.dgMass.AllowUserToDeleteRows = False
        Me.dgMass.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgMass.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgMass.BackgroundColor = System.Drawing.Color.White
        Me.dgMass.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgMass.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgMass.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Article, Me.NumberOfLocks, Me.NumberOfKeys})
        resources.ApplyResources(Me.dgMass, "dgMass")
        Me.dgMass.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgMass.Name = "dgMass"
        Me.dgMass.ReadOnly = True
        Me.dgMass.RowHeadersVisible = False
        Me.dgMass.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Article
        '
        Me.Article.DataPropertyName = "ArticleString"
        Me.Article.FillWeight = 284.7716!
        resources.ApplyResources(Me.Article, "Article")
        Me.Article.Name = "Article"
        Me.Article.ReadOnly = True
        '
        'NumberOfLocks
        '
        Me.NumberOfLocks.DataPropertyName = "NumberOfLocks"
        Me.NumberOfLocks.FillWeight = 7.614212!
        resources.ApplyResources(Me.NumberOfLocks, "NumberOfLocks")
        Me.NumberOfLocks.Name = "NumberOfLocks"
        Me.NumberOfLocks.ReadOnly = True
        '
        'NumberOfKeys
        '
        Me.NumberOfKeys.DataPropertyName = "NumberOfKeys"
        Me.NumberOfKeys.FillWeight = 7.614212!
        resources.ApplyResources(Me.NumberOfKeys, "NumberOfKeys")
        Me.NumberOfKeys.Name = "NumberOfKeys"
        Me.NumberOfKeys.ReadOnly = True
        '
        'MainView_MassDetermination
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgMass)
        Me.Controls.Add(Me.tsSearch)
        Me.Controls.Add(Me.tsActions)
        Me.Name = "MainView_MassDetermination"
        Me.Controls.SetChildIndex(Me.LblViewTitle, 0)
        Me.Controls.SetChildIndex(Me.tsActions, 0)
        Me.Controls.SetChildIndex(Me.tsSearch, 0)
        Me.Controls.SetChildIndex(Me.dgMass, 0)
        Me.tsActions.ResumeLayout(False)
        Me.tsActions.PerformLayout()
        Me.tsSearch.ResumeLayout(False)
        Me.tsSearch.PerformLayout()
        CType(Me.dgMass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsActions As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCheckOrder As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSearch As PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStrip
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
    Friend WithEvents dgMass As System.Windows.Forms.DataGridView
    Friend WithEvents Article As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberOfLocks As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberOfKeys As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tslView As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbSwitchToView1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSwitchToView2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

End Class
