'================================================================================
'    Option
'================================================================================
Option Strict On                                                                'データ型急変・暗黙的な型変換禁止
Option Explicit On                                                              '変数宣言強制
Option Infer Off                                                                '明示的な型宣言がない場合の型推論


Imports System.IO

Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity.Buffer

Namespace File

    ''' <summary>
    ''' データファイルを操作するための抽象ストリーム
    ''' </summary>
    Public MustInherit Class DataFileStream
        Inherits AbstractFileStream

        ''' <summary>
        ''' Each constructor only hands its arguments to the AbstractFileStream constructor of the
        ''' same shape; none of this class's own state is set here.
        ''' </summary>
        Public Sub New(ByVal path As String)
            MyBase.New(path)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode)
            MyBase.New(path, mode)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess)
            MyBase.New(path, mode, access)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare)
            MyBase.New(path, mode, access, share)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare, ByVal bufferSize As Integer)
            MyBase.New(path, mode, access, share, bufferSize)
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare, ByVal bufferSize As Integer, ByVal options As FileOptions)
            MyBase.New(path, mode, access, share, bufferSize, options)
        End Sub

        Public Sub New(ByVal stream As Stream)
            MyBase.New(stream)
        End Sub

        ''' <summary>
        ''' ファイルからデータを読み込み、引数のバッファにコピーする
        ''' </summary>
        ''' <param name="bufferPool">データを順次格納するバッファプール（書き込み先）</param>
        ''' <returns>群れた数合計を返す</returns>
        ''' <remarks></remarks>
        Public Overloads Function Read(ByVal bufferPool As BufferPool) As Integer
            ' Reads BufferSize-byte chunks until Position reaches Length. Each chunk gets a fresh
            ' pool because Dd4FileStream's three-argument Read clears the pool it receives. The
            ' chunk's frames are then appended to the caller's pool, which is never cleared here.
            ' The total is whatever the three-argument Read returns; for Dd4FileStream that is
            ' bytes read, not frames.
            Dim result As Integer = 0
            '初回分の読込み
            Do While Length > Position
                Dim temporaryBufferPool As New BufferPool
                result += Read(temporaryBufferPool, 0, BufferSize)
                bufferPool.Frame.AddRange(temporaryBufferPool.Frame)
            Loop
            Return result
        End Function

        ''' <summary>
        ''' ファイルからデータを読み込み、引数のバッファにコピーする
        ''' </summary>
        ''' <param name="bufferPool">データを順次格納するバッファプール（書き込み先）</param>
        ''' <param name="offset">格納開始位置（書き込み先オフセット）</param>
        ''' <param name="count">読み込みデータ要求数</param>
        ''' <returns>群れた数合計を返す</returns>
        ''' <remarks></remarks>
        Public MustOverride Overloads Function Read(ByVal bufferPool As BufferPool, ByVal offset As Integer, ByVal count As Integer) As Integer

        ''' <summary>
        ''' ファイルからヘッダーを読み込む
        ''' </summary>
        ''' <param name="header">ヘッダー情報の書き込み先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks>継承クラスにて実装</remarks>
        Public Overridable Overloads Function Read(ByVal header As AbstractFileHeader) As Integer
        End Function

        ''' <summary>
        ''' ファイルストリームの位置を指定した位置に移動する
        ''' </summary>
        ''' <param name="offset">移動量</param>
        ''' <param name="mode">位置を基準にシークする</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public MustOverride Overloads Function Seek(ByVal offset As Long, ByVal mode As SeekMode) As Long

        ''' <summary>
        ''' 引数のバッファーにある情報を書き込む
        ''' </summary>
        ''' <param name="bufferPool">バッファー</param>
        ''' <remarks></remarks>
        Public Overloads Sub Write(ByVal bufferPool As BufferPool)
            ' Frames are written in list order, with one Write(FrameBuffer) call each; the pool
            ' itself is neither locked nor changed.
            For Each f As FrameBuffer In bufferPool.Frame
                Me.Write(f)
            Next
        End Sub

        ''' <summary>
        ''' 引数の情報を書き込む
        ''' </summary>
        ''' <param name="entity">データ情報</param>
        ''' <remarks></remarks>
        Public MustOverride Overloads Sub Write(ByVal entity As FrameBuffer)

        ''' <summary>
        ''' 引数のヘッダー情報を書き込む
        ''' </summary>
        ''' <param name="header">ヘッダー情報</param>
        ''' <remarks></remarks>
        Public MustOverride Overloads Sub Write(ByVal header As AbstractFileHeader)

        ''' <summary>
        ''' Counts only records written through this stream: Dd4FileStream.Write(FrameBuffer) adds 1
        ''' per record, and no reading code here changes it.
        ''' </summary>
        Private _recordCount As Integer = 0
        ''' <summary>
        ''' レコード数を取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RecordCount As Integer
            Get
                Return _recordCount
            End Get
            Set(ByVal value As Integer)
                _recordCount = value
            End Set
        End Property

        ''' <summary>
        ''' 扱うべき情報を一時的に格納する
        ''' </summary>
        ''' <remarks></remarks>
        Private _temporaryBuffer As New List(Of Byte)
        ''' <summary>
        ''' Holds bytes that have been read but not yet consumed as whole records, so a record split
        ''' across two chunks is completed on the next Read; Dd4FileStream removes only full records
        ''' and leaves the remainder here. GetRange and Dd4FileStream.GetRecord clear it before they
        ''' reposition, otherwise stale bytes would be joined to bytes from the new position.
        ''' </summary>
        Protected ReadOnly Property TemporaryBuffer As List(Of Byte)
            Get
                Return _temporaryBuffer
            End Get
        End Property

        ''' <summary>
        ''' 基本となる一時間分のデータを示すバッファーサイズを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property BufferSize As Integer
            Get
                ' Chunk size for every chunked read in this class. With Dd4's 8638-byte records,
                ' one 65535-byte chunk yields 7 whole records (60466 bytes) and leaves 5069 bytes
                ' in TemporaryBuffer.
                Return 65535
            End Get
        End Property

        ''' <summary>
        ''' 引数にしてされている日付の範囲を取得する
        ''' </summary>
        ''' <param name="startDate">開始日時</param>
        ''' <param name="finalDate">終了日時</param>
        ''' <returns>会得に成功した場合Trueを返す</returns>
        ''' <remarks></remarks>
        Public Overridable Function GetRange(ByRef startDate As DateTime, ByRef finalDate As DateTime) As Boolean
            ' Works with any subclass that turns bytes into frames and keeps leftovers in
            ' TemporaryBuffer. A head pass from the data start finds the earliest frame, a tail
            ' pass near the end finds the latest, and the first and last frame collected give the
            ' range.
            Dim bufferPool As New BufferPool
            Dim readLength As Integer = 0

            'はじめの記録内容を取得する
            Seek(0, SeekMode.DataStart)
            ' Stops after the first chunk that yields at least one frame, or at end of file.
            Do While (bufferPool.Frame.Count = 0) And (Length > Position)
                Dim temporaryPool As New BufferPool
                readLength += Read(temporaryPool, 0, BufferSize)
                bufferPool.Frame.AddRange(temporaryPool.Frame)
            Loop

            '最後の記録を取得する為、最後のブロックが記録された行の先頭に移動する
            ' The bytes the first pass took as whole records: those read, less the part of a
            ' record still waiting in TemporaryBuffer.
            Dim recordBytes As Integer = readLength - TemporaryBuffer.Count
            TemporaryBuffer.Clear()

            ' Leftover bytes from the first pass are cleared first, or they would be joined to
            ' bytes from the tail. Stepping back by the bytes taken as whole records makes the tail
            ' pass start on a record boundary before the end, whatever the stream's record length.
            Seek(recordBytes * -1, SeekOrigin.End)               '移動先にずれた分、末尾行としてファイルにある情報があればよいので移動先を補正する
            ' Continuing the BufferSize example with Dd4 records: 65535 bytes read with 5069 left
            ' over give recordBytes = 60466, so this pass reads the file's last seven records.
            Do Until Not Length > Position
                Dim temporaryPool As New BufferPool
                readLength += Read(temporaryPool, 0, BufferSize)
                bufferPool.Frame.AddRange(temporaryPool.Frame)
            Loop

            ' When neither pass produced a frame, the result is False and startDate and finalDate
            ' are left as the caller passed them; otherwise the first frame collected is the start
            ' and the last one collected is the end.
            If (bufferPool.Frame.Count = 0) Then
                Return False
            Else
                startDate = bufferPool.Frame(0).Time
                finalDate = bufferPool.Frame(bufferPool.Frame.Count - 1).Time
                Return True
            End If

        End Function

        ''' <summary>
        ''' レコード数を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function GetRecordCount() As Integer
        End Function

        ''' <summary>
        ''' 指定した値を「集約済み」のレコードにして返す
        ''' </summary>
        ''' <param name="index">1レコード目が0のインデックス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function GetRecord(ByVal index As Integer) As FrameBuffer
        End Function

