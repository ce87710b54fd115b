Namespace Wizards.NEUExpressWizard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlNeuAnlagenWizzard05
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'UserControl1 überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtrlNeuAnlagenWizzard05))
        Me.txtHBN = New System.Windows.Forms.TextBox
        Me.txtKommission = New System.Windows.Forms.TextBox
        Me.lblHBN = New System.Windows.Forms.Label
        Me.lblKommission = New System.Windows.Forms.Label
        Me.SuspendLayout()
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
        'CtrlNeuAnlagenWizzard05
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtHBN)
        Me.Controls.Add(Me.txtKommission)
        Me.Controls.Add(Me.lblHBN)
        Me.Controls.Add(Me.lblKommission)
        Me.Name = "CtrlNeuAnlagenWizzard05"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHBN As System.Windows.Forms.TextBox
    Friend WithEvents txtKommission As System.Windows.Forms.TextBox
    Friend WithEvents lblHBN As System.Windows.Forms.Label
    Friend WithEvents lblKommission As System.Windows.Forms.Label
End Class
End Namespace
