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

    ''' <summary>
    ''' Under Mono a committed text the cell's own conversion refuses is first validated and parsed by the grid's
    ''' handlers, as on .NET (MonoCellParsing); only a text they leave is a data error.
    ''' </summary>
    Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
        If Not MonoCellParsing.ParseRefusedText(Me, e) Then MyBase.OnDataError(displayErrorDialogIfNoHandler, e)
    End Sub
End Class
