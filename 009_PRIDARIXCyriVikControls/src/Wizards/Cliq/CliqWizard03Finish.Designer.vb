Namespace Wizards.Cliq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CliqWizard03Finish
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CliqWizard03Finish))
        Me.lblInstNo = New System.Windows.Forms.Label()
        Me.pbSika = New System.Windows.Forms.PictureBox()
        Me.btnImportSika = New System.Windows.Forms.Button()
        Me.btnReadFromCard = New System.Windows.Forms.Button()
        Me.txtHBN = New System.Windows.Forms.TextBox()
        Me.txtKommission = New System.Windows.Forms.TextBox()
        Me.lblHBN = New System.Windows.Forms.Label()
        Me.lblKommission = New System.Windows.Forms.Label()
        Me.lblSika = New System.Windows.Forms.Label()
        Me.lnkScrappingDeclaration = New System.Windows.Forms.LinkLabel()
        Me.cbxScrapConfirmed = New System.Windows.Forms.CheckBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cbReturnReason = New System.Windows.Forms.ComboBox()
        Me.lblReturnReason = New System.Windows.Forms.Label()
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
        'lblSika
        '
        resources.ApplyResources(Me.lblSika, "lblSika")
        Me.lblSika.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblSika.Name = "lblSika"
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
        Me.cbxScrapConfirmed.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'cbReturnReason
        '
        Me.cbReturnReason.DisplayMember = "Value"
        Me.cbReturnReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbReturnReason, "cbReturnReason")
        Me.cbReturnReason.Name = "cbReturnReason"
        Me.cbReturnReason.ValueMember = "Key"
        '
        'lblReturnReason
        '
        resources.ApplyResources(Me.lblReturnReason, "lblReturnReason")
        Me.lblReturnReason.Name = "lblReturnReason"
        '
        'CliqWizard03Finish
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblReturnReason)
        Me.Controls.Add(Me.lnkScrappingDeclaration)
        Me.Controls.Add(Me.cbxScrapConfirmed)
        Me.Controls.Add(Me.lblSika)
        Me.Controls.Add(Me.pbSika)
        Me.Controls.Add(Me.btnImportSika)
        Me.Controls.Add(Me.btnReadFromCard)
        Me.Controls.Add(Me.txtHBN)
        Me.Controls.Add(Me.txtKommission)
        Me.Controls.Add(Me.lblHBN)
        Me.Controls.Add(Me.lblKommission)
        Me.Controls.Add(Me.lblInstNo)
        Me.Controls.Add(Me.cbReturnReason)
        Me.Name = "CliqWizard03Finish"
        CType(Me.pbSika, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInstNo As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pbSika As System.Windows.Forms.PictureBox
    Friend WithEvents btnImportSika As System.Windows.Forms.Button
    Friend WithEvents btnReadFromCard As System.Windows.Forms.Button
    Friend WithEvents txtHBN As System.Windows.Forms.TextBox
    Friend WithEvents txtKommission As System.Windows.Forms.TextBox
    Friend WithEvents lblHBN As System.Windows.Forms.Label
    Friend WithEvents lblKommission As System.Windows.Forms.Label
    Friend WithEvents lblSika As System.Windows.Forms.Label
    Friend WithEvents lnkScrappingDeclaration As System.Windows.Forms.LinkLabel
    Friend WithEvents cbxScrapConfirmed As System.Windows.Forms.CheckBox
    Friend WithEvents cbReturnReason As System.Windows.Forms.ComboBox
    Friend WithEvents lblReturnReason As System.Windows.Forms.Label

End Class
End Namespace
