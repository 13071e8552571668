' Delegate for handlers that take a sender and CompressStateChangedEventArgs.
Namespace Controller
    Public Delegate Sub CompressStateChangedEventHandler(ByVal sender As Object, ByVal e As CompressStateChangedEventArgs)

End Namespace
