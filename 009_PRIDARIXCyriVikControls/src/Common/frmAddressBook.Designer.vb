Namespace Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddressBook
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddressBook))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MyToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnTransfer = New System.Windows.Forms.Button()
        Me.btnSaveAddress = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnEditAddress = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.BtnDeleteAssignment = New System.Windows.Forms.Button()
        Me.lblInstNo = New System.Windows.Forms.Label()
        Me.gbAddressDetails = New System.Windows.Forms.GroupBox()
        Me.adrDetails = New PRIDARIX.CyriVik.Controls.Common.Address()
        Me.tsSearch = New System.Windows.Forms.ToolStrip()
        Me.tsbNewAddress = New System.Windows.Forms.ToolStripButton()
        Me.tsbEditAddress = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveAddress = New System.Windows.Forms.ToolStripButton()
        Me.tsbDeleteAddress = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbShowAll = New System.Windows.Forms.ToolStripButton()
        Me.tslSearch = New System.Windows.Forms.ToolStripLabel()
        Me.tslSearchText = New System.Windows.Forms.ToolStripLabel()
        Me.tstbSearchText = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbStartSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsbImportAdressbook = New System.Windows.Forms.ToolStripButton()
        Me.tsbExportAdressbook = New System.Windows.Forms.ToolStripButton()
        Me.dgvAddressBook = New System.Windows.Forms.DataGridView()
        Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCompany = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cbxMKSSelection = New System.Windows.Forms.ComboBox()
        Me.BtnAssignAdress = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbAddressDetails.SuspendLayout()
        Me.tsSearch.SuspendLayout()
        CType(Me.dgvAddressBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Name = "btnClose"
        Me.HelpProvider1.SetShowHelp(Me.btnClose, CType(resources.GetObject("btnClose.ShowHelp"), Boolean))
        Me.MyToolTip.SetToolTip(Me.btnClose, resources.GetString("btnClose.ToolTip"))
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnTransfer
        '
        resources.ApplyResources(Me.btnTransfer, "btnTransfer")
        Me.btnTransfer.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTransfer.Name = "btnTransfer"
        Me.HelpProvider1.SetShowHelp(Me.btnTransfer, CType(resources.GetObject("btnTransfer.ShowHelp"), Boolean))
        Me.MyToolTip.SetToolTip(Me.btnTransfer, resources.GetString("btnTransfer.ToolTip"))
        Me.btnTransfer.UseVisualStyleBackColor = True
        '
        'btnSaveAddress
        '
        resources.ApplyResources(Me.btnSaveAddress, "btnSaveAddress")
        Me.btnSaveAddress.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSaveAddress.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnSaveAddress.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnSaveAddress.Name = "btnSaveAddress"
        Me.HelpProvider1.SetShowHelp(Me.btnSaveAddress, CType(resources.GetObject("btnSaveAddress.ShowHelp"), Boolean))
        Me.MyToolTip.SetToolTip(Me.btnSaveAddress, resources.GetString("btnSaveAddress.ToolTip"))
        Me.btnSaveAddress.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCancel.Name = "btnCancel"
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, CType(resources.GetObject("btnCancel.ShowHelp"), Boolean))
        Me.MyToolTip.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnEditAddress
        '
        resources.ApplyResources(Me.btnEditAddress, "btnEditAddress")
        Me.btnEditAddress.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnEditAddress.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnEditAddress.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnEditAddress.Name = "btnEditAddress"
        Me.HelpProvider1.SetShowHelp(Me.btnEditAddress, CType(resources.GetObject("btnEditAddress.ShowHelp"), Boolean))
        Me.MyToolTip.SetToolTip(Me.btnEditAddress, resources.GetString("btnEditAddress.ToolTip"))
        Me.btnEditAddress.UseVisualStyleBackColor = True
        '
        'BtnDeleteAssignment
        '
        resources.ApplyResources(Me.BtnDeleteAssignment, "BtnDeleteAssignment")
        Me.BtnDeleteAssignment.Name = "BtnDeleteAssignment"
        Me.HelpProvider1.SetShowHelp(Me.BtnDeleteAssignment, CType(resources.GetObject("BtnDeleteAssignment.ShowHelp"), Boolean))
        Me.BtnDeleteAssignment.UseVisualStyleBackColor = True
        '
        'lblInstNo
        '
        resources.ApplyResources(Me.lblInstNo, "lblInstNo")
        Me.lblInstNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstNo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblInstNo.Name = "lblInstNo"
        Me.HelpProvider1.SetShowHelp(Me.lblInstNo, CType(resources.GetObject("lblInstNo.ShowHelp"), Boolean))
        '
        'gbAddressDetails
        '
        resources.ApplyResources(Me.gbAddressDetails, "gbAddressDetails")
        Me.gbAddressDetails.Controls.Add(Me.btnSaveAddress)
        Me.gbAddressDetails.Controls.Add(Me.btnCancel)
        Me.gbAddressDetails.Controls.Add(Me.btnEditAddress)
        Me.gbAddressDetails.Controls.Add(Me.adrDetails)
        Me.gbAddressDetails.Name = "gbAddressDetails"
        Me.HelpProvider1.SetShowHelp(Me.gbAddressDetails, CType(resources.GetObject("gbAddressDetails.ShowHelp"), Boolean))
        Me.gbAddressDetails.TabStop = False
        '
        'adrDetails
        '
        Me.adrDetails.BackColor = System.Drawing.Color.Transparent
        Me.adrDetails.DataSource = Nothing
        Me.adrDetails.DefaultAddToAddressBook = False
        Me.adrDetails.InternalAddDelete = False
        resources.ApplyResources(Me.adrDetails, "adrDetails")
        Me.adrDetails.Name = "adrDetails"
        Me.adrDetails.ShowDetails = True
        Me.HelpProvider1.SetShowHelp(Me.adrDetails, CType(resources.GetObject("adrDetails.ShowHelp"), Boolean))
        Me.adrDetails.Value = Nothing
        '
        'tsSearch
        '
        Me.tsSearch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbNewAddress, Me.tsbEditAddress, Me.tsbSaveAddress, Me.tsbDeleteAddress, Me.ToolStripSeparator2, Me.tsbShowAll, Me.tslSearch, Me.tslSearchText, Me.tstbSearchText, Me.tsbStartSearch, Me.tsbImportAdressbook, Me.tsbExportAdressbook})
        resources.ApplyResources(Me.tsSearch, "tsSearch")
        Me.tsSearch.Name = "tsSearch"
        Me.HelpProvider1.SetShowHelp(Me.tsSearch, CType(resources.GetObject("tsSearch.ShowHelp"), Boolean))
        '
        'tsbNewAddress
        '
        Me.tsbNewAddress.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbNewAddress, "tsbNewAddress")
        Me.tsbNewAddress.Name = "tsbNewAddress"
        '
        'tsbEditAddress
        '
        Me.tsbEditAddress.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbEditAddress, "tsbEditAddress")
        Me.tsbEditAddress.Name = "tsbEditAddress"
        '
        'tsbSaveAddress
        '
        Me.tsbSaveAddress.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbSaveAddress, "tsbSaveAddress")
        Me.tsbSaveAddress.Name = "tsbSaveAddress"
        '
        'tsbDeleteAddress
        '
        Me.tsbDeleteAddress.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbDeleteAddress, "tsbDeleteAddress")
        Me.tsbDeleteAddress.Name = "tsbDeleteAddress"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'tsbShowAll
        '
        Me.tsbShowAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowAll.Name = "tsbShowAll"
        resources.ApplyResources(Me.tsbShowAll, "tsbShowAll")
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
        'tsbStartSearch
        '
        Me.tsbStartSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbStartSearch, "tsbStartSearch")
        Me.tsbStartSearch.Name = "tsbStartSearch"
        '
        'tsbImportAdressbook
        '
        Me.tsbImportAdressbook.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbImportAdressbook.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbImportAdressbook, "tsbImportAdressbook")
        Me.tsbImportAdressbook.Name = "tsbImportAdressbook"
        '
        'tsbExportAdressbook
        '
        Me.tsbExportAdressbook.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbExportAdressbook.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbExportAdressbook, "tsbExportAdressbook")
        Me.tsbExportAdressbook.Name = "tsbExportAdressbook"
        '
        'dgvAddressBook
        '
        Me.dgvAddressBook.AllowDrop = True
        Me.dgvAddressBook.AllowUserToAddRows = False
        Me.dgvAddressBook.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvAddressBook.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.dgvAddressBook, "dgvAddressBook")
        Me.dgvAddressBook.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvAddressBook.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvAddressBook.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddressBook.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId, Me.colName, Me.colCompany, Me.colCity})
        Me.dgvAddressBook.MultiSelect = False
        Me.dgvAddressBook.Name = "dgvAddressBook"
        Me.dgvAddressBook.ReadOnly = True
        Me.dgvAddressBook.RowHeadersVisible = False
        Me.dgvAddressBook.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.HelpProvider1.SetShowHelp(Me.dgvAddressBook, CType(resources.GetObject("dgvAddressBook.ShowHelp"), Boolean))
        '
        'colId
        '
        resources.ApplyResources(Me.colId, "colId")
        Me.colId.Name = "colId"
        Me.colId.ReadOnly = True
        Me.colId.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        '
        'colCompany
        '
        resources.ApplyResources(Me.colCompany, "colCompany")
        Me.colCompany.Name = "colCompany"
        Me.colCompany.ReadOnly = True
        '
        'colCity
        '
        resources.ApplyResources(Me.colCity, "colCity")
        Me.colCity.Name = "colCity"
        Me.colCity.ReadOnly = True
        '
        'cbxMKSSelection
        '
        resources.ApplyResources(Me.cbxMKSSelection, "cbxMKSSelection")
        Me.cbxMKSSelection.FormattingEnabled = True
        Me.cbxMKSSelection.Name = "cbxMKSSelection"
        Me.HelpProvider1.SetShowHelp(Me.cbxMKSSelection, CType(resources.GetObject("cbxMKSSelection.ShowHelp"), Boolean))
        '
        'BtnAssignAdress
        '
        resources.ApplyResources(Me.BtnAssignAdress, "BtnAssignAdress")
        Me.BtnAssignAdress.Name = "BtnAssignAdress"
        Me.HelpProvider1.SetShowHelp(Me.BtnAssignAdress, CType(resources.GetObject("BtnAssignAdress.ShowHelp"), Boolean))
        Me.BtnAssignAdress.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle.Image = My.Resources.AdressBookTransparent
        Me.lblTitle.Name = "lblTitle"
        Me.HelpProvider1.SetShowHelp(Me.lblTitle, CType(resources.GetObject("lblTitle.ShowHelp"), Boolean))
        '
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'frmAddressBook
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.BtnDeleteAssignment)
        Me.Controls.Add(Me.lblInstNo)
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.gbAddressDetails)
        Me.Controls.Add(Me.tsSearch)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.dgvAddressBook)
        Me.Controls.Add(Me.cbxMKSSelection)
        Me.Controls.Add(Me.BtnAssignAdress)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddressBook"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowInTaskbar = False
        Me.gbAddressDetails.ResumeLayout(False)
        Me.tsSearch.ResumeLayout(False)
        Me.tsSearch.PerformLayout()
        CType(Me.dgvAddressBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvAddressBook As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents tsSearch As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbShowAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tslSearchText As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstbSearchText As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsbStartSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbAddressDetails As System.Windows.Forms.GroupBox
    Friend WithEvents adrDetails As PRIDARIX.CyriVik.Controls.Common.Address
    Friend WithEvents btnEditAddress As System.Windows.Forms.Button
    Friend WithEvents btnSaveAddress As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents MyToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCompany As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblInstNo As System.Windows.Forms.Label
    Friend WithEvents BtnAssignAdress As System.Windows.Forms.Button
    Friend WithEvents cbxMKSSelection As System.Windows.Forms.ComboBox
    Friend WithEvents BtnDeleteAssignment As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tsbImportAdressbook As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbExportAdressbook As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNewAddress As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEditAddress As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveAddress As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDeleteAddress As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
End Namespace
