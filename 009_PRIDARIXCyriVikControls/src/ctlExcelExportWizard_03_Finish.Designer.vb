<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlExcelExportWizard_03_Finish
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'UserControl.UserControl erstzt Dispose zum Bereinigen der Komponentenliste.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlExcelExportWizard_03_Finish))
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.chkOpenFile = New System.Windows.Forms.CheckBox()
        Me.picSymbol = New System.Windows.Forms.PictureBox()
        CType(Me.picSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        '
        'chkOpenFile
        '
        resources.ApplyResources(Me.chkOpenFile, "chkOpenFile")
        Me.chkOpenFile.Checked = True
        Me.chkOpenFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOpenFile.Name = "chkOpenFile"
        Me.chkOpenFile.UseVisualStyleBackColor = True
        '
        'picSymbol
        '
        resources.ApplyResources(Me.picSymbol, "picSymbol")
        Me.picSymbol.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.Checked_256x256
        Me.picSymbol.Name = "picSymbol"
        Me.picSymbol.TabStop = False
        '
        'ctlExcelExportWizard_03_Finish
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.chkOpenFile)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.picSymbol)
        Me.Name = "ctlExcelExportWizard_03_Finish"
        CType(Me.picSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picSymbol As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents chkOpenFile As System.Windows.Forms.CheckBox

End Class
