<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabaseConnections
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDatabaseConnections))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.DatabaseConnections1 = New PRIDARIX.CyriVik.Controls.UserData.DatabaseConnections()
        Me.btnCreateDatabase = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'DatabaseConnections1
        '
        resources.ApplyResources(Me.DatabaseConnections1, "DatabaseConnections1")
        Me.DatabaseConnections1.Name = "DatabaseConnections1"
        '
        'btnCreateDatabase
        '
        resources.ApplyResources(Me.btnCreateDatabase, "btnCreateDatabase")
        Me.btnCreateDatabase.Name = "btnCreateDatabase"
        Me.btnCreateDatabase.UseVisualStyleBackColor = True
        '
        'frmDatabaseConnections
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCreateDatabase)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.DatabaseConnections1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDatabaseConnections"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DatabaseConnections1 As UserData.DatabaseConnections
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCreateDatabase As System.Windows.Forms.Button
End Class
