<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBInstall_04_FirmData
    Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBInstall_04_FirmData))
        Me.FirmData1 = New PRIDARIX.CyriVik.Controls.UserData.FirmData()
        Me.SuspendLayout()
        '
        'FirmData1
        '
        Me.FirmData1.AccessibleDescription = Nothing
        Me.FirmData1.AccessibleName = Nothing
        resources.ApplyResources(Me.FirmData1, "FirmData1")
        Me.FirmData1.BackgroundImage = Nothing
        Me.FirmData1.Font = Nothing
        Me.FirmData1.Name = "FirmData1"
        '
        'DBInstall_04_FirmData
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.FirmData1)
        Me.Font = Nothing
        Me.Name = "DBInstall_04_FirmData"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FirmData1 As PRIDARIX.CyriVik.Controls.UserData.FirmData
End Class
