' Delegate signature for handlers of operation-elapsed events.
Namespace Measurement
    Public Delegate Sub OperationElapsedEventHandler(sender As Object, e As OperationElapsedEventArgs)
End Namespace
