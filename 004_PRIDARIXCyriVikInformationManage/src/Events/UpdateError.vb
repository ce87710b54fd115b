' Declares the handler signature for update-error events, which receives the sender and an
' UpdateErrorEventArgs.
Namespace Events

  Public Delegate Sub UpdateError(ByVal sender As Object, ByVal e As UpdateErrorEventArgs)

End Namespace
