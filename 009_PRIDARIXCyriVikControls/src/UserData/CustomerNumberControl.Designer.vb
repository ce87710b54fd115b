Namespace UserData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerNumberControl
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerNumberControl))
        Me.lblKundennummer = New System.Windows.Forms.Label()
        Me.tbKundennummer = New System.Windows.Forms.TextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblKundennummer
        '
        resources.ApplyResources(Me.lblKundennummer, "lblKundennummer")
        Me.lblKundennummer.BackColor = System.Drawing.Color.Transparent
        Me.lblKundennummer.Name = "lblKundennummer"
        '
        'tbKundennummer
        '
        resources.ApplyResources(Me.tbKundennummer, "tbKundennummer")
        Me.tbKundennummer.Name = "tbKundennummer"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'CustomerNumberControl
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbKundennummer)
        Me.Controls.Add(Me.lblKundennummer)
        Me.Name = "CustomerNumberControl"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region "Elements"

    Friend WithEvents lblKundennummer As System.Windows.Forms.Label
    Friend WithEvents tbKundennummer As System.Windows.Forms.TextBox

#End Region
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider


End Class
End Namespace
