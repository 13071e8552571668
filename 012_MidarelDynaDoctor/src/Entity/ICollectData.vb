' Contract for writing collected data to a given file path using a Parameter.
Namespace Entity
    Public Interface ICollectData
        Sub Write(filePath As String, parameter As Parameter)
    End Interface
End Namespace
