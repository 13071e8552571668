' Contract returning one command entity, found by type string or by predicate.
Namespace Manager
    Public Interface ICommandManager
        Function GetCommand(type As String) As Entity.CommandEntity
        Function GetCommand(predicate As Predicate(Of Entity.CommandEntity)) As Entity.CommandEntity
    End Interface
End Namespace
