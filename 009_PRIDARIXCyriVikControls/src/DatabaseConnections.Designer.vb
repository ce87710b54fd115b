Namespace UserData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseConnections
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseConnections))
        Me.dgvConnections = New System.Windows.Forms.DataGridView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.btnCheckConnection = New System.Windows.Forms.Button()
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LastActivatedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActiveColumn = New System.Windows.Forms.DataGridViewImageColumn()
        CType(Me.dgvConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvConnections
        '
        Me.dgvConnections.AllowUserToAddRows = False
        Me.dgvConnections.AllowUserToDeleteRows = False
        Me.dgvConnections.AllowUserToOrderColumns = True
        Me.dgvConnections.AllowUserToResizeRows = False
        Me.dgvConnections.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvConnections.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConnections.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NameColumn, Me.LastActivatedColumn, Me.ActiveColumn})
        resources.ApplyResources(Me.dgvConnections, "dgvConnections")
        Me.dgvConnections.MultiSelect = False
        Me.dgvConnections.Name = "dgvConnections"
        Me.dgvConnections.ReadOnly = True
        Me.dgvConnections.RowHeadersVisible = False
        Me.dgvConnections.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConnections.ShowCellErrors = False
        Me.dgvConnections.ShowCellToolTips = False
        Me.dgvConnections.ShowEditingIcon = False
        Me.dgvConnections.ShowRowErrors = False
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        resources.ApplyResources(Me.btnEdit, "btnEdit")
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnActivate
        '
        resources.ApplyResources(Me.btnActivate, "btnActivate")
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.UseVisualStyleBackColor = True
        '
        'btnCheckConnection
        '
        resources.ApplyResources(Me.btnCheckConnection, "btnCheckConnection")
        Me.btnCheckConnection.Name = "btnCheckConnection"
        Me.btnCheckConnection.UseVisualStyleBackColor = True
        '
        'NameColumn
        '
        Me.NameColumn.DataPropertyName = "Name"
        resources.ApplyResources(Me.NameColumn, "NameColumn")
        Me.NameColumn.Name = "NameColumn"
        Me.NameColumn.ReadOnly = True
        Me.NameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LastActivatedColumn
        '
        Me.LastActivatedColumn.DataPropertyName = "LastActivatedString"
        resources.ApplyResources(Me.LastActivatedColumn, "LastActivatedColumn")
        Me.LastActivatedColumn.Name = "LastActivatedColumn"
        Me.LastActivatedColumn.ReadOnly = True
        Me.LastActivatedColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ActiveColumn
        '
        resources.ApplyResources(Me.ActiveColumn, "ActiveColumn")
        Me.ActiveColumn.Name = "ActiveColumn"
        Me.ActiveColumn.ReadOnly = True
        Me.ActiveColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DatabaseConnections
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCheckConnection)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.dgvConnections)
        Me.Name = "DatabaseConnections"
        CType(Me.dgvConnections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvConnections As System.Windows.Forms.DataGridView
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnCheckConnection As System.Windows.Forms.Button
    Friend WithEvents NameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LastActivatedColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActiveColumn As System.Windows.Forms.DataGridViewImageColumn
End Class
End Namespace
