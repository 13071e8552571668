Imports System.Text
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer

Namespace Controller
    ''' <summary>
    ''' SWRT モニター画面の表示項目(Display ファイルの DisplayStyle)を解析データから文字列にします。
    ''' 種別 "-1" は受信時刻、"192" はアドレスの 1 バイトを上位ビットから 1 文字ずつ("1"/"0")、
    ''' 表示中の Display に同じ種別の変換("CONV 種別" の見出しとカンマ区切りの文字列の本体)があれば
    ''' アドレスの 1 バイトを番号とするその文字列、Table ファイルに同じ種別の表があればアドレスの値
    ''' (表のビット幅)を番号とする表の文字列、それ以外はアドレスの 1 バイトを 16 進 2 桁で返します。
    ''' アドレスは解析データのニブル位置です。
    ''' </summary>
    Public Class DisplayAnalyzer

        Private Shared ReadOnly TableEncoding As Encoding = Encoding.GetEncoding("Shift-JIS")

        Private ReadOnly _settings As New List(Of DisplaySetting)

        ''' <summary>解析元のデータ領域</summary>
        Public Property DrawingBuffer As DrawingBuffer

        ''' <summary>複数バイト値のバイト順</summary>
        Public Property Endian As Endian

        ''' <summary>Table ファイルの表(種別がキー)</summary>
        Public Property TableSource As New TableCollection

        ''' <summary>表示中の Display 番号</summary>
        Public Property DisplayNo As String

        Public Sub New(ByVal fileType As FileType, ByVal format As CommunicationFormat)
            DrawingBuffer = New DrawingBuffer(fileType, format)
        End Sub

        ''' <summary>
        ''' Display ファイルから読み込んだ設定を登録します。
        ''' </summary>
        Public Sub SetConverts(ByVal settings As List(Of DisplaySetting))
            _settings.Clear()
            _settings.AddRange(settings)
        End Sub

        ''' <summary>
        ''' 表示項目の文字列を返します。
        ''' </summary>
        ''' <param name="style">表示項目</param>
        ''' <param name="swapped">種別 "2" で Endian が Big のとき、次のバイトを上位とする 2 バイト値を返して True に
        ''' なります。呼び出し側は次の項目(そのバイト)を飛ばします。それ以外は False です。</param>
        Public Function Analyze(ByVal style As DisplayStyle, ByRef swapped As Boolean) As String
            swapped = False
            Dim data As Byte() = DrawingBuffer.Data
            Select Case style.Type
                Case "-1"
                    Return String.Format("{0:D2}:{1:D2}:{2:D2}", data(&HFC), data(&HFD), data(&HFE))
                Case "192"
                    Dim value As Integer = GetByte(style.Address)
                    Return String.Concat(Enumerable.Range(0, 8).Select(Function(i) If(((value >> (7 - i)) And 1) = 1, "1", "0")))
            End Select

            Dim convert As DisplayConvert = FindConvert(style.Type)
            If convert IsNot Nothing Then
                Dim texts As String() = convert.Body.Split(","c)
                Dim index As Integer = GetByte(style.Address)
                Return If(index < texts.Length, texts(index).Trim(), GetByte(style.Address).ToString("X2"))
            End If

            Dim table As TableEntity = Nothing
            If TableSource IsNot Nothing AndAlso TableSource.Items.TryGetValue(style.Type, table) Then
                Dim index As Integer = If(table.Bit = 4, data(style.Address) And &HF, GetByte(style.Address))
                Dim offset As Integer = index * table.Length
                If table.Length = 0 OrElse offset + table.Length > table.Data.Count Then Return New String("?"c, Math.Max(1, CInt(table.Length)))
                Return TableEncoding.GetString(table.Data.ToArray(), offset, table.Length)
            End If

            If Endian = Endian.Big AndAlso String.Equals(style.Type, "2") Then
                ' A two-byte value shown big-endian: the next entry's byte is read here as the high
                ' byte and that entry is skipped by the caller.
                swapped = True
                Return String.Format("{0:X2}{1:X2}", GetByte(style.Address + 2), GetByte(style.Address))
            End If
            Return GetByte(style.Address).ToString("X2")
        End Function

        ''' <summary>
        ''' 表示中の Display の、種別に対応する変換を返します。
        ''' </summary>
        Private Function FindConvert(ByVal type As String) As DisplayConvert
            Dim setting As DisplaySetting = _settings.FirstOrDefault(Function(s) String.Equals(s.No, DisplayNo))
            If setting Is Nothing OrElse setting.Converts Is Nothing Then Return Nothing
            Return setting.Converts.FirstOrDefault(Function(c) String.Equals(c.Header.Substring(4).Trim(), type))
        End Function

        ''' <summary>
        ''' アドレスから始まる 2 ニブル(下位が先)を 1 バイトにします。
        ''' </summary>
        Private Function GetByte(ByVal address As Integer) As Integer
            Dim data As Byte() = DrawingBuffer.Data
            Return (data(address) And &HF) Or ((data(address + 1) And &HF) << 4)
        End Function

    End Class
End Namespace
