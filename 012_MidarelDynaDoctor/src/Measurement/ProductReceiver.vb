' Waits for the next product frame (command 96) in the buffer pool that the collect status
' accepts. It lets the status mark the frame's address and returns it. The returned frame's time
' is remembered so later calls skip that frame.
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.File

Namespace Measurement

    Public Class ProductReceiver

        Private Const WaitInterval As Integer = 500

        Private Const FrameCommand As Integer = 96

        Private ReadOnly _bufferPool As BufferPool

        Private _lastReceivedTime As DateTime

        Public Sub New(bufferPool As BufferPool)
            Me._bufferPool = bufferPool
            Me._lastReceivedTime = DateTime.Now
        End Sub

        Public Function Receive(status As CollectStatus) As ProductFrameBuffer
            Dim source As Entity.Buffer.FrameBuffer, collectable As ProductFrameBuffer
            Do
                System.Threading.Thread.Sleep(WaitInterval)
                If Not Me._bufferPool.UsingReady Then Continue Do
                source = Me._bufferPool.MostRecently
                If Me._lastReceivedTime.Equals(source.Time) Then Continue Do
                If source.LowerCommand <> FrameCommand Then Continue Do

                collectable = New ProductFrameBuffer(source)
                ' A rejected frame leaves the remembered time unchanged, so it is wrapped and
                ' tested again on each poll until a newer frame replaces it.
                If status.IsCollectable(collectable) Then Exit Do
            Loop
            status.MarkAddress(collectable)
            Me._lastReceivedTime = source.Time
            Return collectable
        End Function

    End Class

End Namespace
