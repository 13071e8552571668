' Contract for receiving raw byte buffers one call at a time for accumulation.
Namespace Measurement
    Public Interface ISendDataAccumulator

        Sub Accumulate(buffer As Byte())

    End Interface

End Namespace
