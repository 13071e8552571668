' Sequence helpers that run an action on each element, optionally with its index, and that test a
' sequence for emptiness.
Namespace Extensions
Public Module EnumerableExtensions

    <Runtime.CompilerServices.Extension> _
    Public Sub Iterate(Of T)(source As IEnumerable(Of T), action As Action(Of T))
        ' The Using block disposes the enumerator even when the action throws.
        Using itr = source.GetEnumerator
            Do While itr.MoveNext
                action.Invoke(itr.Current)
            Loop
        End Using
    End Sub

    <Runtime.CompilerServices.Extension> _
    Public Sub Iterate(Of T)(source As IEnumerable(Of T), action As Action(Of T, Integer))
        ' The index comes from Select's positional overload and counts from 0.
        For Each x In source.Select(Function(v, i) New With {.Value = v, .Index = i})
            action.Invoke(x.Value, x.Index)
        Next
    End Sub

    <Runtime.CompilerServices.Extension> _
    Public Function IsEmpty(Of T)(source As IEnumerable(Of T)) As Boolean
        ' A Nothing source counts as empty rather than throwing.
        If source Is Nothing Then
            Return True
        Else
            Return Not source.Any
        End If
    End Function

End Module ' EnumerableExtensions
End Namespace
