''' <summary>
''' Callback that sets a cell's text by column and row index and returns a Boolean.
''' </summary>
Public Delegate Function CellValueSetter(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal value As String) As Boolean
