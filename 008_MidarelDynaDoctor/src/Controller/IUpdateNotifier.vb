' Contract for types that raise HistoriesUpdated with HistoriesUpdatedEventArgs.
Namespace Controller
Public Interface IUpdateNotifier
    Event HistoriesUpdated As EventHandler(Of HistoriesUpdatedEventArgs)
End Interface
End Namespace
