<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainView_OrderHead
    Inherits MainViewBase

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainView_OrderHead))
        Me.lblKommission = New System.Windows.Forms.Label()
        Me.lblHBN = New System.Windows.Forms.Label()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.lblAuftragsdatum = New System.Windows.Forms.Label()
        Me.tbKommission = New System.Windows.Forms.TextBox()
        Me.tbHBN = New System.Windows.Forms.TextBox()
        Me.tbHinweis = New System.Windows.Forms.TextBox()
        Me.gbOrderHead = New System.Windows.Forms.GroupBox()
        Me.lnkScrappingDeclaration = New System.Windows.Forms.LinkLabel()
        Me.cbxScrapConfirmed = New System.Windows.Forms.CheckBox()
        Me.cbNaceCode = New System.Windows.Forms.ComboBox()
        Me.cbxDocuOnly = New System.Windows.Forms.CheckBox()
        Me.cbReturnReason = New System.Windows.Forms.ComboBox()
        Me.cbxCalculationOnly = New System.Windows.Forms.CheckBox()
        Me.tbPridarixOrderNumber = New System.Windows.Forms.TextBox()
        Me.lblPridarixOrderNumber = New System.Windows.Forms.Label()
        Me.ndtpOrderDate = New NullableDateTimePicker()
        Me.tbMatrixOrderNumber = New System.Windows.Forms.TextBox()
        Me.tbForCustomer = New System.Windows.Forms.TextBox()
        Me.tbQuoteRef = New System.Windows.Forms.TextBox()
        Me.lblReturnReason = New System.Windows.Forms.Label()
        Me.lblMatrixOrderNumber = New System.Windows.Forms.Label()
        Me.lblQuoteRef = New System.Windows.Forms.Label()
        Me.lblNaceCode = New System.Windows.Forms.Label()
        Me.lblForCustomer = New System.Windows.Forms.Label()
        Me.gbDeliveryAddress = New System.Windows.Forms.GroupBox()
        Me.adrDifferingDeliveryAddress = New PRIDARIX.CyriVik.Controls.Common.Address()
        Me.gbInstallations = New System.Windows.Forms.GroupBox()
        Me.btnDeleteInstallation = New System.Windows.Forms.Button()
        Me.btnAddInstallation = New System.Windows.Forms.Button()
        Me.lbInstallations = New System.Windows.Forms.ListBox()
        Me.gbInstallationDetails = New System.Windows.Forms.GroupBox()
        Me.ctlInstallation = New Installation()
        Me.gbObjectAddress = New System.Windows.Forms.GroupBox()
        Me.adrObject = New PRIDARIX.CyriVik.Controls.Common.Address()
        Me.lblInstallationNumber = New System.Windows.Forms.Label()
        Me.gbOrder = New System.Windows.Forms.GroupBox()
        Me.clTop = New PRIDARIX.CyriVik.AdvancedControls.ColorLabel()
        Me.tsMerge = New System.Windows.Forms.ToolStrip()
        Me.tsbDeleteOrder = New System.Windows.Forms.ToolStripButton()
        Me.tsbCheckOrder = New System.Windows.Forms.ToolStripButton()
        Me.tsbExcelExport = New System.Windows.Forms.ToolStripButton()
        Me.lblEditor = New System.Windows.Forms.Label()
        Me.lblTurboampel = New System.Windows.Forms.Label()
        Me.lblTurboHeadline = New System.Windows.Forms.Label()
        Me.pbxTurbo = New System.Windows.Forms.PictureBox()
        Me.lblAnlage = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbOrderHead.SuspendLayout()
        Me.gbDeliveryAddress.SuspendLayout()
        Me.gbInstallations.SuspendLayout()
        Me.gbInstallationDetails.SuspendLayout()
        Me.gbObjectAddress.SuspendLayout()
        Me.gbOrder.SuspendLayout()
        Me.clTop.SuspendLayout()
        Me.tsMerge.SuspendLayout()
        CType(Me.pbxTurbo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblViewTitle
        '
        resources.ApplyResources(Me.LblViewTitle, "LblViewTitle")
        '
        'lblKommission
        '
        resources.ApplyResources(Me.lblKommission, "lblKommission")
        Me.lblKommission.Name = "lblKommission"
        '
        'lblHBN
        '
        resources.ApplyResources(Me.lblHBN, "lblHBN")
        Me.lblHBN.Name = "lblHBN"
        '
        'lblHinweis
        '
        resources.ApplyResources(Me.lblHinweis, "lblHinweis")
        Me.lblHinweis.Name = "lblHinweis"
        '
        'lblAuftragsdatum
        '
        resources.ApplyResources(Me.lblAuftragsdatum, "lblAuftragsdatum")
        Me.lblAuftragsdatum.Name = "lblAuftragsdatum"
        '
        'tbKommission
        '
        resources.ApplyResources(Me.tbKommission, "tbKommission")
        Me.tbKommission.Name = "tbKommission"
        '
        'tbHBN
        '
        resources.ApplyResources(Me.tbHBN, "tbHBN")
        Me.tbHBN.Name = "tbHBN"
        '
        'tbHinweis
        '
        resources.ApplyResources(Me.tbHinweis, "tbHinweis")
        Me.tbHinweis.Name = "tbHinweis"
        '
        'gbOrderHead
        '
        Me.gbOrderHead.Controls.Add(Me.lnkScrappingDeclaration)
        Me.gbOrderHead.Controls.Add(Me.cbxScrapConfirmed)
        Me.gbOrderHead.Controls.Add(Me.cbNaceCode)
        Me.gbOrderHead.Controls.Add(Me.cbxDocuOnly)
        Me.gbOrderHead.Controls.Add(Me.cbReturnReason)
        Me.gbOrderHead.Controls.Add(Me.cbxCalculationOnly)
        Me.gbOrderHead.Controls.Add(Me.tbPridarixOrderNumber)
        Me.gbOrderHead.Controls.Add(Me.lblPridarixOrderNumber)
        Me.gbOrderHead.Controls.Add(Me.ndtpOrderDate)
        Me.gbOrderHead.Controls.Add(Me.tbHinweis)
        Me.gbOrderHead.Controls.Add(Me.tbMatrixOrderNumber)
        Me.gbOrderHead.Controls.Add(Me.tbForCustomer)
        Me.gbOrderHead.Controls.Add(Me.tbQuoteRef)
        Me.gbOrderHead.Controls.Add(Me.tbHBN)
        Me.gbOrderHead.Controls.Add(Me.tbKommission)
        Me.gbOrderHead.Controls.Add(Me.lblKommission)
        Me.gbOrderHead.Controls.Add(Me.lblReturnReason)
        Me.gbOrderHead.Controls.Add(Me.lblAuftragsdatum)
        Me.gbOrderHead.Controls.Add(Me.lblMatrixOrderNumber)
        Me.gbOrderHead.Controls.Add(Me.lblQuoteRef)
        Me.gbOrderHead.Controls.Add(Me.lblNaceCode)
        Me.gbOrderHead.Controls.Add(Me.lblForCustomer)
        Me.gbOrderHead.Controls.Add(Me.lblHBN)
        Me.gbOrderHead.Controls.Add(Me.lblHinweis)
        resources.ApplyResources(Me.gbOrderHead, "gbOrderHead")
        Me.gbOrderHead.Name = "gbOrderHead"
        Me.gbOrderHead.TabStop = False
        '
        'lnkScrappingDeclaration
        '
        resources.ApplyResources(Me.lnkScrappingDeclaration, "lnkScrappingDeclaration")
        Me.lnkScrappingDeclaration.Name = "lnkScrappingDeclaration"
        Me.lnkScrappingDeclaration.TabStop = True
        '
        'cbxScrapConfirmed
        '
        resources.ApplyResources(Me.cbxScrapConfirmed, "cbxScrapConfirmed")
        Me.cbxScrapConfirmed.Name = "cbxScrapConfirmed"
        Me.ToolTip1.SetToolTip(Me.cbxScrapConfirmed, resources.GetString("cbxScrapConfirmed.ToolTip"))
        Me.cbxScrapConfirmed.UseVisualStyleBackColor = False
        '
        'cbNaceCode
        '
        Me.cbNaceCode.FormattingEnabled = True
        resources.ApplyResources(Me.cbNaceCode, "cbNaceCode")
        Me.cbNaceCode.Name = "cbNaceCode"
        Me.ToolTip1.SetToolTip(Me.cbNaceCode, resources.GetString("cbNaceCode.ToolTip"))
        '
        'cbxDocuOnly
        '
        resources.ApplyResources(Me.cbxDocuOnly, "cbxDocuOnly")
        Me.cbxDocuOnly.Name = "cbxDocuOnly"
        Me.ToolTip1.SetToolTip(Me.cbxDocuOnly, resources.GetString("cbxDocuOnly.ToolTip"))
        Me.cbxDocuOnly.UseVisualStyleBackColor = False
        '
        'cbReturnReason
        '
        Me.cbReturnReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbReturnReason.FormattingEnabled = True
        resources.ApplyResources(Me.cbReturnReason, "cbReturnReason")
        Me.cbReturnReason.Name = "cbReturnReason"
        '
        'cbxCalculationOnly
        '
        resources.ApplyResources(Me.cbxCalculationOnly, "cbxCalculationOnly")
        Me.cbxCalculationOnly.Name = "cbxCalculationOnly"
        Me.ToolTip1.SetToolTip(Me.cbxCalculationOnly, resources.GetString("cbxCalculationOnly.ToolTip"))
        Me.cbxCalculationOnly.UseVisualStyleBackColor = True
        '
        'tbPridarixOrderNumber
        '
        resources.ApplyResources(Me.tbPridarixOrderNumber, "tbPridarixOrderNumber")
        Me.tbPridarixOrderNumber.Name = "tbPridarixOrderNumber"
        Me.tbPridarixOrderNumber.ReadOnly = True
        '
        'lblPridarixOrderNumber
        '
        resources.ApplyResources(Me.lblPridarixOrderNumber, "lblPridarixOrderNumber")
        Me.lblPridarixOrderNumber.Name = "lblPridarixOrderNumber"
        '
        'ndtpOrderDate
        '
        Me.ndtpOrderDate.ControlValue = New Date(2007, 7, 16, 12, 10, 33, 937)
        Me.ndtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.ndtpOrderDate, "ndtpOrderDate")
        Me.ndtpOrderDate.Name = "ndtpOrderDate"
        Me.ndtpOrderDate.NullText = Nothing
        Me.ndtpOrderDate.Value = New Date(2007, 7, 16, 12, 10, 33, 937)
        '
        'tbMatrixOrderNumber
        '
        resources.ApplyResources(Me.tbMatrixOrderNumber, "tbMatrixOrderNumber")
        Me.tbMatrixOrderNumber.Name = "tbMatrixOrderNumber"
        Me.tbMatrixOrderNumber.ReadOnly = True
        '
        'tbForCustomer
        '
        resources.ApplyResources(Me.tbForCustomer, "tbForCustomer")
        Me.tbForCustomer.Name = "tbForCustomer"
        '
        'tbQuoteRef
        '
        resources.ApplyResources(Me.tbQuoteRef, "tbQuoteRef")
        Me.tbQuoteRef.Name = "tbQuoteRef"
        '
        'lblReturnReason
        '
        resources.ApplyResources(Me.lblReturnReason, "lblReturnReason")
        Me.lblReturnReason.Name = "lblReturnReason"
        '
        'lblMatrixOrderNumber
        '
        resources.ApplyResources(Me.lblMatrixOrderNumber, "lblMatrixOrderNumber")
        Me.lblMatrixOrderNumber.Name = "lblMatrixOrderNumber"
        '
        'lblQuoteRef
        '
        resources.ApplyResources(Me.lblQuoteRef, "lblQuoteRef")
        Me.lblQuoteRef.Name = "lblQuoteRef"
        '
        'lblNaceCode
        '
        resources.ApplyResources(Me.lblNaceCode, "lblNaceCode")
        Me.lblNaceCode.Name = "lblNaceCode"
        '
        'lblForCustomer
        '
        resources.ApplyResources(Me.lblForCustomer, "lblForCustomer")
        Me.lblForCustomer.Name = "lblForCustomer"
        '
        'gbDeliveryAddress
        '
        Me.gbDeliveryAddress.Controls.Add(Me.adrDifferingDeliveryAddress)
        resources.ApplyResources(Me.gbDeliveryAddress, "gbDeliveryAddress")
        Me.gbDeliveryAddress.Name = "gbDeliveryAddress"
        Me.gbDeliveryAddress.TabStop = False
        '
        'adrDifferingDeliveryAddress
        '
        Me.adrDifferingDeliveryAddress.BackColor = System.Drawing.Color.Transparent
        Me.adrDifferingDeliveryAddress.DataSource = Nothing
        Me.adrDifferingDeliveryAddress.DefaultAddToAddressBook = False
        resources.ApplyResources(Me.adrDifferingDeliveryAddress, "adrDifferingDeliveryAddress")
        Me.adrDifferingDeliveryAddress.InternalAddDelete = False
        Me.adrDifferingDeliveryAddress.Name = "adrDifferingDeliveryAddress"
        Me.adrDifferingDeliveryAddress.ShowDetails = False
        Me.adrDifferingDeliveryAddress.Value = New System.Nullable(Of System.Guid)
        '
        'gbInstallations
        '
        Me.gbInstallations.Controls.Add(Me.btnDeleteInstallation)
        Me.gbInstallations.Controls.Add(Me.btnAddInstallation)
        Me.gbInstallations.Controls.Add(Me.lbInstallations)
        Me.gbInstallations.Controls.Add(Me.gbInstallationDetails)
        Me.gbInstallations.Controls.Add(Me.gbObjectAddress)
        Me.gbInstallations.Controls.Add(Me.lblInstallationNumber)
        resources.ApplyResources(Me.gbInstallations, "gbInstallations")
        Me.gbInstallations.Name = "gbInstallations"
        Me.gbInstallations.TabStop = False
        '
        'btnDeleteInstallation
        '
        resources.ApplyResources(Me.btnDeleteInstallation, "btnDeleteInstallation")
        Me.btnDeleteInstallation.Name = "btnDeleteInstallation"
        Me.btnDeleteInstallation.UseVisualStyleBackColor = True
        '
        'btnAddInstallation
        '
        resources.ApplyResources(Me.btnAddInstallation, "btnAddInstallation")
        Me.btnAddInstallation.Name = "btnAddInstallation"
        Me.btnAddInstallation.UseVisualStyleBackColor = True
        '
        'lbInstallations
        '
        Me.lbInstallations.FormattingEnabled = True
        resources.ApplyResources(Me.lbInstallations, "lbInstallations")
        Me.lbInstallations.Name = "lbInstallations"
        '
        'gbInstallationDetails
        '
        Me.gbInstallationDetails.Controls.Add(Me.ctlInstallation)
        resources.ApplyResources(Me.gbInstallationDetails, "gbInstallationDetails")
        Me.gbInstallationDetails.Name = "gbInstallationDetails"
        Me.gbInstallationDetails.TabStop = False
        '
        'ctlInstallation
        '
        Me.ctlInstallation.CheckSystemType = False
        Me.ctlInstallation.InEditMode = False
        Me.ctlInstallation.IsReadOnly = False
        resources.ApplyResources(Me.ctlInstallation, "ctlInstallation")
        Me.ctlInstallation.Name = "ctlInstallation"
        Me.ctlInstallation.ShowBuPanel = True
        Me.ctlInstallation.ShowEditButtons = True
        Me.ctlInstallation.ShowSiKaPanel = True
        Me.ctlInstallation.ShowSuppPanel = True
        '
        'gbObjectAddress
        '
        Me.gbObjectAddress.Controls.Add(Me.adrObject)
        resources.ApplyResources(Me.gbObjectAddress, "gbObjectAddress")
        Me.gbObjectAddress.Name = "gbObjectAddress"
        Me.gbObjectAddress.TabStop = False
        '
        'adrObject
        '
        Me.adrObject.BackColor = System.Drawing.Color.Transparent
        Me.adrObject.DataSource = Nothing
        Me.adrObject.DefaultAddToAddressBook = False
        resources.ApplyResources(Me.adrObject, "adrObject")
        Me.adrObject.InternalAddDelete = False
        Me.adrObject.Name = "adrObject"
        Me.adrObject.ShowDetails = True
        Me.adrObject.Value = New System.Nullable(Of System.Guid)
        '
        'lblInstallationNumber
        '
        resources.ApplyResources(Me.lblInstallationNumber, "lblInstallationNumber")
        Me.lblInstallationNumber.Name = "lblInstallationNumber"
        '
        'gbOrder
        '
        Me.gbOrder.Controls.Add(Me.gbOrderHead)
        Me.gbOrder.Controls.Add(Me.gbDeliveryAddress)
        resources.ApplyResources(Me.gbOrder, "gbOrder")
        Me.gbOrder.Name = "gbOrder"
        Me.gbOrder.TabStop = False
        '
        'clTop
        '
        Me.clTop.BackColor = System.Drawing.Color.AliceBlue
        Me.clTop.BackColor2 = System.Drawing.Color.LightSteelBlue
        Me.clTop.Controls.Add(Me.tsMerge)
        resources.ApplyResources(Me.clTop, "clTop")
        Me.clTop.ForeColor = System.Drawing.Color.Black
        Me.clTop.Name = "clTop"
        Me.clTop.TabStop = False
        '
        'tsMerge
        '
        Me.tsMerge.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDeleteOrder, Me.tsbCheckOrder, Me.tsbExcelExport})
        resources.ApplyResources(Me.tsMerge, "tsMerge")
        Me.tsMerge.Name = "tsMerge"
        '
        'tsbDeleteOrder
        '
        Me.tsbDeleteOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbDeleteOrder, "tsbDeleteOrder")
        Me.tsbDeleteOrder.Name = "tsbDeleteOrder"
        '
        'tsbCheckOrder
        '
        Me.tsbCheckOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbCheckOrder, "tsbCheckOrder")
        Me.tsbCheckOrder.Name = "tsbCheckOrder"
        '
        'tsbExcelExport
        '
        Me.tsbExcelExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tsbExcelExport, "tsbExcelExport")
        Me.tsbExcelExport.Name = "tsbExcelExport"
        '
        'lblEditor
        '
        resources.ApplyResources(Me.lblEditor, "lblEditor")
        Me.lblEditor.Name = "lblEditor"
        '
        'lblTurboampel
        '
        resources.ApplyResources(Me.lblTurboampel, "lblTurboampel")
        Me.lblTurboampel.Name = "lblTurboampel"
        '
        'lblTurboHeadline
        '
        resources.ApplyResources(Me.lblTurboHeadline, "lblTurboHeadline")
        Me.lblTurboHeadline.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblTurboHeadline.Name = "lblTurboHeadline"
        '
        'pbxTurbo
        '
        resources.ApplyResources(Me.pbxTurbo, "pbxTurbo")
        Me.pbxTurbo.Name = "pbxTurbo"
        Me.pbxTurbo.TabStop = False
        '
        'lblAnlage
        '
        resources.ApplyResources(Me.lblAnlage, "lblAnlage")
        Me.lblAnlage.Name = "lblAnlage"
        '
        'MainView_OrderHead
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pbxTurbo)
        Me.Controls.Add(Me.lblTurboHeadline)
        Me.Controls.Add(Me.lblEditor)
        Me.Controls.Add(Me.lblTurboampel)
        Me.Controls.Add(Me.lblAnlage)
        Me.Controls.Add(Me.clTop)
        Me.Controls.Add(Me.gbOrder)
        Me.Controls.Add(Me.gbInstallations)
        Me.Name = "MainView_OrderHead"
        Me.Controls.SetChildIndex(Me.gbInstallations, 0)
        Me.Controls.SetChildIndex(Me.gbOrder, 0)
        Me.Controls.SetChildIndex(Me.clTop, 0)
        Me.Controls.SetChildIndex(Me.lblAnlage, 0)
        Me.Controls.SetChildIndex(Me.lblTurboampel, 0)
        Me.Controls.SetChildIndex(Me.lblEditor, 0)
        Me.Controls.SetChildIndex(Me.lblTurboHeadline, 0)
        Me.Controls.SetChildIndex(Me.pbxTurbo, 0)
        Me.Controls.SetChildIndex(Me.LblViewTitle, 0)
        Me.gbOrderHead.ResumeLayout(False)
        Me.gbOrderHead.PerformLayout()
        Me.gbDeliveryAddress.ResumeLayout(False)
        Me.gbInstallations.ResumeLayout(False)
        Me.gbInstallations.PerformLayout()
        Me.gbInstallationDetails.ResumeLayout(False)
        Me.gbObjectAddress.ResumeLayout(False)
        Me.gbOrder.ResumeLayout(False)
        Me.clTop.ResumeLayout(False)
        Me.clTop.PerformLayout()
        Me.tsMerge.ResumeLayout(False)
        Me.tsMerge.PerformLayout()
        CType(Me.pbxTurbo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblKommission As System.Windows.Forms.Label
    Friend WithEvents lblHBN As System.Windows.Forms.Label
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents lblAuftragsdatum As System.Windows.Forms.Label
    Friend WithEvents tbKommission As System.Windows.Forms.TextBox
    Friend WithEvents tbHBN As System.Windows.Forms.TextBox
    Friend WithEvents tbHinweis As System.Windows.Forms.TextBox
    Friend WithEvents gbOrderHead As System.Windows.Forms.GroupBox
    Friend WithEvents gbInstallations As System.Windows.Forms.GroupBox
    Friend WithEvents lblInstallationNumber As System.Windows.Forms.Label
    Friend WithEvents lblMatrixOrderNumber As System.Windows.Forms.Label
    Friend WithEvents tbMatrixOrderNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblForCustomer As System.Windows.Forms.Label
    Friend WithEvents tbForCustomer As System.Windows.Forms.TextBox
    Friend WithEvents ndtpOrderDate As PRIDARIX.CyriVik.Controls.NullableDateTimePicker
    Friend WithEvents lbInstallations As System.Windows.Forms.ListBox
    Friend WithEvents gbInstallationDetails As System.Windows.Forms.GroupBox
    Friend WithEvents gbObjectAddress As System.Windows.Forms.GroupBox
    Friend WithEvents adrObject As PRIDARIX.CyriVik.Controls.Common.Address
    Friend WithEvents gbDeliveryAddress As System.Windows.Forms.GroupBox
    Friend WithEvents adrDifferingDeliveryAddress As PRIDARIX.CyriVik.Controls.Common.Address
    Friend WithEvents gbOrder As System.Windows.Forms.GroupBox
    Protected WithEvents clTop As PRIDARIX.CyriVik.AdvancedControls.ColorLabel
    Friend WithEvents lblEditor As System.Windows.Forms.Label
    Friend WithEvents tbPridarixOrderNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblPridarixOrderNumber As System.Windows.Forms.Label
    Friend WithEvents tsMerge As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAddInstallation As System.Windows.Forms.Button
    Public WithEvents ctlInstallation As PRIDARIX.CyriVik.Controls.Installation
    Friend WithEvents tsbDeleteOrder As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCheckOrder As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbExcelExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblTurboampel As System.Windows.Forms.Label
    Friend WithEvents lblTurboHeadline As System.Windows.Forms.Label
    Friend WithEvents pbxTurbo As System.Windows.Forms.PictureBox
    Friend WithEvents lblAnlage As System.Windows.Forms.Label
    Friend WithEvents cbxCalculationOnly As System.Windows.Forms.CheckBox
    Friend WithEvents tbQuoteRef As System.Windows.Forms.TextBox
    Friend WithEvents lblQuoteRef As System.Windows.Forms.Label
    Friend WithEvents cbReturnReason As System.Windows.Forms.ComboBox
    Friend WithEvents lblReturnReason As System.Windows.Forms.Label
    Friend WithEvents cbxDocuOnly As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cbNaceCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblNaceCode As System.Windows.Forms.Label
    Friend WithEvents btnDeleteInstallation As System.Windows.Forms.Button
    Friend WithEvents lnkScrappingDeclaration As System.Windows.Forms.LinkLabel
    Friend WithEvents cbxScrapConfirmed As System.Windows.Forms.CheckBox
End Class
