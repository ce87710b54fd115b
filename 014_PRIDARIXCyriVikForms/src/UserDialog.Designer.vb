<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserDialog))
        Me.pnDetailPart = New System.Windows.Forms.Panel()
        Me.txtDetail = New System.Windows.Forms.TextBox()
        Me.pnMainPart = New System.Windows.Forms.Panel()
        Me.grpLine = New System.Windows.Forms.GroupBox()
        Me.btnButton1 = New System.Windows.Forms.Button()
        Me.btnButton2 = New System.Windows.Forms.Button()
        Me.picImage = New System.Windows.Forms.PictureBox()
        Me.btnButton3 = New System.Windows.Forms.Button()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnDetails = New PRIDARIX.CyriVik.Forms.ExpandControl()
        Me.pnDetailPart.SuspendLayout()
        Me.pnMainPart.SuspendLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnDetailPart
        '
        Me.pnDetailPart.Controls.Add(Me.txtDetail)
        resources.ApplyResources(Me.pnDetailPart, "pnDetailPart")
        Me.pnDetailPart.Name = "pnDetailPart"
        '
        'txtDetail
        '
        resources.ApplyResources(Me.txtDetail, "txtDetail")
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.ReadOnly = True
        Me.txtDetail.TabStop = False
        '
        'pnMainPart
        '
        Me.pnMainPart.Controls.Add(Me.btnHelp)
        Me.pnMainPart.Controls.Add(Me.btnDetails)
        Me.pnMainPart.Controls.Add(Me.grpLine)
        Me.pnMainPart.Controls.Add(Me.btnButton1)
        Me.pnMainPart.Controls.Add(Me.btnButton2)
        Me.pnMainPart.Controls.Add(Me.picImage)
        Me.pnMainPart.Controls.Add(Me.btnButton3)
        Me.pnMainPart.Controls.Add(Me.txtMessage)
        resources.ApplyResources(Me.pnMainPart, "pnMainPart")
        Me.pnMainPart.Name = "pnMainPart"
        '
        'grpLine
        '
        resources.ApplyResources(Me.grpLine, "grpLine")
        Me.grpLine.Name = "grpLine"
        Me.grpLine.TabStop = False
        '
        'btnButton1
        '
        resources.ApplyResources(Me.btnButton1, "btnButton1")
        Me.btnButton1.Name = "btnButton1"
        Me.btnButton1.UseVisualStyleBackColor = True
        '
        'btnButton2
        '
        resources.ApplyResources(Me.btnButton2, "btnButton2")
        Me.btnButton2.Name = "btnButton2"
        Me.btnButton2.UseVisualStyleBackColor = True
        '
        'picImage
        '
        resources.ApplyResources(Me.picImage, "picImage")
        Me.picImage.Name = "picImage"
        Me.picImage.TabStop = False
        '
        'btnButton3
        '
        resources.ApplyResources(Me.btnButton3, "btnButton3")
        Me.btnButton3.Name = "btnButton3"
        Me.btnButton3.UseVisualStyleBackColor = True
        '
        'txtMessage
        '
        resources.ApplyResources(Me.txtMessage, "txtMessage")
        Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ReadOnly = True
        Me.txtMessage.TabStop = False
        Me.txtMessage.Tag = ""
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Image = My.Resources.Resources.Question_16
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnDetails
        '
        resources.ApplyResources(Me.btnDetails, "btnDetails")
        Me.btnDetails.BackColor = System.Drawing.SystemColors.Control
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.TabStop = False
        '
        'UserDialog
        '
        Me.AcceptButton = Me.btnButton3
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnMainPart)
        Me.Controls.Add(Me.pnDetailPart)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserDialog"
        Me.ShowInTaskbar = False
        Me.pnDetailPart.ResumeLayout(False)
        Me.pnDetailPart.PerformLayout()
        Me.pnMainPart.ResumeLayout(False)
        Me.pnMainPart.PerformLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnDetailPart As System.Windows.Forms.Panel
    Friend WithEvents pnMainPart As System.Windows.Forms.Panel
    Protected WithEvents grpLine As System.Windows.Forms.GroupBox
    Protected WithEvents btnButton1 As System.Windows.Forms.Button
    Protected WithEvents btnButton2 As System.Windows.Forms.Button
    Protected WithEvents picImage As System.Windows.Forms.PictureBox
    Protected WithEvents btnButton3 As System.Windows.Forms.Button
    Protected WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents txtDetail As System.Windows.Forms.TextBox
    Friend WithEvents btnDetails As PRIDARIX.CyriVik.Forms.ExpandControl
    Protected WithEvents btnHelp As System.Windows.Forms.Button
End Class
