Namespace Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Address
    Inherits CyriVikControlBase

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Address))
        Me.lblName = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.tbCompany1 = New System.Windows.Forms.TextBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.tbCompany2 = New System.Windows.Forms.TextBox()
        Me.tbZipCode = New System.Windows.Forms.TextBox()
        Me.lblZipCode = New System.Windows.Forms.Label()
        Me.tbStreet = New System.Windows.Forms.TextBox()
        Me.lblStreet = New System.Windows.Forms.Label()
        Me.tbCity = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.btnAddAddress = New System.Windows.Forms.Button()
        Me.btnToAddressBook = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnFromAddressBook = New System.Windows.Forms.Button()
        Me.MyToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.tbMail = New System.Windows.Forms.TextBox()
        Me.tbPhone = New System.Windows.Forms.TextBox()
        Me.tbFax = New System.Windows.Forms.TextBox()
        Me.lblMail = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.Name = "lblName"
        '
        'tbName
        '
        resources.ApplyResources(Me.tbName, "tbName")
        Me.tbName.Name = "tbName"
        '
        'tbCompany1
        '
        resources.ApplyResources(Me.tbCompany1, "tbCompany1")
        Me.tbCompany1.Name = "tbCompany1"
        '
        'lblCompany
        '
        resources.ApplyResources(Me.lblCompany, "lblCompany")
        Me.lblCompany.Name = "lblCompany"
        '
        'tbCompany2
        '
        resources.ApplyResources(Me.tbCompany2, "tbCompany2")
        Me.tbCompany2.Name = "tbCompany2"
        '
        'tbZipCode
        '
        resources.ApplyResources(Me.tbZipCode, "tbZipCode")
        Me.tbZipCode.Name = "tbZipCode"
        '
        'lblZipCode
        '
        resources.ApplyResources(Me.lblZipCode, "lblZipCode")
        Me.lblZipCode.Name = "lblZipCode"
        '
        'tbStreet
        '
        resources.ApplyResources(Me.tbStreet, "tbStreet")
        Me.tbStreet.Name = "tbStreet"
        '
        'lblStreet
        '
        resources.ApplyResources(Me.lblStreet, "lblStreet")
        Me.lblStreet.Name = "lblStreet"
        '
        'tbCity
        '
        resources.ApplyResources(Me.tbCity, "tbCity")
        Me.tbCity.Name = "tbCity"
        '
        'lblCity
        '
        resources.ApplyResources(Me.lblCity, "lblCity")
        Me.lblCity.Name = "lblCity"
        '
        'btnAddAddress
        '
        resources.ApplyResources(Me.btnAddAddress, "btnAddAddress")
        Me.btnAddAddress.Name = "btnAddAddress"
        Me.btnAddAddress.UseVisualStyleBackColor = True
        '
        'btnToAddressBook
        '
        resources.ApplyResources(Me.btnToAddressBook, "btnToAddressBook")
        Me.btnToAddressBook.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnToAddressBook.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnToAddressBook.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnToAddressBook.Name = "btnToAddressBook"
        Me.MyToolTip.SetToolTip(Me.btnToAddressBook, resources.GetString("btnToAddressBook.ToolTip"))
        Me.btnToAddressBook.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnDelete.Name = "btnDelete"
        Me.MyToolTip.SetToolTip(Me.btnDelete, resources.GetString("btnDelete.ToolTip"))
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnFromAddressBook
        '
        resources.ApplyResources(Me.btnFromAddressBook, "btnFromAddressBook")
        Me.btnFromAddressBook.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnFromAddressBook.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnFromAddressBook.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnFromAddressBook.Name = "btnFromAddressBook"
        Me.MyToolTip.SetToolTip(Me.btnFromAddressBook, resources.GetString("btnFromAddressBook.ToolTip"))
        Me.btnFromAddressBook.UseVisualStyleBackColor = True
        '
        'cboCountry
        '
        resources.ApplyResources(Me.cboCountry, "cboCountry")
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.DropDownWidth = 200
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Name = "cboCountry"
        '
        'lblCountry
        '
        resources.ApplyResources(Me.lblCountry, "lblCountry")
        Me.lblCountry.Name = "lblCountry"
        '
        'tbMail
        '
        resources.ApplyResources(Me.tbMail, "tbMail")
        Me.tbMail.Name = "tbMail"
        '
        'tbPhone
        '
        resources.ApplyResources(Me.tbPhone, "tbPhone")
        Me.tbPhone.Name = "tbPhone"
        '
        'tbFax
        '
        resources.ApplyResources(Me.tbFax, "tbFax")
        Me.tbFax.Name = "tbFax"
        '
        'lblMail
        '
        resources.ApplyResources(Me.lblMail, "lblMail")
        Me.lblMail.Name = "lblMail"
        '
        'lblPhone
        '
        resources.ApplyResources(Me.lblPhone, "lblPhone")
        Me.lblPhone.Name = "lblPhone"
        '
        'lblFax
        '
        resources.ApplyResources(Me.lblFax, "lblFax")
        Me.lblFax.Name = "lblFax"
        '
        'Address
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.tbFax)
        Me.Controls.Add(Me.tbPhone)
        Me.Controls.Add(Me.tbMail)
        Me.Controls.Add(Me.cboCountry)
        Me.Controls.Add(Me.btnFromAddressBook)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnToAddressBook)
        Me.Controls.Add(Me.btnAddAddress)
        Me.Controls.Add(Me.tbCity)
        Me.Controls.Add(Me.tbStreet)
        Me.Controls.Add(Me.tbZipCode)
        Me.Controls.Add(Me.tbCompany2)
        Me.Controls.Add(Me.tbCompany1)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.lblStreet)
        Me.Controls.Add(Me.lblZipCode)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.lblMail)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblCountry)
        Me.Name = "Address"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents tbCompany1 As System.Windows.Forms.TextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents tbCompany2 As System.Windows.Forms.TextBox
    Friend WithEvents tbZipCode As System.Windows.Forms.TextBox
    Friend WithEvents lblZipCode As System.Windows.Forms.Label
    Friend WithEvents tbStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet As System.Windows.Forms.Label
    Friend WithEvents tbCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents btnAddAddress As System.Windows.Forms.Button
    Friend WithEvents btnToAddressBook As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnFromAddressBook As System.Windows.Forms.Button
    Friend WithEvents MyToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents tbMail As System.Windows.Forms.TextBox
    Friend WithEvents tbPhone As System.Windows.Forms.TextBox
    Friend WithEvents tbFax As System.Windows.Forms.TextBox
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblFax As System.Windows.Forms.Label

End Class
End Namespace
