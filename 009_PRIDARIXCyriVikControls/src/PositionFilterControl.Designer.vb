Partial Class PositionFilterControl

    'This method is required for Windows Form Designer support.
    'Do not change the method contents inside the source code editor. The Forms designer might
    'not be able to load this method if it was changed manually.
    Private Sub InitializeComponent()
        '
        'PositionFilterControl
        '
        Me.SuspendLayout()
        Me.Name = "PositionFilterControl"
        Me.ResumeLayout(False)

    End Sub

End Class
