''' <summary>
''' Callback taking no arguments and returning nothing.
''' </summary>
Public Delegate Sub SubNoParametersDelegate()
