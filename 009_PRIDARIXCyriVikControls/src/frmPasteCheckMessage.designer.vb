<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPasteCheckMessage
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPasteCheckMessage))
        Me.tbButtonDescription = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSkipAll = New System.Windows.Forms.Button
        Me.btnSkip = New System.Windows.Forms.Button
        Me.cbxAllpyToAll = New System.Windows.Forms.CheckBox
        Me.btnPasteOverflow = New System.Windows.Forms.Button
        Me.btnCut = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblMessage = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbButtonDescription
        '
        resources.ApplyResources(Me.tbButtonDescription, "tbButtonDescription")
        Me.tbButtonDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbButtonDescription.Name = "tbButtonDescription"
        Me.tbButtonDescription.ReadOnly = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSkipAll
        '
        resources.ApplyResources(Me.btnSkipAll, "btnSkipAll")
        Me.btnSkipAll.Name = "btnSkipAll"
        Me.btnSkipAll.UseVisualStyleBackColor = True
        '
        'btnSkip
        '
        resources.ApplyResources(Me.btnSkip, "btnSkip")
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.UseVisualStyleBackColor = True
        '
        'cbxAllpyToAll
        '
        resources.ApplyResources(Me.cbxAllpyToAll, "cbxAllpyToAll")
        Me.cbxAllpyToAll.Name = "cbxAllpyToAll"
        Me.cbxAllpyToAll.UseVisualStyleBackColor = True
        '
        'btnPasteOverflow
        '
        resources.ApplyResources(Me.btnPasteOverflow, "btnPasteOverflow")
        Me.btnPasteOverflow.Name = "btnPasteOverflow"
        Me.btnPasteOverflow.UseVisualStyleBackColor = True
        '
        'btnCut
        '
        resources.ApplyResources(Me.btnCut, "btnCut")
        Me.btnCut.Name = "btnCut"
        Me.btnCut.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.Question_64
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.UseCompatibleTextRendering = True
        '
        'frmPasteCheckMessage
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnCut)
        Me.Controls.Add(Me.btnPasteOverflow)
        Me.Controls.Add(Me.cbxAllpyToAll)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnSkipAll)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.tbButtonDescription)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPasteCheckMessage"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbButtonDescription As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSkipAll As System.Windows.Forms.Button
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents cbxAllpyToAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnPasteOverflow As System.Windows.Forms.Button
    Friend WithEvents btnCut As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
End Class
