' Holds one transfer request (byte count, address and data bytes), which SendDataPreserver turns
' into a packet.
Namespace Measurement

    Public Class TransferSettingEntity

        Property Count As Integer

        Property Address As Integer

        Property Data As List(Of Byte)

        Public Sub New()
            Me.New(0, 0, New List(Of Byte))
        End Sub

        Public Sub New(count As Integer, address As Integer, data As List(Of Byte))
            Me.New(count, address, data.ToArray)
        End Sub

        ''' <summary>
        ''' The bytes are copied into a new list, so later changes to the caller's list or array do
        ''' not reach it.
        ''' </summary>
        Public Sub New(count As Integer, address As Integer, buffer As Byte())
            Me.Count = count
            Me.Address = address
            Me.Data = New List(Of Byte)
            Me.Data.AddRange(buffer)
        End Sub

    End Class

End Namespace
