Namespace ArticleConfiguration
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConfiguratorTotal
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Dispose-Vorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfiguratorTotal))
        Me.chbCylItems = New System.Windows.Forms.CheckBox()
        Me.chbKeyItems = New System.Windows.Forms.CheckBox()
        Me.chbCompItems = New System.Windows.Forms.CheckBox()
        Me.chbOtherItems = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbStock = New System.Windows.Forms.RadioButton()
        Me.rbMks = New System.Windows.Forms.RadioButton()
        Me.chbProgDevs = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chbCylItems
        '
        resources.ApplyResources(Me.chbCylItems, "chbCylItems")
        Me.chbCylItems.Checked = True
        Me.chbCylItems.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCylItems.Name = "chbCylItems"
        Me.chbCylItems.UseVisualStyleBackColor = False
        '
        'chbKeyItems
        '
        resources.ApplyResources(Me.chbKeyItems, "chbKeyItems")
        Me.chbKeyItems.Name = "chbKeyItems"
        Me.chbKeyItems.UseVisualStyleBackColor = True
        '
        'chbCompItems
        '
        resources.ApplyResources(Me.chbCompItems, "chbCompItems")
        Me.chbCompItems.Name = "chbCompItems"
        Me.chbCompItems.UseVisualStyleBackColor = True
        '
        'chbOtherItems
        '
        resources.ApplyResources(Me.chbOtherItems, "chbOtherItems")
        Me.chbOtherItems.Name = "chbOtherItems"
        Me.chbOtherItems.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbStock)
        Me.Panel1.Controls.Add(Me.rbMks)
        Me.Panel1.Controls.Add(Me.chbProgDevs)
        Me.Panel1.Controls.Add(Me.chbOtherItems)
        Me.Panel1.Controls.Add(Me.chbCylItems)
        Me.Panel1.Controls.Add(Me.chbCompItems)
        Me.Panel1.Controls.Add(Me.chbKeyItems)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'rbStock
        '
        resources.ApplyResources(Me.rbStock, "rbStock")
        Me.rbStock.Name = "rbStock"
        Me.rbStock.TabStop = True
        Me.rbStock.UseVisualStyleBackColor = True
        '
        'rbMks
        '
        resources.ApplyResources(Me.rbMks, "rbMks")
        Me.rbMks.Checked = True
        Me.rbMks.Name = "rbMks"
        Me.rbMks.TabStop = True
        Me.rbMks.UseVisualStyleBackColor = True
        '
        'chbProgDevs
        '
        resources.ApplyResources(Me.chbProgDevs, "chbProgDevs")
        Me.chbProgDevs.Name = "chbProgDevs"
        Me.chbProgDevs.UseVisualStyleBackColor = True
        '
        'ConfiguratorTotal
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ConfiguratorTotal"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents chbCylItems As System.Windows.Forms.CheckBox
    Friend WithEvents chbKeyItems As System.Windows.Forms.CheckBox
    Friend WithEvents chbCompItems As System.Windows.Forms.CheckBox
    Friend WithEvents chbOtherItems As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chbProgDevs As System.Windows.Forms.CheckBox
    Friend WithEvents rbStock As System.Windows.Forms.RadioButton
    Friend WithEvents rbMks As System.Windows.Forms.RadioButton

End Class
End Namespace
