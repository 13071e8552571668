''' <summary>
''' Removes, in place, every list element that matches a predicate.
''' </summary>
Public Module ListExtensions
    <Runtime.CompilerServices.Extension()> _
    Public Sub RemoveIf(Of T)(source As IList(Of T), predicate As Func(Of T, Boolean))
        If source Is Nothing Then
            Throw New ArgumentNullException
        End If
        If predicate Is Nothing Then
            Throw New ArgumentNullException
        End If

        Dim cnt As Integer = 0
        For i As Integer = 0 To source.Count - 1
            ' Each removal shifts later items left, so cnt offsets the index: after one removal,
            ' original item 2 is read at position 1.
            Dim o = source.Item(i - cnt)

            If predicate(o) Then
                source.RemoveAt(i - cnt)
                cnt += 1
            End If
        Next
    End Sub
End Module
