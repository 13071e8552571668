''' <summary>
''' Applies the selector to a value, or returns defaultValue without calling the selector when the
''' value is Nothing.
''' </summary>
Public Module GenericExtensions
    <System.Runtime.CompilerServices.Extension()> _
    Public Function [GetOrElse](Of TSource, TResult)(ByVal this As TSource, selector As Func(Of TSource, TResult), Optional defaultValue As TResult = Nothing) As TResult
        If this IsNot Nothing Then
            Return selector(this)
        Else
            Return defaultValue
        End If
    End Function
End Module
