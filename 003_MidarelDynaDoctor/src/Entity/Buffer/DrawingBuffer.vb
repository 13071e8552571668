' Decodes received frames into one fixed-size byte area that is kept between calls. Accumulate
' skips empty frames. It unpacks serial frames into 4-bit values and copies parallel frames as
' they are, then by default writes the frame time into bytes 0xFC to 0xFF. Serial data is placed
' in 256-byte regions, chosen either by the block index inside a long DD5 frame or by the frame's
' lower command byte. A later frame overwrites only the bytes it reaches, and Clear zeroes the
' whole area.
Imports Midarel.DynaDoctor.File

Namespace Entity.Buffer
    ''' <summary>
    ''' 解析データを集計する領域を公開します。
    ''' </summary>
    Public Class DrawingBuffer
        ''' <summary>
        ''' Size of one block inside a long DD5 serial frame; each block starts with two header
        ''' bytes, and the second header byte holds the block's index.
        ''' </summary>
        Private Const RawFrameLength As Integer = 128
        Private Const CommandOffset As Integer = 2
        
        ''' <summary>
        ''' 集計されたデータを格納します。
        ''' </summary>
        Private _data(&H7000) As Byte

        Public ReadOnly Property Data As Byte()
            Get
                Return Me._data
            End Get
        End Property

        Property FileType As FileType

        Property Format As CommunicationFormat = CommunicationFormat.Serial

        Public Sub New(fileType As FileType, format As CommunicationFormat)
            Me.FileType = fileType
            Me.Format = format
        End Sub

        ''' <summary>
        ''' 受信データを蓄積します。
        ''' </summary>
        ''' <param name="frame">蓄積するデータを指定します。</param>
        Public Sub Accumulate(frame As FrameBuffer, Optional setTime As Boolean = True)

            If frame.IsEmpty Then
                Return
            End If

            If Me.Format = CommunicationFormat.Serial Then
                Me.AccumulateSerial(frame)
            Else
                Me.AccumulateParallel(frame)
            End If

            ' The time is written after decoding so that unpacked data landing at 0xFC to 0xFF
            ' cannot overwrite it; milliseconds are stored in hundredths, so 456 ms becomes 45.
            If setTime Then
                Me._data(&HFC) = Convert.ToByte(frame.Time.Hour)
                Me._data(&HFD) = Convert.ToByte(frame.Time.Minute)
                Me._data(&HFE) = Convert.ToByte(frame.Time.Second)
                Me._data(&HFF) = Convert.ToByte(frame.Time.Millisecond \ 10)
            End If
        End Sub

        ''' <summary>
        ''' 受信データを蓄積します。
        ''' </summary>
        ''' <param name="frames">蓄積するデータを指定します。</param>
        Public Sub AccumulateRange(frames As IEnumerable(Of FrameBuffer))
            For Each frame As FrameBuffer In frames
                Me.Accumulate(frame)
            Next
        End Sub

        ''' <summary>
        ''' 直列型データを蓄積します。
        ''' </summary>
        ''' <param name="frame">蓄積するデータを指定します。</param>
        Private Sub AccumulateSerial(frame As FrameBuffer)
            If Me.FileType = Midarel.DynaDoctor.FileType.DD5 AndAlso frame.Value.Length > RawFrameLength Then

                ' A block is decoded only when its index byte equals its position. Block i reads
                ' source bytes 128*i+2 to 128*i+127 and writes destinations 256*i to 256*i+251.
                ' For example, 0x5A at source 130 puts 0x0A at 256 and 0x05 at 257.
                For i As Integer = 0 To (frame.Value.Length \ RawFrameLength) - 1
                    Dim frameIndex As Integer = frame.Value(i * RawFrameLength + 1)
                    If (i = frameIndex) Then
                        For j As Integer = frameIndex * RawFrameLength To ((frameIndex + 1) * RawFrameLength) - 1 - CommandOffset
                            Dim srcOffset As Integer = j + CommandOffset
                            Dim destOffset As Integer = j * 2

                            If destOffset + 1 >= Me._data.Length Then
                                Exit For
                            End If

                            Me._data(destOffset) = Convert.ToByte(frame.Value(srcOffset) And &HF)
                            Me._data(destOffset + 1) = Convert.ToByte(frame.Value(srcOffset) >> 4 And &HF)
                        Next
                    End If
                Next
            Else
                ' Each lower-command value selects a 256-byte region; command 3 with a 130-byte
                ' payload unpacks its 128 data bytes into 0x300 to 0x3FF, with the low nibble at
                ' even offsets and the high nibble at odd ones.
                Dim receivedFileOffset As Integer = frame.LowerCommand * &H100

                For i As Integer = 0 To frame.Value.Length - 1 - CommandOffset Step 1
                    ' 偶数番目を取得
                    Dim valueIndex As Integer = receivedFileOffset + i * 2
                    If valueIndex + 1 >= Me._data.Length Then
                        Exit For
                    End If
                    Me._data(valueIndex) = Convert.ToByte(frame.Value(i + CommandOffset) And &HF)
                    ' 奇数番目を取得
                    Me._data(valueIndex + 1) = Convert.ToByte(frame.Value(i + CommandOffset) >> 4 And &HF)
                Next

            End If
        End Sub

        ''' <summary>
        ''' 並列型データを蓄積します。
        ''' </summary>
        ''' <param name="frame">蓄積するデータを指定します。</param>
        Private Sub AccumulateParallel(frame As FrameBuffer)
            ' Parallel data already holds one value per byte, so it is copied from offset 0 and
            ' cut off at the area's size.
            Array.Copy(frame.Value, 0, Me._data, 0, Math.Min(frame.Value.Length, Me._data.Length))
        End Sub

        ''' <summary>
        ''' 集計されたデータをすべて削除します。
        ''' </summary>
        Public Sub Clear()
            Array.Clear(Me._data, 0, Me._data.Length)
        End Sub

    End Class
End Namespace
