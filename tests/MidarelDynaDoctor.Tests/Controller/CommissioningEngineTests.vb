Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Xunit

Namespace Controller
    Public Class CommissioningEngineTests

        <Fact>
        Public Sub StopAllIndoor_IsAFrameWithAValidChecksum()
            ' A serial-format engine; the frame below is 37 bytes long.
            Dim frame = (New CommissioningEngine(New ConnectableEquipmentEntity With {.Format = CommunicationFormat.Serial})).CreateSendData(CommissioningCommand.StopAllIndoor)

            ' [L][C][address low][address high][32 data bytes][S]: all units (FF), operation 2 (stop).
            Assert.Equal(37, frame.Length)
            Assert.Equal(New Byte() {35, 31, &H79, &H77, &HFF, 2, 0}, frame.Take(7).ToArray())
            ' Every byte after the first, the last one included, must add up to a multiple of 256,
            ' so the last byte makes the total wrap to zero.
            Assert.Equal(0, frame.Skip(1).Sum(Function(b) CInt(b)) Mod 256)
        End Sub

        <Fact>
        Public Sub UnitCommand_ForAParallelUnit_SendsEachByteAsTwoNibbles()
            ' The parallel frame is 74 bytes, twice the serial 37, which fits each byte being sent
            ' as a pair of nibbles.
            Dim engine As New CommissioningEngine(New ConnectableEquipmentEntity With {.Format = CommunicationFormat.Parallel})

            Dim frame = engine.CreateSendData(4, CommissioningButtonAction.On, CommissioningMode.Heat)

            Assert.Equal(74, frame.Length)
            ' Unit 4, operation 1 (on), mode Heat, high nibble first.
            Assert.Equal(New Byte() {0, 4, 0, 1, CByte(CInt(CommissioningMode.Heat) >> 4), CByte(CInt(CommissioningMode.Heat) And &HF)}, frame.Skip(8).Take(6).ToArray())
        End Sub

    End Class
End Namespace
