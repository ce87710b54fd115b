<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainView_OrderTracking
    Inherits PRIDARIX.CyriVik.Controls.MainViewBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainView_OrderTracking))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tsSearch = New PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStrip()
        Me.tsbShowAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslSearch = New System.Windows.Forms.ToolStripLabel()
        Me.tstbSearchText = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbStartSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsbShowMore = New System.Windows.Forms.ToolStripButton()
        Me.dgOrderTracking = New System.Windows.Forms.DataGridView()
        Me.colCustomerNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustomerName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOrderNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCommission = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOrderDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colReceiptDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProductionDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProjShipp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colShippingDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemarks = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tsSearch.SuspendLayout()
        CType(Me.dgOrderTracking, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblViewTitle
        '
        resources.ApplyResources(Me.LblViewTitle, "LblViewTitle")
        '
        'tsSearch
        '
        Me.tsSearch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbShowAll, Me.ToolStripSeparator1, Me.tslSearch, Me.tstbSearchText, Me.tsbStartSearch, Me.tsbShowMore})
        resources.ApplyResources(Me.tsSearch, "tsSearch")
        Me.tsSearch.Name = "tsSearch"
        '
        'tsbShowAll
        '
        Me.tsbShowAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbShowAll, "tsbShowAll")
        Me.tsbShowAll.Name = "tsbShowAll"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tslSearch
        '
        resources.ApplyResources(Me.tslSearch, "tslSearch")
        Me.tslSearch.Name = "tslSearch"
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
        'tsbShowMore
        '
        Me.tsbShowMore.CheckOnClick = True
        Me.tsbShowMore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowMore.Image = My.Resources.FilterPlus
        resources.ApplyResources(Me.tsbShowMore, "tsbShowMore")
        Me.tsbShowMore.Name = "tsbShowMore"
        '
        'dgOrderTracking
        '
        Me.dgOrderTracking.AllowUserToAddRows = False
        Me.dgOrderTracking.AllowUserToDeleteRows = False
        Me.dgOrderTracking.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgOrderTracking.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgOrderTracking.BackgroundColor = System.Drawing.Color.White
        Me.dgOrderTracking.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgOrderTracking.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCustomerNo, Me.colCustomerName, Me.colOrderNo, Me.colCommission, Me.colHBN, Me.colOrderDate, Me.colReceiptDate, Me.colProductionDate, Me.colProjShipp, Me.colShippingDate, Me.colRemarks, Me.colAdNo})
        resources.ApplyResources(Me.dgOrderTracking, "dgOrderTracking")
        Me.dgOrderTracking.Name = "dgOrderTracking"
        Me.dgOrderTracking.ReadOnly = True
        Me.dgOrderTracking.RowHeadersVisible = False
        Me.dgOrderTracking.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colCustomerNo
        '
        resources.ApplyResources(Me.colCustomerNo, "colCustomerNo")
        Me.colCustomerNo.Name = "colCustomerNo"
        Me.colCustomerNo.ReadOnly = True
        '
        'colCustomerName
        '
        resources.ApplyResources(Me.colCustomerName, "colCustomerName")
        Me.colCustomerName.Name = "colCustomerName"
        Me.colCustomerName.ReadOnly = True
        '
        'colOrderNo
        '
        resources.ApplyResources(Me.colOrderNo, "colOrderNo")
        Me.colOrderNo.Name = "colOrderNo"
        Me.colOrderNo.ReadOnly = True
        '
        'colCommission
        '
        resources.ApplyResources(Me.colCommission, "colCommission")
        Me.colCommission.Name = "colCommission"
        Me.colCommission.ReadOnly = True
        '
        'colHBN
        '
        resources.ApplyResources(Me.colHBN, "colHBN")
        Me.colHBN.Name = "colHBN"
        Me.colHBN.ReadOnly = True
        '
        'colOrderDate
        '
        resources.ApplyResources(Me.colOrderDate, "colOrderDate")
        Me.colOrderDate.Name = "colOrderDate"
        Me.colOrderDate.ReadOnly = True
        '
        'colReceiptDate
        '
        resources.ApplyResources(Me.colReceiptDate, "colReceiptDate")
        Me.colReceiptDate.Name = "colReceiptDate"
        Me.colReceiptDate.ReadOnly = True
        '
        'colProductionDate
        '
        resources.ApplyResources(Me.colProductionDate, "colProductionDate")
        Me.colProductionDate.Name = "colProductionDate"
        Me.colProductionDate.ReadOnly = True
        '
        'colProjShipp
        '
        resources.ApplyResources(Me.colProjShipp, "colProjShipp")
        Me.colProjShipp.Name = "colProjShipp"
        Me.colProjShipp.ReadOnly = True
        '
        'colShippingDate
        '
        resources.ApplyResources(Me.colShippingDate, "colShippingDate")
        Me.colShippingDate.Name = "colShippingDate"
        Me.colShippingDate.ReadOnly = True
        '
        'colRemarks
        '
        resources.ApplyResources(Me.colRemarks, "colRemarks")
        Me.colRemarks.Name = "colRemarks"
        Me.colRemarks.ReadOnly = True
        '
        'colAdNo
        '
        resources.ApplyResources(Me.colAdNo, "colAdNo")
        Me.colAdNo.Name = "colAdNo"
        Me.colAdNo.ReadOnly = True
        '
        'MainView_OrderTracking
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgOrderTracking)
        Me.Controls.Add(Me.tsSearch)
        Me.Name = "MainView_OrderTracking"
        Me.Controls.SetChildIndex(Me.LblViewTitle, 0)
        Me.Controls.SetChildIndex(Me.tsSearch, 0)
        Me.Controls.SetChildIndex(Me.dgOrderTracking, 0)
        Me.tsSearch.ResumeLayout(False)
        Me.tsSearch.PerformLayout()
        CType(Me.dgOrderTracking, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsSearch As PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStrip
    Friend WithEvents tslSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbSearchText As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsbShowAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgOrderTracking As System.Windows.Forms.DataGridView
    Friend WithEvents tsbStartSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents colCustomerNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustomerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOrderNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCommission As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOrderDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReceiptDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colProductionDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colProjShipp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colShippingDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemarks As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tsbShowMore As System.Windows.Forms.ToolStripButton
End Class
