' Builds a request packet from TransferSetting and hands it to the accumulator for the
' communication format, which enqueues it. TransferSetting must be set before Preserve is called,
' and each call records the send time.
Imports Midarel.DynaDoctor.File

Namespace Measurement

    Public Class SendDataPreserver

        Private ReadOnly _accumulator As ISendDataAccumulator

        Public Sub New(format As CommunicationFormat, queue As Queue, bufferPool As BufferPool)
            Me._accumulator = SendDataAccumulatorFactory.Create(format, queue)
            Me.BufferPool = bufferPool
            Me._lastSendTime = DateTime.Now
        End Sub

        Property BufferPool As BufferPool

        Property TransferSetting As TransferSettingEntity

        Private _lastSendTime As DateTime

        Protected ReadOnly Property LastSendTime As Date
            Get
                Return Me._lastSendTime
            End Get
        End Property

        Public Sub Preserve()
            Me.Accumulate(Me.GetByteArray())
            Me._lastSendTime = DateTime.Now
        End Sub

        Protected Function GetByteArray() As Byte()
            '送信データの成形
            '  1byte目 :byte数
            '  2byte目 :要求ブロックのバイト数
            '  3byte目 :読込アドレスの下位データ
            '  4byte目 :読込アドレスの上位データ
            '  5byte目以降 :送信データ
            '  最終byte目 :チェックサム
            Dim tstSendBuff As New List(Of Byte)
            Dim bytSum As Integer
            ' The length byte uses Count, not the number of Data bytes. Convert.ToByte throws
            ' OverflowException for any value outside 0 to 255, here and below.
            tstSendBuff.Add(Convert.ToByte(Me.TransferSetting.Count + 4))
            tstSendBuff.Add(Convert.ToByte(Me.TransferSetting.Count))
            tstSendBuff.Add(Convert.ToByte(Me.TransferSetting.Address Mod 256)) 'アドレス下位byte
            tstSendBuff.Add(Convert.ToByte(Me.TransferSetting.Address \ 256)) 'アドレス上位byte
            For j As Integer = 0 To Me.TransferSetting.Data.Count - 1
                tstSendBuff.Add(Me.TransferSetting.Data(j))
            Next
            'チェックサムの設定
            bytSum = 0
            ' The sum starts at the second byte, so the length byte is not covered. For example,
            ' Count 2, Address 258 and Data {1, 2} give 6, 2, 2, 1, 1, 2, a sum of 8 and checksum
            ' 248, so the covered bytes total 0 modulo 256.
            For j As Integer = 1 To tstSendBuff.Count - 1
                bytSum = bytSum + tstSendBuff(j)
                bytSum = bytSum And 255 '足し算の下位バイトのみ
            Next
            ' A zero sum is handled apart because 256 - 0 does not fit in a byte.
            If bytSum > 0 Then
                tstSendBuff.Add(Convert.ToByte(256 - bytSum)) 'チェックサム
            Else
                tstSendBuff.Add(Convert.ToByte(0)) 'チェックサムが0の場合、0に設定する
            End If
            Return tstSendBuff.ToArray()
        End Function

        Protected Sub Accumulate(buffer As Byte())
            Me._accumulator.Accumulate(buffer)
        End Sub

    End Class

End Namespace
