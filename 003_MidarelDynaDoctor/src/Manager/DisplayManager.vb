' Parses a display-layout settings text file into DisplaySetting objects, reading it as Shift-JIS
' unless another encoding is set. Read(filePath) loads the whole file into memory, decrypting it
' first when the name ends with "_", and passes it to the private Read(stream). That method takes
' the display numbers from the first "DISPLAY :" line, then rewinds the stream for each number and
' calls Read(stream, no). Read(stream, no) finds the title, collects X_OFF and conversion lines up
' to the section line, and turns the section's rows into style and data entries.
Imports System.IO
Imports System.Text
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    ''' <summary>
    ''' DisplayをおこなうManagerクラス
    ''' </summary>
    Public Class DisplayManager
        ''' <summary>
        ''' Shift-JIS is the default. Charset and Encoding both replace this one field.
        ''' </summary>
        Private _encoding As Encoding = Encoding.GetEncoding("Shift-JIS")

        ''' <summary>キャラクタセットを取得または設定します。</summary>
        Public Property Charset() As String
            Get
                If _encoding Is Nothing Then
                    Return String.Empty
                End If
                ' WebName is the lowercase web name, so the default reads back as "shift_jis".
                Return _encoding.WebName
            End Get

            Set(ByVal value As String)
                ' Encoding.GetEncoding throws ArgumentException for a name it does not recognise.
                _encoding = Encoding.GetEncoding(value)
            End Set
        End Property

        ''' <summary>エンコードを取得または設定します。</summary>
        Public Property Encoding() As Encoding
            Get
                Return _encoding
            End Get

            Set(ByVal value As Encoding)
                _encoding = value
            End Set
        End Property

        Private _ForceAddressFormatHexString As Boolean
        Public Property ForceAddressFormatHexString() As Boolean
            Get
                Return Me._ForceAddressFormatHexString
            End Get
            Set(value As Boolean)
                Me._ForceAddressFormatHexString = value
            End Set
        End Property

        ''' <summary>
        ''' ファイルからDisplay設定を読み込みます
        ''' </summary>
        ''' <param name="filePath">DisplayファイルのPATH</param>
        ''' <returns>作成されたDisplay配列</returns>
        Public Function Read(ByVal filePath As String) As DisplaySetting()
            Dim memory As MemoryStream = Nothing
            ' A trailing underscore marks an encrypted file. Its bytes are decrypted with
            ' RijndaelManager into a memory stream before parsing.
            If filePath.EndsWith("_", StringComparison.InvariantCultureIgnoreCase) Then
                Using stream = New FileStream(filePath, FileMode.Open, FileAccess.Read)
                    Using ms As New MemoryStream()
                        Dim bytes(CInt(stream.Length - 1)) As Byte
                        stream.Read(bytes, 0, bytes.Length)
                        Dim rijndael = New VALRIVIA.Framework.Security.Cryptography.RijndaelManager()
                        rijndael.Decrypt(ms, bytes, "<ENCRYPTION_KEY>")
                        memory = New MemoryStream(ms.ToArray())
                    End Using
                End Using
            Else
                memory = New MemoryStream(IO.File.ReadAllBytes(filePath))
            End If

            memory.Seek(0, SeekOrigin.Begin)

            Dim result As New List(Of DisplaySetting)
            result.AddRange(Read(memory))
            memory.Close()
            memory.Dispose()
            Return result.ToArray()
        End Function

        ''' <summary>
        ''' Returns one setting per display number. A number whose section line is missing is
        ''' skipped, because Read(stream, no) returns Nothing for it. The stream must be seekable.
        ''' </summary>
        Private Function Read(ByVal stream As Stream) As DisplaySetting()
            Dim displayNames As New List(Of String)
            Dim result As New List(Of DisplaySetting)
            Using sr = New StreamReader(stream, Encoding)
                While Not sr.EndOfStream
                    Dim buff = sr.ReadLine()
                    ' Only the first "DISPLAY :" line supplies numbers. The text before each "="
                    ' is taken, so the entry "1=Main" yields "1".
                    If buff.StartsWith("DISPLAY :", StringComparison.InvariantCultureIgnoreCase) Then
                        Dim values = StringUtils.SplitSettingData(buff)
                        For Each value As String In values
                            Dim index = value.IndexOf("=")
                            If index > -1 Then
                                displayNames.Add(value.Substring(0, index))
                            End If
                        Next
                        Exit While
                    End If
                End While
                For Each no As String In displayNames
                    ' The rewind is needed because each Read(stream, no) reads forward from the
                    ' start with its own StreamReader.
                    stream.Seek(0, SeekOrigin.Begin)
                    Dim setting = Read(stream, no)
                    If setting IsNot Nothing Then
                        result.Add(setting)
                    End If
                Next
            End Using
            Return result.ToArray()
        End Function

        ''' <summary>
        ''' Display設定を読み込みます
        ''' </summary>
        ''' <param name="stream">読込対象インスタンス</param>
        ''' <param name="no">読込対象No</param>
        ''' <returns>Display設定</returns>
        Public Function Read(ByVal stream As Stream, _
                             ByVal no As String) As DisplaySetting
            ' Reads in three passes over one reader: find the title entry, scan to the section
            ' line while collecting X_OFF and conversion lines, then parse rows. Row parsing stops
            ' at the end of the file, a negative colour or a timestamp. If no "DISPLAY :" entry
            ' matches, the first pass reads to the end and Nothing is returned.
            Dim title As String = String.Empty
            Dim bufNo = String.Format("DISPLAY{0}", no)
            Dim isFindTarget As Boolean = False
            Dim result As New DisplaySetting
            Dim sr As New StreamReader(stream, Me.Encoding)
            While Not sr.EndOfStream
                Dim tmp = sr.ReadLine()
                If tmp.StartsWith("DISPLAY :", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim values = StringUtils.SplitSettingData(tmp)
                    For Each value As String In values
                        If value.StartsWith(String.Format("{0}=", no), StringComparison.InvariantCultureIgnoreCase) Then
                            title = value
                            Exit While
                        End If
                    Next
                End If
            End While
            'X_OFFの検索
            Dim x_off As Integer = 100
            While Not sr.EndOfStream
                Dim buff = sr.ReadLine()

                ' The section line must match exactly, including case, as in "DISPLAY1" for number
                ' "1". The other prefixes here ignore case.
                If String.Equals(buff, bufNo) Then
                    isFindTarget = True
                    Exit While
                ElseIf buff.StartsWith("X_OFF ", StringComparison.InvariantCultureIgnoreCase) Then
                    x_off = Integer.Parse(buff.Substring("X_OFF ".Length))
                ElseIf DisplayConvert.CheckHeader(buff) Then
                    ' A conversion spans two lines: the matched header line and the line after it
                    ' as its body. All conversions found before the section line are attached to
                    ' this setting.
                    Dim header As String = buff
                    Dim body As String = sr.ReadLine()
                    result.Converts.Add(New DisplayConvert(header, body))
                End If

            End While

            If Not isFindTarget Then
                Return Nothing
            End If

            result.No = no
            ' The whole matched entry, such as "1=Main", becomes the title. Without one, the
            ' section name, such as "DISPLAY1", is used.
            result.Title = CStr(IIf(String.IsNullOrEmpty(title), bufNo, title))
            ' These keep the last style entry's position across rows, for placing the data entries
            ' that follow it.
            Dim x1 = 0 'X座標計算用バッファ
            Dim y1 = 0 'Y座標計算用バッファ
            While Not sr.EndOfStream
                Dim values = StringUtils.SplitSettingData(sr.ReadLine())
                If values.Length >= 1 Then

                    For i As Integer = 0 To values.Length - 1
                        Dim x As Integer = 0
                        If Not Integer.TryParse(values(i), x) Then
                            x = VALRIVIA.Framework.Util.NumberUtils.HexStringToInteger(values(i))
                        End If

                        ' A first value below x_off starts a four-value style entry: X, Y, colour
                        ' and text. A larger first value starts a three-value data entry: code,
                        ' type and address. Decimal is tried first, so "105" is read as 105, and
                        ' hexadecimal is the fallback.
                        If x < x_off Then
                            Dim w As Integer = 0 'Write On条件

                            '第3パラメータは変換のため読込み
                            If Not Integer.TryParse(values(i + 2), w) Then
                                w = VALRIVIA.Framework.Util.NumberUtils.HexStringToInteger(values(i + 2))
                            End If

                            ' A negative colour ends the section and all further rows.
                            If w < 0 Then
                                Exit While
                            End If

                            Dim displayStyle = New DisplayStyle With _
                                                   {.X = x, .Y = Integer.Parse(values(i + 1)), _
                                                    .Color = w, .Value = values(i + 3)}
                            x1 = displayStyle.X
                            y1 = displayStyle.Y
                            result.Format.Add(displayStyle)
                            ' Together with the loop's own step, this moves past all four values
                            ' of the style entry.
                            i = i + 3
                        Else
                            ' Data entries are placed relative to the last style entry. With x_off
                            ' 100 and the last style at X 10, Y 3, code 105 gives X = (105 + 10)
                            ' Mod 100 = 15 and Y = 3. ForceAddressFormatHexString chooses which
                            ' hex parser reads the address.
                            Dim parameter As New DisplayStyle With _
                                                   {.X = (x + x1) Mod x_off, .Y = y1, _
                                                    .Color = 7, .Type = values(i + 1), _
                                                    .Address = If(ForceAddressFormatHexString, VALRIVIA.Framework.Util.NumberUtils.HexStringToInteger(values(i + 2)), NumberUtils.HexStringToIntegerWithValidString(values(i + 2)))}

                            'タイムスタンプの場合はＴＳ設定へ
                            If String.Equals(parameter.Type, "-1") AndAlso parameter.Address = 248 Then
                                result.TimeStamp = parameter
                                Exit While
                            End If
                            '0xC4は0xC0と等しい
                            If String.Equals(parameter.Type, "196") Then
                                parameter.Type = "192"
                            End If
                            result.Data.Add(parameter)
                            ' Together with the loop step, this skips the three values of the data
                            ' entry.
                            i = i + 2
                        End If

                    Next
                End If
            End While
            Return result
        End Function
    End Class
End Namespace
