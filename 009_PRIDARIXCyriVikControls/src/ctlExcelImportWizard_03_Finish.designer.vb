<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlExcelImportWizard_03_Finish
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlExcelImportWizard_03_Finish))
        Me.picSymbol = New System.Windows.Forms.PictureBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.chkOpenFile = New System.Windows.Forms.CheckBox()
        CType(Me.picSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picSymbol
        '
        Me.picSymbol.AccessibleDescription = Nothing
        Me.picSymbol.AccessibleName = Nothing
        resources.ApplyResources(Me.picSymbol, "picSymbol")
        Me.picSymbol.BackgroundImage = Nothing
        Me.picSymbol.Font = Nothing
        Me.picSymbol.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.Checked_256x256
        Me.picSymbol.ImageLocation = Nothing
        Me.picSymbol.Name = "picSymbol"
        Me.picSymbol.TabStop = False
        '
        'lblMessage
        '
        Me.lblMessage.AccessibleDescription = Nothing
        Me.lblMessage.AccessibleName = Nothing
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Font = Nothing
        Me.lblMessage.Name = "lblMessage"
        '
        'chkOpenFile
        '
        Me.chkOpenFile.AccessibleDescription = Nothing
        Me.chkOpenFile.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOpenFile, "chkOpenFile")
        Me.chkOpenFile.BackgroundImage = Nothing
        Me.chkOpenFile.Checked = True
        Me.chkOpenFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOpenFile.Font = Nothing
        Me.chkOpenFile.Name = "chkOpenFile"
        Me.chkOpenFile.UseVisualStyleBackColor = True
        '
        'ctlExcelImportWizard_03_Finish
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.chkOpenFile)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.picSymbol)
        Me.Font = Nothing
        Me.Name = "ctlExcelImportWizard_03_Finish"
        CType(Me.picSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picSymbol As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents chkOpenFile As System.Windows.Forms.CheckBox

End Class
