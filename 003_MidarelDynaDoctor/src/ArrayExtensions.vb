''' <summary>
''' Copies a run of elements from an array into a new array.
''' </summary>
Public Module ArrayExtensions
    <Runtime.CompilerServices.Extension>
    Public Function Range(Of T)(self As T(), startIndex As Integer, count As Integer) As T()
        ' The upper bound is clipped at the source's last index: for length 5, start 3 and count 4
        ' the copy holds 2 elements.
        Dim ret As T() = New T(Math.Min(self.Length - 1, startIndex - 1 + count) - startIndex) {}
        Array.Copy(self, startIndex, ret, 0, ret.Length)

        Return ret
    End Function
End Module ' ArrayExtensions
