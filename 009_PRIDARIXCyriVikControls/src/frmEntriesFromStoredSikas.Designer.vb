<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntriesFromStoredSikas
    Inherits CyriVikFormBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntriesFromStoredSikas))
        Me.dgvStoredSikas = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnlagenNummer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SikaString = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EinleseDatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Verbraucht = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tslSuche = New System.Windows.Forms.ToolStripLabel()
        Me.tstbSuche = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbSuche = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSubmit = New System.Windows.Forms.ToolStripButton()
        Me.tsbDeleteEntries = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvStoredSikas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvStoredSikas
        '
        Me.dgvStoredSikas.AllowUserToAddRows = False
        Me.dgvStoredSikas.AllowUserToDeleteRows = False
        Me.dgvStoredSikas.AllowUserToResizeRows = False
        resources.ApplyResources(Me.dgvStoredSikas, "dgvStoredSikas")
        Me.dgvStoredSikas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStoredSikas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.AnlagenNummer, Me.SikaString, Me.EinleseDatum, Me.Verbraucht})
        Me.dgvStoredSikas.Name = "dgvStoredSikas"
        Me.dgvStoredSikas.ReadOnly = True
        Me.dgvStoredSikas.RowHeadersVisible = False
        Me.dgvStoredSikas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'AnlagenNummer
        '
        Me.AnlagenNummer.DataPropertyName = "Anlagennummer"
        resources.ApplyResources(Me.AnlagenNummer, "AnlagenNummer")
        Me.AnlagenNummer.Name = "AnlagenNummer"
        Me.AnlagenNummer.ReadOnly = True
        '
        'SikaString
        '
        Me.SikaString.DataPropertyName = "SikaString"
        resources.ApplyResources(Me.SikaString, "SikaString")
        Me.SikaString.Name = "SikaString"
        Me.SikaString.ReadOnly = True
        '
        'EinleseDatum
        '
        Me.EinleseDatum.DataPropertyName = "EinleseDatum"
        resources.ApplyResources(Me.EinleseDatum, "EinleseDatum")
        Me.EinleseDatum.Name = "EinleseDatum"
        Me.EinleseDatum.ReadOnly = True
        '
        'Verbraucht
        '
        Me.Verbraucht.DataPropertyName = "Verbraucht"
        resources.ApplyResources(Me.Verbraucht, "Verbraucht")
        Me.Verbraucht.Name = "Verbraucht"
        Me.Verbraucht.ReadOnly = True
        Me.Verbraucht.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Verbraucht.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Image = My.Resources.SecurityCard
        Me.lblTitle.Name = "lblTitle"
        Me.HelpProvider1.SetShowHelp(Me.lblTitle, CType(resources.GetObject("lblTitle.ShowHelp"), Boolean))
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslSuche, Me.tstbSuche, Me.tsbSuche, Me.ToolStripSeparator1, Me.tsbSubmit, Me.tsbDeleteEntries})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'tslSuche
        '
        Me.tslSuche.Name = "tslSuche"
        resources.ApplyResources(Me.tslSuche, "tslSuche")
        '
        'tstbSuche
        '
        resources.ApplyResources(Me.tstbSuche, "tstbSuche")
        Me.tstbSuche.Name = "tstbSuche"
        '
        'tsbSuche
        '
        Me.tsbSuche.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSuche, "tsbSuche")
        Me.tsbSuche.Name = "tsbSuche"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tsbSubmit
        '
        Me.tsbSubmit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSubmit, "tsbSubmit")
        Me.tsbSubmit.Name = "tsbSubmit"
        '
        'tsbDeleteEntries
        '
        Me.tsbDeleteEntries.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbDeleteEntries, "tsbDeleteEntries")
        Me.tsbDeleteEntries.Name = "tsbDeleteEntries"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmEntriesFromStoredSikas
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvStoredSikas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntriesFromStoredSikas"
        CType(Me.dgvStoredSikas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvStoredSikas As DataGridView
    Friend WithEvents ID As DataGridViewTextBoxColumn
    Friend WithEvents AnlagenNummer As DataGridViewTextBoxColumn
    Friend WithEvents SikaString As DataGridViewTextBoxColumn
    Friend WithEvents EinleseDatum As DataGridViewTextBoxColumn
    Friend WithEvents Verbraucht As DataGridViewCheckBoxColumn
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tslSuche As ToolStripLabel
    Friend WithEvents tstbSuche As ToolStripTextBox
    Friend WithEvents tsbSuche As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsbSubmit As ToolStripButton
    Friend WithEvents tsbDeleteEntries As ToolStripButton
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnClose As Button
End Class
