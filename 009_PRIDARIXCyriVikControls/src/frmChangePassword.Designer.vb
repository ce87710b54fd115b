<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangePassword
    Inherits CyriVikFormBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangePassword))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtLoginName = New System.Windows.Forms.TextBox()
        Me.lblLoginName = New System.Windows.Forms.Label()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.lblPW = New System.Windows.Forms.Label()
        Me.txtNewPwd1 = New System.Windows.Forms.TextBox()
        Me.lblNewPW1 = New System.Windows.Forms.Label()
        Me.txtNewPwd2 = New System.Windows.Forms.TextBox()
        Me.lblNewPW2 = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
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
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.ErrorProvider1.SetError(Me.btnOK, resources.GetString("btnOK.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.btnOK, CType(resources.GetObject("btnOK.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.btnOK, CType(resources.GetObject("btnOK.IconPadding"), Integer))
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtLoginName
        '
        resources.ApplyResources(Me.txtLoginName, "txtLoginName")
        Me.ErrorProvider1.SetError(Me.txtLoginName, resources.GetString("txtLoginName.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.txtLoginName, CType(resources.GetObject("txtLoginName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtLoginName, CType(resources.GetObject("txtLoginName.IconPadding"), Integer))
        Me.txtLoginName.Name = "txtLoginName"
        Me.txtLoginName.ReadOnly = True
        '
        'lblLoginName
        '
        resources.ApplyResources(Me.lblLoginName, "lblLoginName")
        Me.ErrorProvider1.SetError(Me.lblLoginName, resources.GetString("lblLoginName.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblLoginName, CType(resources.GetObject("lblLoginName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblLoginName, CType(resources.GetObject("lblLoginName.IconPadding"), Integer))
        Me.lblLoginName.Name = "lblLoginName"
        '
        'txtPwd
        '
        resources.ApplyResources(Me.txtPwd, "txtPwd")
        Me.ErrorProvider1.SetError(Me.txtPwd, resources.GetString("txtPwd.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.txtPwd, CType(resources.GetObject("txtPwd.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtPwd, CType(resources.GetObject("txtPwd.IconPadding"), Integer))
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.UseSystemPasswordChar = True
        '
        'lblPW
        '
        resources.ApplyResources(Me.lblPW, "lblPW")
        Me.ErrorProvider1.SetError(Me.lblPW, resources.GetString("lblPW.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblPW, CType(resources.GetObject("lblPW.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblPW, CType(resources.GetObject("lblPW.IconPadding"), Integer))
        Me.lblPW.Name = "lblPW"
        '
        'txtNewPwd1
        '
        resources.ApplyResources(Me.txtNewPwd1, "txtNewPwd1")
        Me.ErrorProvider1.SetError(Me.txtNewPwd1, resources.GetString("txtNewPwd1.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.txtNewPwd1, CType(resources.GetObject("txtNewPwd1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtNewPwd1, CType(resources.GetObject("txtNewPwd1.IconPadding"), Integer))
        Me.txtNewPwd1.Name = "txtNewPwd1"
        Me.txtNewPwd1.UseSystemPasswordChar = True
        '
        'lblNewPW1
        '
        resources.ApplyResources(Me.lblNewPW1, "lblNewPW1")
        Me.ErrorProvider1.SetError(Me.lblNewPW1, resources.GetString("lblNewPW1.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblNewPW1, CType(resources.GetObject("lblNewPW1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblNewPW1, CType(resources.GetObject("lblNewPW1.IconPadding"), Integer))
        Me.lblNewPW1.Name = "lblNewPW1"
        '
        'txtNewPwd2
        '
        resources.ApplyResources(Me.txtNewPwd2, "txtNewPwd2")
        Me.ErrorProvider1.SetError(Me.txtNewPwd2, resources.GetString("txtNewPwd2.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.txtNewPwd2, CType(resources.GetObject("txtNewPwd2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.txtNewPwd2, CType(resources.GetObject("txtNewPwd2.IconPadding"), Integer))
        Me.txtNewPwd2.Name = "txtNewPwd2"
        Me.txtNewPwd2.UseSystemPasswordChar = True
        '
        'lblNewPW2
        '
        resources.ApplyResources(Me.lblNewPW2, "lblNewPW2")
        Me.ErrorProvider1.SetError(Me.lblNewPW2, resources.GetString("lblNewPW2.Error"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblNewPW2, CType(resources.GetObject("lblNewPW2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblNewPW2, CType(resources.GetObject("lblNewPW2.IconPadding"), Integer))
        Me.lblNewPW2.Name = "lblNewPW2"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        resources.ApplyResources(Me.ErrorProvider1, "ErrorProvider1")
        '
        'frmChangePassword
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.txtNewPwd2)
        Me.Controls.Add(Me.lblNewPW2)
        Me.Controls.Add(Me.lblNewPW1)
        Me.Controls.Add(Me.lblPW)
        Me.Controls.Add(Me.lblLoginName)
        Me.Controls.Add(Me.txtNewPwd1)
        Me.Controls.Add(Me.txtPwd)
        Me.Controls.Add(Me.txtLoginName)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangePassword"
        Me.ShowInTaskbar = False
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtLoginName As System.Windows.Forms.TextBox
    Friend WithEvents lblLoginName As System.Windows.Forms.Label
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents lblPW As System.Windows.Forms.Label
    Friend WithEvents txtNewPwd1 As System.Windows.Forms.TextBox
    Friend WithEvents lblNewPW1 As System.Windows.Forms.Label
    Friend WithEvents txtNewPwd2 As System.Windows.Forms.TextBox
    Friend WithEvents lblNewPW2 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

End Class
