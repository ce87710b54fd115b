<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShortCutList
    Inherits CyriVikFormBase
    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShortCutList))
        Me.dgvList = New System.Windows.Forms.DataGridView()
        Me.cmsShortcuts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.IdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StoredArticleStringDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArticleShortCutBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ArticleShortCutBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CyriVikConfigBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsShortcuts.SuspendLayout()
        CType(Me.ArticleShortCutBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArticleShortCutBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CyriVikConfigBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvList
        '
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AllowUserToDeleteRows = False
        Me.dgvList.AllowUserToOrderColumns = True
        resources.ApplyResources(Me.dgvList, "dgvList")
        Me.dgvList.AutoGenerateColumns = False
        Me.dgvList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdDataGridViewTextBoxColumn, Me.StoredArticleStringDataGridViewTextBoxColumn})
        Me.dgvList.ContextMenuStrip = Me.cmsShortcuts
        Me.dgvList.DataSource = Me.ArticleShortCutBindingSource1
        Me.dgvList.MultiSelect = False
        Me.dgvList.Name = "dgvList"
        Me.dgvList.ReadOnly = True
        Me.dgvList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'cmsShortcuts
        '
        Me.cmsShortcuts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmDelete, Me.tsmRename})
        Me.cmsShortcuts.Name = "cmsShortcuts"
        resources.ApplyResources(Me.cmsShortcuts, "cmsShortcuts")
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        resources.ApplyResources(Me.tsmDelete, "tsmDelete")
        '
        'tsmRename
        '
        Me.tsmRename.Name = "tsmRename"
        resources.ApplyResources(Me.tsmRename, "tsmRename")
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Image = My.Resources.Resources.Settings
        Me.lblTitle.Name = "lblTitle"
        '
        'IdDataGridViewTextBoxColumn
        '
        Me.IdDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.IdDataGridViewTextBoxColumn.DataPropertyName = "Id"
        resources.ApplyResources(Me.IdDataGridViewTextBoxColumn, "IdDataGridViewTextBoxColumn")
        Me.IdDataGridViewTextBoxColumn.Name = "IdDataGridViewTextBoxColumn"
        Me.IdDataGridViewTextBoxColumn.ReadOnly = True
        '
        'StoredArticleStringDataGridViewTextBoxColumn
        '
        Me.StoredArticleStringDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.StoredArticleStringDataGridViewTextBoxColumn.DataPropertyName = "StoredArticleString"
        resources.ApplyResources(Me.StoredArticleStringDataGridViewTextBoxColumn, "StoredArticleStringDataGridViewTextBoxColumn")
        Me.StoredArticleStringDataGridViewTextBoxColumn.Name = "StoredArticleStringDataGridViewTextBoxColumn"
        Me.StoredArticleStringDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ArticleShortCutBindingSource1
        '
        Me.ArticleShortCutBindingSource1.DataSource = GetType(PRIDARIX.CyriVik.Common.Configuration.UserConfigNeu.ArticleShortCut)
        '
        'ArticleShortCutBindingSource
        '
        Me.ArticleShortCutBindingSource.DataSource = GetType(PRIDARIX.CyriVik.Common.Configuration.UserConfigNeu.ArticleShortCut)
        '
        'CyriVikConfigBindingSource
        '
        Me.CyriVikConfigBindingSource.DataSource = GetType(PRIDARIX.CyriVik.ApplicationContext.CyriVikConfig)
        '
        'frmShortCutList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.dgvList)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShortCutList"
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsShortcuts.ResumeLayout(False)
        CType(Me.ArticleShortCutBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArticleShortCutBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CyriVikConfigBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents ArticleShortCutBindingSource As BindingSource
    Friend WithEvents ShortCutNameDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents cmsShortcuts As ContextMenuStrip
    Friend WithEvents tsmDelete As ToolStripMenuItem
    Friend WithEvents tsmRename As ToolStripMenuItem
    Friend WithEvents lblTitle As Label
    Friend WithEvents IdDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents StoredArticleStringDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ArticleShortCutBindingSource1 As BindingSource
    Friend WithEvents CyriVikConfigBindingSource As BindingSource
End Class
