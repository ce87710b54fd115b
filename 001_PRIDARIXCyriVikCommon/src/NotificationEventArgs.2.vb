''' <summary>
''' Handler signature for notification events: the sender and its NotificationEventArgs.
''' </summary>
Public Delegate Sub NotificationEventHandler(sender As Object, e As NotificationEventArgs)
