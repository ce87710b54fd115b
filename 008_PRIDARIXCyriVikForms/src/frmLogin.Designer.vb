<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
    Inherits PRIDARIX.CyriVik.Controls.CyriVikFormBase

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifié à l'aide du concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtLoginName = New System.Windows.Forms.TextBox()
        Me.lblLoginName = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPW = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.chkSaveUserName = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDatabase = New System.Windows.Forms.Button()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.cbxDatabase = New System.Windows.Forms.ComboBox()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ErrorProvider1.SetError(Me.btnCancel, resources.GetString("btnCancel.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.btnCancel, CType(resources.GetObject("btnCancel.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.btnCancel, CType(resources.GetObject("btnCancel.IconPadding"), Integer))
        Me.btnCancel.Name = "btnCancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.ErrorProvider1.SetError(Me.btnOK, resources.GetString("btnOK.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.btnOK, CType(resources.GetObject("btnOK.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.btnOK, CType(resources.GetObject("btnOK.IconPadding"), Integer))
        Me.btnOK.Name = "btnOK"
        Me.ToolTip1.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtLoginName
        '
        resources.ApplyResources(Me.txtLoginName, "txtLoginName")
        Me.ErrorProvider1.SetError(Me.txtLoginName, resources.GetString("txtLoginName.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.txtLoginName, CType(resources.GetObject("txtLoginName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtLoginName, CType(resources.GetObject("txtLoginName.IconPadding"), Integer))
        Me.txtLoginName.Name = "txtLoginName"
        Me.ToolTip1.SetToolTip(Me.txtLoginName, resources.GetString("txtLoginName.ToolTip"))
        '
        'lblLoginName
        '
        resources.ApplyResources(Me.lblLoginName, "lblLoginName")
        Me.ErrorProvider1.SetError(Me.lblLoginName, resources.GetString("lblLoginName.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblLoginName, CType(resources.GetObject("lblLoginName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblLoginName, CType(resources.GetObject("lblLoginName.IconPadding"), Integer))
        Me.lblLoginName.Name = "lblLoginName"
        Me.ToolTip1.SetToolTip(Me.lblLoginName, resources.GetString("lblLoginName.ToolTip"))
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.ErrorProvider1.SetError(Me.txtPassword, resources.GetString("txtPassword.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.txtPassword, CType(resources.GetObject("txtPassword.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtPassword, CType(resources.GetObject("txtPassword.IconPadding"), Integer))
        Me.txtPassword.Name = "txtPassword"
        Me.ToolTip1.SetToolTip(Me.txtPassword, resources.GetString("txtPassword.ToolTip"))
        '
        'lblPW
        '
        resources.ApplyResources(Me.lblPW, "lblPW")
        Me.ErrorProvider1.SetError(Me.lblPW, resources.GetString("lblPW.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblPW, CType(resources.GetObject("lblPW.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblPW, CType(resources.GetObject("lblPW.IconPadding"), Integer))
        Me.lblPW.Name = "lblPW"
        Me.ToolTip1.SetToolTip(Me.lblPW, resources.GetString("lblPW.ToolTip"))
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        resources.ApplyResources(Me.ErrorProvider1, "ErrorProvider1")
        '
        'chkSaveUserName
        '
        resources.ApplyResources(Me.chkSaveUserName, "chkSaveUserName")
        Me.ErrorProvider1.SetError(Me.chkSaveUserName, resources.GetString("chkSaveUserName.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.chkSaveUserName, CType(resources.GetObject("chkSaveUserName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.chkSaveUserName, CType(resources.GetObject("chkSaveUserName.IconPadding"), Integer))
        Me.chkSaveUserName.Name = "chkSaveUserName"
        Me.ToolTip1.SetToolTip(Me.chkSaveUserName, resources.GetString("chkSaveUserName.ToolTip"))
        Me.chkSaveUserName.UseVisualStyleBackColor = True
        '
        'btnDatabase
        '
        resources.ApplyResources(Me.btnDatabase, "btnDatabase")
        Me.ErrorProvider1.SetError(Me.btnDatabase, resources.GetString("btnDatabase.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.btnDatabase, CType(resources.GetObject("btnDatabase.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.btnDatabase, CType(resources.GetObject("btnDatabase.IconPadding"), Integer))
        Me.btnDatabase.Name = "btnDatabase"
        Me.ToolTip1.SetToolTip(Me.btnDatabase, resources.GetString("btnDatabase.ToolTip"))
        Me.btnDatabase.UseVisualStyleBackColor = True
        '
        'lblDatabase
        '
        resources.ApplyResources(Me.lblDatabase, "lblDatabase")
        Me.ErrorProvider1.SetError(Me.lblDatabase, resources.GetString("lblDatabase.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblDatabase, CType(resources.GetObject("lblDatabase.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblDatabase, CType(resources.GetObject("lblDatabase.IconPadding"), Integer))
        Me.lblDatabase.Name = "lblDatabase"
        Me.ToolTip1.SetToolTip(Me.lblDatabase, resources.GetString("lblDatabase.ToolTip"))
        '
        'cbxDatabase
        '
        resources.ApplyResources(Me.cbxDatabase, "cbxDatabase")
        Me.cbxDatabase.DisplayMember = "Name"
        Me.cbxDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider1.SetError(Me.cbxDatabase, resources.GetString("cbxDatabase.Error"))
        Me.cbxDatabase.FormattingEnabled = True
        Me.ErrorProvider1.SetIconAlignment(Me.cbxDatabase, CType(resources.GetObject("cbxDatabase.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.cbxDatabase, CType(resources.GetObject("cbxDatabase.IconPadding"), Integer))
        Me.cbxDatabase.Name = "cbxDatabase"
        Me.ToolTip1.SetToolTip(Me.cbxDatabase, resources.GetString("cbxDatabase.ToolTip"))
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.btnDatabase)
        Me.Controls.Add(Me.cbxDatabase)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.chkSaveUserName)
        Me.Controls.Add(Me.lblPW)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtLoginName)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblLoginName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtLoginName As System.Windows.Forms.TextBox
    Friend WithEvents lblLoginName As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPW As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents chkSaveUserName As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnDatabase As System.Windows.Forms.Button
    Friend WithEvents cbxDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
End Class
