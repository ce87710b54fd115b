<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AttributeLine
    Inherits CyriVikControlBase

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblAttributeName = New System.Windows.Forms.Label
        Me.cbValue = New System.Windows.Forms.ComboBox()
        Me.pbIsMandatory = New System.Windows.Forms.PictureBox()
        Me.ttpDescription = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pbIsMandatory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAttributeName
        '
        Me.lblAttributeName.AutoSize = True
        Me.lblAttributeName.Location = New System.Drawing.Point(7, 4)
        Me.lblAttributeName.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAttributeName.Name = "lblAttributeName"
        Me.lblAttributeName.Size = New System.Drawing.Size(35, 13)
        Me.lblAttributeName.TabIndex = 0
        Me.lblAttributeName.Text = "Name"
        '
        'cbValue
        '
        Me.cbValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbValue.FormattingEnabled = True
        Me.cbValue.Location = New System.Drawing.Point(45, 0)
        Me.cbValue.Name = "cbValue"
        Me.cbValue.Size = New System.Drawing.Size(123, 21)
        Me.cbValue.TabIndex = 1
        '
        'pbIsMandatory
        '
        Me.pbIsMandatory.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.mandatory
        Me.pbIsMandatory.Location = New System.Drawing.Point(0, 6)
        Me.pbIsMandatory.Margin = New System.Windows.Forms.Padding(0)
        Me.pbIsMandatory.Name = "pbIsMandatory"
        Me.pbIsMandatory.Size = New System.Drawing.Size(8, 8)
        Me.pbIsMandatory.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbIsMandatory.TabIndex = 2
        Me.pbIsMandatory.TabStop = False
        '
        'AttributeLine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pbIsMandatory)
        Me.Controls.Add(Me.cbValue)
        Me.Controls.Add(Me.lblAttributeName)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "AttributeLine"
        Me.Size = New System.Drawing.Size(169, 21)
        CType(Me.pbIsMandatory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAttributeName As System.Windows.Forms.Label
    Friend WithEvents cbValue As System.Windows.Forms.ComboBox
    Friend WithEvents pbIsMandatory As System.Windows.Forms.PictureBox
    Friend WithEvents ttpDescription As System.Windows.Forms.ToolTip

End Class
