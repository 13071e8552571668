' Reads and writes fixed 256-byte rows with no header, converting between file rows and
' FrameBuffer records stamped with a time. Read appends raw bytes to the inherited
' TemporaryBuffer, so a partial row waits there for the next call. It then cuts off whole rows,
' parses each row's time, masks every byte to its low nibble and, in the serial format, packs
' nibble pairs back into bytes. Write does the inverse: each nibble is written doubled into one
' file byte, and bytes 248–255 carry the time. FileVersion and Format must be set before any Read
' or Write, since both steer the row layout.
Imports Midarel.DynaDoctor.Entity

Namespace File

    ''' <summary>
    ''' DD再生データファイルを操作します。
    ''' </summary>
    Public Class DdCustomFileStream : Inherits DataFileStream

#Region "プロパティ"

        ''' <summary>
        ''' ファイルフォーマットバージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FileVersion As Integer

        ''' <summary>
        ''' 通信フォーマット
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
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
            ' Frame is emptied first, so after a call it holds only the rows completed during this
            ' call, including any row completed by bytes left over from the previous call.
            bufferPool.Frame.Clear()
            '既に同じ秒のデータを読み込んでいたら
            'その秒数を返却する。
            Dim syncTime As DateTime = Nothing
            ' syncRawTime and syncTime are locals, so the 10 ms spacing only applies among rows of
            ' one call; a single-row read through GetRecord always keeps the row's parsed time.
            Dim syncRawTime As DateTime = Nothing
            Dim buffer(count - 1) As Byte
            ' Up to count bytes are read from the current stream position; fewer come back near
            ' the end of the file, and read_byte is what the method finally returns.
            Dim read_byte = MyBase.Read(buffer, 0, count)
            '臨時格納場所にバッファプールから読み込んだ
            'データを付け加える。
            For idx As Integer = 0 To read_byte - 1
                TemporaryBuffer.Add(buffer(idx))
            Next
            'バッファプールから1行256byteのデータを読み込む
            While TemporaryBuffer.Count >= 256
                '日付情報を解析する。
                Dim rawTime As DateTime = ParseDateParallel()
                ' Rows sharing a parsed time are spread 10 ms apart: three consecutive rows all
                ' parsed as 12:00:00.000 come out as .000, .010 and .020, because each adds 10 ms
                ' to the previous row's adjusted time.
                Dim serialTime As DateTime = rawTime
                'もし同じ時刻だったら
                If DateTime.Equals(rawTime, syncRawTime) Then
                    '秒数を10ms進める
                    serialTime = syncTime.AddMilliseconds(10.0)
                End If
                '直前のデータの時刻を更新する。
                syncRawTime = rawTime
                syncTime = serialTime
                'データを取得する。
                Dim value As List(Of Byte)
                ' Masking must come after ParseDateParallel because the time bytes at 248–255 are
                ' masked here too; a file byte 0x77 becomes 0x07.
                For idx = 0 To 255
                    TemporaryBuffer(idx) = Convert.ToByte(TemporaryBuffer(idx) And &H0F)
                Next
                value = Nothing
                ' Serial rows pair the masked nibbles, low nibble first: masked bytes 0x03 and
                ' 0x0A give 3 + 10 * 16 = 0xA3, so 256 bytes become 128.
                If Me.Format = CommunicationFormat.Serial Then
                    value = New List(Of Byte)
                    ' FileVersion 0 records get two leading zero bytes, giving 130 bytes; Write
                    ' skips those same two bytes for version 0.
                    If Me.FileVersion = 0 Then
                        value.AddRange(New Byte() {0, 0})
                    End If
                    For idx = 0 To 255 Step 2
                        value.Add(Convert.ToByte(TemporaryBuffer(idx) + TemporaryBuffer(idx + 1) * 16))
                    Next
                Else
                    ' Parallel rows keep all 256 masked bytes, the time bytes included.
                    value = TemporaryBuffer.GetRange(0, 256)
                End If
                'データを追加する。
                bufferPool.Frame.Add(New Entity.Buffer.FrameBuffer(serialTime, value.ToArray))
                '行データを取得したら臨時格納場所からは削除する。
                TemporaryBuffer.RemoveRange(0, 256)
            End While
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
            ' A SeekMode other than the three handled returns 0 and leaves the position unchanged.
            Dim retval As Long = 0

            Select Case mode
                Case SeekMode.Begin
                    retval = Me.Seek(offset, System.IO.SeekOrigin.Begin)
                Case SeekMode.DataStart
                    ' DataStart uses the same origin as Begin because rows start at byte 0 in this
                    ' format; offset 512 reaches row index 2.
                    retval = Me.Seek(offset, System.IO.SeekOrigin.Begin)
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
            ' 1024 / 4 - 1 is 255, so the row buffer has 256 bytes, all zero until filled.
            Dim buffer(1024 / 4 - 1) As Byte
            Dim temp As Integer

            If Me.Format = CommunicationFormat.Serial Then
                'データを切り取る。
                Dim length As Integer = Math.Min(entity.Value.Length - 1, Convert.ToInt32(buffer.Length / 2))
                Dim buffIndex As Integer
                Dim fileIndex As Integer
                Dim position As Integer
                '先頭2byteを読み飛ばす場合
                Dim skipped = Me.FileVersion = 0

                ' With a 130-byte version-0 value, length is 128 and idx runs 0 to 126, reading
                ' value bytes 2 to 128.
                For idx As Integer = 0 To length - 2
                    '必要なデータの位置を取得する。
                    buffIndex = idx + If(skipped, 2, 0)
                    fileIndex = idx * 2
                    '下位4bitデータを転記する。
                    position = entity.Value(buffIndex) And CType(&H0F, [Byte])
                    ' Each nibble is doubled into a whole byte: value 0xA3 becomes 0x33 at idx * 2
                    ' and 0xAA at idx * 2 + 1, which Read masks back to 3 and 0xA and rejoins as
                    ' 0xA3.
                    buffer(fileIndex) = Convert.ToByte(position * 16 + position)
                    '上位4bitデータを転記する。
                    fileIndex = idx * 2 + 1
                    position = (entity.Value(buffIndex) And CType(&HF0, [Byte])) >> 4
                    buffer(fileIndex) = Convert.ToByte(position * 16 + position)
                Next

            Else
                ' Parallel: each value byte's low nibble is doubled into one file byte, e.g. 0x05
                ' becomes 0x55; the high nibble is dropped.
                For idx As Integer = 0 To entity.Value.Length - 1
                    temp = entity.Value(idx) And CType(&H0F, [Byte])
                    buffer(idx) = Convert.ToByte(temp * 16 + temp)
                Next
            End If

            '日付情報をセットする。

            '年をセットする。
            buffer(248) = Convert.ToByte(entity.Time.Year Mod 256)
            ' Year is stored little-endian, low byte first, while month and day are plain binary;
            ' these time fields are set after the payload, so they replace any payload bytes
            ' written at 248–255.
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
            temp = entity.Time.Millisecond \ 10
            ' Hour, minute and second are packed as two decimal digits per byte, e.g. 23 becomes
            ' 0x23; milliseconds are first cut to hundredths, so 370 ms gives 37 and byte 0x37.
            buffer(255) = Convert.ToByte((temp \ 10) * 16 + temp Mod 10)

            ' Writes the 256-byte row at the current position; RecordCount then grows by one per
            ' row.
            Me.Write(buffer)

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
            ' Only a DdCustomFileHeader is passed on; any other header type is ignored without
            ' error.
            If TypeOf header Is DdCustomFileHeader Then
                ' The typed overload's body is empty, so no header bytes are written and rows stay
                ' at byte 0, as Seek's DataStart expects.
                Me.Write(DirectCast(header, DdCustomFileHeader))
            End If
        End Sub

        ''' <summary>
        ''' Dynadoctorカスタムヘッダーを書き込みます。
        ''' </summary>
        ''' <param name="header"></param>
        ''' <remarks></remarks>
        Public Overloads Sub Write(header As DdCustomFileHeader)
        End Sub

