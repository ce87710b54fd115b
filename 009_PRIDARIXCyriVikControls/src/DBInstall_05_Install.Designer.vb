<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBInstall_05_Install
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBInstall_05_Install))
        Me.prgProgress = New System.Windows.Forms.ProgressBar()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblLonger = New System.Windows.Forms.Label()
        Me.bgwInstaller = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'prgProgress
        '
        resources.ApplyResources(Me.prgProgress, "prgProgress")
        Me.prgProgress.Name = "prgProgress"
        '
        'lblWait
        '
        resources.ApplyResources(Me.lblWait, "lblWait")
        Me.lblWait.Name = "lblWait"
        '
        'lblMsg
        '
        resources.ApplyResources(Me.lblMsg, "lblMsg")
        Me.lblMsg.Name = "lblMsg"
        '
        'Timer1
        '
        Me.Timer1.Interval = 4500
        '
        'lblLonger
        '
        resources.ApplyResources(Me.lblLonger, "lblLonger")
        Me.lblLonger.Name = "lblLonger"
        '
        'bgwInstaller
        '
        Me.bgwInstaller.WorkerReportsProgress = True
        '
        'DBInstall_05_Install
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lblLonger)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.prgProgress)
        Me.Controls.Add(Me.lblWait)
        Me.Name = "DBInstall_05_Install"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents prgProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblLonger As System.Windows.Forms.Label
    Friend WithEvents bgwInstaller As System.ComponentModel.BackgroundWorker
End Class
