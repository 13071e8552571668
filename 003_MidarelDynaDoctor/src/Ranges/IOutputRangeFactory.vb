' Produces a sequence of output ranges from a base path and count limit.
Namespace Ranges
    Public Interface IOutputRangeFactory
        Function Create(basePath As String, maxCount As Integer) As IEnumerable(Of OutputRange)
    End Interface
End Namespace