#End Region

#End Region

#Region "実装メソッド"

        ''' <summary>
        ''' ストリームに含まれるレコード数を取得します。
        ''' </summary>
        ''' <returns>ストリームに含まれるレコード数</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetRecordCount() As Integer
            ' Length \ 256 is an integer division, so a trailing partial row is not counted:
            ' 640 bytes give 2 and 700 bytes give 2.
            Return Convert.ToInt32(Me.Length \ 256)
        End Function

        ''' <summary>
        ''' 指定されたインデックスのレコードを取得します。
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <returns>レコード</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetRecord(index As Integer) As Entity.Buffer.FrameBuffer
            ' Rows are 256 bytes with no header, so row n starts at n * 256; index 3 starts at
            ' byte 768.
            Me.Position = index * 256
            ' Leftover partial-row bytes from earlier reads are dropped; otherwise they would be
            ' joined to the front of this row and shift it.
            Me.TemporaryBuffer.Clear()
            Dim tempBufferPool As New BufferPool
            ' Reading exactly 256 bytes yields at most one row.
            Me.Read(tempBufferPool, 0, 256)
            ' If index is at or beyond GetRecordCount, fewer than 256 bytes arrive, Frame stays
            ' empty and there is no element 0.
            Return tempBufferPool.Frame(0)
        End Function

#End Region

    End Class

End Namespace