#Region "ヘルパーメソッド"

        ''' <summary>
        ''' 一時的に格納している内容から日付を解析する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ParseDateSerial() As DateTime
            ' Serial layout: the year is in bytes 126–127, then month, day, hour, minute, second
            ' and millisecond are in bytes 128–133 of TemporaryBuffer, so at least 134 bytes must
            ' be buffered or the List indexer throws.
            Return ParseDate(TemporaryBuffer, 126, 128, 129, 130, 131, 132, 133)
        End Function


        ''' <summary>
        ''' 一時的に格納している内容から日付を解析する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ParseDateParallel() As DateTime
            ' Parallel layout: the same field order at bytes 248–255, so 256 bytes must be
            ' buffered.
            Return ParseDate(TemporaryBuffer, 248, 250, 251, 252, 253, 254, 255)
        End Function

        Private Shared Function ParseDate(ByVal buffer As List(Of Byte), _
                                          ByVal yearIndex As Integer, _
                                          ByVal monthIndex As Integer, _
                                          ByVal dayIndex As Integer, _
                                          ByVal hourIndex As Integer, _
                                          ByVal minuteIndex As Integer, _
                                          ByVal secondIndex As Integer, _
                                          ByVal millisecondIndex As Integer) As DateTime

            ' The year is two bytes, low byte first: 0xE0 then 0x07 gives 224 + 7 × 256 = 2016.
            ' Month and day are plain binary; the time fields are two BCD digits, so 0x23 gives 2
            ' × 10 + 3 = 23.
            Dim year As Integer = buffer(yearIndex) + buffer(yearIndex + 1) * 256
            Dim month As Integer = buffer(monthIndex)
            Dim day As Integer = buffer(dayIndex)
            Dim hour As Integer = (buffer(hourIndex) \ 16) * 10 + buffer(hourIndex) Mod 16
            Dim minute As Integer = (buffer(minuteIndex) \ 16) * 10 + buffer(minuteIndex) Mod 16
            Dim second As Integer = (buffer(secondIndex) \ 16) * 10 + buffer(secondIndex) Mod 16
            Dim millisecond As Integer = (buffer(millisecondIndex) \ 16) * 10 + buffer(millisecondIndex) Mod 16

            '範囲外の場合は丸める
            year = NumberUtils.Saturate(DateTime.MaxValue.Year, 2000, year)
            ' The year goes through NumberUtils.Saturate with 2000 and DateTime.MaxValue.Year as
            ' bounds. The millisecond digits are scaled by 10 and capped at 999, so 0x45 becomes
            ' 45 × 10 = 450 ms.
            millisecond = NumberUtils.Saturate(999, 0, millisecond * 10)

            ' Month, day, hour, minute and second are not range-checked, so a value such as month
            ' 13 or hour 25 makes the DateTime constructor throw ArgumentOutOfRangeException.
            Return New DateTime(year, month, day, hour, minute, second, millisecond)
        End Function

        ''' <summary>
        ''' 一時的に格納している内容から日付を解析する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function TryParseDateSerial(ByRef result As DateTime) As Boolean
            Return TryParseDate(TemporaryBuffer, _
                                126, 128, 129, 130, 131, 132, 133, _
                                result)
        End Function


        ''' <summary>
        ''' 一時的に格納している内容から日付を解析する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function TryParseDateParallel(ByRef result As DateTime) As Boolean
            Return TryParseDate(TemporaryBuffer, _
                                248, 250, 251, 252, 253, 254, 255, _
                                result)
        End Function

        Private Shared Function TryParseDate(ByVal buffer As List(Of Byte), _
                                             ByVal yearIndex As Integer, _
                                             ByVal monthIndex As Integer, _
                                             ByVal dayIndex As Integer, _
                                             ByVal hourIndex As Integer, _
                                             ByVal minuteIndex As Integer, _
                                             ByVal secondIndex As Integer, _
                                             ByVal millisecondIndex As Integer, _
                                             ByRef result As DateTime) As Boolean

            ' Only a zero month or a zero day gives False, and result is then left untouched; any
            ' other out-of-range field still throws from ParseDate.
            Dim month As Byte = buffer(monthIndex)
            Dim day As Integer = buffer(dayIndex)
            If (month = 0) OrElse _
                (day = 0) Then
                Return False
            Else
                result = ParseDate(buffer, _
                                   yearIndex, monthIndex, dayIndex, hourIndex, minuteIndex, secondIndex, millisecondIndex)
                Return True
            End If
        End Function

#End Region

    End Class

End Namespace
