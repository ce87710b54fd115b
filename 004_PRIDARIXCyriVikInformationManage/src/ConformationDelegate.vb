''' <summary>
''' Handler signature for confirmation events: it receives the sender and a ConformationEventArg.
''' </summary>
Public Delegate Sub ConformationDelegate(ByVal sender As Object, ByVal e As ConformationEventArg)
