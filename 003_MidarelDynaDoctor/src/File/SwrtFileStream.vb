' Reads and writes SWRT data files: a header block from SwrtFileHeader, then fixed-length rows
' whose layout depends on Format. Serial rows are DataLength.SerialSwrtFile bytes, kept as read,
' with their time at bytes 126–133. Parallel rows are 256 bytes, each byte carrying one nibble
' doubled, with the time at 248–255. Read carries partial rows over in the inherited
' TemporaryBuffer, and Seek's DataStart skips the 268- or 768-byte header. The header overload of
' Write rewrites the header at byte 0 and leaves the position just after it.
Namespace File

    ''' <summary>
    ''' デモファイルを操作します。
    ''' </summary>
    Public Class SwrtFileStream : Inherits DataFileStream

#Region "プロパティ"

        ''' <summary>
        ''' Selects the row layout, the row length used by Read and Write, and the header size
        ''' skipped by Seek.
        ''' </summary>
        Public Property Format As CommunicationFormat

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <remarks></remarks>
        Public Sub New(path As String)
            MyBase.New(path)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode)
            MyBase.New(path, mode)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <param name="access">アクセス</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode,
                       access As System.IO.FileAccess)
            MyBase.New(path, mode, access)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <param name="access">アクセス</param>
        ''' <param name="share">共有</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode,
                       access As System.IO.FileAccess,
                       share As System.IO.FileShare)
            MyBase.New(path, mode, access, share)
        End Sub


        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <param name="access">アクセス</param>
        ''' <param name="share">共有</param>
        ''' <param name="bufferSize">バッファサイズ</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode,
                       access As System.IO.FileAccess,
                       share As System.IO.FileShare,
                       bufferSize As Integer)
            MyBase.New(path, mode, access, share, bufferSize)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <param name="access">アクセス</param>
        ''' <param name="share">共有</param>
        ''' <param name="bufferSize">バッファサイズ</param>
        ''' <param name="options">オプション</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode,
                       access As System.IO.FileAccess, share As System.IO.FileShare,
                       bufferSize As Integer, options As System.IO.FileOptions)
            MyBase.New(path, mode, access, share, bufferSize, options)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="stream"></param>
        ''' <remarks></remarks>
        Public Sub New(stream As System.IO.Stream)
            MyBase.New(stream)
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' データ列の指定された位置から
        ''' 特定の行データを読み込みます。
        ''' </summary>
        ''' <param name="bufferPool">データの格納先</param>
        ''' <param name="offset">データのオフセット</param>
        ''' <param name="count">データの数</param>
        ''' <returns>読み込んだ行数</returns>
        ''' <remarks></remarks>
        Public Overrides Function Read(bufferPool As BufferPool,
                                       offset As Integer, count As Integer) As Integer
            ' Frame is emptied, so after the call it holds only rows completed during this call.
            bufferPool.Frame.Clear()
            Dim buffer(count - 1) As Byte
            ' Reads up to count bytes from the current position through the one-argument Read;
            ' fewer arrive near the end of the file.
            Dim read_byte = Me.Read(buffer)
            '臨時格納場所にバッファプールから読み込んだ
            'データを付け加える。
            For idx As Integer = 0 To read_byte - 1
                TemporaryBuffer.Add(buffer(idx))
            Next
            '既に同じ秒のデータを読み込んでいたら
            'その秒数を返却する。
            Dim syncTime As DateTime = Nothing
            ' The previous row's times are locals, so in the parallel branch the 10 ms spacing
            ' only applies among rows of one call.
            Dim syncRawTime As DateTime = Nothing
            ' Serial rows are stored unchanged, time bytes included; this branch applies neither
            ' nibble masking nor the 10 ms spacing.
            If Me.Format = CommunicationFormat.Serial Then
                'バッファプールから1行134byteのデータを読み込む
                While TemporaryBuffer.Count >= DataLength.SerialSwrtFile
                    '日付情報を解析する。
                    Dim serialTime As DateTime = ParseDateSerial()
                    'データを追加する。
                    bufferPool.Frame.Add(
                        New Entity.Buffer.FrameBuffer(serialTime,
                                                TemporaryBuffer.GetRange(0, DataLength.SerialSwrtFile).ToArray))
                    '行データを取得したら臨時格納場所からは削除する。
                    TemporaryBuffer.RemoveRange(0, DataLength.SerialSwrtFile)
                End While
            Else
                'バッファプールから1行256byteのデータを読み込む
                While TemporaryBuffer.Count >= 256
                    '日付情報を解析する。
                    Dim rawTime As DateTime = ParseDateParallel()
                    ' Rows with the same parsed time are spread 10 ms apart: two rows both parsed
                    ' as 08:15:30.500 become 08:15:30.500 and 08:15:30.510.
                    Dim serialTime As DateTime = rawTime
                    'もし同じ時刻だったら
                    If DateTime.Equals(rawTime, syncRawTime) Then
                        '秒数を10ms進める
                        serialTime = syncTime.AddMilliseconds(10.0)
                    End If
                    '直前のデータの時刻を更新する。
                    syncRawTime = rawTime
                    syncTime = serialTime
                    ' Masking runs after ParseDateParallel because it also strips the high nibble
                    ' of the time bytes; a file byte 0x99 becomes 0x09.
                    For cnt As Integer = 0 To 255
                        TemporaryBuffer(cnt) = Convert.ToByte(TemporaryBuffer(cnt) And &H0F)
                    Next
                    'データを追加する。
                    bufferPool.Frame.Add(
                        New Entity.Buffer.FrameBuffer(serialTime,
                                                      TemporaryBuffer.GetRange(0, 256).ToArray))
                    '行データを取得したら臨時格納場所からは削除する。
                    TemporaryBuffer.RemoveRange(0, 256)
                End While
            End If
            '読み込んだバイト数を返却する。
            Return read_byte
        End Function

        ''' <summary>
        ''' ストリーム内の現在位置から指定位置に移動します。
        ''' </summary>
        ''' <param name="offset">オフセット</param>
        ''' <param name="mode">オフセットの開始点</param>
        ''' <returns>現在の位置</returns>
        ''' <remarks></remarks>
        Public Overrides Function Seek(offset As Long, mode As SeekMode) As Long
            Dim retval As Long = 0

            Select Case mode
                Case SeekMode.Begin
                    ' Begin ignores the header; offset 0 lands on its first byte.
                    retval = Me.Seek(offset, System.IO.SeekOrigin.Begin)
                Case SeekMode.DataStart
                    If Me.Format = CommunicationFormat.Serial Then
                        ' Serial data starts after the 268-byte header, so DataStart with offset 0
                        ' gives position 268.
                        retval = Me.Seek(268 + offset, System.IO.SeekOrigin.Begin)
                    Else
                        ' Parallel data starts after the 768-byte header, so offset 512 lands at
                        ' 1280, the start of row index 2.
                        retval = Me.Seek(768 + offset, System.IO.SeekOrigin.Begin)
                    End If
                Case SeekMode.End
                    retval = Me.Seek(offset, System.IO.SeekOrigin.End)
            End Select
            Return retval
        End Function


        ''' <summary>
        ''' ストリームにレコードを書き込みます。
        ''' </summary>
        ''' <param name="entity"></param>
        ''' <remarks></remarks>
        Public Overrides Sub Write(entity As Entity.Buffer.FrameBuffer)
            ' Starts empty and is resized to the row length of the current format.
            Dim buffer() As Byte = {}

            If Me.Format = CommunicationFormat.Serial Then
                System.Array.Resize(buffer, DataLength.SerialSwrtFile)
                ' Value is copied from byte 0; the time bytes written next replace anything the
                ' value had at 126–133.
                entity.Value.CopyTo(buffer, 0)
                '年をセットする。
                buffer(126) = Convert.ToByte(entity.Time.Year Mod 256)
                ' Year is stored little-endian, low byte first; month and day are plain binary,
                ' and hour, minute and second hold two decimal digits per byte, e.g. minute 45
                ' becomes 0x45.
                buffer(127) = Convert.ToByte(entity.Time.Year \ 256)
                '月
                buffer(128) = Convert.ToByte(entity.Time.Month)
                '日
                buffer(129) = Convert.ToByte(entity.Time.Day)
                '時
                buffer(130) = Convert.ToByte((entity.Time.Hour \ 10) * 16 + entity.Time.Hour Mod 10)
                '分
                buffer(131) = Convert.ToByte((entity.Time.Minute \ 10) * 16 + entity.Time.Minute Mod 10)
                '秒
                buffer(132) = Convert.ToByte((entity.Time.Second \ 10) * 16 + entity.Time.Second Mod 10)
                '10ms
                Dim temp As Byte = entity.Time.Millisecond \ 10
                ' Milliseconds are first cut to hundredths: 370 ms gives 37, stored as 0x37; the
                ' quotient is always 0–99, which fits the Byte.
                buffer(133) = Convert.ToByte((temp \ 10) * 16 + temp Mod 10)
            Else
                System.Array.Resize(buffer, 256)
                entity.Value.CopyTo(buffer, 0)

                For idx As Integer = 0 To entity.Value.Length - 1
                    Dim position As Integer = entity.Value(idx) And CType(&HF, [Byte])
                    ' Each value byte's low nibble is doubled into one file byte, e.g. 0x0C
                    ' becomes 0xCC, which Read masks back to 0x0C.
                    buffer(idx) = Convert.ToByte(position * 16 + position)
                Next

                '日付情報をセットする。

                '年をセットする。
                buffer(248) = Convert.ToByte(entity.Time.Year Mod 256)
                ' As in the serial branch, the time is written after the payload, here at 248–255,
                ' replacing any payload bytes there.
                buffer(249) = Convert.ToByte(entity.Time.Year \ 256)
                '月
                buffer(250) = Convert.ToByte(entity.Time.Month)
                '日
                buffer(251) = Convert.ToByte(entity.Time.Day)
                '時
                buffer(252) = Convert.ToByte((entity.Time.Hour \ 10) * 16 + entity.Time.Hour Mod 10)
                '分
                buffer(253) = Convert.ToByte((entity.Time.Minute \ 10) * 16 + entity.Time.Minute Mod 10)
                '秒
                buffer(254) = Convert.ToByte((entity.Time.Second \ 10) * 16 + entity.Time.Second Mod 10)
                '10ms
                Dim temp As Byte = entity.Time.Millisecond \ 10
                buffer(255) = Convert.ToByte((temp \ 10) * 16 + temp Mod 10)
            End If
            ' Writes the whole row at the current position, so the position must already be past
            ' the header, e.g. after writing it or seeking DataStart.
            MyBase.Write(buffer)

            '書き込んだレコード数をカウントアップする。
            Me.RecordCount += 1

        End Sub

#Region "メタデータの書き込み"

        ''' <summary>
        ''' メタデータを書き込みます。
        ''' </summary>
        ''' <param name="header">メタデータ</param>
        ''' <remarks></remarks>
        Public Overrides Sub Write(header As AbstractFileHeader)
            ' Header types other than SwrtFileHeader are ignored without error.
            If TypeOf header Is SwrtFileHeader Then
                Me.Write(DirectCast(header, SwrtFileHeader))
            End If
        End Sub

        ''' <summary>
        ''' SWRTヘッダーを書き込みます。
        ''' </summary>
        ''' <param name="header"></param>
        ''' <remarks></remarks>
        Public Overloads Sub Write(header As SwrtFileHeader)
            ' The header always goes at byte 0, whatever the current position, so writing it again
            ' overwrites the old one.
            MyBase.Seek(0, System.IO.SeekOrigin.Begin)
            ' Data is 268 or 768 bytes depending on the header's own Format, which must match this
            ' stream's Format for DataStart to line up with the first row.
            Me.Write(header.Data)
            ' Seeking 0 from Current does not move, so the position stays just past the header,
            ' where the first row goes.
            MyBase.Seek(0, System.IO.SeekOrigin.Current)
        End Sub

#End Region

#End Region

    End Class

End Namespace
