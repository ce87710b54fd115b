''' <summary>
''' Asks for a designation and a number together (new master or group keys: designation and
''' count). OK is offered while the number is a whole number of zero or more; Cancel leaves
''' without values.
''' </summary>
Public Class frm2InputBoxes
    Inherits CyriVikFormBase

    Private ReadOnly lblInfo As New Label With {.AutoSize = True, .Dock = DockStyle.Fill}
    Private ReadOnly txtValue1 As New TextBox With {.Dock = DockStyle.Fill}
    Private WithEvents txtValue2 As New TextBox With {.Dock = DockStyle.Fill, .Text = "1"}
    Private ReadOnly btnOk As New Button With {.DialogResult = DialogResult.OK, .AutoSize = True}
    Private ReadOnly btnCancel As New Button With {.DialogResult = DialogResult.Cancel, .AutoSize = True}

    Public Sub New()
        MyBase.New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        Dim buttons As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Dock = DockStyle.Fill}
        buttons.Controls.AddRange(New Control() {btnCancel, btnOk})
        Dim layout As New TableLayoutPanel With {.ColumnCount = 1, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(8), .MinimumSize = New Size(360, 0)}
        layout.Controls.AddRange(New Control() {lblInfo, txtValue1, txtValue2, buttons})
        Controls.Add(layout)
        AcceptButton = btnOk
        CancelButton = btnCancel
    End Sub

    Public Sub Initialize(ByVal message As String, ByVal caption As String)
        lblInfo.Text = message
        ' As the single input box: only Nothing falls back to the product name.
        Text = If(caption, My.Application.Info.ProductName)
        btnOk.Text = Localisation.Properties.Resources.Buttons_OK
        btnCancel.Text = Localisation.Properties.Resources.Buttons_Cancel
        btnOk.Enabled = ValidateValues()
    End Sub

    Private Function ValidateValues() As Boolean
        Dim number As Integer
        Return Integer.TryParse(txtValue2.Text, number) AndAlso number >= 0
    End Function

    Private Sub txtValue2_TextChanged(sender As Object, e As EventArgs) Handles txtValue2.TextChanged
        btnOk.Enabled = ValidateValues()
    End Sub

    ''' <summary>The designation.</summary>
    Public Property ValueText1 As String
        Get
            Return txtValue1.Text
        End Get
        Set(value As String)
            txtValue1.Text = value
        End Set
    End Property

    ''' <summary>The number (0 when the text is no whole number).</summary>
    Public Property ValueText2 As Integer
        Get
            Dim number As Integer
            Integer.TryParse(txtValue2.Text, number)
            Return number
        End Get
        Set(value As Integer)
            txtValue2.Text = value.ToString()
        End Set
    End Property

End Class
