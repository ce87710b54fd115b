Namespace Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInstallationAttributes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmInstallationAttributes))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnTransfer = New System.Windows.Forms.Button()
        Me.tbConfiguredArticle = New System.Windows.Forms.TextBox()
        Me.cbValue = New System.Windows.Forms.ComboBox()
        Me.cbAttribute = New System.Windows.Forms.ComboBox()
        Me.lblConfigurationString = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.lblAttribute = New System.Windows.Forms.Label()
        Me.lblDivider = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnTransfer
        '
        resources.ApplyResources(Me.btnTransfer, "btnTransfer")
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.UseVisualStyleBackColor = True
        '
        'tbConfiguredArticle
        '
        resources.ApplyResources(Me.tbConfiguredArticle, "tbConfiguredArticle")
        Me.tbConfiguredArticle.Name = "tbConfiguredArticle"
        '
        'cbValue
        '
        resources.ApplyResources(Me.cbValue, "cbValue")
        Me.cbValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbValue.FormattingEnabled = True
        Me.cbValue.Name = "cbValue"
        '
        'cbAttribute
        '
        Me.cbAttribute.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbAttribute.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbAttribute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAttribute.FormattingEnabled = True
        resources.ApplyResources(Me.cbAttribute, "cbAttribute")
        Me.cbAttribute.Name = "cbAttribute"
        '
        'lblConfigurationString
        '
        resources.ApplyResources(Me.lblConfigurationString, "lblConfigurationString")
        Me.lblConfigurationString.Name = "lblConfigurationString"
        '
        'lblValue
        '
        resources.ApplyResources(Me.lblValue, "lblValue")
        Me.lblValue.Name = "lblValue"
        '
        'lblAttribute
        '
        resources.ApplyResources(Me.lblAttribute, "lblAttribute")
        Me.lblAttribute.Name = "lblAttribute"
        '
        'lblDivider
        '
        resources.ApplyResources(Me.lblDivider, "lblDivider")
        Me.lblDivider.Name = "lblDivider"
        '
        'FrmInstallationAttributes
        '
        Me.AcceptButton = Me.btnTransfer
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.tbConfiguredArticle)
        Me.Controls.Add(Me.cbValue)
        Me.Controls.Add(Me.cbAttribute)
        Me.Controls.Add(Me.lblConfigurationString)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.lblAttribute)
        Me.Controls.Add(Me.lblDivider)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnTransfer)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInstallationAttributes"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents tbConfiguredArticle As System.Windows.Forms.TextBox
    Friend WithEvents cbValue As System.Windows.Forms.ComboBox
    Friend WithEvents cbAttribute As System.Windows.Forms.ComboBox
    Friend WithEvents lblConfigurationString As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblAttribute As System.Windows.Forms.Label
    Friend WithEvents lblDivider As System.Windows.Forms.Label
End Class
End Namespace
