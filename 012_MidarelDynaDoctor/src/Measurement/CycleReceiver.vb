Imports Midarel.DynaDoctor.File

Namespace Measurement

    Public Class CycleReceiver

        Private Const WaitInterval As Integer = 500

        Private ReadOnly _bufferPool As BufferPool

        Private _lastReceivedTime As DateTime

        Public Sub New(bufferPool As BufferPool)
            Me._bufferPool = bufferPool
            Me._lastReceivedTime = DateTime.Now
        End Sub

        ''' <summary>
        ''' This polls every 500 ms with no timeout. It returns only a frame newer than the last one
        ''' returned whose LowerCommand equals commandNo.
        ''' </summary>
        Public Function Receive(commandNo As Integer) As Entity.Buffer.FrameBuffer
            Dim fr As Entity.Buffer.FrameBuffer
            Do

                System.Threading.Thread.Sleep(WaitInterval)

                If Not Me._bufferPool.UsingReady Then Continue Do
                fr = Me._bufferPool.MostRecently

                ' A time not later than the last one returned means the frame was already handed out or is stale.
                ' The first call compares against the construction time.
                If fr.Time <= Me._lastReceivedTime Then Continue Do
                If fr.LowerCommand <> commandNo Then Continue Do

                Exit Do
            Loop
            Me._lastReceivedTime = fr.Time
            Return fr
        End Function

    End Class

End Namespace
