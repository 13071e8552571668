' Requests one EEPROM block and waits for its reply frame in the shared buffer pool. Receive takes
' the requested block number from the first data byte. WaitFor then sends the request through the
' preserver and polls until a page-82 frame echoes that number. Receive returns the 64 bytes from
' index 2 of that frame. The returned frame's time is kept across calls so a reply is not handed
' out twice.
Imports Midarel.DynaDoctor.File

Namespace Measurement

    Public Class EepromReceiver

        Private Const EepromPageNo As Integer = 82

        Private Const BlockNoSendIndex As Integer = 0

        Private Const BlockNoReceivedIndex As Integer = 66

        Private Const BlockBeginIndex As Integer = 2

        Private Const BlockCount As Integer = 64

        Private Const WaitInterval As Integer = 500

        Private Const ResendingLimit As Integer = 3

        Private ReadOnly _bufferPool As BufferPool

        Private _lastReceivedTime As DateTime

        Public Sub New(bufferPool As BufferPool)
            Me._bufferPool = bufferPool
            Me._lastReceivedTime = DateTime.Now
        End Sub

        Public Function Receive(sendData As TransferSettingEntity, preserver As SendDataPreserver) As Byte()
            Return WaitFor(sendData.Data(BlockNoSendIndex), preserver).
                   Value.ToArray().
                   Range(BlockBeginIndex, BlockCount)
        End Function

        Protected Function WaitFor(requestBlockNo As Integer, preserver As SendDataPreserver) As Entity.Buffer.FrameBuffer
            Dim resendCounter As Integer = 0 ' 再送型カウンタ
            Dim lastReceivedEepRead As Entity.Buffer.FrameBuffer = Nothing
            preserver.Preserve()
            Do
                System.Threading.Thread.Sleep(WaitInterval)

                If Not Me._bufferPool.UsingReady Then Continue Do ' 更新中
                Dim fr = Me._bufferPool.MostRecently
                ' An equal time means this frame was already returned by an earlier call.
                If Me._lastReceivedTime.Equals(fr.Time) Then Continue Do
                ' WaitFor ends only by returning a matching frame.
                If IsTargetFrame(fr, requestBlockNo) Then
                    Me._lastReceivedTime = fr.Time
                    Return fr ' 取得成功：以降処理させない
                End If

                ' 再送指示処理
                If resendCounter = ResendingLimit Then
                    ' The limit is checked before counting, so the request is sent again on the
                    ' first new non-matching frame after three counted ones.
                    preserver.Preserve()
                    resendCounter = 0
                Else
                    ' IsNot compares references, so the same frame object polled twice in a row
                    ' counts once, and only frames with command 0 count.
                    If (lastReceivedEepRead IsNot fr) AndAlso (fr.LowerCommand = 0) Then
                        resendCounter += 1
                    End If
                End If
                lastReceivedEepRead = fr
            Loop
        End Function

        Private Function IsTargetFrame(fr As Entity.Buffer.FrameBuffer, requestBlockNo As Integer) As Boolean
            ' ElementAtOrDefault yields the default value instead of throwing when the frame has
            ' fewer than 67 elements.
            Return (fr.LowerCommand = EepromPageNo AndAlso
                    fr.Value.ElementAtOrDefault(BlockNoReceivedIndex) = requestBlockNo)
        End Function

    End Class

End Namespace
