''' <summary>
''' Encapsulates a method that has two parameters and does not return a value.
''' </summary>
''' <param name="sender">The object where the event is occurred.</param>
''' <param name="e">A <see cref="ChangeCellColorEventArgs"/> that contains the event data.</param>
Public Delegate Sub ChangeCellColorEvent(ByVal sender As Object, ByVal e As ChangeCellColorEventArgs)
