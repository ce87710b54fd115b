<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlZylExpressWizard_01_Sika
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlZylExpressWizard_01_Sika))
        Me.pbSika = New System.Windows.Forms.PictureBox()
        Me.btnImportSika = New System.Windows.Forms.Button()
        Me.btnReadFromCard = New System.Windows.Forms.Button()
        Me.lblSika = New System.Windows.Forms.Label()
        Me.lblInstNo = New System.Windows.Forms.Label()
        Me.txtSchlNr = New System.Windows.Forms.TextBox()
        Me.lblSchlNr = New System.Windows.Forms.Label()
        Me.txtAnlNr = New System.Windows.Forms.TextBox()
        Me.lblAnlNr = New System.Windows.Forms.Label()
        Me.btnSchlNrSuche = New System.Windows.Forms.Button()
        Me.lblHint = New System.Windows.Forms.Label()
        CType(Me.pbSika, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'lblInstNo
        '
        resources.ApplyResources(Me.lblInstNo, "lblInstNo")
        Me.lblInstNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstNo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblInstNo.Name = "lblInstNo"
        '
        'txtSchlNr
        '
        resources.ApplyResources(Me.txtSchlNr, "txtSchlNr")
        Me.txtSchlNr.Name = "txtSchlNr"
        '
        'lblSchlNr
        '
        resources.ApplyResources(Me.lblSchlNr, "lblSchlNr")
        Me.lblSchlNr.BackColor = System.Drawing.SystemColors.Control
        Me.lblSchlNr.Name = "lblSchlNr"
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
        'btnSchlNrSuche
        '
        Me.btnSchlNrSuche.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.SearchWeb
        resources.ApplyResources(Me.btnSchlNrSuche, "btnSchlNrSuche")
        Me.btnSchlNrSuche.Name = "btnSchlNrSuche"
        Me.btnSchlNrSuche.UseVisualStyleBackColor = True
        '
        'lblHint
        '
        resources.ApplyResources(Me.lblHint, "lblHint")
        Me.lblHint.BackColor = System.Drawing.SystemColors.Control
        Me.lblHint.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblHint.Name = "lblHint"
        '
        'ctlZylExpressWizard_01_Sika
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lblHint)
        Me.Controls.Add(Me.btnSchlNrSuche)
        Me.Controls.Add(Me.txtAnlNr)
        Me.Controls.Add(Me.lblAnlNr)
        Me.Controls.Add(Me.lblInstNo)
        Me.Controls.Add(Me.txtSchlNr)
        Me.Controls.Add(Me.lblSchlNr)
        Me.Controls.Add(Me.lblSika)
        Me.Controls.Add(Me.pbSika)
        Me.Controls.Add(Me.btnImportSika)
        Me.Controls.Add(Me.btnReadFromCard)
        Me.Name = "ctlZylExpressWizard_01_Sika"
        CType(Me.pbSika, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbSika As PictureBox
    Friend WithEvents btnImportSika As Button
    Friend WithEvents btnReadFromCard As Button
    Friend WithEvents lblSika As Label
    Friend WithEvents lblInstNo As Label
    Friend WithEvents txtSchlNr As TextBox
    Friend WithEvents lblSchlNr As Label
    Friend WithEvents txtAnlNr As TextBox
    Friend WithEvents lblAnlNr As Label
    Friend WithEvents btnSchlNrSuche As Button
    Friend WithEvents lblHint As Label
End Class
