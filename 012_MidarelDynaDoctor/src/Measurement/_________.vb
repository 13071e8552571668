' Accumulators that push an outgoing packet onto a shared queue while holding a lock on that
' queue. Queue must be set before Accumulate is called.
Namespace Measurement

    Public MustInherit Class AbstractSendDataAccumulator
        Implements ISendDataAccumulator

        Property Queue As Queue

        Public MustOverride Sub Accumulate(buffer As Byte()) Implements ISendDataAccumulator.Accumulate

    End Class


    Public Class ParallelSendDataAccumulator
        Inherits AbstractSendDataAccumulator

        Public Overrides Sub Accumulate(buffer As Byte())
            ' Each byte is split into its high and low nibble, so the packet doubles in length;
            ' for example, 167 becomes 10 then 7.
            Dim lstSendData As New List(Of Byte)
            ' 送信データバッファ
            For i As Integer = 0 To buffer.Length - 1
                ' 正常時
                lstSendData.Add(Convert.ToByte(buffer(i) \ 16))
                lstSendData.Add(Convert.ToByte(buffer(i) Mod 16))
            Next
            SyncLock Me.Queue
                Me.Queue.Enqueue(lstSendData.ToArray())
            End SyncLock
        End Sub

    End Class

    Public Class SerialSendDataAccumulator
        Inherits AbstractSendDataAccumulator

        Public Overrides Sub Accumulate(buffer As Byte())
            SyncLock Me.Queue
                ' The serial form enqueues the given array itself.
                Me.Queue.Enqueue(buffer)
            End SyncLock
        End Sub

    End Class

End Namespace
