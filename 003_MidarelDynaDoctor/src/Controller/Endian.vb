Namespace Controller
    ''' <summary>
    ''' 複数バイトにまたがる値のバイト順を表します。
    ''' </summary>
    Public Enum Endian As Integer
        ''' <summary>下位バイトが先</summary>
        Little = 0
        ''' <summary>上位バイトが先</summary>
        Big = 1
    End Enum
End Namespace
