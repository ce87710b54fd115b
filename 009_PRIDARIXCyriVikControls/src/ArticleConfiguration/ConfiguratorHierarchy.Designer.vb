Namespace ArticleConfiguration
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfiguratorHierarchy
    Inherits PRIDARIX.CyriVik.Controls.CyriVikControlBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfiguratorHierarchy))
        Me.tbConfiguredArticle = New System.Windows.Forms.TextBox()
        Me.cbArticle = New System.Windows.Forms.ComboBox()
        Me.lblConfiguredArticle = New System.Windows.Forms.Label()
        Me.lblArticle = New System.Windows.Forms.Label()
        Me.pnlAttributes = New System.Windows.Forms.Panel()
        Me.lblAttributes = New System.Windows.Forms.Label()
        Me.cbSubChapter = New System.Windows.Forms.ComboBox()
        Me.lblSubchapter = New System.Windows.Forms.Label()
        Me.cbChapter = New System.Windows.Forms.ComboBox()
        Me.lblChapter = New System.Windows.Forms.Label()
        Me.tlpButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnTransfer = New System.Windows.Forms.Button()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.tlpButtons.SuspendLayout()
        Me.SuspendLayout()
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
        'cbSubChapter
        '
        resources.ApplyResources(Me.cbSubChapter, "cbSubChapter")
        Me.cbSubChapter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbSubChapter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbSubChapter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSubChapter.FormattingEnabled = True
        Me.cbSubChapter.Name = "cbSubChapter"
        '
        'lblSubchapter
        '
        resources.ApplyResources(Me.lblSubchapter, "lblSubchapter")
        Me.lblSubchapter.Name = "lblSubchapter"
        '
        'cbChapter
        '
        resources.ApplyResources(Me.cbChapter, "cbChapter")
        Me.cbChapter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbChapter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbChapter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbChapter.FormattingEnabled = True
        Me.cbChapter.Name = "cbChapter"
        '
        'lblChapter
        '
        resources.ApplyResources(Me.lblChapter, "lblChapter")
        Me.lblChapter.Name = "lblChapter"
        '
        'tlpButtons
        '
        resources.ApplyResources(Me.tlpButtons, "tlpButtons")
        Me.tlpButtons.Controls.Add(Me.btnCancel, 2, 0)
        Me.tlpButtons.Controls.Add(Me.btnTransfer, 1, 0)
        Me.tlpButtons.Controls.Add(Me.btnValidate, 0, 0)
        Me.tlpButtons.Name = "tlpButtons"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnTransfer
        '
        resources.ApplyResources(Me.btnTransfer, "btnTransfer")
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.UseVisualStyleBackColor = True
        '
        'btnValidate
        '
        resources.ApplyResources(Me.btnValidate, "btnValidate")
        Me.btnValidate.FlatAppearance.BorderSize = 0
        Me.btnValidate.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.validate
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.UseVisualStyleBackColor = True
        '
        'ConfiguratorHierarchy
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpButtons)
        Me.Controls.Add(Me.cbChapter)
        Me.Controls.Add(Me.lblChapter)
        Me.Controls.Add(Me.cbSubChapter)
        Me.Controls.Add(Me.lblSubchapter)
        Me.Controls.Add(Me.lblAttributes)
        Me.Controls.Add(Me.pnlAttributes)
        Me.Controls.Add(Me.tbConfiguredArticle)
        Me.Controls.Add(Me.cbArticle)
        Me.Controls.Add(Me.lblConfiguredArticle)
        Me.Controls.Add(Me.lblArticle)
        Me.Name = "ConfiguratorHierarchy"
        Me.tlpButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbConfiguredArticle As System.Windows.Forms.TextBox
    Friend WithEvents cbArticle As System.Windows.Forms.ComboBox
    Friend WithEvents lblConfiguredArticle As System.Windows.Forms.Label
    Friend WithEvents lblArticle As System.Windows.Forms.Label
    Friend WithEvents pnlAttributes As System.Windows.Forms.Panel
    Friend WithEvents lblAttributes As System.Windows.Forms.Label
    Friend WithEvents cbSubChapter As System.Windows.Forms.ComboBox
    Friend WithEvents lblSubchapter As System.Windows.Forms.Label
    Friend WithEvents cbChapter As System.Windows.Forms.ComboBox
    Friend WithEvents lblChapter As System.Windows.Forms.Label
    Friend WithEvents tlpButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents btnValidate As System.Windows.Forms.Button
End Class
End Namespace
