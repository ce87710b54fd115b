Namespace FunctionsMatrix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MatrixControl
    Inherits CyriVikControlBase

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnHeaderContainer = New System.Windows.Forms.Panel()
        Me.pnMatrixHeaderOffset = New System.Windows.Forms.Panel()
        Me.MatrixHeaderFrame = New PRIDARIX.CyriVik.Controls.FunctionsMatrix.MatrixHeaderFrameControl()
        Me.MatrixBodyFrame = New PRIDARIX.CyriVik.Controls.FunctionsMatrix.MatrixBodyFrameControl()
        Me.pnHeaderContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnHeaderContainer
        '
        Me.pnHeaderContainer.Controls.Add(Me.pnMatrixHeaderOffset)
        Me.pnHeaderContainer.Controls.Add(Me.MatrixHeaderFrame)
        Me.pnHeaderContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnHeaderContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnHeaderContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnHeaderContainer.Name = "pnHeaderContainer"
        Me.pnHeaderContainer.Size = New System.Drawing.Size(382, 220)
        Me.pnHeaderContainer.TabIndex = 2
        '
        'pnMatrixHeaderOffset
        '
        Me.pnMatrixHeaderOffset.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnMatrixHeaderOffset.Location = New System.Drawing.Point(382, 0)
        Me.pnMatrixHeaderOffset.Name = "pnMatrixHeaderOffset"
        Me.pnMatrixHeaderOffset.Size = New System.Drawing.Size(0, 220)
        Me.pnMatrixHeaderOffset.TabIndex = 2
        '
        'MatrixHeaderFrame
        '
        Me.MatrixHeaderFrame.BackColor = System.Drawing.SystemColors.Control
        Me.MatrixHeaderFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MatrixHeaderFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MatrixHeaderFrame.Location = New System.Drawing.Point(0, 0)
        Me.MatrixHeaderFrame.Margin = New System.Windows.Forms.Padding(0)
        Me.MatrixHeaderFrame.Name = "MatrixHeaderFrame"
        Me.MatrixHeaderFrame.Size = New System.Drawing.Size(382, 220)
        Me.MatrixHeaderFrame.TabIndex = 1
        '
        'MatrixBodyFrame
        '
        Me.MatrixBodyFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MatrixBodyFrame.Location = New System.Drawing.Point(0, 220)
        Me.MatrixBodyFrame.Name = "MatrixBodyFrame"
        Me.MatrixBodyFrame.Size = New System.Drawing.Size(382, 144)
        Me.MatrixBodyFrame.TabIndex = 3
        '
        'MatrixControl
        '
        Me.Controls.Add(Me.MatrixBodyFrame)
        Me.Controls.Add(Me.pnHeaderContainer)
        Me.Name = "MatrixControl"
        Me.Size = New System.Drawing.Size(382, 364)
        Me.pnHeaderContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnHeaderContainer As System.Windows.Forms.Panel
    Friend WithEvents MatrixHeaderFrame As PRIDARIX.CyriVik.Controls.FunctionsMatrix.MatrixHeaderFrameControl
    Friend WithEvents pnMatrixHeaderOffset As System.Windows.Forms.Panel
    Friend WithEvents MatrixBodyFrame As PRIDARIX.CyriVik.Controls.FunctionsMatrix.MatrixBodyFrameControl

End Class
End Namespace
