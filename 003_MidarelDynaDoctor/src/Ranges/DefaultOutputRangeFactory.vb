' Produces one range covering all output: start index 0 and maxCount items, all sent to basePath.
Namespace Ranges
    Public Class DefaultOutputRangeFactory
        Implements IOutputRangeFactory

        Public Function Create(ByVal basePath As String, ByVal maxCount As Integer) As IEnumerable(Of OutputRange) Implements IOutputRangeFactory.Create
            Return New OutputRange() {New OutputRange(basePath, 0, maxCount)}
        End Function
    End Class
End Namespace
