' Builds the fixed header block written at the start of an SWRT file, with size and contents set
' by the communication format. Data constructs a new array on every call: 268 bytes for serial and
' 768 for parallel. These sizes match the offsets SwrtFileStream skips for SeekMode.DataStart.
Namespace File

    ''' <summary>
    ''' SWRTファイルのヘッダー情報を表します。
    ''' </summary>
    Public Class SwrtFileHeader : Inherits AbstractFileHeader

#Region "変数"

        Private _data() As Byte

        ''' <summary>
        ''' Set in the constructor (parallel by default) and changeable through Format before Data
        ''' is read.
        ''' </summary>
        Private _format As CommunicationFormat

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' ヘッダー情報を取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Data() As Byte()
            Get
                ' Starts as an empty array; ReDim Preserve then grows it to the layout's size,
                ' with the new bytes zero.
                Dim retval(-1) As Byte
                If _format = CommunicationFormat.Serial Then
                    ' Serial: 268 bytes, a 134-byte block written twice; every byte starts as &H20
                    ' before the fixed leading bytes are set.
                    ReDim Preserve retval(267)
                    For idx As Integer = 0 To retval.Length - 1
                        retval(idx) = &H20
                    Next
                    retval(0) = &H4E
                    retval(1) = &H55
                    retval(2) = &H4C
                    retval(3) = &H4C
                    retval(4) = &H20
                    retval(5) = &H5F
                    retval(6) = &H20
                    retval(7) = &H5F
                    retval(8) = &H20
                    retval(9) = &H5F
                    retval(10) = &H20
                    retval(11) = &H5F
                    retval(12) = &H20
                    retval(13) = &H5F
                    retval(14) = &H20
                    retval(15) = &H5F
                    ' Byte 133 is set before the copy below, so both blocks end with it.
                    retval(133) = &HFF
                    For idx As Integer = 0 To 133
                        ' Copies bytes 0–133 onto 134–267.
                        retval(134 + idx) = retval(idx)
                    Next
                Else
                    ' Parallel: 768 bytes; only 0–511 are filled below, so 512–767 stay zero.
                    ReDim Preserve retval(767)
                    ' NULL_____
                    retval(0) = &H4E
                    retval(1) = &H55
                    retval(2) = &H4C
                    retval(3) = &H4C
                    retval(4) = &H20
                    retval(5) = &H5F
                    retval(6) = &H20
                    retval(7) = &H5F
                    retval(8) = &H20
                    retval(9) = &H5F
                    retval(10) = &H20
                    retval(11) = &H5F
                    retval(12) = &H20
                    retval(13) = &H5F
                    retval(14) = &H20
                    retval(15) = &H5F
                    For idx As Integer = 16 To 247
                        retval(idx) = &H20
                    Next
                    ' Bytes 248–255, where data rows keep their time, are zero in the header rows.
                    For idx As Integer = 248 To 255
                        retval(idx) = &H0
                    Next
                    For idx As Integer = 0 To 255
                        ' Duplicates the first 256-byte row into bytes 256–511.
                        retval(256 + idx) = retval(idx)
                    Next
                End If
                Return retval
            End Get
        End Property


        Public Property Format() As CommunicationFormat
            Get
                Return _format
            End Get
            Set(value As CommunicationFormat)
                _format = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The parameterless constructor uses the parallel layout.
            Me.New(CommunicationFormat.Parallel)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="format"></param>
        ''' <remarks></remarks>
        Public Sub New(format As CommunicationFormat)
            _format = format
        End Sub

#End Region

    End Class

End Namespace
