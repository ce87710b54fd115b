Namespace UserData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdressData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdressData))
        Me.txtMail = New System.Windows.Forms.TextBox
        Me.lblMail = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.lblPhone = New System.Windows.Forms.Label
        Me.lblCountry = New System.Windows.Forms.Label
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.txtWeb = New System.Windows.Forms.TextBox
        Me.lblWeb = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.lblZip = New System.Windows.Forms.Label
        Me.txtStreet = New System.Windows.Forms.TextBox
        Me.lblStreet = New System.Windows.Forms.Label
        Me.txtFirmName3 = New System.Windows.Forms.TextBox
        Me.lblFormName3 = New System.Windows.Forms.Label
        Me.txtFirmName2 = New System.Windows.Forms.TextBox
        Me.lblFormName2 = New System.Windows.Forms.Label
        Me.txtFirmName1 = New System.Windows.Forms.TextBox
        Me.lblFormName1 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtMail
        '
        resources.ApplyResources(Me.txtMail, "txtMail")
        Me.txtMail.Name = "txtMail"
        '
        'lblMail
        '
        resources.ApplyResources(Me.lblMail, "lblMail")
        Me.lblMail.ForeColor = System.Drawing.Color.Red
        Me.lblMail.Name = "lblMail"
        '
        'txtFax
        '
        resources.ApplyResources(Me.txtFax, "txtFax")
        Me.txtFax.Name = "txtFax"
        '
        'lblFax
        '
        resources.ApplyResources(Me.lblFax, "lblFax")
        Me.lblFax.Name = "lblFax"
        '
        'txtPhone
        '
        resources.ApplyResources(Me.txtPhone, "txtPhone")
        Me.txtPhone.Name = "txtPhone"
        '
        'lblPhone
        '
        resources.ApplyResources(Me.lblPhone, "lblPhone")
        Me.lblPhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhone.Name = "lblPhone"
        '
        'lblCountry
        '
        resources.ApplyResources(Me.lblCountry, "lblCountry")
        Me.lblCountry.ForeColor = System.Drawing.Color.Red
        Me.lblCountry.Name = "lblCountry"
        '
        'cboCountry
        '
        resources.ApplyResources(Me.cboCountry, "cboCountry")
        Me.cboCountry.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCountry.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Sorted = True
        '
        'txtWeb
        '
        resources.ApplyResources(Me.txtWeb, "txtWeb")
        Me.txtWeb.Name = "txtWeb"
        '
        'lblWeb
        '
        resources.ApplyResources(Me.lblWeb, "lblWeb")
        Me.lblWeb.Name = "lblWeb"
        '
        'txtCity
        '
        resources.ApplyResources(Me.txtCity, "txtCity")
        Me.txtCity.Name = "txtCity"
        '
        'lblCity
        '
        resources.ApplyResources(Me.lblCity, "lblCity")
        Me.lblCity.ForeColor = System.Drawing.Color.Red
        Me.lblCity.Name = "lblCity"
        '
        'txtZip
        '
        resources.ApplyResources(Me.txtZip, "txtZip")
        Me.txtZip.Name = "txtZip"
        '
        'lblZip
        '
        resources.ApplyResources(Me.lblZip, "lblZip")
        Me.lblZip.ForeColor = System.Drawing.Color.Red
        Me.lblZip.Name = "lblZip"
        '
        'txtStreet
        '
        resources.ApplyResources(Me.txtStreet, "txtStreet")
        Me.txtStreet.Name = "txtStreet"
        '
        'lblStreet
        '
        resources.ApplyResources(Me.lblStreet, "lblStreet")
        Me.lblStreet.ForeColor = System.Drawing.Color.Red
        Me.lblStreet.Name = "lblStreet"
        '
        'txtFirmName3
        '
        resources.ApplyResources(Me.txtFirmName3, "txtFirmName3")
        Me.txtFirmName3.Name = "txtFirmName3"
        '
        'lblFormName3
        '
        resources.ApplyResources(Me.lblFormName3, "lblFormName3")
        Me.lblFormName3.Name = "lblFormName3"
        '
        'txtFirmName2
        '
        resources.ApplyResources(Me.txtFirmName2, "txtFirmName2")
        Me.txtFirmName2.Name = "txtFirmName2"
        '
        'lblFormName2
        '
        resources.ApplyResources(Me.lblFormName2, "lblFormName2")
        Me.lblFormName2.Name = "lblFormName2"
        '
        'txtFirmName1
        '
        resources.ApplyResources(Me.txtFirmName1, "txtFirmName1")
        Me.txtFirmName1.Name = "txtFirmName1"
        '
        'lblFormName1
        '
        resources.ApplyResources(Me.lblFormName1, "lblFormName1")
        Me.lblFormName1.ForeColor = System.Drawing.Color.Red
        Me.lblFormName1.Name = "lblFormName1"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider1.ContainerControl = Me
        '
        'AdressData
        '
        Me.Controls.Add(Me.txtMail)
        Me.Controls.Add(Me.lblMail)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.cboCountry)
        Me.Controls.Add(Me.txtWeb)
        Me.Controls.Add(Me.lblWeb)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtZip)
        Me.Controls.Add(Me.lblZip)
        Me.Controls.Add(Me.txtStreet)
        Me.Controls.Add(Me.lblStreet)
        Me.Controls.Add(Me.txtFirmName3)
        Me.Controls.Add(Me.lblFormName3)
        Me.Controls.Add(Me.txtFirmName2)
        Me.Controls.Add(Me.lblFormName2)
        Me.Controls.Add(Me.txtFirmName1)
        Me.Controls.Add(Me.lblFormName1)
        Me.Name = "AdressData"
        resources.ApplyResources(Me, "$this")
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMail As System.Windows.Forms.TextBox
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtWeb As System.Windows.Forms.TextBox
    Friend WithEvents lblWeb As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents lblZip As System.Windows.Forms.Label
    Friend WithEvents txtStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet As System.Windows.Forms.Label
    Friend WithEvents txtFirmName3 As System.Windows.Forms.TextBox
    Friend WithEvents lblFormName3 As System.Windows.Forms.Label
    Friend WithEvents txtFirmName2 As System.Windows.Forms.TextBox
    Friend WithEvents lblFormName2 As System.Windows.Forms.Label
    Friend WithEvents txtFirmName1 As System.Windows.Forms.TextBox
    Friend WithEvents lblFormName1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
End Namespace
