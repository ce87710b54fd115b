<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConfiguratorObject
    Inherits PRIDARIX.CyriVik.Controls.CyriVikControlBase

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfiguratorObject))
        Me.btnTransfer = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tbConfiguredArticle = New System.Windows.Forms.TextBox()
        Me.cbArticle = New System.Windows.Forms.ComboBox()
        Me.lblConfiguredArticle = New System.Windows.Forms.Label()
        Me.lblArticle = New System.Windows.Forms.Label()
        Me.pnlAttributes = New System.Windows.Forms.Panel()
        Me.lblAttributes = New System.Windows.Forms.Label()
        Me.ttTheToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSaveShortCut = New System.Windows.Forms.Button()
        Me.tlpButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlSetDefaults = New System.Windows.Forms.Panel()
        Me.btnSetDefaults = New System.Windows.Forms.Button()
        Me.tlpButtons.SuspendLayout()
        Me.pnlSetDefaults.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnTransfer
        '
        resources.ApplyResources(Me.btnTransfer, "btnTransfer")
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'tbConfiguredArticle
        '
        resources.ApplyResources(Me.tbConfiguredArticle, "tbConfiguredArticle")
        Me.tbConfiguredArticle.Name = "tbConfiguredArticle"
        Me.tbConfiguredArticle.ReadOnly = True
        '
        'cbArticle
        '
        resources.ApplyResources(Me.cbArticle, "cbArticle")
        Me.cbArticle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbArticle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbArticle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArticle.FormattingEnabled = True
        Me.cbArticle.Name = "cbArticle"
        '
        'lblConfiguredArticle
        '
        resources.ApplyResources(Me.lblConfiguredArticle, "lblConfiguredArticle")
        Me.lblConfiguredArticle.Name = "lblConfiguredArticle"
        '
        'lblArticle
        '
        resources.ApplyResources(Me.lblArticle, "lblArticle")
        Me.lblArticle.Name = "lblArticle"
        '
        'pnlAttributes
        '
        resources.ApplyResources(Me.pnlAttributes, "pnlAttributes")
        Me.pnlAttributes.Name = "pnlAttributes"
        '
        'lblAttributes
        '
        resources.ApplyResources(Me.lblAttributes, "lblAttributes")
        Me.lblAttributes.Name = "lblAttributes"
        '
        'btnSaveShortCut
        '
        resources.ApplyResources(Me.btnSaveShortCut, "btnSaveShortCut")
        Me.btnSaveShortCut.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSaveShortCut.Image = My.Resources.Resources.CreateShortCut
        Me.btnSaveShortCut.Name = "btnSaveShortCut"
        Me.ttTheToolTip.SetToolTip(Me.btnSaveShortCut, resources.GetString("btnSaveShortCut.ToolTip"))
        Me.btnSaveShortCut.UseVisualStyleBackColor = True
        '
        'tlpButtons
        '
        resources.ApplyResources(Me.tlpButtons, "tlpButtons")
        Me.tlpButtons.Controls.Add(Me.btnCancel, 2, 0)
        Me.tlpButtons.Controls.Add(Me.btnTransfer, 1, 0)
        Me.tlpButtons.Name = "tlpButtons"
        '
        'pnlSetDefaults
        '
        resources.ApplyResources(Me.pnlSetDefaults, "pnlSetDefaults")
        Me.pnlSetDefaults.Controls.Add(Me.btnSetDefaults)
        Me.pnlSetDefaults.Name = "pnlSetDefaults"
        '
        'btnSetDefaults
        '
        resources.ApplyResources(Me.btnSetDefaults, "btnSetDefaults")
        Me.btnSetDefaults.Name = "btnSetDefaults"
        Me.btnSetDefaults.UseVisualStyleBackColor = True
        '
        'ConfiguratorObject
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnSaveShortCut)
        Me.Controls.Add(Me.pnlSetDefaults)
        Me.Controls.Add(Me.tlpButtons)
        Me.Controls.Add(Me.lblAttributes)
        Me.Controls.Add(Me.pnlAttributes)
        Me.Controls.Add(Me.tbConfiguredArticle)
        Me.Controls.Add(Me.cbArticle)
        Me.Controls.Add(Me.lblConfiguredArticle)
        Me.Controls.Add(Me.lblArticle)
        Me.Name = "ConfiguratorObject"
        Me.tlpButtons.ResumeLayout(False)
        Me.pnlSetDefaults.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnTransfer As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents tbConfiguredArticle As TextBox
    Friend WithEvents cbArticle As ComboBox
    Friend WithEvents lblConfiguredArticle As Label
    Friend WithEvents lblArticle As Label
    Friend WithEvents pnlAttributes As Panel
    Friend WithEvents lblAttributes As Label
    Friend WithEvents ttTheToolTip As ToolTip
    Friend WithEvents tlpButtons As TableLayoutPanel
    Friend WithEvents pnlSetDefaults As Panel
    Friend WithEvents btnSetDefaults As Button
    Friend WithEvents btnSaveShortCut As Button
End Class
