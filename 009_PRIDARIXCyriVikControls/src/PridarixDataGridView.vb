Public Class PridarixDataGridView
    Inherits DataGridView
    ''' <summary>
    ''' Copies only the current cell's text, or an empty string when there is no cell or value.
    ''' </summary>
    Public Overrides Function GetClipboardContent() As DataObject
        Dim content As New DataObject
        Dim activeStr As String = [String].Empty
        If CurrentCell IsNot Nothing AndAlso CurrentCell.Value IsNot Nothing Then
            activeStr = CurrentCell.Value.ToString
        End If
        content.SetData(DataFormats.Text, True, activeStr)
        Return content
    End Function
End Class
