<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Installation
    Inherits PRIDARIX.CyriVik.Controls.CyriVikControlBase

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Installation))
        Me.ttTheToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSpecialDesign = New System.Windows.Forms.Button
        Me.btnImportSika = New System.Windows.Forms.Button
        Me.pnlInstallation = New System.Windows.Forms.Panel
        Me.chbxSVA = New System.Windows.Forms.CheckBox
        Me.btnEditOrTransfer = New System.Windows.Forms.Button
        Me.tbSpecialDesign = New System.Windows.Forms.TextBox
        Me.cbSystem = New System.Windows.Forms.ComboBox
        Me.cbProfileType = New System.Windows.Forms.ComboBox
        Me.cbInstallationType = New System.Windows.Forms.ComboBox
        Me.lblSpecialDesign = New System.Windows.Forms.Label
        Me.lblSystem = New System.Windows.Forms.Label
        Me.lblInstallationType = New System.Windows.Forms.Label
        Me.lblProfileType = New System.Windows.Forms.Label
        Me.tbInstallationNumber = New System.Windows.Forms.TextBox
        Me.lblInstallationNumber = New System.Windows.Forms.Label
        Me.pnlBusinessUnit = New System.Windows.Forms.Panel
        Me.pnlSupplier = New System.Windows.Forms.Panel
        Me.lblsupplier = New System.Windows.Forms.Label
        Me.cbSupplier = New System.Windows.Forms.ComboBox
        Me.lblBusinessUnit = New System.Windows.Forms.Label
        Me.tlpBusinessUnit = New System.Windows.Forms.TableLayoutPanel
        Me.rbBuSeries = New System.Windows.Forms.RadioButton
        Me.rbBuObject = New System.Windows.Forms.RadioButton
        Me.pnlSika = New System.Windows.Forms.Panel
        Me.pbSika = New System.Windows.Forms.PictureBox
        Me.btnReadFromCard = New System.Windows.Forms.Button
        Me.pnlInstallation.SuspendLayout()
        Me.pnlBusinessUnit.SuspendLayout()
        Me.pnlSupplier.SuspendLayout()
        Me.tlpBusinessUnit.SuspendLayout()
        Me.pnlSika.SuspendLayout()
        CType(Me.pbSika, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.ttTheToolTip.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSpecialDesign
        '
        resources.ApplyResources(Me.btnSpecialDesign, "btnSpecialDesign")
        Me.btnSpecialDesign.Name = "btnSpecialDesign"
        Me.ttTheToolTip.SetToolTip(Me.btnSpecialDesign, resources.GetString("btnSpecialDesign.ToolTip"))
        Me.btnSpecialDesign.UseVisualStyleBackColor = True
        '
        'btnImportSika
        '
        resources.ApplyResources(Me.btnImportSika, "btnImportSika")
        Me.btnImportSika.Name = "btnImportSika"
        Me.ttTheToolTip.SetToolTip(Me.btnImportSika, resources.GetString("btnImportSika.ToolTip"))
        Me.btnImportSika.UseVisualStyleBackColor = True
        '
        'pnlInstallation
        '
        Me.pnlInstallation.Controls.Add(Me.chbxSVA)
        Me.pnlInstallation.Controls.Add(Me.btnCancel)
        Me.pnlInstallation.Controls.Add(Me.btnEditOrTransfer)
        Me.pnlInstallation.Controls.Add(Me.btnSpecialDesign)
        Me.pnlInstallation.Controls.Add(Me.tbSpecialDesign)
        Me.pnlInstallation.Controls.Add(Me.cbSystem)
        Me.pnlInstallation.Controls.Add(Me.cbProfileType)
        Me.pnlInstallation.Controls.Add(Me.cbInstallationType)
        Me.pnlInstallation.Controls.Add(Me.lblSpecialDesign)
        Me.pnlInstallation.Controls.Add(Me.lblSystem)
        Me.pnlInstallation.Controls.Add(Me.lblInstallationType)
        Me.pnlInstallation.Controls.Add(Me.lblProfileType)
        Me.pnlInstallation.Controls.Add(Me.tbInstallationNumber)
        Me.pnlInstallation.Controls.Add(Me.lblInstallationNumber)
        resources.ApplyResources(Me.pnlInstallation, "pnlInstallation")
        Me.pnlInstallation.Name = "pnlInstallation"
        '
        'chbxSVA
        '
        resources.ApplyResources(Me.chbxSVA, "chbxSVA")
        Me.chbxSVA.Name = "chbxSVA"
        Me.chbxSVA.UseVisualStyleBackColor = True
        '
        'btnEditOrTransfer
        '
        resources.ApplyResources(Me.btnEditOrTransfer, "btnEditOrTransfer")
        Me.btnEditOrTransfer.Name = "btnEditOrTransfer"
        Me.btnEditOrTransfer.UseVisualStyleBackColor = True
        '
        'tbSpecialDesign
        '
        resources.ApplyResources(Me.tbSpecialDesign, "tbSpecialDesign")
        Me.tbSpecialDesign.Name = "tbSpecialDesign"
        '
        'cbSystem
        '
        resources.ApplyResources(Me.cbSystem, "cbSystem")
        Me.cbSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSystem.FormattingEnabled = True
        Me.cbSystem.Name = "cbSystem"
        '
        'cbProfileType
        '
        resources.ApplyResources(Me.cbProfileType, "cbProfileType")
        Me.cbProfileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProfileType.FormattingEnabled = True
        Me.cbProfileType.Name = "cbProfileType"
        '
        'cbInstallationType
        '
        resources.ApplyResources(Me.cbInstallationType, "cbInstallationType")
        Me.cbInstallationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbInstallationType.FormattingEnabled = True
        Me.cbInstallationType.Name = "cbInstallationType"
        '
        'lblSpecialDesign
        '
        resources.ApplyResources(Me.lblSpecialDesign, "lblSpecialDesign")
        Me.lblSpecialDesign.Name = "lblSpecialDesign"
        '
        'lblSystem
        '
        resources.ApplyResources(Me.lblSystem, "lblSystem")
        Me.lblSystem.Name = "lblSystem"
        '
        'lblInstallationType
        '
        resources.ApplyResources(Me.lblInstallationType, "lblInstallationType")
        Me.lblInstallationType.Name = "lblInstallationType"
        '
        'lblProfileType
        '
        resources.ApplyResources(Me.lblProfileType, "lblProfileType")
        Me.lblProfileType.Name = "lblProfileType"
        '
        'tbInstallationNumber
        '
        resources.ApplyResources(Me.tbInstallationNumber, "tbInstallationNumber")
        Me.tbInstallationNumber.Name = "tbInstallationNumber"
        '
        'lblInstallationNumber
        '
        resources.ApplyResources(Me.lblInstallationNumber, "lblInstallationNumber")
        Me.lblInstallationNumber.Name = "lblInstallationNumber"
        '
        'pnlBusinessUnit
        '
        Me.pnlBusinessUnit.Controls.Add(Me.pnlSupplier)
        Me.pnlBusinessUnit.Controls.Add(Me.lblBusinessUnit)
        Me.pnlBusinessUnit.Controls.Add(Me.tlpBusinessUnit)
        resources.ApplyResources(Me.pnlBusinessUnit, "pnlBusinessUnit")
        Me.pnlBusinessUnit.Name = "pnlBusinessUnit"
        '
        'pnlSupplier
        '
        Me.pnlSupplier.Controls.Add(Me.lblsupplier)
        Me.pnlSupplier.Controls.Add(Me.cbSupplier)
        resources.ApplyResources(Me.pnlSupplier, "pnlSupplier")
        Me.pnlSupplier.Name = "pnlSupplier"
        '
        'lblsupplier
        '
        resources.ApplyResources(Me.lblsupplier, "lblsupplier")
        Me.lblsupplier.Name = "lblsupplier"
        '
        'cbSupplier
        '
        Me.cbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSupplier.FormattingEnabled = True
        resources.ApplyResources(Me.cbSupplier, "cbSupplier")
        Me.cbSupplier.Name = "cbSupplier"
        '
        'lblBusinessUnit
        '
        resources.ApplyResources(Me.lblBusinessUnit, "lblBusinessUnit")
        Me.lblBusinessUnit.Name = "lblBusinessUnit"
        '
        'tlpBusinessUnit
        '
        resources.ApplyResources(Me.tlpBusinessUnit, "tlpBusinessUnit")
        Me.tlpBusinessUnit.Controls.Add(Me.rbBuSeries, 1, 0)
        Me.tlpBusinessUnit.Controls.Add(Me.rbBuObject, 0, 0)
        Me.tlpBusinessUnit.Name = "tlpBusinessUnit"
        '
        'rbBuSeries
        '
        resources.ApplyResources(Me.rbBuSeries, "rbBuSeries")
        Me.rbBuSeries.Name = "rbBuSeries"
        Me.rbBuSeries.TabStop = True
        Me.rbBuSeries.UseVisualStyleBackColor = True
        '
        'rbBuObject
        '
        resources.ApplyResources(Me.rbBuObject, "rbBuObject")
        Me.rbBuObject.Name = "rbBuObject"
        Me.rbBuObject.TabStop = True
        Me.rbBuObject.UseVisualStyleBackColor = True
        '
        'pnlSika
        '
        Me.pnlSika.Controls.Add(Me.btnImportSika)
        Me.pnlSika.Controls.Add(Me.pbSika)
        Me.pnlSika.Controls.Add(Me.btnReadFromCard)
        resources.ApplyResources(Me.pnlSika, "pnlSika")
        Me.pnlSika.Name = "pnlSika"
        '
        'pbSika
        '
        resources.ApplyResources(Me.pbSika, "pbSika")
        Me.pbSika.Name = "pbSika"
        Me.pbSika.TabStop = False
        '
        'btnReadFromCard
        '
        resources.ApplyResources(Me.btnReadFromCard, "btnReadFromCard")
        Me.btnReadFromCard.Name = "btnReadFromCard"
        Me.btnReadFromCard.UseVisualStyleBackColor = True
        '
        'Installation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlInstallation)
        Me.Controls.Add(Me.pnlBusinessUnit)
        Me.Controls.Add(Me.pnlSika)
        Me.Name = "Installation"
        Me.pnlInstallation.ResumeLayout(False)
        Me.pnlInstallation.PerformLayout()
        Me.pnlBusinessUnit.ResumeLayout(False)
        Me.pnlBusinessUnit.PerformLayout()
        Me.pnlSupplier.ResumeLayout(False)
        Me.tlpBusinessUnit.ResumeLayout(False)
        Me.tlpBusinessUnit.PerformLayout()
        Me.pnlSika.ResumeLayout(False)
        CType(Me.pbSika, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbSpecialDesign As System.Windows.Forms.TextBox
    Friend WithEvents cbSystem As System.Windows.Forms.ComboBox
    Friend WithEvents cbProfileType As System.Windows.Forms.ComboBox
    Friend WithEvents cbInstallationType As System.Windows.Forms.ComboBox
    Friend WithEvents lblSpecialDesign As System.Windows.Forms.Label
    Friend WithEvents lblSystem As System.Windows.Forms.Label
    Friend WithEvents lblInstallationType As System.Windows.Forms.Label
    Friend WithEvents lblProfileType As System.Windows.Forms.Label
    Friend WithEvents btnSpecialDesign As System.Windows.Forms.Button
    Friend WithEvents btnEditOrTransfer As System.Windows.Forms.Button
    Friend WithEvents lblBusinessUnit As System.Windows.Forms.Label
    Friend WithEvents btnReadFromCard As System.Windows.Forms.Button
    Friend WithEvents pbSika As System.Windows.Forms.PictureBox
    Friend WithEvents tbInstallationNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblInstallationNumber As System.Windows.Forms.Label
    Friend WithEvents pnlSika As System.Windows.Forms.Panel
    Friend WithEvents pnlBusinessUnit As System.Windows.Forms.Panel
    Friend WithEvents pnlInstallation As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ttTheToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tlpBusinessUnit As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rbBuSeries As System.Windows.Forms.RadioButton
    Friend WithEvents rbBuObject As System.Windows.Forms.RadioButton
    Friend WithEvents cbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents lblsupplier As System.Windows.Forms.Label
    Friend WithEvents pnlSupplier As System.Windows.Forms.Panel
    Friend WithEvents btnImportSika As System.Windows.Forms.Button
    Friend WithEvents chbxSVA As System.Windows.Forms.CheckBox
End Class
