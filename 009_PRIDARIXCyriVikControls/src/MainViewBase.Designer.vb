Partial Class MainViewBase

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Protected WithEvents LblViewTitle As PRIDARIX.CyriVik.AdvancedControls.ColorLabel

    Private Sub InitializeComponent()
        Me.LblViewTitle = New PRIDARIX.CyriVik.AdvancedControls.ColorLabel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'lblViewTitle
        '
        Me.LblViewTitle.BackColor = System.Drawing.Color.AliceBlue
        Me.LblViewTitle.BackColor2 = System.Drawing.Color.LightSteelBlue
        Me.LblViewTitle.ForeColor = System.Drawing.Color.Black
        Me.LblViewTitle.Location = New System.Drawing.Point(0, 0)
        Me.LblViewTitle.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.LblViewTitle.Name = "lblViewTitle"
        Me.LblViewTitle.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.LblViewTitle.Size = New System.Drawing.Size(410, 25)
        Me.LblViewTitle.TabIndex = 1
        Me.LblViewTitle.TabStop = False
        Me.LblViewTitle.Text = "Title of view"
        Me.ConfigureLabelView()
        '
        'HelpProvider1
        '
        '
        'MainViewBase
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LblViewTitle)
        Me.Name = "MainViewBase"
        Me.Size = New System.Drawing.Size(410, 375)
        Me.ResumeLayout(False)

    End Sub

End Class
