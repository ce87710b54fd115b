Namespace Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCopySikas
    Inherits CyriVikFormBase
    
    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer = Nothing
    
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCopySikas))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tslComPort = New System.Windows.Forms.ToolStripLabel()
        Me.tscComPort = New System.Windows.Forms.ToolStripComboBox()
        Me.tslLogin = New System.Windows.Forms.ToolStripLabel()
        Me.tstbLogin = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbLogin = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbGetEntrys = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.dgvStrings = New System.Windows.Forms.DataGridView()
        Me.Number = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Track1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EntryDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Track2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Track3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvStoredSikas = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnlagenNummer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SikaString = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EinleseDatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Verbraucht = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblReaderEntries = New System.Windows.Forms.Label()
        Me.lblDatabaseEntries = New System.Windows.Forms.Label()
        Me.btnSubmitt = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvStrings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvStoredSikas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        resources.ApplyResources(Me.btnExit, "btnExit")
        Me.btnExit.Name = "btnExit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslComPort, Me.tscComPort, Me.tslLogin, Me.tstbLogin, Me.tsbLogin, Me.ToolStripSeparator1, Me.tsbGetEntrys, Me.tsbSave, Me.tsbDelete})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'tslComPort
        '
        Me.tslComPort.Name = "tslComPort"
        resources.ApplyResources(Me.tslComPort, "tslComPort")
        '
        'tscComPort
        '
        Me.tscComPort.Name = "tscComPort"
        resources.ApplyResources(Me.tscComPort, "tscComPort")
        '
        'tslLogin
        '
        Me.tslLogin.Name = "tslLogin"
        resources.ApplyResources(Me.tslLogin, "tslLogin")
        '
        'tstbLogin
        '
        resources.ApplyResources(Me.tstbLogin, "tstbLogin")
        Me.tstbLogin.Name = "tstbLogin"
        '
        'tsbLogin
        '
        Me.tsbLogin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbLogin, "tsbLogin")
        Me.tsbLogin.Name = "tsbLogin"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tsbGetEntrys
        '
        Me.tsbGetEntrys.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbGetEntrys, "tsbGetEntrys")
        Me.tsbGetEntrys.Name = "tsbGetEntrys"
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSave, "tsbSave")
        Me.tsbSave.Name = "tsbSave"
        '
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbDelete, "tsbDelete")
        Me.tsbDelete.Name = "tsbDelete"
        '
        'dgvStrings
        '
        Me.dgvStrings.AllowUserToAddRows = False
        Me.dgvStrings.AllowUserToDeleteRows = False
        Me.dgvStrings.AllowUserToResizeColumns = False
        Me.dgvStrings.AllowUserToResizeRows = False
        Me.dgvStrings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStrings.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Number, Me.Track1, Me.EntryDate, Me.Track2, Me.Track3})
        resources.ApplyResources(Me.dgvStrings, "dgvStrings")
        Me.dgvStrings.Name = "dgvStrings"
        Me.dgvStrings.ReadOnly = True
        Me.dgvStrings.RowHeadersVisible = False
        Me.dgvStrings.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Number
        '
        Me.Number.DataPropertyName = "Number"
        resources.ApplyResources(Me.Number, "Number")
        Me.Number.Name = "Number"
        Me.Number.ReadOnly = True
        '
        'Track1
        '
        Me.Track1.DataPropertyName = "Track1"
        resources.ApplyResources(Me.Track1, "Track1")
        Me.Track1.Name = "Track1"
        Me.Track1.ReadOnly = True
        '
        'EntryDate
        '
        Me.EntryDate.DataPropertyName = "RecordDate"
        resources.ApplyResources(Me.EntryDate, "EntryDate")
        Me.EntryDate.Name = "EntryDate"
        Me.EntryDate.ReadOnly = True
        '
        'Track2
        '
        Me.Track2.DataPropertyName = "Track2"
        resources.ApplyResources(Me.Track2, "Track2")
        Me.Track2.Name = "Track2"
        Me.Track2.ReadOnly = True
        '
        'Track3
        '
        Me.Track3.DataPropertyName = "Track3"
        resources.ApplyResources(Me.Track3, "Track3")
        Me.Track3.Name = "Track3"
        Me.Track3.ReadOnly = True
        '
        'dgvStoredSikas
        '
        Me.dgvStoredSikas.AllowUserToAddRows = False
        Me.dgvStoredSikas.AllowUserToDeleteRows = False
        Me.dgvStoredSikas.AllowUserToResizeRows = False
        Me.dgvStoredSikas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStoredSikas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.AnlagenNummer, Me.SikaString, Me.EinleseDatum, Me.Verbraucht})
        resources.ApplyResources(Me.dgvStoredSikas, "dgvStoredSikas")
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
        'lblReaderEntries
        '
        resources.ApplyResources(Me.lblReaderEntries, "lblReaderEntries")
        Me.lblReaderEntries.Name = "lblReaderEntries"
        '
        'lblDatabaseEntries
        '
        resources.ApplyResources(Me.lblDatabaseEntries, "lblDatabaseEntries")
        Me.lblDatabaseEntries.Name = "lblDatabaseEntries"
        '
        'btnSubmitt
        '
        resources.ApplyResources(Me.btnSubmitt, "btnSubmitt")
        Me.btnSubmitt.Name = "btnSubmitt"
        Me.btnSubmitt.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'FrmCopySikas
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSubmitt)
        Me.Controls.Add(Me.lblDatabaseEntries)
        Me.Controls.Add(Me.dgvStoredSikas)
        Me.Controls.Add(Me.dgvStrings)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblReaderEntries)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCopySikas"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvStrings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvStoredSikas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tslLogin As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstbLogin As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsbLogin As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbGetEntrys As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvStrings As System.Windows.Forms.DataGridView
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvStoredSikas As System.Windows.Forms.DataGridView
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblReaderEntries As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseEntries As System.Windows.Forms.Label
    Friend WithEvents tslComPort As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tscComPort As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnSubmitt As System.Windows.Forms.Button
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnlagenNummer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SikaString As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EinleseDatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Verbraucht As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btnDelete As Button
    Friend WithEvents Number As DataGridViewTextBoxColumn
    Friend WithEvents Track1 As DataGridViewTextBoxColumn
    Friend WithEvents EntryDate As DataGridViewTextBoxColumn
    Friend WithEvents Track2 As DataGridViewTextBoxColumn
    Friend WithEvents Track3 As DataGridViewTextBoxColumn
End Class
End Namespace
