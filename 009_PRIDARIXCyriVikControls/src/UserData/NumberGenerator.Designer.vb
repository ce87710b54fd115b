Namespace UserData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumberGenerator
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NumberGenerator))
        Me.lblPrefix = New System.Windows.Forms.Label()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.lblSuffix = New System.Windows.Forms.Label()
        Me.txtSuffix = New System.Windows.Forms.TextBox()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.lblPreviewtext = New System.Windows.Forms.Label()
        Me.grbxRange = New System.Windows.Forms.GroupBox()
        Me.rbGlobal = New System.Windows.Forms.RadioButton()
        Me.rbLocal = New System.Windows.Forms.RadioButton()
        Me.rbPrivate = New System.Windows.Forms.RadioButton()
        Me.grbxRange.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPrefix
        '
        resources.ApplyResources(Me.lblPrefix, "lblPrefix")
        Me.lblPrefix.Name = "lblPrefix"
        '
        'txtPrefix
        '
        resources.ApplyResources(Me.txtPrefix, "txtPrefix")
        Me.txtPrefix.Name = "txtPrefix"
        '
        'lblNumber
        '
        resources.ApplyResources(Me.lblNumber, "lblNumber")
        Me.lblNumber.Name = "lblNumber"
        '
        'txtNumber
        '
        resources.ApplyResources(Me.txtNumber, "txtNumber")
        Me.txtNumber.Name = "txtNumber"
        '
        'lblSuffix
        '
        resources.ApplyResources(Me.lblSuffix, "lblSuffix")
        Me.lblSuffix.Name = "lblSuffix"
        '
        'txtSuffix
        '
        resources.ApplyResources(Me.txtSuffix, "txtSuffix")
        Me.txtSuffix.Name = "txtSuffix"
        '
        'lblPreview
        '
        resources.ApplyResources(Me.lblPreview, "lblPreview")
        Me.lblPreview.Name = "lblPreview"
        '
        'lblPreviewtext
        '
        resources.ApplyResources(Me.lblPreviewtext, "lblPreviewtext")
        Me.lblPreviewtext.Name = "lblPreviewtext"
        '
        'grbxRange
        '
        Me.grbxRange.Controls.Add(Me.rbGlobal)
        Me.grbxRange.Controls.Add(Me.rbLocal)
        Me.grbxRange.Controls.Add(Me.rbPrivate)
        resources.ApplyResources(Me.grbxRange, "grbxRange")
        Me.grbxRange.Name = "grbxRange"
        Me.grbxRange.TabStop = False
        '
        'rbGlobal
        '
        resources.ApplyResources(Me.rbGlobal, "rbGlobal")
        Me.rbGlobal.Name = "rbGlobal"
        Me.rbGlobal.TabStop = True
        Me.rbGlobal.UseVisualStyleBackColor = True
        '
        'rbLocal
        '
        resources.ApplyResources(Me.rbLocal, "rbLocal")
        Me.rbLocal.Name = "rbLocal"
        Me.rbLocal.TabStop = True
        Me.rbLocal.UseVisualStyleBackColor = True
        '
        'rbPrivate
        '
        resources.ApplyResources(Me.rbPrivate, "rbPrivate")
        Me.rbPrivate.Name = "rbPrivate"
        Me.rbPrivate.TabStop = True
        Me.rbPrivate.UseVisualStyleBackColor = True
        '
        'NumberGenerator
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grbxRange)
        Me.Controls.Add(Me.txtSuffix)
        Me.Controls.Add(Me.lblSuffix)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.lblPreviewtext)
        Me.Controls.Add(Me.lblPreview)
        Me.Controls.Add(Me.lblPrefix)
        Me.Name = "NumberGenerator"
        Me.grbxRange.ResumeLayout(False)
        Me.grbxRange.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblSuffix As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents lblPreviewtext As System.Windows.Forms.Label
    Friend WithEvents grbxRange As System.Windows.Forms.GroupBox
    Friend WithEvents rbGlobal As System.Windows.Forms.RadioButton
    Friend WithEvents rbLocal As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrivate As System.Windows.Forms.RadioButton

End Class
End Namespace
