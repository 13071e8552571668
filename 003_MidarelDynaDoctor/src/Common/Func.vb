Namespace Common
    ''' <summary>
    ''' 値を返すメソッドを表します。
    ''' </summary>
    Public Delegate Function Func(Of TResult)() As TResult

    ''' <summary>
    ''' 引数を一つ取り値を返すメソッドを表します。
    ''' </summary>
    Public Delegate Function Func(Of T, TResult)(arg As T) As TResult
End Namespace
