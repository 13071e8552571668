Imports VALRIVIA.Framework.UI.Forms.Control

Namespace Controller
    ''' <summary>
    ''' 圧縮状態の変化イベントのデータを提供します。
    ''' </summary>
    Public Class CompressStateChangedEventArgs
        Inherits EventArgs

        ''' <summary>圧縮状態</summary>
        Public ReadOnly Property State As ProcessState
        ''' <summary>発生した例外</summary>
        Public ReadOnly Property Exception As Exception

        ''' <summary>
        ''' ex defaults to Nothing, so a state that involves no failure can be reported with the
        ''' state alone; both values are fixed at construction and cannot change later.
        ''' </summary>
        Public Sub New(ByVal state As ProcessState, Optional ByVal ex As Exception = Nothing)
            Me.State = state
            Me.Exception = ex
        End Sub
    End Class
End Namespace
