' A dialog where the user picks a closure number from an order's non-electronic cylinder closures.
' The caller fills the list with SetClosureListDataSource, shows the dialog, and reads
' SelectedClosure. The constructor presets Cancel, so any close other than the OK button reports
' Cancel.
Imports PRIDARIX.CyriVik.DataAccessLayer

Public Class frmAddNewElectrinicKey
    Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub CancelButton_Click(sender As System.Object, e As System.EventArgs) Handles CancelButton.Click
        Close()
    End Sub

    Private Sub OKButton_Click(sender As System.Object, e As System.EventArgs) Handles OKButton.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ClosureList_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ClosureList.SelectedIndexChanged
        ' OK is enabled for any selected row, including the blank entry at index 0.
        OKButton.Enabled = ClosureList.SelectedIndex > -1
    End Sub


    Public Sub SetClosureListDataSource(order As DsAuftrag)
        ClosureList.SelectedIndex = -1
        ClosureList.Items.Clear()
        ClosureList.Items.Add(String.Empty)
        ClosureList.Items.AddRange(order.GetNonElectronicCylinderClosures() _
            .Select(Function(c) c.GetSchliessungsNr()) _
            .Distinct() _
            .Where(Function(s) Not String.IsNullOrEmpty(s)) _
            .OrderBy(Function(s) s) _
            .Cast(Of Object)() _
            .ToArray())
        ' Calling the handler directly brings the OK button in line with the cleared selection,
        ' which leaves it disabled.
        Me.ClosureList_SelectedIndexChanged(ClosureList, New EventArgs)
    End Sub

    Public ReadOnly Property SelectedClosure As String
        Get
            ' No selection and the blank entry both return Nothing, so callers get one "none"
            ' value.
            If (ClosureList.SelectedIndex = -1) Then
                Return Nothing
            Else
                Dim item = ClosureList.Items(ClosureList.SelectedIndex).ToString()
                If String.IsNullOrEmpty(item) Then
                    Return Nothing
                Else
                    Return item
                End If
            End If
        End Get
    End Property
End Class
