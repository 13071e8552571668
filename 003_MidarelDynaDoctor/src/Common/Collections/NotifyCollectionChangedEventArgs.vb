Imports System.Collections.Specialized

Namespace Common.Collections
    ''' <summary>
    ''' コレクションの変更を通知するイベントのデータです。
    ''' </summary>
    Public Class NotifyCollectionChangedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Carries only the kind of change, with no changed items or indexes, so a handler that
        ''' needs the new contents must read the collection again.
        ''' </summary>
        Public Sub New(action As NotifyCollectionChangedAction)
            Me.Action = action
        End Sub

        ''' <summary>変更の種類</summary>
        Public ReadOnly Property Action As NotifyCollectionChangedAction
    End Class
End Namespace
