Imports VALRIVIA.Framework.UI.Forms.Control

Namespace Controller
    ''' <summary>
    ''' 変換状態の変化を処理するメソッドを表します。
    ''' </summary>
    Public Delegate Sub ConvertStateChangedEventHandler(ByVal sender As Object, ByVal e As ConvertStateChangedEventArgs)

    ''' <summary>
    ''' 変換状態の変化イベントのデータを提供します。
    ''' </summary>
    Public Class ConvertStateChangedEventArgs
        Inherits EventArgs

        ''' <summary>変換状態</summary>
        Public ReadOnly Property State As ProcessState
        ''' <summary>変換元ファイル</summary>
        Public ReadOnly Property Source As String
        ''' <summary>変換先ファイル</summary>
        Public ReadOnly Property Destination As String
        ''' <summary>発生した例外</summary>
        Public ReadOnly Property Exception As Exception

        ''' <summary>
        ''' Used for the overall Finish notice, which names no file, so Source and Destination are
        ''' empty strings rather than Nothing.
        ''' </summary>
        Public Sub New(ByVal state As ProcessState)
            Me.New(state, String.Empty, String.Empty, Nothing)
        End Sub

        ''' <summary>
        ''' Carries a failure that belongs to no single file, again with empty paths.
        ''' </summary>
        Public Sub New(ByVal state As ProcessState, ByVal ex As Exception)
            Me.New(state, String.Empty, String.Empty, ex)
        End Sub

        ''' <summary>
        ''' Used for per-file Running notices, where there is no exception.
        ''' </summary>
        Public Sub New(ByVal state As ProcessState, ByVal source As String, ByVal destination As String)
            Me.New(state, source, destination, Nothing)
        End Sub

        ''' <summary>
        ''' Every other constructor ends here. Destination can still be Nothing, because
        ''' ConvertController passes Nothing when the lookup of the destination path itself failed.
        ''' </summary>
        Public Sub New(ByVal state As ProcessState, ByVal source As String, ByVal destination As String, ByVal ex As Exception)
            Me.State = state
            Me.Source = source
            Me.Destination = destination
            Me.Exception = ex
        End Sub
    End Class
End Namespace
