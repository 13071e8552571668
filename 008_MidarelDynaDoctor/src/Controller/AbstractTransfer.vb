' TransferData hands each byte buffer straight to SetBuffer, which subclasses must implement.
Namespace Controller

    Public MustInherit Class AbstractTransfer

        Public Sub TransferData(ByVal buffer() As Byte)
            SetBuffer(buffer)
        End Sub



        Protected MustOverride Sub SetBuffer(ByVal buffer() As Byte)

    End Class
End Namespace
