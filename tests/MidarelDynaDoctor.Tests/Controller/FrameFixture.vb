Imports Midarel.DynaDoctor.Entity.Buffer

Namespace Controller
    ''' <summary>
    ''' Serial packets as the unit sends them: payload(0) command, payload(1) page, data byte k at payload(2 + k),
    ''' the last byte a checksum making the payload sum 0 mod 256.
    ''' </summary>
    Friend Module FrameFixture
        Friend Function Packet(ByVal time As DateTime, ByVal page As Byte, ParamArray data As Byte()) As FrameBuffer
            Dim payload(126) As Byte
            payload(1) = page
            Array.Copy(data, 0, payload, 2, data.Length)
            payload(126) = CByte((256 - (payload.Take(126).Sum(Function(b) CInt(b)) Mod 256)) Mod 256)
            Return New FrameBuffer(time, payload)
        End Function
    End Module
End Namespace
