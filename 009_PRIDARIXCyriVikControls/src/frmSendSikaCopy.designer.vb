<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendSikaCopy
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSendSikaCopy))
    Me.pbSika = New System.Windows.Forms.PictureBox()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnSubmit = New System.Windows.Forms.Button()
    Me.btnImportSika = New System.Windows.Forms.Button()
    Me.btnReadFromCard = New System.Windows.Forms.Button()
    Me.lblHBN = New System.Windows.Forms.Label()
    Me.lblKommission = New System.Windows.Forms.Label()
    Me.txtKommission = New System.Windows.Forms.TextBox()
    Me.txtHBN = New System.Windows.Forms.TextBox()
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
    Me.tslSikaString = New System.Windows.Forms.ToolStripStatusLabel()
    Me.lblInstNo = New System.Windows.Forms.Label()
    CType(Me.pbSika, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.StatusStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'pbSika
    '
    resources.ApplyResources(Me.pbSika, "pbSika")
    Me.pbSika.Name = "pbSika"
    Me.pbSika.TabStop = False
    '
    'btnCancel
    '
    resources.ApplyResources(Me.btnCancel, "btnCancel")
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnSubmit
    '
    resources.ApplyResources(Me.btnSubmit, "btnSubmit")
    Me.btnSubmit.Name = "btnSubmit"
    Me.btnSubmit.UseVisualStyleBackColor = True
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
    'lblHBN
    '
    resources.ApplyResources(Me.lblHBN, "lblHBN")
    Me.lblHBN.Name = "lblHBN"
    '
    'lblKommission
    '
    resources.ApplyResources(Me.lblKommission, "lblKommission")
    Me.lblKommission.Name = "lblKommission"
    '
    'txtKommission
    '
    resources.ApplyResources(Me.txtKommission, "txtKommission")
    Me.txtKommission.Name = "txtKommission"
    '
    'txtHBN
    '
    resources.ApplyResources(Me.txtHBN, "txtHBN")
    Me.txtHBN.Name = "txtHBN"
    '
    'StatusStrip1
    '
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslSikaString})
    resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
    Me.StatusStrip1.Name = "StatusStrip1"
    '
    'tslSikaString
    '
    Me.tslSikaString.Name = "tslSikaString"
    resources.ApplyResources(Me.tslSikaString, "tslSikaString")
    '
    'lblInstNo
    '
    resources.ApplyResources(Me.lblInstNo, "lblInstNo")
    Me.lblInstNo.BackColor = System.Drawing.SystemColors.Control
    Me.lblInstNo.ForeColor = System.Drawing.SystemColors.Highlight
    Me.lblInstNo.Name = "lblInstNo"
    '
    'frmSendSikaCopy
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.lblInstNo)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me.txtHBN)
    Me.Controls.Add(Me.txtKommission)
    Me.Controls.Add(Me.lblKommission)
    Me.Controls.Add(Me.lblHBN)
    Me.Controls.Add(Me.pbSika)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnSubmit)
    Me.Controls.Add(Me.btnImportSika)
    Me.Controls.Add(Me.btnReadFromCard)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmSendSikaCopy"
    CType(Me.pbSika, System.ComponentModel.ISupportInitialize).EndInit()
    Me.StatusStrip1.ResumeLayout(False)
    Me.StatusStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents pbSika As System.Windows.Forms.PictureBox
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnSubmit As System.Windows.Forms.Button
  Friend WithEvents btnImportSika As System.Windows.Forms.Button
  Friend WithEvents btnReadFromCard As System.Windows.Forms.Button
  Friend WithEvents lblHBN As System.Windows.Forms.Label
  Friend WithEvents lblKommission As System.Windows.Forms.Label
  Friend WithEvents txtKommission As System.Windows.Forms.TextBox
  Friend WithEvents txtHBN As System.Windows.Forms.TextBox
  Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
  Friend WithEvents tslSikaString As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents lblInstNo As System.Windows.Forms.Label
End Class
