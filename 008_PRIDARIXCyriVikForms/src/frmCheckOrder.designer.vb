<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckOrder
    Inherits PRIDARIX.CyriVik.Controls.CyriVikFormBase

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckOrder))
        Me.grpChecking = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.prgCheck = New System.Windows.Forms.ProgressBar()
        Me.lblCurrentAction = New System.Windows.Forms.Label()
        Me.grpResult = New System.Windows.Forms.GroupBox()
        Me.ChbShowHints = New System.Windows.Forms.CheckBox()
        Me.ChbShowWarnings = New System.Windows.Forms.CheckBox()
        Me.ChbShowErrors = New System.Windows.Forms.CheckBox()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.lstErrors = New System.Windows.Forms.ListBox()
        Me.picResult = New System.Windows.Forms.PictureBox()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.grpChecking.SuspendLayout()
        Me.grpResult.SuspendLayout()
        CType(Me.picResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpChecking
        '
        resources.ApplyResources(Me.grpChecking, "grpChecking")
        Me.grpChecking.Controls.Add(Me.btnCancel)
        Me.grpChecking.Controls.Add(Me.prgCheck)
        Me.grpChecking.Controls.Add(Me.lblCurrentAction)
        Me.grpChecking.Name = "grpChecking"
        Me.grpChecking.TabStop = False
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'prgCheck
        '
        resources.ApplyResources(Me.prgCheck, "prgCheck")
        Me.prgCheck.Name = "prgCheck"
        '
        'lblCurrentAction
        '
        resources.ApplyResources(Me.lblCurrentAction, "lblCurrentAction")
        Me.lblCurrentAction.Name = "lblCurrentAction"
        '
        'grpResult
        '
        resources.ApplyResources(Me.grpResult, "grpResult")
        Me.grpResult.Controls.Add(Me.ChbShowHints)
        Me.grpResult.Controls.Add(Me.ChbShowWarnings)
        Me.grpResult.Controls.Add(Me.ChbShowErrors)
        Me.grpResult.Controls.Add(Me.btnCopy)
        Me.grpResult.Controls.Add(Me.lstErrors)
        Me.grpResult.Controls.Add(Me.picResult)
        Me.grpResult.Controls.Add(Me.lblResult)
        Me.grpResult.Controls.Add(Me.btnOk)
        Me.grpResult.Name = "grpResult"
        Me.grpResult.TabStop = False
        '
        'ChbShowHints
        '
        resources.ApplyResources(Me.ChbShowHints, "ChbShowHints")
        Me.ChbShowHints.Name = "ChbShowHints"
        Me.HelpProvider1.SetShowHelp(Me.ChbShowHints, CType(resources.GetObject("ChbShowHints.ShowHelp"), Boolean))
        Me.ChbShowHints.UseVisualStyleBackColor = True
        '
        'ChbShowWarnings
        '
        resources.ApplyResources(Me.ChbShowWarnings, "ChbShowWarnings")
        Me.ChbShowWarnings.Name = "ChbShowWarnings"
        Me.HelpProvider1.SetShowHelp(Me.ChbShowWarnings, CType(resources.GetObject("ChbShowWarnings.ShowHelp"), Boolean))
        Me.ChbShowWarnings.UseVisualStyleBackColor = True
        '
        'ChbShowErrors
        '
        resources.ApplyResources(Me.ChbShowErrors, "ChbShowErrors")
        Me.ChbShowErrors.Name = "ChbShowErrors"
        Me.ChbShowErrors.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        resources.ApplyResources(Me.btnCopy, "btnCopy")
        Me.btnCopy.FlatAppearance.BorderSize = 0
        Me.btnCopy.Image = My.Resources.ClipBoardCopy_16x161
        Me.btnCopy.Name = "btnCopy"
        Me.ToolTip1.SetToolTip(Me.btnCopy, resources.GetString("btnCopy.ToolTip"))
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'lstErrors
        '
        resources.ApplyResources(Me.lstErrors, "lstErrors")
        Me.lstErrors.FormattingEnabled = True
        Me.lstErrors.Name = "lstErrors"
        '
        'picResult
        '
        Me.picResult.Image = My.Resources.Checked_32x32
        resources.ApplyResources(Me.picResult, "picResult")
        Me.picResult.Name = "picResult"
        Me.picResult.TabStop = False
        '
        'lblResult
        '
        resources.ApplyResources(Me.lblResult, "lblResult")
        Me.lblResult.Name = "lblResult"
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'frmCheckOrder
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.grpResult)
        Me.Controls.Add(Me.grpChecking)
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckOrder"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.grpChecking.ResumeLayout(False)
        Me.grpChecking.PerformLayout()
        Me.grpResult.ResumeLayout(False)
        Me.grpResult.PerformLayout()
        CType(Me.picResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpChecking As GroupBox
    Friend WithEvents lblCurrentAction As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents prgCheck As ProgressBar
    Friend WithEvents grpResult As GroupBox
    Friend WithEvents lblResult As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents picResult As PictureBox
    Friend WithEvents lstErrors As ListBox
    Friend WithEvents btnCopy As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents ChbShowHints As CheckBox
    Friend WithEvents ChbShowWarnings As CheckBox
    Friend WithEvents ChbShowErrors As CheckBox
End Class
