Namespace UserData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerNumberContainer
    Inherits CyriVikControlBase

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerNumberContainer))
        Me.lblCustomerNumber = New System.Windows.Forms.Label()
        Me.lblManufacturer = New System.Windows.Forms.Label()
        Me.pnlCustomerNo = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'lblCustomerNumber
        '
        resources.ApplyResources(Me.lblCustomerNumber, "lblCustomerNumber")
        Me.lblCustomerNumber.Name = "lblCustomerNumber"
        '
        'lblManufacturer
        '
        resources.ApplyResources(Me.lblManufacturer, "lblManufacturer")
        Me.lblManufacturer.Name = "lblManufacturer"
        '
        'pnlCustomerNo
        '
        resources.ApplyResources(Me.pnlCustomerNo, "pnlCustomerNo")
        Me.pnlCustomerNo.Name = "pnlCustomerNo"
        '
        'CustomerNumberContainer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlCustomerNo)
        Me.Controls.Add(Me.lblCustomerNumber)
        Me.Controls.Add(Me.lblManufacturer)
        Me.Name = "CustomerNumberContainer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblManufacturer As System.Windows.Forms.Label
    Friend WithEvents lblCustomerNumber As System.Windows.Forms.Label
    Friend WithEvents pnlCustomerNo As System.Windows.Forms.Panel
End Class
End Namespace
