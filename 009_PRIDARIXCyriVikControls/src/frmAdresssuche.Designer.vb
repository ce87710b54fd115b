<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdresssuche
    Inherits PRIDARIX.CyriVik.Controls.CyriVikFormBase 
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdresssuche))
        Me.dgvAddressBook = New System.Windows.Forms.DataGridView()
        Me.colAnlNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCompany = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStreet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbSearchtext = New System.Windows.Forms.TextBox()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.btnShowLastOrders = New System.Windows.Forms.Button()
        Me.btnCreateExtension = New System.Windows.Forms.Button()
        Me.btnReorderCylinder = New System.Windows.Forms.Button()
        Me.btnReorderKeys = New System.Windows.Forms.Button()
        Me.btnOpenLockchart = New System.Windows.Forms.Button()
        Me.lblInstNo = New System.Windows.Forms.Label()
        Me.btnDocuOnlyOrder = New System.Windows.Forms.Button()
        Me.btnCliqCloneOrder = New System.Windows.Forms.Button()
        Me.btnCliqReturnAnnouncement = New System.Windows.Forms.Button()
        CType(Me.dgvAddressBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.dgvAddressBook.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAnlNr, Me.colName, Me.colCompany, Me.colCity, Me.colStreet})
        Me.dgvAddressBook.MultiSelect = False
        Me.dgvAddressBook.Name = "dgvAddressBook"
        Me.dgvAddressBook.ReadOnly = True
        Me.dgvAddressBook.RowHeadersVisible = False
        Me.dgvAddressBook.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colAnlNr
        '
        resources.ApplyResources(Me.colAnlNr, "colAnlNr")
        Me.colAnlNr.Name = "colAnlNr"
        Me.colAnlNr.ReadOnly = True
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
        'colStreet
        '
        resources.ApplyResources(Me.colStreet, "colStreet")
        Me.colStreet.Name = "colStreet"
        Me.colStreet.ReadOnly = True
        '
        'tbSearchtext
        '
        resources.ApplyResources(Me.tbSearchtext, "tbSearchtext")
        Me.tbSearchtext.Name = "tbSearchtext"
        '
        'lblSearch
        '
        resources.ApplyResources(Me.lblSearch, "lblSearch")
        Me.lblSearch.Name = "lblSearch"
        '
        'btnShowLastOrders
        '
        resources.ApplyResources(Me.btnShowLastOrders, "btnShowLastOrders")
        Me.btnShowLastOrders.Name = "btnShowLastOrders"
        Me.btnShowLastOrders.UseVisualStyleBackColor = True
        '
        'btnCreateExtension
        '
        resources.ApplyResources(Me.btnCreateExtension, "btnCreateExtension")
        Me.btnCreateExtension.Name = "btnCreateExtension"
        Me.btnCreateExtension.UseVisualStyleBackColor = True
        '
        'btnReorderCylinder
        '
        resources.ApplyResources(Me.btnReorderCylinder, "btnReorderCylinder")
        Me.btnReorderCylinder.Name = "btnReorderCylinder"
        Me.btnReorderCylinder.UseVisualStyleBackColor = True
        '
        'btnReorderKeys
        '
        resources.ApplyResources(Me.btnReorderKeys, "btnReorderKeys")
        Me.btnReorderKeys.Name = "btnReorderKeys"
        Me.btnReorderKeys.UseVisualStyleBackColor = True
        '
        'btnOpenLockchart
        '
        resources.ApplyResources(Me.btnOpenLockchart, "btnOpenLockchart")
        Me.btnOpenLockchart.Name = "btnOpenLockchart"
        Me.btnOpenLockchart.UseVisualStyleBackColor = True
        '
        'lblInstNo
        '
        resources.ApplyResources(Me.lblInstNo, "lblInstNo")
        Me.lblInstNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstNo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblInstNo.Name = "lblInstNo"
        '
        'btnDocuOnlyOrder
        '
        Me.btnDocuOnlyOrder.Image = My.Resources.Resources.Zange
        resources.ApplyResources(Me.btnDocuOnlyOrder, "btnDocuOnlyOrder")
        Me.btnDocuOnlyOrder.Name = "btnDocuOnlyOrder"
        Me.btnDocuOnlyOrder.UseVisualStyleBackColor = True
        '
        'btnCliqCloneOrder
        '
        resources.ApplyResources(Me.btnCliqCloneOrder, "btnCliqCloneOrder")
        Me.btnCliqCloneOrder.Image = My.Resources.Resources.Cliq_16x16
        Me.btnCliqCloneOrder.Name = "btnCliqCloneOrder"
        Me.btnCliqCloneOrder.UseVisualStyleBackColor = True
        '
        'btnCliqReturnAnnouncement
        '
        resources.ApplyResources(Me.btnCliqReturnAnnouncement, "btnCliqReturnAnnouncement")
        Me.btnCliqReturnAnnouncement.Image = My.Resources.Resources.Cliq_16x16
        Me.btnCliqReturnAnnouncement.Name = "btnCliqReturnAnnouncement"
        Me.btnCliqReturnAnnouncement.UseVisualStyleBackColor = True
        '
        'frmAdresssuche
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCliqReturnAnnouncement)
        Me.Controls.Add(Me.btnCliqCloneOrder)
        Me.Controls.Add(Me.btnDocuOnlyOrder)
        Me.Controls.Add(Me.btnShowLastOrders)
        Me.Controls.Add(Me.btnCreateExtension)
        Me.Controls.Add(Me.btnReorderCylinder)
        Me.Controls.Add(Me.btnReorderKeys)
        Me.Controls.Add(Me.btnOpenLockchart)
        Me.Controls.Add(Me.lblInstNo)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.tbSearchtext)
        Me.Controls.Add(Me.dgvAddressBook)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdresssuche"
        CType(Me.dgvAddressBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvAddressBook As System.Windows.Forms.DataGridView
    Friend WithEvents tbSearchtext As System.Windows.Forms.TextBox
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents btnShowLastOrders As System.Windows.Forms.Button
    Friend WithEvents btnCreateExtension As System.Windows.Forms.Button
    Friend WithEvents btnReorderCylinder As System.Windows.Forms.Button
    Friend WithEvents btnReorderKeys As System.Windows.Forms.Button
    Friend WithEvents btnOpenLockchart As System.Windows.Forms.Button
    Friend WithEvents lblInstNo As System.Windows.Forms.Label
    Friend WithEvents colAnlNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCompany As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStreet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDocuOnlyOrder As System.Windows.Forms.Button
    Friend WithEvents btnCliqCloneOrder As Button
    Friend WithEvents btnCliqReturnAnnouncement As Button
End Class
