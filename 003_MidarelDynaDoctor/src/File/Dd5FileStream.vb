' Reads and writes DD5 data files: a header (software name, a two-byte header length, an encoded
' version, a system type byte, a data-type byte, a comment and an &HFF terminator), then rows of
' STX, an eight-digit length, sixteen time digits, inverted hex-encoded values and ETX.
' Write(header) and Write(FrameBuffer) produce this layout, and Read(header) and Seek with
' DataStart consume it. GetRecordIndexes scans the data part lazily for row starts and keeps them
' in _recordIndexesCache, so later scans resume past the last cached record. GetRecord reads the
' bytes between two record starts and decodes them with ParseFrames. When Format.UseCommand is
' set, it merges the decoded rows with GetCompactedFrame.
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Entity.Enumerates

Namespace File
  ''' <summary>
  ''' [%1] DD5ファイルのストリームです。
  ''' </summary>
  Public Class Dd5FileStream
    Inherits DataFileStream

#Region "内部構造体"

    ''' <summary>
    ''' ﾚｺｰﾄﾞのｲﾝﾃﾞｯｸｽ情報を格納する構造体です。
    ''' </summary>
    Private Structure RecordHead
      ''' <summary>
      ''' Zero-based record number, also used as the key under which this head is stored in
      ''' _recordIndexesCache.
      ''' </summary>
      Public Index As Integer
      ''' <summary>
      ''' Absolute stream offset of the row's STX byte; GetRecord seeks here and takes a record's
      ''' size as the gap to the next head's offset.
      ''' </summary>
      Public StxPosition As Long

      Public Sub New(ByVal index As Integer, ByVal stxPosition As Long)
        Me.Index = index
        Me.StxPosition = stxPosition
      End Sub
    End Structure

#End Region

#Region "変数"

    ''' <summary>
    ''' ﾚｺｰﾄﾞのｲﾝﾃﾞｯｸｽを格納するｿｰﾄ済み辞書
    ''' </summary>
    ''' <remarks></remarks>
    Private _recordIndexesCache As New SortedDictionary(Of Integer, RecordHead)

#End Region

