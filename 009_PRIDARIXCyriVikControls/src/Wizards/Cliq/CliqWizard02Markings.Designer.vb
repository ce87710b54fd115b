Namespace Wizards.Cliq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CliqWizard02Markings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CliqWizard02Markings))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblSchlNr = New System.Windows.Forms.Label()
        Me.lblInstNo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbType = New System.Windows.Forms.ComboBox()
        Me.btnPlus = New System.Windows.Forms.Button()
        Me.cbMarkingKeys = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.cbMarkingCyls = New System.Windows.Forms.ComboBox()
        Me.btnQRcode = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSchlNr
        '
        resources.ApplyResources(Me.lblSchlNr, "lblSchlNr")
        Me.lblSchlNr.BackColor = System.Drawing.SystemColors.Control
        Me.lblSchlNr.Name = "lblSchlNr"
        '
        'lblInstNo
        '
        resources.ApplyResources(Me.lblInstNo, "lblInstNo")
        Me.lblInstNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstNo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblInstNo.Name = "lblInstNo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Name = "Label1"
        '
        'cbType
        '
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.FormattingEnabled = True
        resources.ApplyResources(Me.cbType, "cbType")
        Me.cbType.Name = "cbType"
        '
        'btnPlus
        '
        resources.ApplyResources(Me.btnPlus, "btnPlus")
        Me.btnPlus.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.Overlay_ok
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.UseVisualStyleBackColor = True
        '
        'cbMarkingKeys
        '
        Me.cbMarkingKeys.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbMarkingKeys.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbMarkingKeys.FormattingEnabled = True
        resources.ApplyResources(Me.cbMarkingKeys, "cbMarkingKeys")
        Me.cbMarkingKeys.Name = "cbMarkingKeys"
        Me.cbMarkingKeys.Sorted = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.EnableHeadersVisualStyles = False
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.RowHeadersVisible = False
        '
        'cbMarkingCyls
        '
        Me.cbMarkingCyls.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbMarkingCyls.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbMarkingCyls.FormattingEnabled = True
        resources.ApplyResources(Me.cbMarkingCyls, "cbMarkingCyls")
        Me.cbMarkingCyls.Name = "cbMarkingCyls"
        Me.cbMarkingCyls.Sorted = True
        '
        'btnQRcode
        '
        resources.ApplyResources(Me.btnQRcode, "btnQRcode")
        Me.btnQRcode.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.QR_close
        Me.btnQRcode.Name = "btnQRcode"
        Me.btnQRcode.UseVisualStyleBackColor = True
        '
        'CliqWizard02Markings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnQRcode)
        Me.Controls.Add(Me.cbMarkingCyls)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.cbMarkingKeys)
        Me.Controls.Add(Me.btnPlus)
        Me.Controls.Add(Me.cbType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSchlNr)
        Me.Controls.Add(Me.lblInstNo)
        Me.Name = "CliqWizard02Markings"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSchlNr As System.Windows.Forms.Label
    Friend WithEvents lblInstNo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbType As System.Windows.Forms.ComboBox
    Friend WithEvents btnPlus As System.Windows.Forms.Button
    Friend WithEvents cbMarkingKeys As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cbMarkingCyls As System.Windows.Forms.ComboBox
    Friend WithEvents btnQRcode As System.Windows.Forms.Button

End Class
End Namespace
