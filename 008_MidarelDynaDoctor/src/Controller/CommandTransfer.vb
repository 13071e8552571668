' Enqueues each transferred buffer onto a caller-supplied queue, locking the queue object so code
' that also locks it cannot interleave.
Namespace Controller

    ''' <summary>
    ''' 命令输出
    ''' </summary>
    Public Class CommandTransfer
        Inherits AbstractTransfer

        Private _queue As Queue

        Public Sub New(ByVal queue As Queue)
            _queue = queue
        End Sub

        Protected Overrides Sub SetBuffer(ByVal buffer() As Byte)
            SyncLock _queue
                _queue.Enqueue(buffer)
            End SyncLock
        End Sub
    End Class
End Namespace
