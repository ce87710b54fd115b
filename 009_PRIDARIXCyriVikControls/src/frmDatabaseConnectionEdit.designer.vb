<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabaseConnectionEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDatabaseConnectionEdit))
        Me.pnlThisComputer = New System.Windows.Forms.Panel()
        Me.lblThisComputer = New System.Windows.Forms.Label()
        Me.grbInstallType = New System.Windows.Forms.GroupBox()
        Me.rdbExpert = New System.Windows.Forms.RadioButton()
        Me.rdbOtherComputer = New System.Windows.Forms.RadioButton()
        Me.rdbThisComputer = New System.Windows.Forms.RadioButton()
        Me.pnlExpert = New System.Windows.Forms.Panel()
        Me.btnConnectionString = New System.Windows.Forms.Button()
        Me.txtExpert = New System.Windows.Forms.TextBox()
        Me.lblExpert = New System.Windows.Forms.Label()
        Me.pnlOtherComputer = New System.Windows.Forms.Panel()
        Me.lblOtherComputer = New System.Windows.Forms.Label()
        Me.txtComputerName = New System.Windows.Forms.TextBox()
        Me.lblComputerName = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblConnectionName = New System.Windows.Forms.Label()
        Me.tbConnectionName = New System.Windows.Forms.TextBox()
        Me.lnkCheckConnection = New System.Windows.Forms.LinkLabel()
        Me.pnlThisComputer.SuspendLayout()
        Me.grbInstallType.SuspendLayout()
        Me.pnlExpert.SuspendLayout()
        Me.pnlOtherComputer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlThisComputer
        '
        Me.pnlThisComputer.Controls.Add(Me.lblThisComputer)
        resources.ApplyResources(Me.pnlThisComputer, "pnlThisComputer")
        Me.pnlThisComputer.Name = "pnlThisComputer"
        '
        'lblThisComputer
        '
        resources.ApplyResources(Me.lblThisComputer, "lblThisComputer")
        Me.lblThisComputer.Name = "lblThisComputer"
        '
        'grbInstallType
        '
        Me.grbInstallType.Controls.Add(Me.rdbExpert)
        Me.grbInstallType.Controls.Add(Me.rdbOtherComputer)
        Me.grbInstallType.Controls.Add(Me.rdbThisComputer)
        resources.ApplyResources(Me.grbInstallType, "grbInstallType")
        Me.grbInstallType.Name = "grbInstallType"
        Me.grbInstallType.TabStop = False
        '
        'rdbExpert
        '
        resources.ApplyResources(Me.rdbExpert, "rdbExpert")
        Me.rdbExpert.Name = "rdbExpert"
        Me.rdbExpert.UseVisualStyleBackColor = True
        '
        'rdbOtherComputer
        '
        resources.ApplyResources(Me.rdbOtherComputer, "rdbOtherComputer")
        Me.rdbOtherComputer.Name = "rdbOtherComputer"
        Me.rdbOtherComputer.UseVisualStyleBackColor = True
        '
        'rdbThisComputer
        '
        resources.ApplyResources(Me.rdbThisComputer, "rdbThisComputer")
        Me.rdbThisComputer.Name = "rdbThisComputer"
        Me.rdbThisComputer.UseVisualStyleBackColor = True
        '
        'pnlExpert
        '
        Me.pnlExpert.Controls.Add(Me.btnConnectionString)
        Me.pnlExpert.Controls.Add(Me.txtExpert)
        Me.pnlExpert.Controls.Add(Me.lblExpert)
        resources.ApplyResources(Me.pnlExpert, "pnlExpert")
        Me.pnlExpert.Name = "pnlExpert"
        '
        'btnConnectionString
        '
        resources.ApplyResources(Me.btnConnectionString, "btnConnectionString")
        Me.btnConnectionString.Name = "btnConnectionString"
        Me.btnConnectionString.UseVisualStyleBackColor = True
        '
        'txtExpert
        '
        resources.ApplyResources(Me.txtExpert, "txtExpert")
        Me.txtExpert.Name = "txtExpert"
        '
        'lblExpert
        '
        resources.ApplyResources(Me.lblExpert, "lblExpert")
        Me.lblExpert.Name = "lblExpert"
        '
        'pnlOtherComputer
        '
        Me.pnlOtherComputer.Controls.Add(Me.lblOtherComputer)
        Me.pnlOtherComputer.Controls.Add(Me.txtComputerName)
        Me.pnlOtherComputer.Controls.Add(Me.lblComputerName)
        resources.ApplyResources(Me.pnlOtherComputer, "pnlOtherComputer")
        Me.pnlOtherComputer.Name = "pnlOtherComputer"
        '
        'lblOtherComputer
        '
        resources.ApplyResources(Me.lblOtherComputer, "lblOtherComputer")
        Me.lblOtherComputer.Name = "lblOtherComputer"
        '
        'txtComputerName
        '
        resources.ApplyResources(Me.txtComputerName, "txtComputerName")
        Me.txtComputerName.Name = "txtComputerName"
        '
        'lblComputerName
        '
        resources.ApplyResources(Me.lblComputerName, "lblComputerName")
        Me.lblComputerName.Name = "lblComputerName"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblConnectionName
        '
        resources.ApplyResources(Me.lblConnectionName, "lblConnectionName")
        Me.lblConnectionName.Name = "lblConnectionName"
        '
        'tbConnectionName
        '
        resources.ApplyResources(Me.tbConnectionName, "tbConnectionName")
        Me.tbConnectionName.Name = "tbConnectionName"
        '
        'lnkCheckConnection
        '
        resources.ApplyResources(Me.lnkCheckConnection, "lnkCheckConnection")
        Me.lnkCheckConnection.Name = "lnkCheckConnection"
        Me.lnkCheckConnection.TabStop = True
        '
        'frmDatabaseConnectionEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlThisComputer)
        Me.Controls.Add(Me.pnlExpert)
        Me.Controls.Add(Me.lnkCheckConnection)
        Me.Controls.Add(Me.tbConnectionName)
        Me.Controls.Add(Me.lblConnectionName)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlOtherComputer)
        Me.Controls.Add(Me.grbInstallType)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDatabaseConnectionEdit"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.pnlThisComputer.ResumeLayout(False)
        Me.pnlThisComputer.PerformLayout()
        Me.grbInstallType.ResumeLayout(False)
        Me.grbInstallType.PerformLayout()
        Me.pnlExpert.ResumeLayout(False)
        Me.pnlExpert.PerformLayout()
        Me.pnlOtherComputer.ResumeLayout(False)
        Me.pnlOtherComputer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlThisComputer As System.Windows.Forms.Panel
    Friend WithEvents lblThisComputer As System.Windows.Forms.Label
    Friend WithEvents grbInstallType As System.Windows.Forms.GroupBox
    Friend WithEvents rdbExpert As System.Windows.Forms.RadioButton
    Friend WithEvents rdbOtherComputer As System.Windows.Forms.RadioButton
    Friend WithEvents rdbThisComputer As System.Windows.Forms.RadioButton
    Friend WithEvents pnlExpert As System.Windows.Forms.Panel
    Friend WithEvents btnConnectionString As System.Windows.Forms.Button
    Friend WithEvents txtExpert As System.Windows.Forms.TextBox
    Friend WithEvents lblExpert As System.Windows.Forms.Label
    Friend WithEvents pnlOtherComputer As System.Windows.Forms.Panel
    Friend WithEvents lblOtherComputer As System.Windows.Forms.Label
    Friend WithEvents txtComputerName As System.Windows.Forms.TextBox
    Friend WithEvents lblComputerName As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblConnectionName As System.Windows.Forms.Label
    Friend WithEvents tbConnectionName As System.Windows.Forms.TextBox
    Friend WithEvents lnkCheckConnection As System.Windows.Forms.LinkLabel
End Class
