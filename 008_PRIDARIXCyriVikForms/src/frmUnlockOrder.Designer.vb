<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnlockOrder
    Inherits PRIDARIX.CyriVik.Controls.CyriVikFormBase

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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnlockOrder))
        Me.dgLockedOrders = New System.Windows.Forms.DataGridView
        Me.MatrixAuftragsNr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Kommission = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HBN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Benutzer = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnUnlockOrder = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        CType(Me.dgLockedOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgLockedOrders
        '
        Me.dgLockedOrders.AllowUserToAddRows = False
        Me.dgLockedOrders.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgLockedOrders.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.dgLockedOrders, "dgLockedOrders")
        Me.dgLockedOrders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MatrixAuftragsNr, Me.Kommission, Me.HBN, Me.Benutzer})
        Me.dgLockedOrders.Name = "dgLockedOrders"
        Me.dgLockedOrders.ReadOnly = True
        Me.dgLockedOrders.RowHeadersVisible = False
        Me.dgLockedOrders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'MatrixAuftragsNr
        '
        Me.MatrixAuftragsNr.DataPropertyName = "MatrixAuftragsNr"
        Me.MatrixAuftragsNr.Name = "MatrixAuftragsNr"
        Me.MatrixAuftragsNr.ReadOnly = True
        '
        'Kommission
        '
        Me.Kommission.DataPropertyName = "Kommission"
        Me.Kommission.Name = "Kommission"
        Me.Kommission.ReadOnly = True
        resources.ApplyResources(Me.Kommission, "Kommission")
        '
        'HBN
        '
        Me.HBN.DataPropertyName = "HBN"
        Me.HBN.Name = "HBN"
        Me.HBN.ReadOnly = True
        '
        'Benutzer
        '
        Me.Benutzer.DataPropertyName = "Benutzer"
        Me.Benutzer.Name = "Benutzer"
        Me.Benutzer.ReadOnly = True
        resources.ApplyResources(Me.Benutzer, "Benutzer")
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.Image = My.Resources.Resources.UnlockDocWhite
        Me.lblInfo.Name = "lblInfo"
        '
        'btnUnlockOrder
        '
        resources.ApplyResources(Me.btnUnlockOrder, "btnUnlockOrder")
        Me.btnUnlockOrder.Name = "btnUnlockOrder"
        Me.btnUnlockOrder.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmUnlockOrder
        '
        Me.AcceptButton = Me.btnUnlockOrder
        Me.CancelButton = Me.btnCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnUnlockOrder)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.dgLockedOrders)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUnlockOrder"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        CType(Me.dgLockedOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgLockedOrders As System.Windows.Forms.DataGridView
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnUnlockOrder As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents MatrixAuftragsNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kommission As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Benutzer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