#Region "定数宣言"

    ''' <summary>
    ''' ﾍｯﾀﾞ部の終端文字です。
    ''' </summary>
    Public ReadOnly Property HeaderEtx As Byte
      Get
        ' Written after the header comment; Read(header) stops collecting comment bytes at the
        ' first byte with this value.
        Return &HFF
      End Get
    End Property

    ''' <summary>
    ''' ﾃﾞｰﾀ部の開始文字です。
    ''' </summary>
    Public ReadOnly Property DataStx As Byte
      Get
        Return &H2
      End Get
    End Property

    ''' <summary>
    ''' ﾃﾞｰﾀ部の終端文字です。
    ''' </summary>
    Public ReadOnly Property DataEtx As Byte
      Get
        Return &H3
      End Get
    End Property

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' データフォーマットを取得または設定します。
    ''' </summary>
    Public Property Format As CommunicationFormat

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' フィールドにデフォルト値を設定して既定の継承元のストリームで初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String)
      MyBase.New(path)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモードでファイルストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode)
      MyBase.New(path, mode)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモードとアクセスを使用してファイルストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <param name="access"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess)
      MyBase.New(path, mode, access)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモード、アクセス、および共有のアクセス権を使用してファイルストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <param name="access"></param>
    ''' <param name="share"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess, ByVal share As IO.FileShare)
      MyBase.New(path, mode, access, share)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモード、アクセス、共有のアクセス権、およびバッファ サイズを使用してファイル ストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <param name="access"></param>
    ''' <param name="share"></param>
    ''' <param name="bufferSize"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess, ByVal share As IO.FileShare, ByVal bufferSize As Integer)
      MyBase.New(path, mode, access, share, bufferSize)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のパスに対して指定のモード、アクセス、共有のアクセス権、バッファ サイズ、およびその他のファイルのオプションを使用してファイル ストリームを初期化します。
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="mode"></param>
    ''' <param name="access"></param>
    ''' <param name="share"></param>
    ''' <param name="bufferSize"></param>
    ''' <param name="options"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal path As String, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess, ByVal share As IO.FileShare, ByVal bufferSize As Integer, ByVal options As IO.FileOptions)
      MyBase.New(path, mode, access, share, bufferSize, options)
    End Sub

    ''' <summary>
    ''' フィールドにデフォルト値を設定した、指定のストリームで初期化します。
    ''' </summary>
    ''' <param name="stream"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal stream As System.IO.Stream)
      MyBase.New(stream)
    End Sub

#End Region

#Region "Publicメソッド"

    ''' <summary>
    ''' ストリームから、指定されたバイト数を読み取ります。
    ''' このメソッドをオーバーライドする場合は、必ず、OrderBufferにTemporaryBufferの中身をコピーするロジックを作成してください。
    ''' </summary>
    ''' <param name="bufferPool"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' BI-TRAC DD5電子カルテファイル形式
    ''' 0x02 データ行                 数字20Byte 0x03 [0x0d 0x0a]
    ''' </remarks>
    Public Overrides Function Read(ByVal bufferPool As BufferPool, ByVal offset As Integer, ByVal count As Integer) As Integer

      ' The raw bytes are appended to TemporaryBuffer so that a row split across two calls can be
      ' completed on the next call.
      Dim buffers(count - 1) As Byte
      '自身の規定の方法で読み込みます。
      Dim readLength As Integer = MyBase.Read(buffers, 0, count)

      'TRANSFER BUFFERに追加します。
      For i As Integer = 0 To readLength - 1
        Me.TemporaryBuffer.Add(buffers(i))
      Next

      Dim start As Integer = -1
      Dim rowBytes As New List(Of Byte)
      ' Frame ends up holding only the rows completed during this call; rows decoded by earlier
      ' calls are cleared.
      bufferPool.Frame.Clear()
      Dim digitCount As Integer = 0
      Dim values As New List(Of Byte)

      ' Row layout in rowBytes: index 0 is STX, 1-8 are the length digits, 9-24 are the time as
      ' yyyyMMddHHmmssff, then two hex digits per byte. The length digits are skipped by position
      ' and never checked.
      For i As Integer = 0 To Me.TemporaryBuffer.Count - 1
        'STX ～ ETX区間であった場合
        If start <> -1 Then
          '  10	13
          '[DD   CRLF
          If Me.TemporaryBuffer(i) = Me.DataEtx Then
            'パース
            Dim timeText As String = System.Text.Encoding.ASCII.GetString(rowBytes.GetRange(8 + 1, 16).ToArray)
            ' The sixteen digits are regrouped as yyyy/MM/dd HH:mm:ss.ff, and a 0 is appended to
            ' the hundredths, so hundredths 12 become .120, that is 120 ms.
            Dim time As DateTime = DateTime.Parse( _
          String.Format("{0}/{1}/{2} {3}:{4}:{5}.{6}0", _
                timeText.Substring(0, 4), _
                timeText.Substring(4, 2), _
                timeText.Substring(6, 2), _
                timeText.Substring(8, 2), _
                timeText.Substring(10, 2), _
                timeText.Substring(12, 2), _
                timeText.Substring(14, 2)))

            '電文をFrameに追加します。
            bufferPool.Frame.Add(New FrameBuffer(time, values.ToArray))

            ' After ETX the finished row is dropped, so rowBytes only holds the row still being
            ' read; bytes up to the next STX, such as CR LF, are ignored.
            rowBytes.Clear()
            start = -1
          Else

            '要素を追加
            rowBytes.Add(Me.TemporaryBuffer(i))

            ' True once rowBytes holds 26 or more bytes, which is from the first character after
            ' the time field onward.
            If 8 + 1 + 16 < rowBytes.Count Then
              '解凍を行います。
              Dim value As Byte = Convert.ToByte(Convert.ToChar(Me.TemporaryBuffer(i)), 16)

              '上位桁を取得するか下位桁を取得するか決定します。
              If (digitCount And 1) = 0 Then
                '上位桁なので、シフトした値を追加します。
                values.Add(Convert.ToByte(value << 4))
              Else
                '下位桁なので、すでに追加されている値に8ビットレジスタ礼賛を行ってください。
                values(values.Count - 1) = Not (values(values.Count - 1) + value)
              End If
              ' The parity of digitCount picks the nibble: the first character of a pair is
              ' shifted high, the second is added and the sum inverted, undoing Write. Example:
              ' "A5" gives &HA0, then &HA5, then Not gives &H5A.
              digitCount += 1
            End If
          End If

        Else
          'STX ～ ETX区間でない場合
          If Me.TemporaryBuffer(i) = Me.DataStx Then
            '  02
            '[DD 
            start = i
            ' A new STX resets the nibble counter and the decoded values, so each row decodes on
            ' its own.
            digitCount = 0
            values.Clear()
            rowBytes.Add(Me.TemporaryBuffer(i))
          End If
        End If
      Next
      ' rowBytes now holds only an unfinished row or nothing; it is put back so the next Read
      ' resumes from that row's STX.
      Me.TemporaryBuffer.Clear()

      'STXが最後に来ているときは、STXだけ残します。
      Me.TemporaryBuffer.AddRange(rowBytes.ToArray)

      ' Returns the number of raw bytes read from the stream, not the number of rows decoded.
      Return readLength
    End Function

    ''' <summary>
    ''' ファイルポインタをデータの開始位置からの指定のオフセットへ設定します。
    ''' </summary>
    ''' <param name="offset"></param>
    ''' <param name="mode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function Seek(offset As Long, mode As Entity.Enumerates.SeekMode) As Long
      ' Begin and End map straight to the stream origins, while DataStart makes offset relative to
      ' the first byte after the header terminator; any other mode returns 0 without moving.
      Dim seekPosition As Long = 0
      Select Case mode
        Case Entity.Enumerates.SeekMode.Begin
          seekPosition = MyBase.Seek(offset, IO.SeekOrigin.Begin)
        Case Entity.Enumerates.SeekMode.DataStart
          'データ開始位置にシーク
          'ｵﾌｾｯﾄは3byte目より2byte(ｲﾚｷﾞｭﾗ処理)
          MyBase.Seek(3, IO.SeekOrigin.Begin)
          Dim buf As Byte() = New Byte(2 - 1) {}
          MyBase.Read(buf, 0, buf.Length)
          ' The two bytes at offset 3 hold the header length that Write(header) wrote with
          ' BitConverter, so they are read back in the same byte order.
          Dim fileHeaderLen As Integer = BitConverter.ToInt16(buf, 0)
          'ﾍｯﾀﾞｰ+1byte(ﾍｯﾀﾞｰ終端ｺｰﾄﾞ)分シーク
          MyBase.Seek(fileHeaderLen, IO.SeekOrigin.Current)
          ' Skips the &HFF terminator. Example: a length of 10 puts the data start at 3 + 2 + 10 +
          ' 1 = 16.
          MyBase.Seek(1, IO.SeekOrigin.Current)

          seekPosition = MyBase.Seek(offset, IO.SeekOrigin.Current)

        Case Entity.Enumerates.SeekMode.End
          seekPosition = MyBase.Seek(offset, IO.SeekOrigin.End)
      End Select
      Return seekPosition
    End Function

    ''' <summary>
    ''' ファイルヘッダーを出力します。
    ''' </summary>
    ''' <param name="header"></param>
    ''' <returns>読み込んだサイズ</returns>
    ''' <remarks></remarks>
    Public Overrides Function Read(ByVal header As AbstractFileHeader) As Integer
      Dim totalLength As Integer = 0

      ' CType throws InvalidCastException when header is not a Dd5FileHeader.
      Dim fileHeader As Dd5FileHeader = CType(header, Dd5FileHeader)

      ' ﾌｧｲﾙの制御文字(DD)
      Dim softwareNameBuffer As Byte() = New Byte(3 - 1) {}
      totalLength += Me.Read(softwareNameBuffer)
      fileHeader.SoftwareName = System.Text.Encoding.ASCII.GetString(softwareNameBuffer)
      ' Skips the two-byte header length, which only Seek with DataStart uses.
      Me.Seek(2, IO.SeekOrigin.Current)
      totalLength += 2

      '0x20は0ではないようだ
      Dim versionBuffer As Byte() = New Byte(2 - 1) {}
      totalLength += Me.Read(versionBuffer)
      ' Each byte is split into quotient and remainder by 22, the inverse of Write(header).
      ' Example: bytes 1 and 67 give 0.1.3.1.
      fileHeader.Version = String.Format("{0}.{1}.{2}.{3}", versionBuffer(0) \ 22, versionBuffer(0) Mod 22, versionBuffer(1) \ 22, versionBuffer(1) Mod 22)

      ' 機種ｺｰﾄﾞ
      Dim systemTypeBuffer As Byte() = New Byte(1 - 1) {}
      totalLength += Me.Read(systemTypeBuffer)
      fileHeader.SystemType = systemTypeBuffer(0)
      ' Skips the data-type byte that follows the system type.
      Me.Seek(1, IO.SeekOrigin.Current)
      totalLength += 1

      ' ｺﾒﾝﾄ
      Dim commentBuffer As New List(Of Byte)
      ' The comment ends at the first &HFF byte, which is consumed but not kept, or at end of
      ' stream when no terminator exists.
      While Me.Length > Me.Position
        Dim comment As Byte() = New Byte(1 - 1) {}
        totalLength += Me.Read(comment)

        If comment(0) = HeaderEtx Then
          ' ﾍｯﾀﾞｰの終端ｺｰﾄﾞを捨てます。
          Exit While
        End If

        commentBuffer.Add(comment(0))
      End While

      fileHeader.Comment = System.Text.Encoding.UTF8.GetString(commentBuffer.ToArray)

      ' The count includes the three skipped bytes and the terminator, so it matches the header
      ' size when the terminator is found.
      Return totalLength
    End Function

    ''' <summary>
    ''' フレームをデータ行として書き込みます。
    ''' </summary>
    ''' <param name="entity"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Write(ByVal entity As FrameBuffer)
      ' Example: three values give a length of 16 + 6 = 22, written as 00000022; no line break
      ' follows ETX.
      Dim timeText As String = entity.Time.ToString("yyyyMMddHHmmssff")
      Dim copiedValues(entity.Value.Length - 1) As Byte
      entity.Value.CopyTo(copiedValues, 0)
      Dim hexText As String = String.Empty

      For i As Integer = 0 To copiedValues.Length - 1
        '数値を反転します。
        Dim value As Byte = Convert.ToByte((Not copiedValues(i)) And &HFF)
        hexText &= VALRIVIA.Framework.Util.NumberUtils.IntegerToHexString(value).PadLeft(2, "0"c)
      Next
      hexText = hexText.ToUpper

      Dim dataBuffer As Byte() = System.Text.Encoding.ASCII.GetBytes(hexText)
      Dim buffers As New List(Of Byte)
      buffers.Add(Me.DataStx)
      Dim dataLength As Integer = timeText.Length + dataBuffer.Length
      buffers.AddRange(System.Text.Encoding.ASCII.GetBytes(dataLength.ToString.PadLeft(8, "0"c)))
      buffers.AddRange(System.Text.Encoding.ASCII.GetBytes(timeText))
      buffers.AddRange(dataBuffer)
      buffers.Add(Me.DataEtx)

      MyBase.Write(buffers.ToArray)
      ' RecordCount goes up by one for each row written through this method.
      Me.RecordCount += 1
    End Sub

    ''' <summary>
    ''' 指定のファイルにバイト列としてバッファリングされた値を書き込みます。
    ''' </summary>
    ''' <param name="header"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Write(ByVal header As AbstractFileHeader)
      ' A header of any other type is ignored, and nothing is written.
      If TypeOf header Is Dd5FileHeader Then
        Me.Write(CType(header, Dd5FileHeader))
      End If
    End Sub

    Public Overloads Sub Write(ByVal header As Dd5FileHeader)
      Dim buffers As New List(Of Byte)

      '  ﾌｧｲﾙの制御文字(DD)
      buffers.AddRange(System.Text.Encoding.ASCII.GetBytes(header.SoftwareName))
      ' ﾍｯﾀﾞｰ長
      buffers.AddRange(BitConverter.GetBytes(Convert.ToInt16(header.HeaderLength)))

      'ﾊﾞｰｼﾞｮﾝ
      '文字列をバージョン番号(例：V1.31A→0131)に変換し
      '0131 0x01310400
      Dim version As String = header.Version

      ' Every character that is not a digit is removed from the version, together with all its
      ' repeats, leaving only the digits.
      For i As Integer = 0 To header.Version.Length - 1
        Dim versionElement As String = header.Version(i)
        Dim result As Integer = 0
        If Not Integer.TryParse(versionElement, result) Then
          version = version.Replace(header.Version(i), String.Empty)
        End If
      Next
      ' Each two-digit pair is stored as tens * 22 + ones, since 220 \ 22 is 10. Example: V1.31A
      ' becomes 131, is padded to 0131, and gives bytes 0 * 22 + 1 = 1 and 3 * 22 + 1 = 67. Only
      ' the first four digits are used.
      version = version.PadLeft(4, "0")

      'V1.31Aなら01 31になる
      buffers.Add(Convert.ToByte(((Integer.Parse(version.Substring(0, 2)) \ 10) * 22 + Integer.Parse(version.Substring(0, 2)) Mod (220 \ 22))))
      buffers.Add(Convert.ToByte(((Integer.Parse(version.Substring(2, 2)) \ 10) * 22 + Integer.Parse(version.Substring(2, 2)) Mod (220 \ 22))))

      '機種コード
      buffers.Add(Convert.ToByte(header.SystemType))
      'データ型式
      buffers.Add(Convert.ToByte(header.DataTypes))

      'コメント
      buffers.AddRange(System.Text.Encoding.UTF8.GetBytes(header.Comment))
      buffers.Add(Convert.ToByte(HeaderEtx))

      ' The header is written at offset 0 over whatever is there, and the stream is left just past
      ' it so that rows can follow.
      MyBase.Seek(0, IO.SeekOrigin.Begin)
      MyBase.Write(buffers.ToArray)
      MyBase.Seek(0, IO.SeekOrigin.Current)
    End Sub

    ''' <summary>
    ''' ファイルの先頭が DD5 のソフトウェア名で始まるかを返します。
    ''' </summary>
    Public Overrides Function HasValidHeader(ByVal path As String) As Boolean
      ' Compares the first bytes of this stream with the software name of a default Dd5FileHeader;
      ' a stream shorter than the name fails, and the position is left after the bytes read.
      Dim expected As String = New Dd5FileHeader().SoftwareName
      Dim nameBuffer As Byte() = New Byte(expected.Length - 1) {}
      MyBase.Seek(0, IO.SeekOrigin.Begin)
      If MyBase.Read(nameBuffer, 0, nameBuffer.Length) < nameBuffer.Length Then Return False
      Return String.Equals(System.Text.Encoding.ASCII.GetString(nameBuffer), expected)
    End Function

    ''' <summary>
    ''' レコード数を取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetRecordCount() As Integer
      ' Enumerates every record head, so the whole data part is scanned and cached on first use.
      Return Me.GetRecordIndexes.Count
    End Function

    ''' <summary>
    ''' 指定されたレコードインデックスのレコードを取得します。
    ''' </summary>
    ''' <param name="index">レコードインデックス</param>
    ''' <returns>フレーム</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetRecord(index As Integer) As Entity.Buffer.FrameBuffer
      ' ToArray finishes enumerating before Position is set, because GetRecordIndexes moves the
      ' stream. Take(2) also fetches the following head, so only heads up to index + 1 are
      ' created. An index at or past the count leaves target empty, and target(0) throws.
      Dim target() As RecordHead = Me.GetRecordIndexes.Skip(index).Take(2).ToArray

      '指定されたレコードのデータがある位置に移動します。
      Me.Position = target(0).StxPosition

      'レンジ取得します。
      Dim recordLength As Integer = Convert.ToInt32(If(target.Length = 1, Me.Length - Me.Position, target(1).StxPosition - target(0).StxPosition))

      'データを取得します。
      Dim recordBuffer(recordLength - 1) As Byte
      ' The last record runs to the end of the stream. Example: heads at 100 and 160 give the
      ' first record a 60-byte range.
      MyBase.Read(recordBuffer, 0, recordLength)

      ' With commands, one record range can hold several rows, which are merged into one frame;
      ' otherwise only the first row in the range is returned.
      If Me.Format.UseCommand Then
        '一つのデータにまとめます。
        Return GetCompactedFrame(ParseFrames(recordBuffer))
      End If

      Return ParseFrames(recordBuffer).First
    End Function

#End Region

#Region "Delegateメソッド"

    ''' <summary>
    ''' ﾚｺｰﾄﾞのｲﾝﾃﾞｯｸｽ情報を作成します。
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="stxPosition"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateRecordHead(ByVal index As Integer, ByVal stxPosition As Long) As RecordHead
      Dim header As New RecordHead(index, stxPosition)

      ' Indexes arrive in ascending order starting at the cache count, so the keys stay contiguous
      ' from 0; a repeated index would make Add throw.
      _recordIndexesCache.Add(index, header)

      Return header
    End Function

#End Region

#Region "Privateメソッド"

    ''' <summary>
    ''' ﾚｺｰﾄﾞのｲﾝﾃﾞｯｸｽのｼｰｹﾝｽを返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Iterator Function GetRecordIndexes() As IEnumerable(Of RecordHead)
      ' Cached heads are yielded by key 0 to Count - 1, which relies on contiguous keys; a caller
      ' that stops within the cache causes no file access.
      For i As Integer = 0 To Me._recordIndexesCache.Count - 1
        Yield _recordIndexesCache(i)
      Next

      Dim startPosition As Long = 0
      Dim origin As SeekMode = SeekMode.DataStart
      ' Scanning resumes one byte past the last cached STX as an absolute offset; with an empty
      ' cache it starts at the data start.
      If _recordIndexesCache.Count > 0 Then
        Dim lastRecordHead = _recordIndexesCache.Last
        startPosition = lastRecordHead.Value.StxPosition + 1
        origin = SeekMode.Begin
      End If

      '読み込み開始位置まで移動します。
      Me.Seek(startPosition, origin)

      Dim buffers As New List(Of Byte)
      Dim startPositionVirtical = Me.Position
      Dim endPosition As Long = Me.Length
      Dim batchIteratorCount As Long = 0

      ' Starts one below the next free index, so the first new head gets the current cache count.
      Dim recordIndex As Integer = Me._recordIndexesCache.Count - 1

      '取得できた分のファイルを読み込んで、データ分割を行います。
      Do While (endPosition > startPositionVirtical + batchIteratorCount)
        ' Chunks are BufferSize bytes; buffers can also still hold the tail of the previous chunk.
        Dim readBuffer(Me.BufferSize - 1) As Byte
        Dim reading As Integer = MyBase.Read(readBuffer, 0, readBuffer.Length)
        buffers.AddRange(readBuffer.Take(reading))
        batchIteratorCount += reading
        ' baseCount is the absolute offset just past the bytes read so far, so buffers(i) sits at
        ' baseCount - buffers.Count + i.
        Dim baseCount As Long = startPositionVirtical + batchIteratorCount

        ' By default the whole buffer is discarded after the scan; pos moves back only when a
        ' candidate row is cut off by the chunk end.
        Dim pos As Integer = buffers.Count
        For i As Integer = 0 To buffers.Count - 1
          '取得バッファがSTX～ETXの区間の時
          If buffers(i) = Me.DataStx Then
            ' コマンドを使用する場合
            If Me.Format.UseCommand Then
              ' Offset of the two characters right after the row's first hex pair: 1 STX + 8
              ' length + 16 time + 2.
              Dim commandIndex As Integer = i + 1 + 8 + 16 + 2

              ' When those two bytes are not read yet, the scan stops and the bytes from this STX
              ' on are kept, so the row is examined again with the next chunk.
              If buffers.Count < commandIndex + 2 Then
                ' コマンドがない場合は途中で返します。
                pos = i
                Exit For
              End If

              '送信データ終了コマンドが合致しない場合は送信していないため、返しません。
              If Not buffers(commandIndex) = &H46 OrElse Not buffers(commandIndex + 1) = &H46 Then
                ' With commands, an STX counts as a record start only when both bytes equal &H46;
                ' other rows then fall inside the previous record's range.
                Continue For
              End If
            End If

            recordIndex += 1
            Yield Me.CreateRecordHead(recordIndex, (baseCount - buffers.Count) + i)
          End If
        Next

        '計算しておいたあたりまでバッファを詰めます。
        buffers.RemoveRange(0, pos)
      Loop
    End Function

    ''' <summary>
    ''' フレームを解析します。
    ''' </summary>
    ''' <param name="frameBytes"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Iterator Function ParseFrames(frameBytes As Byte()) As IEnumerable(Of Entity.Buffer.FrameBuffer)
      ' Same row decoding as Read, applied to one record's bytes and yielded lazily; a row with no
      ' ETX before the range ends yields nothing.
      Dim start As Integer = -1
      Dim rowBytes As New List(Of Byte)
      Dim digitCount As Integer = 0
      Dim values As New List(Of Byte)

      For i As Integer = 0 To frameBytes.Length - 1
        'STX ～ ETX区間であった場合
        If start <> -1 Then
          '  10	13
          '[DD   CRLF
          If frameBytes(i) = Me.DataEtx Then
            'パース
            Dim timeText As String = System.Text.Encoding.ASCII.GetString(rowBytes.GetRange(8 + 1, 16).ToArray)
            Dim time As DateTime = DateTime.Parse( _
                          String.Format("{0}/{1}/{2} {3}:{4}:{5}.{6}0", _
                                        timeText.Substring(0, 4), _
                                        timeText.Substring(4, 2), _
                                        timeText.Substring(6, 2), _
                                        timeText.Substring(8, 2), _
                                        timeText.Substring(10, 2), _
                                        timeText.Substring(12, 2), _
                                        timeText.Substring(14, 2)))

            Yield New Entity.Buffer.FrameBuffer(time, values.ToArray)

            rowBytes.Clear()
            start = -1
          Else

            '要素を追加
            rowBytes.Add(frameBytes(i))

            If 8 + 1 + 16 < rowBytes.Count Then
              '解凍を行います。
              Dim value As Byte = Convert.ToByte(Convert.ToChar(frameBytes(i)), 16)

              '上位桁を取得するか下位桁を取得するか決定します。
              If (digitCount And 1) = 0 Then
                '上位桁なので、シフトした値を追加します。
                values.Add(Convert.ToByte(value << 4))
              Else
                '下位桁なので、すでに追加されている値に加算し、数値を反転します。
                values(values.Count - 1) = Not (values(values.Count - 1) + value)
              End If
              digitCount += 1
            End If
          End If

        Else
          'STX ～ ETX区間でない場合
          If frameBytes(i) = Me.DataStx Then
            '  02
            '[DD 
            start = i
            digitCount = 0
            values.Clear()
            rowBytes.Add(frameBytes(i))
          End If
        End If
      Next
    End Function

    ''' <summary>
    ''' コマンドを使用するタイプのデータを取得します。
    ''' </summary>
    ''' <param name="frames"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCompactedFrame(frames As IEnumerable(Of FrameBuffer)) As FrameBuffer

      ' Rows are grouped from one LowerCommand 0 frame to the next. Each group's values are laid
      ' out by command number in blocks of 128 bytes and stamped with the time of the group's
      ' first frame.
      Dim buffers As New List(Of FrameBuffer)
      Dim parsedTime As New List(Of DateTime)
      Dim startTime As DateTime = Date.MinValue
      Dim data As List(Of Byte) = Nothing

      For Each frame In frames
        '最初のコマンドでなければ集約します。
        If frame.LowerCommand = 0 Then
          '今まで取得した分をパースする
          If data IsNot Nothing AndAlso data.Count <> 0 Then
            buffers.Add(New FrameBuffer(startTime, data.ToArray))
            parsedTime.Add(startTime)
          End If

          '一番最初のコマンドであれば
          If data Is Nothing Then
            data = New List(Of Byte)
          End If

          startTime = frame.Time
        End If

        ' Frames before the first LowerCommand 0 frame are dropped.
        If data Is Nothing Then
          '  前に、M739XXのフレームがない場合はコマンドは無視します。
          Continue For
        End If

        '該当のコマンドが含まれる位置
        Dim offset As Integer = frame.LowerCommand * 128

        For i As Integer = 0 To frame.Value.Length - 1
          Dim index As Integer = offset + i

          ' At most 128 values per command are placed, so extra values never spill into the next
          ' command's block.
          If index >= (frame.LowerCommand + 1) * 128 Then
            'すべて追加し終わっている場合は無視します。
            Continue For
          End If

          ' The list grows with zeros until it is index + 2 long. Example: LowerCommand 2 with 10
          ' values fills 256 to 265, and the list reaches 267 entries; missing commands stay as
          ' zeros.
          While data.Count <= index + 1
            '一覧を動的に作る時、配列を調整します。
            data.Add(0)
          End While

          'オフセットに追加します。
          data(index) = frame.Value(i)
        Next
      Next

      ' The last group is added unless a group with the same start time was already stored. Only
      ' the first group is returned, and First throws when no group collected any value.
      If Not parsedTime.Contains(startTime) AndAlso data IsNot Nothing AndAlso data.Count <> 0 Then
        '今までのデータをパースしていない場合新しい要素として追加します。
        buffers.Add(New FrameBuffer(startTime, data.ToArray))
      End If

      'グループごとのデータは1つでない。しかし1つで十分のため、GetRecordメソッドを実行した時点で同種データを探し、
      '1つのフレームにマージする。
      Return buffers.First
    End Function

#End Region

  End Class
End Namespace
