Namespace Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultipleNewEGroups
  Inherits System.Windows.Forms.Form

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMultipleNewEGroups))
    Me.lblNumberOfGroups = New System.Windows.Forms.Label()
    Me.lblDescriptonPatternGroups = New System.Windows.Forms.Label()
    Me.lblNumberOfKeys = New System.Windows.Forms.Label()
    Me.lblDescriptionPatternKeys = New System.Windows.Forms.Label()
    Me.lblHeadlineGroups = New System.Windows.Forms.Label()
    Me.lblHeadlineKeys = New System.Windows.Forms.Label()
    Me.lblArticleKeys = New System.Windows.Forms.Label()
    Me.nudNumberOfGroups = New System.Windows.Forms.NumericUpDown()
    Me.nudNumberOfKeys = New System.Windows.Forms.NumericUpDown()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnSubmitt = New System.Windows.Forms.Button()
    Me.txtDescriptionPatternGroups = New System.Windows.Forms.TextBox()
    Me.txtSuffixGroup = New System.Windows.Forms.TextBox()
    Me.lblDescriptionPreviewGroups = New System.Windows.Forms.Label()
    Me.txtDescriptionPatternKeys = New System.Windows.Forms.TextBox()
    Me.txtSuffixKeys = New System.Windows.Forms.TextBox()
    Me.grbPreview = New System.Windows.Forms.GroupBox()
    Me.grbMarking = New System.Windows.Forms.GroupBox()
    Me.lblMarkingPreview = New System.Windows.Forms.Label()
    Me.grbDescription = New System.Windows.Forms.GroupBox()
    Me.txtArticle = New System.Windows.Forms.TextBox()
    Me.lblMarkingPatternKeys = New System.Windows.Forms.Label()
    Me.txtMarkingPatternKeys = New System.Windows.Forms.TextBox()
    Me.ttpMarkingError = New System.Windows.Forms.ToolTip(Me.components)
    Me.llbDetails = New System.Windows.Forms.LinkLabel()
    CType(Me.nudNumberOfGroups, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudNumberOfKeys, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grbPreview.SuspendLayout()
    Me.grbMarking.SuspendLayout()
    Me.grbDescription.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblNumberOfGroups
    '
    resources.ApplyResources(Me.lblNumberOfGroups, "lblNumberOfGroups")
    Me.lblNumberOfGroups.Name = "lblNumberOfGroups"
    '
    'lblDescriptonPatternGroups
    '
    resources.ApplyResources(Me.lblDescriptonPatternGroups, "lblDescriptonPatternGroups")
    Me.lblDescriptonPatternGroups.Name = "lblDescriptonPatternGroups"
    '
    'lblNumberOfKeys
    '
    resources.ApplyResources(Me.lblNumberOfKeys, "lblNumberOfKeys")
    Me.lblNumberOfKeys.Name = "lblNumberOfKeys"
    '
    'lblDescriptionPatternKeys
    '
    resources.ApplyResources(Me.lblDescriptionPatternKeys, "lblDescriptionPatternKeys")
    Me.lblDescriptionPatternKeys.Name = "lblDescriptionPatternKeys"
    '
    'lblHeadlineGroups
    '
    resources.ApplyResources(Me.lblHeadlineGroups, "lblHeadlineGroups")
    Me.lblHeadlineGroups.BackColor = System.Drawing.SystemColors.Control
    Me.lblHeadlineGroups.ForeColor = System.Drawing.SystemColors.Highlight
    Me.lblHeadlineGroups.Name = "lblHeadlineGroups"
    '
    'lblHeadlineKeys
    '
    resources.ApplyResources(Me.lblHeadlineKeys, "lblHeadlineKeys")
    Me.lblHeadlineKeys.BackColor = System.Drawing.SystemColors.Control
    Me.lblHeadlineKeys.ForeColor = System.Drawing.SystemColors.Highlight
    Me.lblHeadlineKeys.Name = "lblHeadlineKeys"
    '
    'lblArticleKeys
    '
    resources.ApplyResources(Me.lblArticleKeys, "lblArticleKeys")
    Me.lblArticleKeys.Name = "lblArticleKeys"
    '
    'nudNumberOfGroups
    '
    resources.ApplyResources(Me.nudNumberOfGroups, "nudNumberOfGroups")
    Me.nudNumberOfGroups.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudNumberOfGroups.Name = "nudNumberOfGroups"
    Me.nudNumberOfGroups.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'nudNumberOfKeys
    '
    resources.ApplyResources(Me.nudNumberOfKeys, "nudNumberOfKeys")
    Me.nudNumberOfKeys.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
    Me.nudNumberOfKeys.Name = "nudNumberOfKeys"
    '
    'btnCancel
    '
    resources.ApplyResources(Me.btnCancel, "btnCancel")
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnSubmitt
    '
    resources.ApplyResources(Me.btnSubmitt, "btnSubmitt")
    Me.btnSubmitt.Name = "btnSubmitt"
    Me.btnSubmitt.UseVisualStyleBackColor = True
    '
    'txtDescriptionPatternGroups
    '
    resources.ApplyResources(Me.txtDescriptionPatternGroups, "txtDescriptionPatternGroups")
    Me.txtDescriptionPatternGroups.Name = "txtDescriptionPatternGroups"
    '
    'txtSuffixGroup
    '
    resources.ApplyResources(Me.txtSuffixGroup, "txtSuffixGroup")
    Me.txtSuffixGroup.Name = "txtSuffixGroup"
    '
    'lblDescriptionPreviewGroups
    '
    resources.ApplyResources(Me.lblDescriptionPreviewGroups, "lblDescriptionPreviewGroups")
    Me.lblDescriptionPreviewGroups.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblDescriptionPreviewGroups.Name = "lblDescriptionPreviewGroups"
    '
    'txtDescriptionPatternKeys
    '
    resources.ApplyResources(Me.txtDescriptionPatternKeys, "txtDescriptionPatternKeys")
    Me.txtDescriptionPatternKeys.Name = "txtDescriptionPatternKeys"
    '
    'txtSuffixKeys
    '
    resources.ApplyResources(Me.txtSuffixKeys, "txtSuffixKeys")
    Me.txtSuffixKeys.Name = "txtSuffixKeys"
    '
    'grbPreview
    '
    resources.ApplyResources(Me.grbPreview, "grbPreview")
    Me.grbPreview.Controls.Add(Me.grbMarking)
    Me.grbPreview.Controls.Add(Me.grbDescription)
    Me.grbPreview.ForeColor = System.Drawing.SystemColors.Highlight
    Me.grbPreview.Name = "grbPreview"
    Me.grbPreview.TabStop = False
    '
    'grbMarking
    '
    resources.ApplyResources(Me.grbMarking, "grbMarking")
    Me.grbMarking.Controls.Add(Me.lblMarkingPreview)
    Me.grbMarking.ForeColor = System.Drawing.SystemColors.Highlight
    Me.grbMarking.Name = "grbMarking"
    Me.grbMarking.TabStop = False
    '
    'lblMarkingPreview
    '
    resources.ApplyResources(Me.lblMarkingPreview, "lblMarkingPreview")
    Me.lblMarkingPreview.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblMarkingPreview.Name = "lblMarkingPreview"
    '
    'grbDescription
    '
    resources.ApplyResources(Me.grbDescription, "grbDescription")
    Me.grbDescription.Controls.Add(Me.lblDescriptionPreviewGroups)
    Me.grbDescription.ForeColor = System.Drawing.SystemColors.Highlight
    Me.grbDescription.Name = "grbDescription"
    Me.grbDescription.TabStop = False
    '
    'txtArticle
    '
    resources.ApplyResources(Me.txtArticle, "txtArticle")
    Me.txtArticle.Name = "txtArticle"
    '
    'lblMarkingPatternKeys
    '
    resources.ApplyResources(Me.lblMarkingPatternKeys, "lblMarkingPatternKeys")
    Me.lblMarkingPatternKeys.Name = "lblMarkingPatternKeys"
    '
    'txtMarkingPatternKeys
    '
    resources.ApplyResources(Me.txtMarkingPatternKeys, "txtMarkingPatternKeys")
    Me.txtMarkingPatternKeys.Name = "txtMarkingPatternKeys"
    '
    'llbDetails
    '
    resources.ApplyResources(Me.llbDetails, "llbDetails")
    Me.llbDetails.LinkColor = System.Drawing.SystemColors.Highlight
    Me.llbDetails.Name = "llbDetails"
    Me.llbDetails.TabStop = True
    '
    'frmMultipleNewEGroups
    '
    Me.AcceptButton = Me.btnSubmitt
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.Controls.Add(Me.llbDetails)
    Me.Controls.Add(Me.grbPreview)
    Me.Controls.Add(Me.txtSuffixKeys)
    Me.Controls.Add(Me.txtSuffixGroup)
    Me.Controls.Add(Me.txtArticle)
    Me.Controls.Add(Me.txtMarkingPatternKeys)
    Me.Controls.Add(Me.txtDescriptionPatternKeys)
    Me.Controls.Add(Me.txtDescriptionPatternGroups)
    Me.Controls.Add(Me.btnSubmitt)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.nudNumberOfKeys)
    Me.Controls.Add(Me.nudNumberOfGroups)
    Me.Controls.Add(Me.lblHeadlineKeys)
    Me.Controls.Add(Me.lblHeadlineGroups)
    Me.Controls.Add(Me.lblMarkingPatternKeys)
    Me.Controls.Add(Me.lblArticleKeys)
    Me.Controls.Add(Me.lblDescriptionPatternKeys)
    Me.Controls.Add(Me.lblNumberOfKeys)
    Me.Controls.Add(Me.lblDescriptonPatternGroups)
    Me.Controls.Add(Me.lblNumberOfGroups)
    Me.Name = "frmMultipleNewEGroups"
    Me.TopMost = True
    CType(Me.nudNumberOfGroups, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudNumberOfKeys, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grbPreview.ResumeLayout(False)
    Me.grbMarking.ResumeLayout(False)
    Me.grbMarking.PerformLayout()
    Me.grbDescription.ResumeLayout(False)
    Me.grbDescription.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblNumberOfGroups As System.Windows.Forms.Label
  Friend WithEvents lblDescriptonPatternGroups As System.Windows.Forms.Label
  Friend WithEvents lblNumberOfKeys As System.Windows.Forms.Label
  Friend WithEvents lblDescriptionPatternKeys As System.Windows.Forms.Label
  Friend WithEvents lblHeadlineGroups As System.Windows.Forms.Label
  Friend WithEvents lblHeadlineKeys As System.Windows.Forms.Label
  Friend WithEvents lblArticleKeys As System.Windows.Forms.Label
  Friend WithEvents nudNumberOfGroups As System.Windows.Forms.NumericUpDown
  Friend WithEvents nudNumberOfKeys As System.Windows.Forms.NumericUpDown
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnSubmitt As System.Windows.Forms.Button
  Friend WithEvents txtDescriptionPatternGroups As System.Windows.Forms.TextBox
  Friend WithEvents txtSuffixGroup As System.Windows.Forms.TextBox
  Friend WithEvents lblDescriptionPreviewGroups As System.Windows.Forms.Label
  Friend WithEvents txtDescriptionPatternKeys As System.Windows.Forms.TextBox
  Friend WithEvents txtSuffixKeys As System.Windows.Forms.TextBox
  Friend WithEvents grbPreview As System.Windows.Forms.GroupBox
  Friend WithEvents txtArticle As System.Windows.Forms.TextBox
  Friend WithEvents lblMarkingPatternKeys As System.Windows.Forms.Label
  Friend WithEvents txtMarkingPatternKeys As System.Windows.Forms.TextBox
  Friend WithEvents lblMarkingPreview As System.Windows.Forms.Label
  Friend WithEvents grbMarking As System.Windows.Forms.GroupBox
  Friend WithEvents grbDescription As System.Windows.Forms.GroupBox
  Friend WithEvents ttpMarkingError As System.Windows.Forms.ToolTip
  Friend WithEvents llbDetails As System.Windows.Forms.LinkLabel
End Class
End Namespace
