''' <summary>
''' Parameterless callback for adding a grid row, returning a Boolean.
''' </summary>
Public Delegate Function GridRowAdder() As Boolean
