' Picks the accumulator that formats outgoing packets for the serial or parallel link. Both kinds
' enqueue into the given queue, and any other format raises ArgumentException.
Namespace Measurement

    Friend Module SendDataAccumulatorFactory

        Public Function Create(format As CommunicationFormat, queue As Queue) As ISendDataAccumulator
            Select Case format
                Case CommunicationFormat.Serial
                    Return New SerialSendDataAccumulator With {.Queue = queue}
                Case CommunicationFormat.Parallel
                    Return New ParallelSendDataAccumulator With {.Queue = queue}
                Case Else
                    Throw New ArgumentException("対応していない通信フォーマットです。", "format")
            End Select
        End Function

    End Module

End Namespace
