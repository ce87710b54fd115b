Partial Class frmExcelPlan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExcelPlan))
        Me.tsFunktionen = New System.Windows.Forms.ToolStrip()
        Me.lblPruefen = New System.Windows.Forms.ToolStripLabel()
        Me.tsbPruefen = New System.Windows.Forms.ToolStripButton()
        Me.tsbFehlerListe = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbLeerSchl = New System.Windows.Forms.ToolStripButton()
        Me.tsbSPosfortlaufend = New System.Windows.Forms.ToolStripButton()
        Me.tsbLaengenOf = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbToMatrix = New System.Windows.Forms.ToolStripButton()
        Me.tsbToExcel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbWeitereHilfsmittel = New System.Windows.Forms.ToolStripSplitButton()
        Me.tssSPosBestehend = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuchenErsetzenInMarkierterSpalteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAddCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbKDSposToSobez = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbFehlerZeigen = New System.Windows.Forms.ToolStripButton()
        Me.tsbHinweiseZeigen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbFilterweg = New System.Windows.Forms.ToolStripButton()
        Me.tabAlles = New System.Windows.Forms.TabControl()
        Me.tpgLPos = New System.Windows.Forms.TabPage()
        Me.dgvLPos = New System.Windows.Forms.DataGridView()
        Me.cmsExcel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FilternToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSucheWert = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiSucheFeld = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAuswahlweg = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiAutoFill = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsSuchenErsetzen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSPosBestehend = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgGS = New System.Windows.Forms.TabPage()
        Me.dgvGS = New System.Windows.Forms.DataGridView()
        Me.tpgKopf = New System.Windows.Forms.TabPage()
        Me.dgvKopf = New System.Windows.Forms.DataGridView()
        Me.lblViewTitel = New PRIDARIX.CyriVik.AdvancedControls.ColorLabel()
        Me.tsFunktionen.SuspendLayout()
        Me.tabAlles.SuspendLayout()
        Me.tpgLPos.SuspendLayout()
        CType(Me.dgvLPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsExcel.SuspendLayout()
        Me.tpgGS.SuspendLayout()
        CType(Me.dgvGS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgKopf.SuspendLayout()
        CType(Me.dgvKopf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsFunktionen
        '
        Me.tsFunktionen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblPruefen, Me.tsbPruefen, Me.tsbFehlerListe, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.tsbLeerSchl, Me.tsbSPosfortlaufend, Me.tsbLaengenOf, Me.ToolStripLabel3, Me.tsbToMatrix, Me.tsbToExcel, Me.ToolStripLabel4, Me.tsbWeitereHilfsmittel, Me.tsbKDSposToSobez, Me.ToolStripSeparator2, Me.ToolStripLabel6, Me.ToolStripSeparator4, Me.ToolStripLabel5, Me.tsbFehlerZeigen, Me.tsbHinweiseZeigen, Me.ToolStripSeparator3, Me.tsbFilterweg})
        Me.tsFunktionen.Location = New System.Drawing.Point(0, 31)
        Me.tsFunktionen.Name = "tsFunktionen"
        Me.tsFunktionen.Size = New System.Drawing.Size(1309, 25)
        Me.tsFunktionen.TabIndex = 1
        Me.tsFunktionen.Text = "ToolStrip1"
        '
        'lblPruefen
        '
        Me.lblPruefen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPruefen.Name = "lblPruefen"
        Me.lblPruefen.Size = New System.Drawing.Size(44, 22)
        Me.lblPruefen.Text = "Prüfen"
        '
        'tsbPruefen
        '
        Me.tsbPruefen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPruefen.Image = CType(resources.GetObject("tsbPruefen.Image"), System.Drawing.Image)
        Me.tsbPruefen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPruefen.Name = "tsbPruefen"
        Me.tsbPruefen.Size = New System.Drawing.Size(23, 22)
        Me.tsbPruefen.Text = "Schließplan prüfen"
        '
        'tsbFehlerListe
        '
        Me.tsbFehlerListe.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFehlerListe.Image = CType(resources.GetObject("tsbFehlerListe.Image"), System.Drawing.Image)
        Me.tsbFehlerListe.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFehlerListe.Name = "tsbFehlerListe"
        Me.tsbFehlerListe.Size = New System.Drawing.Size(23, 22)
        Me.tsbFehlerListe.Text = "FehlerListe"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(72, 22)
        Me.ToolStripLabel1.Text = "Bearbeiten:"
        '
        'tsbLeerSchl
        '
        Me.tsbLeerSchl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLeerSchl.Image = CType(resources.GetObject("tsbLeerSchl.Image"), System.Drawing.Image)
        Me.tsbLeerSchl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLeerSchl.Name = "tsbLeerSchl"
        Me.tsbLeerSchl.Size = New System.Drawing.Size(23, 22)
        Me.tsbLeerSchl.Text = "Leere SPos verschieden"
        '
        'tsbSPosfortlaufend
        '
        Me.tsbSPosfortlaufend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSPosfortlaufend.Image = CType(resources.GetObject("tsbSPosfortlaufend.Image"), System.Drawing.Image)
        Me.tsbSPosfortlaufend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSPosfortlaufend.Name = "tsbSPosfortlaufend"
        Me.tsbSPosfortlaufend.Size = New System.Drawing.Size(23, 22)
        Me.tsbSPosfortlaufend.Text = "SPos fortlaufend neu"
        '
        'tsbLaengenOf
        '
        Me.tsbLaengenOf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLaengenOf.Image = CType(resources.GetObject("tsbLaengenOf.Image"), System.Drawing.Image)
        Me.tsbLaengenOf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLaengenOf.Name = "tsbLaengenOf"
        Me.tsbLaengenOf.Size = New System.Drawing.Size(23, 22)
        Me.tsbLaengenOf.Text = "Repariere Längen und Oberfl."
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(50, 22)
        Me.ToolStripLabel3.Text = "weiteres"
        '
        'tsbToMatrix
        '
        Me.tsbToMatrix.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbToMatrix.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbToMatrix.Image = CType(resources.GetObject("tsbToMatrix.Image"), System.Drawing.Image)
        Me.tsbToMatrix.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbToMatrix.Name = "tsbToMatrix"
        Me.tsbToMatrix.Size = New System.Drawing.Size(23, 22)
        Me.tsbToMatrix.Text = "Matrix-Auftrag anlegen"
        '
        'tsbToExcel
        '
        Me.tsbToExcel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbToExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbToExcel.Image = CType(resources.GetObject("tsbToExcel.Image"), System.Drawing.Image)
        Me.tsbToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbToExcel.Name = "tsbToExcel"
        Me.tsbToExcel.Size = New System.Drawing.Size(23, 22)
        Me.tsbToExcel.Text = "Nach Excel (PridarixPlan)"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(47, 22)
        Me.ToolStripLabel4.Text = "Export:"
        '
        'tsbWeitereHilfsmittel
        '
        Me.tsbWeitereHilfsmittel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbWeitereHilfsmittel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssSPosBestehend, Me.SuchenErsetzenInMarkierterSpalteToolStripMenuItem, Me.tmiAddCol})
        Me.tsbWeitereHilfsmittel.Image = CType(resources.GetObject("tsbWeitereHilfsmittel.Image"), System.Drawing.Image)
        Me.tsbWeitereHilfsmittel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbWeitereHilfsmittel.Name = "tsbWeitereHilfsmittel"
        Me.tsbWeitereHilfsmittel.Size = New System.Drawing.Size(32, 22)
        Me.tsbWeitereHilfsmittel.Text = "weitere Hilfsmittel"
        '
        'tssSPosBestehend
        '
        Me.tssSPosBestehend.Image = CType(resources.GetObject("tssSPosBestehend.Image"), System.Drawing.Image)
        Me.tssSPosBestehend.Name = "tssSPosBestehend"
        Me.tssSPosBestehend.Size = New System.Drawing.Size(261, 22)
        Me.tssSPosBestehend.Text = "markierte SPos bestehend"
        '
        'SuchenErsetzenInMarkierterSpalteToolStripMenuItem
        '
        Me.SuchenErsetzenInMarkierterSpalteToolStripMenuItem.Image = CType(resources.GetObject("SuchenErsetzenInMarkierterSpalteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SuchenErsetzenInMarkierterSpalteToolStripMenuItem.Name = "SuchenErsetzenInMarkierterSpalteToolStripMenuItem"
        Me.SuchenErsetzenInMarkierterSpalteToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.SuchenErsetzenInMarkierterSpalteToolStripMenuItem.Text = "SuchenErsetzen in markierter Spalte"
        '
        'tmiAddCol
        '
        Me.tmiAddCol.Image = CType(resources.GetObject("tmiAddCol.Image"), System.Drawing.Image)
        Me.tmiAddCol.Name = "tmiAddCol"
        Me.tmiAddCol.Size = New System.Drawing.Size(261, 22)
        Me.tmiAddCol.Text = "Neue Spalte hinzu"
        '
        'tsbKDSposToSobez
        '
        Me.tsbKDSposToSobez.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbKDSposToSobez.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbKDSposToSobez.Image = CType(resources.GetObject("tsbKDSposToSobez.Image"), System.Drawing.Image)
        Me.tsbKDSposToSobez.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbKDSposToSobez.Name = "tsbKDSposToSobez"
        Me.tsbKDSposToSobez.Size = New System.Drawing.Size(23, 22)
        Me.tsbKDSposToSobez.Text = "KDSPos in Sobez"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(0, 22)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(39, 22)
        Me.ToolStripLabel5.Text = "Filter:"
        '
        'tsbFehlerZeigen
        '
        Me.tsbFehlerZeigen.CheckOnClick = True
        Me.tsbFehlerZeigen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFehlerZeigen.Image = CType(resources.GetObject("tsbFehlerZeigen.Image"), System.Drawing.Image)
        Me.tsbFehlerZeigen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFehlerZeigen.Name = "tsbFehlerZeigen"
        Me.tsbFehlerZeigen.Size = New System.Drawing.Size(23, 22)
        Me.tsbFehlerZeigen.Text = "Fehler zeigen"
        '
        'tsbHinweiseZeigen
        '
        Me.tsbHinweiseZeigen.CheckOnClick = True
        Me.tsbHinweiseZeigen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHinweiseZeigen.Image = CType(resources.GetObject("tsbHinweiseZeigen.Image"), System.Drawing.Image)
        Me.tsbHinweiseZeigen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHinweiseZeigen.Name = "tsbHinweiseZeigen"
        Me.tsbHinweiseZeigen.Size = New System.Drawing.Size(23, 22)
        Me.tsbHinweiseZeigen.Text = "Hinweise zeigen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbFilterweg
        '
        Me.tsbFilterweg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilterweg.Image = CType(resources.GetObject("tsbFilterweg.Image"), System.Drawing.Image)
        Me.tsbFilterweg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFilterweg.Name = "tsbFilterweg"
        Me.tsbFilterweg.Size = New System.Drawing.Size(23, 22)
        Me.tsbFilterweg.Text = "Filter löschen"
        '
        'tabAlles
        '
        Me.tabAlles.AllowDrop = True
        Me.tabAlles.Controls.Add(Me.tpgLPos)
        Me.tabAlles.Controls.Add(Me.tpgGS)
        Me.tabAlles.Controls.Add(Me.tpgKopf)
        Me.tabAlles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabAlles.Location = New System.Drawing.Point(0, 56)
        Me.tabAlles.Name = "tabAlles"
        Me.tabAlles.SelectedIndex = 0
        Me.tabAlles.Size = New System.Drawing.Size(1309, 604)
        Me.tabAlles.TabIndex = 2
        '
        'tpgLPos
        '
        Me.tpgLPos.Controls.Add(Me.dgvLPos)
        Me.tpgLPos.Location = New System.Drawing.Point(4, 22)
        Me.tpgLPos.Name = "tpgLPos"
        Me.tpgLPos.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgLPos.Size = New System.Drawing.Size(1301, 578)
        Me.tpgLPos.TabIndex = 0
        Me.tpgLPos.Text = "Schließplan"
        Me.tpgLPos.UseVisualStyleBackColor = True
        '
        'dgvLPos
        '
        Me.dgvLPos.AllowUserToAddRows = False
        Me.dgvLPos.AllowUserToDeleteRows = False
        Me.dgvLPos.ContextMenuStrip = Me.cmsExcel
        Me.dgvLPos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLPos.Location = New System.Drawing.Point(3, 3)
        Me.dgvLPos.Name = "dgvLPos"
        Me.dgvLPos.RowHeadersVisible = False
        Me.dgvLPos.Size = New System.Drawing.Size(1295, 572)
        Me.dgvLPos.TabIndex = 0
        '
        'cmsExcel
        '
        Me.cmsExcel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilternToolStripMenuItem, Me.tmiAutoFill, Me.tmsSuchenErsetzen, Me.tsmSPosBestehend})
        Me.cmsExcel.Name = "ContextMenuStrip1"
        Me.cmsExcel.Size = New System.Drawing.Size(290, 92)
        '
        'FilternToolStripMenuItem
        '
        Me.FilternToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiSucheWert, Me.tmiSucheFeld, Me.tmiAuswahlweg})
        Me.FilternToolStripMenuItem.Image = CType(resources.GetObject("FilternToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FilternToolStripMenuItem.Name = "FilternToolStripMenuItem"
        Me.FilternToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        Me.FilternToolStripMenuItem.Text = "Filtern"
        '
        'tmiSucheWert
        '
        Me.tmiSucheWert.Name = "tmiSucheWert"
        Me.tmiSucheWert.Size = New System.Drawing.Size(152, 22)
        Me.tmiSucheWert.Text = "Nach Auswahl"
        '
        'tmiSucheFeld
        '
        Me.tmiSucheFeld.Name = "tmiSucheFeld"
        Me.tmiSucheFeld.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tmiSucheFeld.Size = New System.Drawing.Size(152, 22)
        Me.tmiSucheFeld.Text = "Nach Feld"
        '
        'tmiAuswahlweg
        '
        Me.tmiAuswahlweg.Name = "tmiAuswahlweg"
        Me.tmiAuswahlweg.Size = New System.Drawing.Size(152, 22)
        Me.tmiAuswahlweg.Text = "Auswahl weg"
        '
        'tmiAutoFill
        '
        Me.tmiAutoFill.Image = CType(resources.GetObject("tmiAutoFill.Image"), System.Drawing.Image)
        Me.tmiAutoFill.Name = "tmiAutoFill"
        Me.tmiAutoFill.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tmiAutoFill.Size = New System.Drawing.Size(289, 22)
        Me.tmiAutoFill.Text = "AutoFill"
        '
        'tmsSuchenErsetzen
        '
        Me.tmsSuchenErsetzen.Image = CType(resources.GetObject("tmsSuchenErsetzen.Image"), System.Drawing.Image)
        Me.tmsSuchenErsetzen.Name = "tmsSuchenErsetzen"
        Me.tmsSuchenErsetzen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tmsSuchenErsetzen.Size = New System.Drawing.Size(289, 22)
        Me.tmsSuchenErsetzen.Text = "SuchenErsetzen"
        '
        'tsmSPosBestehend
        '
        Me.tsmSPosBestehend.Image = CType(resources.GetObject("tsmSPosBestehend.Image"), System.Drawing.Image)
        Me.tsmSPosBestehend.Name = "tsmSPosBestehend"
        Me.tsmSPosBestehend.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.tsmSPosBestehend.Size = New System.Drawing.Size(289, 22)
        Me.tsmSPosBestehend.Text = "SPos bestehend (alle markierten)"
        '
        'tpgGS
        '
        Me.tpgGS.BackColor = System.Drawing.SystemColors.Control
        Me.tpgGS.Controls.Add(Me.dgvGS)
        Me.tpgGS.ForeColor = System.Drawing.Color.Black
        Me.tpgGS.Location = New System.Drawing.Point(4, 22)
        Me.tpgGS.Name = "tpgGS"
        Me.tpgGS.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgGS.Size = New System.Drawing.Size(1301, 578)
        Me.tpgGS.TabIndex = 1
        Me.tpgGS.Text = "Gruppenschlüssel"
        '
        'dgvGS
        '
        Me.dgvGS.AllowUserToAddRows = False
        Me.dgvGS.AllowUserToDeleteRows = False
        Me.dgvGS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGS.ContextMenuStrip = Me.cmsExcel
        Me.dgvGS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGS.Location = New System.Drawing.Point(3, 3)
        Me.dgvGS.Name = "dgvGS"
        Me.dgvGS.RowHeadersVisible = False
        Me.dgvGS.Size = New System.Drawing.Size(1295, 572)
        Me.dgvGS.TabIndex = 0
        '
        'tpgKopf
        '
        Me.tpgKopf.Controls.Add(Me.dgvKopf)
        Me.tpgKopf.Location = New System.Drawing.Point(4, 22)
        Me.tpgKopf.Name = "tpgKopf"
        Me.tpgKopf.Size = New System.Drawing.Size(1301, 578)
        Me.tpgKopf.TabIndex = 2
        Me.tpgKopf.Text = "Kopfdaten"
        Me.tpgKopf.UseVisualStyleBackColor = True
        '
        'dgvKopf
        '
        Me.dgvKopf.AllowUserToAddRows = False
        Me.dgvKopf.AllowUserToDeleteRows = False
        Me.dgvKopf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKopf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvKopf.Location = New System.Drawing.Point(0, 0)
        Me.dgvKopf.Name = "dgvKopf"
        Me.dgvKopf.RowHeadersVisible = False
        Me.dgvKopf.Size = New System.Drawing.Size(1301, 578)
        Me.dgvKopf.TabIndex = 0
        '
        'lblViewTitel
        '
        Me.lblViewTitel.BackColor2 = System.Drawing.Color.LightSteelBlue
        Me.lblViewTitel.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblViewTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lblViewTitel.ForeColor = System.Drawing.Color.Black
        Me.lblViewTitel.Location = New System.Drawing.Point(0, 0)
        Me.lblViewTitel.Name = "lblViewTitel"
        Me.lblViewTitel.Size = New System.Drawing.Size(1309, 31)
        Me.lblViewTitel.TabIndex = 0
        Me.lblViewTitel.TabStop = False
        Me.lblViewTitel.Text = "ExcelPlan"
        '
        'frmExcelPlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1309, 660)
        Me.Controls.Add(Me.tabAlles)
        Me.Controls.Add(Me.tsFunktionen)
        Me.Controls.Add(Me.lblViewTitel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExcelPlan"
        Me.Text = "Import Excel"
        Me.tsFunktionen.ResumeLayout(False)
        Me.tsFunktionen.PerformLayout()
        Me.tabAlles.ResumeLayout(False)
        Me.tpgLPos.ResumeLayout(False)
        CType(Me.dgvLPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsExcel.ResumeLayout(False)
        Me.tpgGS.ResumeLayout(False)
        CType(Me.dgvGS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgKopf.ResumeLayout(False)
        CType(Me.dgvKopf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblViewTitel As PRIDARIX.CyriVik.AdvancedControls.ColorLabel
    Friend WithEvents tsFunktionen As System.Windows.Forms.ToolStrip
    Friend WithEvents tabAlles As System.Windows.Forms.TabControl
    Friend WithEvents tpgLPos As System.Windows.Forms.TabPage
    Friend WithEvents tpgGS As System.Windows.Forms.TabPage
    Friend WithEvents lblPruefen As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbPruefen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbLeerSchl As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbLaengenOf As System.Windows.Forms.ToolStripButton
End Class
