Namespace UserData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirmData
    Inherits CyriVikControlBase

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FirmData))
        Me.txtCustomerId = New System.Windows.Forms.TextBox
        Me.lblCustomerId = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.AdressData1 = New PRIDARIX.CyriVik.Controls.UserData.AdressData
        Me.CustomerNumberContainer1 = New PRIDARIX.CyriVik.Controls.UserData.CustomerNumberContainer
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCustomerId
        '
        resources.ApplyResources(Me.txtCustomerId, "txtCustomerId")
        Me.txtCustomerId.Name = "txtCustomerId"
        '
        'lblCustomerId
        '
        resources.ApplyResources(Me.lblCustomerId, "lblCustomerId")
        Me.lblCustomerId.ForeColor = System.Drawing.Color.Red
        Me.lblCustomerId.Name = "lblCustomerId"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider1.ContainerControl = Me
        '
        'AdressData1
        '
        resources.ApplyResources(Me.AdressData1, "AdressData1")
        Me.AdressData1.Name = "AdressData1"
        '
        'CustomerNumberContainer1
        '
        resources.ApplyResources(Me.CustomerNumberContainer1, "CustomerNumberContainer1")
        Me.CustomerNumberContainer1.Name = "CustomerNumberContainer1"
        '
        'FirmData
        '
        Me.Controls.Add(Me.CustomerNumberContainer1)
        Me.Controls.Add(Me.AdressData1)
        Me.Controls.Add(Me.txtCustomerId)
        Me.Controls.Add(Me.lblCustomerId)
        Me.Name = "FirmData"
        resources.ApplyResources(Me, "$this")
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCustomerId As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerId As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents AdressData1 As PRIDARIX.CyriVik.Controls.UserData.AdressData
    Friend WithEvents CustomerNumberContainer1 As CustomerNumberContainer
End Class
End Namespace
