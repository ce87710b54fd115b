<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoFill
    Inherits PRIDARIX.CyriVik.Controls.CyriVikFormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoFill))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbIncrementPosition = New System.Windows.Forms.GroupBox()
        Me.rbIncCustomPosition = New System.Windows.Forms.RadioButton()
        Me.rbIncBeforeText = New System.Windows.Forms.RadioButton()
        Me.rbIncAfterText = New System.Windows.Forms.RadioButton()
        Me.gbFillMode = New System.Windows.Forms.GroupBox()
        Me.rbFillSelectedLines = New System.Windows.Forms.RadioButton()
        Me.rbFromCurrentLine = New System.Windows.Forms.RadioButton()
        Me.rbFillAllLines = New System.Windows.Forms.RadioButton()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbFillValues = New System.Windows.Forms.GroupBox()
        Me.nudIncrementStep = New System.Windows.Forms.NumericUpDown()
        Me.lblIncrementStep = New System.Windows.Forms.Label()
        Me.nudIncrementStart = New System.Windows.Forms.NumericUpDown()
        Me.lblIncrementStart = New System.Windows.Forms.Label()
        Me.cbInsertIncrement = New System.Windows.Forms.CheckBox()
        Me.cbxFillValue = New System.Windows.Forms.ComboBox()
        Me.lblFillWith = New System.Windows.Forms.Label()
        Me.gbColumns = New System.Windows.Forms.GroupBox()
        Me.pnlColumns = New System.Windows.Forms.Panel()
        Me.gbPreview = New System.Windows.Forms.GroupBox()
        Me.btnRefreshPreview = New System.Windows.Forms.Button()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.dgvPreview = New PRIDARIX.CyriVik.Controls.PridarixDataGridView()
        Me.colPreview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbIncrementPosition.SuspendLayout()
        Me.gbFillMode.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.gbFillValues.SuspendLayout()
        CType(Me.nudIncrementStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIncrementStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbColumns.SuspendLayout()
        Me.gbPreview.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        CType(Me.dgvPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbIncrementPosition
        '
        resources.ApplyResources(Me.gbIncrementPosition, "gbIncrementPosition")
        Me.gbIncrementPosition.Controls.Add(Me.rbIncCustomPosition)
        Me.gbIncrementPosition.Controls.Add(Me.rbIncBeforeText)
        Me.gbIncrementPosition.Controls.Add(Me.rbIncAfterText)
        Me.gbIncrementPosition.Name = "gbIncrementPosition"
        Me.gbIncrementPosition.TabStop = False
        '
        'rbIncCustomPosition
        '
        resources.ApplyResources(Me.rbIncCustomPosition, "rbIncCustomPosition")
        Me.rbIncCustomPosition.Name = "rbIncCustomPosition"
        Me.rbIncCustomPosition.TabStop = True
        Me.rbIncCustomPosition.UseVisualStyleBackColor = True
        '
        'rbIncBeforeText
        '
        resources.ApplyResources(Me.rbIncBeforeText, "rbIncBeforeText")
        Me.rbIncBeforeText.Name = "rbIncBeforeText"
        Me.rbIncBeforeText.TabStop = True
        Me.rbIncBeforeText.UseVisualStyleBackColor = True
        '
        'rbIncAfterText
        '
        resources.ApplyResources(Me.rbIncAfterText, "rbIncAfterText")
        Me.rbIncAfterText.Checked = True
        Me.rbIncAfterText.Name = "rbIncAfterText"
        Me.rbIncAfterText.TabStop = True
        Me.rbIncAfterText.UseVisualStyleBackColor = True
        '
        'gbFillMode
        '
        resources.ApplyResources(Me.gbFillMode, "gbFillMode")
        Me.gbFillMode.Controls.Add(Me.rbFillSelectedLines)
        Me.gbFillMode.Controls.Add(Me.rbFromCurrentLine)
        Me.gbFillMode.Controls.Add(Me.rbFillAllLines)
        Me.gbFillMode.Name = "gbFillMode"
        Me.gbFillMode.TabStop = False
        '
        'rbFillSelectedLines
        '
        resources.ApplyResources(Me.rbFillSelectedLines, "rbFillSelectedLines")
        Me.rbFillSelectedLines.Name = "rbFillSelectedLines"
        Me.rbFillSelectedLines.TabStop = True
        Me.rbFillSelectedLines.UseVisualStyleBackColor = True
        '
        'rbFromCurrentLine
        '
        resources.ApplyResources(Me.rbFromCurrentLine, "rbFromCurrentLine")
        Me.rbFromCurrentLine.Name = "rbFromCurrentLine"
        Me.rbFromCurrentLine.TabStop = True
        Me.rbFromCurrentLine.UseVisualStyleBackColor = True
        '
        'rbFillAllLines
        '
        resources.ApplyResources(Me.rbFillAllLines, "rbFillAllLines")
        Me.rbFillAllLines.Checked = True
        Me.rbFillAllLines.Name = "rbFillAllLines"
        Me.rbFillAllLines.TabStop = True
        Me.rbFillAllLines.UseVisualStyleBackColor = True
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.lblHint)
        Me.pnlButton.Controls.Add(Me.btnOK)
        Me.pnlButton.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.pnlButton, "pnlButton")
        Me.pnlButton.Name = "pnlButton"
        '
        'lblHint
        '
        resources.ApplyResources(Me.lblHint, "lblHint")
        Me.lblHint.ForeColor = System.Drawing.Color.Red
        Me.lblHint.Name = "lblHint"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gbFillValues
        '
        Me.gbFillValues.Controls.Add(Me.nudIncrementStep)
        Me.gbFillValues.Controls.Add(Me.lblIncrementStep)
        Me.gbFillValues.Controls.Add(Me.nudIncrementStart)
        Me.gbFillValues.Controls.Add(Me.lblIncrementStart)
        Me.gbFillValues.Controls.Add(Me.cbInsertIncrement)
        Me.gbFillValues.Controls.Add(Me.cbxFillValue)
        Me.gbFillValues.Controls.Add(Me.lblFillWith)
        resources.ApplyResources(Me.gbFillValues, "gbFillValues")
        Me.gbFillValues.Name = "gbFillValues"
        Me.gbFillValues.TabStop = False
        '
        'nudIncrementStep
        '
        resources.ApplyResources(Me.nudIncrementStep, "nudIncrementStep")
        Me.nudIncrementStep.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudIncrementStep.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.nudIncrementStep.Name = "nudIncrementStep"
        Me.nudIncrementStep.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblIncrementStep
        '
        resources.ApplyResources(Me.lblIncrementStep, "lblIncrementStep")
        Me.lblIncrementStep.Name = "lblIncrementStep"
        '
        'nudIncrementStart
        '
        resources.ApplyResources(Me.nudIncrementStart, "nudIncrementStart")
        Me.nudIncrementStart.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudIncrementStart.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.nudIncrementStart.Name = "nudIncrementStart"
        Me.nudIncrementStart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblIncrementStart
        '
        resources.ApplyResources(Me.lblIncrementStart, "lblIncrementStart")
        Me.lblIncrementStart.Name = "lblIncrementStart"
        '
        'cbInsertIncrement
        '
        resources.ApplyResources(Me.cbInsertIncrement, "cbInsertIncrement")
        Me.cbInsertIncrement.Checked = True
        Me.cbInsertIncrement.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbInsertIncrement.Name = "cbInsertIncrement"
        Me.cbInsertIncrement.UseVisualStyleBackColor = True
        '
        'cbxFillValue
        '
        resources.ApplyResources(Me.cbxFillValue, "cbxFillValue")
        Me.cbxFillValue.FormattingEnabled = True
        Me.cbxFillValue.Name = "cbxFillValue"
        '
        'lblFillWith
        '
        resources.ApplyResources(Me.lblFillWith, "lblFillWith")
        Me.lblFillWith.Name = "lblFillWith"
        '
        'gbColumns
        '
        resources.ApplyResources(Me.gbColumns, "gbColumns")
        Me.gbColumns.Controls.Add(Me.pnlColumns)
        Me.gbColumns.Name = "gbColumns"
        Me.gbColumns.TabStop = False
        '
        'pnlColumns
        '
        resources.ApplyResources(Me.pnlColumns, "pnlColumns")
        Me.pnlColumns.Name = "pnlColumns"
        '
        'gbPreview
        '
        resources.ApplyResources(Me.gbPreview, "gbPreview")
        Me.gbPreview.Controls.Add(Me.btnRefreshPreview)
        Me.gbPreview.Controls.Add(Me.pnlPreview)
        Me.gbPreview.Name = "gbPreview"
        Me.gbPreview.TabStop = False
        '
        'btnRefreshPreview
        '
        resources.ApplyResources(Me.btnRefreshPreview, "btnRefreshPreview")
        Me.btnRefreshPreview.Name = "btnRefreshPreview"
        Me.btnRefreshPreview.UseVisualStyleBackColor = True
        '
        'pnlPreview
        '
        resources.ApplyResources(Me.pnlPreview, "pnlPreview")
        Me.pnlPreview.BackColor = System.Drawing.SystemColors.Window
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPreview.Controls.Add(Me.dgvPreview)
        Me.pnlPreview.Name = "pnlPreview"
        '
        'dgvPreview
        '
        Me.dgvPreview.AllowUserToAddRows = False
        Me.dgvPreview.AllowUserToDeleteRows = False
        Me.dgvPreview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvPreview.BackgroundColor = System.Drawing.Color.White
        Me.dgvPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPreview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPreview.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPreview})
        resources.ApplyResources(Me.dgvPreview, "dgvPreview")
        Me.dgvPreview.Name = "dgvPreview"
        Me.dgvPreview.RowHeadersVisible = False
        Me.dgvPreview.ShowCellErrors = False
        Me.dgvPreview.ShowCellToolTips = False
        Me.dgvPreview.ShowEditingIcon = False
        Me.dgvPreview.ShowRowErrors = False
        '
        'colPreview
        '
        Me.colPreview.Name = "colPreview"
        Me.colPreview.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        resources.ApplyResources(Me.colPreview, "colPreview")
        '
        'frmAutoFill
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.gbIncrementPosition)
        Me.Controls.Add(Me.gbFillMode)
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.gbFillValues)
        Me.Controls.Add(Me.gbColumns)
        Me.Controls.Add(Me.gbPreview)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoFill"
        Me.gbIncrementPosition.ResumeLayout(False)
        Me.gbIncrementPosition.PerformLayout()
        Me.gbFillMode.ResumeLayout(False)
        Me.gbFillMode.PerformLayout()
        Me.pnlButton.ResumeLayout(False)
        Me.pnlButton.PerformLayout()
        Me.gbFillValues.ResumeLayout(False)
        Me.gbFillValues.PerformLayout()
        CType(Me.nudIncrementStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIncrementStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbColumns.ResumeLayout(False)
        Me.gbPreview.ResumeLayout(False)
        Me.pnlPreview.ResumeLayout(False)
        CType(Me.dgvPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbPreview As System.Windows.Forms.GroupBox
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gbColumns As System.Windows.Forms.GroupBox
    Friend WithEvents pnlColumns As System.Windows.Forms.Panel
    Friend WithEvents btnRefreshPreview As System.Windows.Forms.Button
    Friend WithEvents pnlPreview As System.Windows.Forms.Panel
    Friend WithEvents gbFillValues As System.Windows.Forms.GroupBox
    Friend WithEvents nudIncrementStep As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblIncrementStep As System.Windows.Forms.Label
    Friend WithEvents nudIncrementStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblIncrementStart As System.Windows.Forms.Label
    Friend WithEvents cbInsertIncrement As System.Windows.Forms.CheckBox
    Friend WithEvents cbxFillValue As System.Windows.Forms.ComboBox
    Friend WithEvents lblFillWith As System.Windows.Forms.Label
    Friend WithEvents gbFillMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbFillSelectedLines As System.Windows.Forms.RadioButton
    Friend WithEvents rbFromCurrentLine As System.Windows.Forms.RadioButton
    Friend WithEvents rbFillAllLines As System.Windows.Forms.RadioButton
    Friend WithEvents gbIncrementPosition As System.Windows.Forms.GroupBox
    Friend WithEvents rbIncCustomPosition As System.Windows.Forms.RadioButton
    Friend WithEvents rbIncBeforeText As System.Windows.Forms.RadioButton
    Friend WithEvents rbIncAfterText As System.Windows.Forms.RadioButton
    Friend WithEvents dgvPreview As PridarixDataGridView
    Friend WithEvents colPreview As DataGridViewTextBoxColumn
    Friend WithEvents lblHint As Label
End Class
