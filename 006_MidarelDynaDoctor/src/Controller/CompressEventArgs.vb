' Declares the handler signature for compress-state change notifications that carry
' CompressStateChangedEventArgs.
Namespace Controller
    Public Delegate Sub CompressStateChangedEventHandler(ByVal sender As Object, ByVal e As CompressStateChangedEventArgs)

End Namespace
