<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlZylExpressWizard_03_Finish
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlZylExpressWizard_03_Finish))
        Dim DataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblInstNo = New System.Windows.Forms.Label()
        Me.txtHBN = New System.Windows.Forms.TextBox()
        Me.txtKommission = New System.Windows.Forms.TextBox()
        Me.lblHBN = New System.Windows.Forms.Label()
        Me.lblKommission = New System.Windows.Forms.Label()
        Me.dgvItems = New PRIDARIX.CyriVik.Controls.PridarixDataGridView()
        Me.SchlNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Profil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnzahlZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnzahlS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Article = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.la = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pbSika = New System.Windows.Forms.PictureBox()
        Me.btnImportSika = New System.Windows.Forms.Button()
        Me.btnReadFromCard = New System.Windows.Forms.Button()
        Me.cbxDocuOnly = New System.Windows.Forms.CheckBox()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSika, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInstNo
        '
        resources.ApplyResources(Me.lblInstNo, "lblInstNo")
        Me.lblInstNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstNo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblInstNo.Name = "lblInstNo"
        '
        'txtHBN
        '
        resources.ApplyResources(Me.txtHBN, "txtHBN")
        Me.txtHBN.Name = "txtHBN"
        '
        'txtKommission
        '
        resources.ApplyResources(Me.txtKommission, "txtKommission")
        Me.txtKommission.Name = "txtKommission"
        '
        'lblHBN
        '
        resources.ApplyResources(Me.lblHBN, "lblHBN")
        Me.lblHBN.BackColor = System.Drawing.SystemColors.Control
        Me.lblHBN.Name = "lblHBN"
        '
        'lblKommission
        '
        resources.ApplyResources(Me.lblKommission, "lblKommission")
        Me.lblKommission.BackColor = System.Drawing.SystemColors.Control
        Me.lblKommission.Name = "lblKommission"
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToAddRows = False
        Me.dgvItems.AllowUserToDeleteRows = False
        Me.dgvItems.AllowUserToResizeRows = False
        DataGridViewCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle
        resources.ApplyResources(Me.dgvItems, "dgvItems")
        Me.dgvItems.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvItems.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvItems.ColumnHeadersVisible = False
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SchlNr, Me.Profil, Me.AnzahlZ, Me.AnzahlS, Me.Article, Me.SF, Me.la, Me.lb})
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
        'pbSika
        '
        resources.ApplyResources(Me.pbSika, "pbSika")
        Me.pbSika.Name = "pbSika"
        Me.pbSika.TabStop = False
        '
        'btnImportSika
        '
        resources.ApplyResources(Me.btnImportSika, "btnImportSika")
        Me.btnImportSika.Name = "btnImportSika"
        Me.btnImportSika.UseVisualStyleBackColor = True
        '
        'btnReadFromCard
        '
        resources.ApplyResources(Me.btnReadFromCard, "btnReadFromCard")
        Me.btnReadFromCard.Name = "btnReadFromCard"
        Me.btnReadFromCard.UseVisualStyleBackColor = True
        '
        'cbxDocuOnly
        '
        resources.ApplyResources(Me.cbxDocuOnly, "cbxDocuOnly")
        Me.cbxDocuOnly.Name = "cbxDocuOnly"
        Me.cbxDocuOnly.UseVisualStyleBackColor = True
        '
        'ctlZylExpressWizard_03_Finish
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.cbxDocuOnly)
        Me.Controls.Add(Me.pbSika)
        Me.Controls.Add(Me.btnImportSika)
        Me.Controls.Add(Me.btnReadFromCard)
        Me.Controls.Add(Me.dgvItems)
        Me.Controls.Add(Me.txtHBN)
        Me.Controls.Add(Me.txtKommission)
        Me.Controls.Add(Me.lblInstNo)
        Me.Controls.Add(Me.lblHBN)
        Me.Controls.Add(Me.lblKommission)
        Me.Name = "ctlZylExpressWizard_03_Finish"
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSika, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblInstNo As System.Windows.Forms.Label
    Friend WithEvents txtHBN As System.Windows.Forms.TextBox
    Friend WithEvents txtKommission As System.Windows.Forms.TextBox
    Friend WithEvents lblHBN As System.Windows.Forms.Label
    Friend WithEvents lblKommission As System.Windows.Forms.Label
    Friend WithEvents dgvItems As PRIDARIX.CyriVik.Controls.PridarixDataGridView
    Friend WithEvents SchlNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Profil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnzahlZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnzahlS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Article As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents la As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pbSika As System.Windows.Forms.PictureBox
    Friend WithEvents btnImportSika As System.Windows.Forms.Button
    Friend WithEvents btnReadFromCard As System.Windows.Forms.Button
    Friend WithEvents cbxDocuOnly As System.Windows.Forms.CheckBox
End Class
