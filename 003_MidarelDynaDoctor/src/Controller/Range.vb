Namespace Controller
    ''' <summary>
    ''' 解析データ(DrawingBuffer.Data)上のアドレス範囲を表します。
    ''' 指示項目のアドレスは 16 進数で "先頭-末尾"(両端を含む)または単一アドレスで書かれます。
    ''' </summary>
    Public Class Range

        ''' <summary>先頭アドレス</summary>
        Public ReadOnly Property Start As Integer
        ''' <summary>末尾アドレス(この位置を含む)</summary>
        Public ReadOnly Property [End] As Integer

        ''' <summary>範囲に含まれる要素数</summary>
        Public ReadOnly Property Count As Integer
            Get
                ' Both ends are included: "1A-1D" spans 1Ah to 1Dh, a Count of 4.
                Return [End] - Start + 1
            End Get
        End Property

        Public Sub New(ByVal start As Integer, ByVal [end] As Integer)
            ' Rejecting a reversed range keeps Count at 1 or more.
            If [end] < start Then Throw New ArgumentOutOfRangeException("end")
            Me.Start = start
            Me.End = [end]
        End Sub

        ''' <summary>
        ''' "1A-1D" や "1A" の形式の文字列を解析します。
        ''' </summary>
        Public Shared Function Parse(ByVal text As String) As Range
            ' Each side is read as hexadecimal by Convert.ToInt32 with base 16, which throws on
            ' non-hex text. "1A" gives Start and End of 26, and text with two hyphens, such as
            ' "1-2-3", throws FormatException.
            Dim parts As String() = text.Trim().Split("-"c)
            Dim first As Integer = Convert.ToInt32(parts(0).Trim(), 16)
            If parts.Length = 1 Then Return New Range(first, first)
            If parts.Length = 2 Then Return New Range(first, Convert.ToInt32(parts(1).Trim(), 16))
            Throw New FormatException(String.Format("アドレス範囲 {0} を解析できません。", text))
        End Function

    End Class
End Namespace
