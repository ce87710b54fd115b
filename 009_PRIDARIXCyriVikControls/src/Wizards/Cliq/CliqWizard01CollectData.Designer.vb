Namespace Wizards.Cliq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CliqWizard01CollectData
    Inherits AdvancedControls.WizardControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CliqWizard01CollectData))
        Me.txtAnlNr = New System.Windows.Forms.TextBox()
        Me.lblAnlNr = New System.Windows.Forms.Label()
        Me.lblInstNo = New System.Windows.Forms.Label()
        Me.pbSika = New System.Windows.Forms.PictureBox()
        Me.btnImportSika = New System.Windows.Forms.Button()
        Me.btnReadFromCard = New System.Windows.Forms.Button()
        Me.lblSika = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        CType(Me.pbSika, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtAnlNr
        '
        resources.ApplyResources(Me.txtAnlNr, "txtAnlNr")
        Me.txtAnlNr.Name = "txtAnlNr"
        '
        'lblAnlNr
        '
        resources.ApplyResources(Me.lblAnlNr, "lblAnlNr")
        Me.lblAnlNr.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnlNr.Name = "lblAnlNr"
        '
        'lblInstNo
        '
        resources.ApplyResources(Me.lblInstNo, "lblInstNo")
        Me.lblInstNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstNo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblInstNo.Name = "lblInstNo"
        '
        'pbSika
        '
        resources.ApplyResources(Me.pbSika, "pbSika")
        Me.pbSika.Name = "pbSika"
        Me.pbSika.TabStop = False
        '
        'btnImportSika
        '
        resources.ApplyResources(Me.btnImportSika, "btnImportSika")
        Me.btnImportSika.Name = "btnImportSika"
        Me.btnImportSika.UseVisualStyleBackColor = True
        '
        'btnReadFromCard
        '
        resources.ApplyResources(Me.btnReadFromCard, "btnReadFromCard")
        Me.btnReadFromCard.Name = "btnReadFromCard"
        Me.btnReadFromCard.UseVisualStyleBackColor = True
        '
        'lblSika
        '
        resources.ApplyResources(Me.lblSika, "lblSika")
        Me.lblSika.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblSika.Name = "lblSika"
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblInfo.Name = "lblInfo"
        '
        'CliqWizard01CollectData
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblSika)
        Me.Controls.Add(Me.txtAnlNr)
        Me.Controls.Add(Me.lblAnlNr)
        Me.Controls.Add(Me.lblInstNo)
        Me.Controls.Add(Me.pbSika)
        Me.Controls.Add(Me.btnImportSika)
        Me.Controls.Add(Me.btnReadFromCard)
        Me.Name = "CliqWizard01CollectData"
        CType(Me.pbSika, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtAnlNr As System.Windows.Forms.TextBox
    Friend WithEvents lblAnlNr As System.Windows.Forms.Label
    Friend WithEvents lblInstNo As System.Windows.Forms.Label
    Friend WithEvents pbSika As System.Windows.Forms.PictureBox
    Friend WithEvents btnImportSika As System.Windows.Forms.Button
    Friend WithEvents btnReadFromCard As System.Windows.Forms.Button

    Friend WithEvents lblSika As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
End Namespace
