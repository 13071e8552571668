' Contract for types that raise Preserved with PreservedEventArgs.
Namespace Measurement
Public Interface IPreserver
    Event Preserved As EventHandler(Of PreservedEventArgs)
End Interface
End Namespace
