<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlZylExpressWizard_02_Position
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlZylExpressWizard_02_Position))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtSchlNr = New System.Windows.Forms.TextBox()
        Me.txtProfile = New System.Windows.Forms.TextBox()
        Me.btnPlus = New System.Windows.Forms.Button()
        Me.lblInstNo = New System.Windows.Forms.Label()
        Me.lblProfil = New System.Windows.Forms.Label()
        Me.lblKeys = New System.Windows.Forms.Label()
        Me.lblSchlNr = New System.Windows.Forms.Label()
        Me.lblArticle = New System.Windows.Forms.Label()
        Me.lblOF = New System.Windows.Forms.Label()
        Me.txtArticle = New System.Windows.Forms.TextBox()
        Me.txtOF = New System.Windows.Forms.TextBox()
        Me.lblLA = New System.Windows.Forms.Label()
        Me.txtLA = New System.Windows.Forms.TextBox()
        Me.lblLB = New System.Windows.Forms.Label()
        Me.txtLB = New System.Windows.Forms.TextBox()
        Me.txtCyl = New System.Windows.Forms.TextBox()
        Me.txtKeys = New System.Windows.Forms.TextBox()
        Me.lblCyl = New System.Windows.Forms.Label()
        Me.cbxFunktionWie = New System.Windows.Forms.CheckBox()
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.CbxOriginArticles = New System.Windows.Forms.ComboBox()
        Me.lblOrigin = New System.Windows.Forms.Label()
        Me.dgvItems = New PRIDARIX.CyriVik.Controls.PridarixDataGridView()
        Me.SchlNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Profil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnzahlZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnzahlS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Article = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.la = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cms.SuspendLayout()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSchlNr
        '
        resources.ApplyResources(Me.txtSchlNr, "txtSchlNr")
        Me.txtSchlNr.Name = "txtSchlNr"
        '
        'txtProfile
        '
        resources.ApplyResources(Me.txtProfile, "txtProfile")
        Me.txtProfile.Name = "txtProfile"
        '
        'btnPlus
        '
        resources.ApplyResources(Me.btnPlus, "btnPlus")
        Me.btnPlus.Image = My.Resources.Resources.Overlay_ok
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.UseVisualStyleBackColor = True
        '
        'lblInstNo
        '
        resources.ApplyResources(Me.lblInstNo, "lblInstNo")
        Me.lblInstNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstNo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblInstNo.Name = "lblInstNo"
        '
        'lblProfil
        '
        resources.ApplyResources(Me.lblProfil, "lblProfil")
        Me.lblProfil.BackColor = System.Drawing.SystemColors.Control
        Me.lblProfil.Name = "lblProfil"
        '
        'lblKeys
        '
        resources.ApplyResources(Me.lblKeys, "lblKeys")
        Me.lblKeys.BackColor = System.Drawing.SystemColors.Control
        Me.lblKeys.Name = "lblKeys"
        '
        'lblSchlNr
        '
        resources.ApplyResources(Me.lblSchlNr, "lblSchlNr")
        Me.lblSchlNr.BackColor = System.Drawing.SystemColors.Control
        Me.lblSchlNr.Name = "lblSchlNr"
        '
        'lblArticle
        '
        resources.ApplyResources(Me.lblArticle, "lblArticle")
        Me.lblArticle.BackColor = System.Drawing.SystemColors.Control
        Me.lblArticle.Name = "lblArticle"
        '
        'lblOF
        '
        resources.ApplyResources(Me.lblOF, "lblOF")
        Me.lblOF.BackColor = System.Drawing.SystemColors.Control
        Me.lblOF.Name = "lblOF"
        '
        'txtArticle
        '
        resources.ApplyResources(Me.txtArticle, "txtArticle")
        Me.txtArticle.Name = "txtArticle"
        '
        'txtOF
        '
        resources.ApplyResources(Me.txtOF, "txtOF")
        Me.txtOF.Name = "txtOF"
        '
        'lblLA
        '
        resources.ApplyResources(Me.lblLA, "lblLA")
        Me.lblLA.BackColor = System.Drawing.SystemColors.Control
        Me.lblLA.Name = "lblLA"
        '
        'txtLA
        '
        resources.ApplyResources(Me.txtLA, "txtLA")
        Me.txtLA.Name = "txtLA"
        '
        'lblLB
        '
        resources.ApplyResources(Me.lblLB, "lblLB")
        Me.lblLB.BackColor = System.Drawing.SystemColors.Control
        Me.lblLB.Name = "lblLB"
        '
        'txtLB
        '
        resources.ApplyResources(Me.txtLB, "txtLB")
        Me.txtLB.Name = "txtLB"
        '
        'txtCyl
        '
        resources.ApplyResources(Me.txtCyl, "txtCyl")
        Me.txtCyl.Name = "txtCyl"
        '
        'txtKeys
        '
        resources.ApplyResources(Me.txtKeys, "txtKeys")
        Me.txtKeys.Name = "txtKeys"
        '
        'lblCyl
        '
        resources.ApplyResources(Me.lblCyl, "lblCyl")
        Me.lblCyl.BackColor = System.Drawing.SystemColors.Control
        Me.lblCyl.Name = "lblCyl"
        '
        'cbxFunktionWie
        '
        resources.ApplyResources(Me.cbxFunktionWie, "cbxFunktionWie")
        Me.cbxFunktionWie.Name = "cbxFunktionWie"
        Me.cbxFunktionWie.UseVisualStyleBackColor = True
        '
        'cms
        '
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.cms.Name = "cms"
        resources.ApplyResources(Me.cms, "cms")
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        resources.ApplyResources(Me.tsmiDelete, "tsmiDelete")
        '
        'lblHint
        '
        resources.ApplyResources(Me.lblHint, "lblHint")
        Me.lblHint.BackColor = System.Drawing.SystemColors.Control
        Me.lblHint.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblHint.Name = "lblHint"
        '
        'CbxOriginArticles
        '
        Me.CbxOriginArticles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxOriginArticles.DropDownWidth = 200
        resources.ApplyResources(Me.CbxOriginArticles, "CbxOriginArticles")
        Me.CbxOriginArticles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CbxOriginArticles.FormattingEnabled = True
        Me.CbxOriginArticles.Name = "CbxOriginArticles"
        '
        'lblOrigin
        '
        resources.ApplyResources(Me.lblOrigin, "lblOrigin")
        Me.lblOrigin.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrigin.Name = "lblOrigin"
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToAddRows = False
        Me.dgvItems.AllowUserToDeleteRows = False
        Me.dgvItems.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.dgvItems, "dgvItems")
        Me.dgvItems.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvItems.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvItems.ColumnHeadersVisible = False
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SchlNr, Me.Profil, Me.AnzahlZ, Me.AnzahlS, Me.Article, Me.SF, Me.la, Me.lb})
        Me.dgvItems.ContextMenuStrip = Me.cms
        Me.dgvItems.MultiSelect = False
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.ReadOnly = True
        Me.dgvItems.RowHeadersVisible = False
        Me.dgvItems.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItems.TabStop = False
        Me.dgvItems.VirtualMode = True
        '
        'SchlNr
        '
        resources.ApplyResources(Me.SchlNr, "SchlNr")
        Me.SchlNr.Name = "SchlNr"
        Me.SchlNr.ReadOnly = True
        '
        'Profil
        '
        resources.ApplyResources(Me.Profil, "Profil")
        Me.Profil.Name = "Profil"
        Me.Profil.ReadOnly = True
        '
        'AnzahlZ
        '
        resources.ApplyResources(Me.AnzahlZ, "AnzahlZ")
        Me.AnzahlZ.Name = "AnzahlZ"
        Me.AnzahlZ.ReadOnly = True
        '
        'AnzahlS
        '
        resources.ApplyResources(Me.AnzahlS, "AnzahlS")
        Me.AnzahlS.Name = "AnzahlS"
        Me.AnzahlS.ReadOnly = True
        '
        'Article
        '
        resources.ApplyResources(Me.Article, "Article")
        Me.Article.Name = "Article"
        Me.Article.ReadOnly = True
        '
        'SF
        '
        resources.ApplyResources(Me.SF, "SF")
        Me.SF.Name = "SF"
        Me.SF.ReadOnly = True
        '
        'la
        '
        resources.ApplyResources(Me.la, "la")
        Me.la.Name = "la"
        Me.la.ReadOnly = True
        '
        'lb
        '
        resources.ApplyResources(Me.lb, "lb")
        Me.lb.Name = "lb"
        Me.lb.ReadOnly = True
        '
        'ctlZylExpressWizard_02_Position
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.CbxOriginArticles)
        Me.Controls.Add(Me.cbxFunktionWie)
        Me.Controls.Add(Me.dgvItems)
        Me.Controls.Add(Me.btnPlus)
        Me.Controls.Add(Me.txtKeys)
        Me.Controls.Add(Me.txtLB)
        Me.Controls.Add(Me.txtCyl)
        Me.Controls.Add(Me.txtLA)
        Me.Controls.Add(Me.txtOF)
        Me.Controls.Add(Me.txtProfile)
        Me.Controls.Add(Me.lblLB)
        Me.Controls.Add(Me.txtArticle)
        Me.Controls.Add(Me.lblLA)
        Me.Controls.Add(Me.txtSchlNr)
        Me.Controls.Add(Me.lblOF)
        Me.Controls.Add(Me.lblCyl)
        Me.Controls.Add(Me.lblKeys)
        Me.Controls.Add(Me.lblArticle)
        Me.Controls.Add(Me.lblProfil)
        Me.Controls.Add(Me.lblOrigin)
        Me.Controls.Add(Me.lblSchlNr)
        Me.Controls.Add(Me.lblHint)
        Me.Controls.Add(Me.lblInstNo)
        Me.Name = "ctlZylExpressWizard_02_Position"
        Me.cms.ResumeLayout(False)
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSchlNr As System.Windows.Forms.TextBox
    Friend WithEvents txtProfile As System.Windows.Forms.TextBox
    Friend WithEvents btnPlus As System.Windows.Forms.Button
    Friend WithEvents lblInstNo As System.Windows.Forms.Label
    Friend WithEvents lblProfil As System.Windows.Forms.Label
    Friend WithEvents lblKeys As System.Windows.Forms.Label
    Friend WithEvents lblSchlNr As System.Windows.Forms.Label
    Friend WithEvents dgvItems As PridarixDataGridView
    Friend WithEvents lblArticle As System.Windows.Forms.Label
    Friend WithEvents lblOF As System.Windows.Forms.Label
    Friend WithEvents txtArticle As System.Windows.Forms.TextBox
    Friend WithEvents txtOF As System.Windows.Forms.TextBox
    Friend WithEvents lblLA As System.Windows.Forms.Label
    Friend WithEvents txtLA As System.Windows.Forms.TextBox
    Friend WithEvents lblLB As System.Windows.Forms.Label
    Friend WithEvents txtLB As System.Windows.Forms.TextBox
    Friend WithEvents txtCyl As System.Windows.Forms.TextBox
    Friend WithEvents txtKeys As System.Windows.Forms.TextBox
    Friend WithEvents lblCyl As System.Windows.Forms.Label
    Friend WithEvents cbxFunktionWie As System.Windows.Forms.CheckBox
    Friend WithEvents cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblHint As System.Windows.Forms.Label
    Friend WithEvents SchlNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Profil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnzahlZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnzahlS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Article As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents la As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CbxOriginArticles As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrigin As System.Windows.Forms.Label
End Class
