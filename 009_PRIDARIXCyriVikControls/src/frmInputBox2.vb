''' <summary>
''' Asks for two texts under their labels (the Excel plan's search and replace): Wert1 and Wert2
''' hold what was typed, also after Cancel; abbruch tells that the dialog was cancelled.
''' </summary>
Public Class frmInputBox2
    Inherits Form

    ''' <summary>
    ''' The texts are not checked, and OK stays enabled whatever is typed, including empty text.
    ''' </summary>
    Private ReadOnly txtWert1 As New TextBox With {.Dock = DockStyle.Fill}
    Private ReadOnly txtWert2 As New TextBox With {.Dock = DockStyle.Fill}
    Private ReadOnly btnOk As New Button With {.DialogResult = DialogResult.OK, .AutoSize = True}
    Private ReadOnly btnCancel As New Button With {.DialogResult = DialogResult.Cancel, .AutoSize = True}

    Public Sub New(title As String, label1 As String, label2 As String, wert1 As String, wert2 As String)
        Text = title
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOk.Text = Localisation.Properties.Resources.Buttons_OK
        btnCancel.Text = Localisation.Properties.Resources.Buttons_Cancel
        txtWert1.Text = wert1
        txtWert2.Text = wert2
        ' With RightToLeft flow, btnCancel, added first, sits at the right edge and btnOk to its
        ' left.
        Dim buttons As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Dock = DockStyle.Fill}
        buttons.Controls.AddRange(New Control() {btnCancel, btnOk})
        ' Labels size to their text in column 0, the text boxes take the remaining width, and
        ' MinimumSize keeps the auto-sized dialog at least 360 pixels wide.
        Dim layout As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(8), .MinimumSize = New Size(360, 0)}
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        layout.Controls.Add(New Label With {.Text = label1, .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, 0)
        layout.Controls.Add(txtWert1, 1, 0)
        layout.Controls.Add(New Label With {.Text = label2, .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, 1)
        layout.Controls.Add(txtWert2, 1, 1)
        layout.Controls.Add(buttons, 0, 2)
        ' The button row spans both columns so the right-to-left flow reaches the right edge under
        ' the text boxes.
        layout.SetColumnSpan(buttons, 2)
        Controls.Add(layout)
        ' Enter chooses OK and Esc chooses Cancel. Each button's DialogResult closes the form when
        ' it is shown modally.
        AcceptButton = btnOk
        CancelButton = btnCancel
    End Sub

    Public ReadOnly Property Wert1 As String
        Get
            Return txtWert1.Text
        End Get
    End Property

    Public ReadOnly Property Wert2 As String
        Get
            Return txtWert2.Text
        End Get
    End Property

    ''' <summary>True unless the dialog was closed with OK.</summary>
    Public ReadOnly Property abbruch As Boolean
        Get
            ' This is also True when the form is closed through its title bar (Cancel) or was
            ' never shown (None).
            Return DialogResult <> DialogResult.OK
        End Get
    End Property

End Class
