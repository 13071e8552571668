' Builds and caches a 512-byte SWRT2K file header image. The first 256 bytes are a block made of
' fixed format bytes, space padding, a four-byte flag and a zero-filled tail. The second 256 bytes
' are an exact copy of that block.
Namespace File

    Public Class Swrt2kFileHeader
        Inherits AbstractFileHeader

#Region "字段"

        ''' <summary>
        ''' 文件头数据
        ''' </summary>
        Private _data As Byte()

#End Region

#Region "构造"

        ''' <summary>
        ''' 初始化SWRT2K文件头
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "文件头数据"

        ''' <summary>
        ''' 获取文件头数据
        ''' </summary>
        Public ReadOnly Property Data As Byte()
            Get
                ' The image is built on first access only. Later calls return the same array, so
                ' any change a caller makes stays in the cached header.
                If Me._data IsNot Nothing Then
                    Return Me._data
                End If

                Dim headerData As Byte() = New Byte() {}
                Array.Resize(headerData, 512)

                ' 格式区
                headerData(0) = &H4EUS
                headerData(1) = &H55US
                headerData(2) = &H4CUS
                headerData(3) = &H4CUS
                headerData(4) = &H20US
                headerData(5) = &H5FUS
                headerData(6) = &H20US
                headerData(7) = &H5FUS
                headerData(8) = &H20US
                headerData(9) = &H5FUS
                headerData(10) = &H20US
                headerData(11) = &H5FUS
                headerData(12) = &H20US
                headerData(13) = &H5FUS
                headerData(14) = &H20US
                headerData(15) = &H5FUS

                ' Bytes 16 to 247 become spaces; the flag bytes at 128 to 131 are written
                ' afterwards and replace four of them.
                For i As Integer = 16 To 247
                    headerData(i) = &H20US
                Next

                ' 描绘区
                For i As Integer = 248 To 255
                    headerData(i) = &H0US
                Next

                ' 数据存续标志
                headerData(128) = &H0US
                headerData(129) = &H0US
                headerData(130) = &H0US
                headerData(131) = &H1US

                ' 值区（第一个表）
                For i As Integer = 0 To 255
                    headerData(256 + i) = headerData(i)
                Next

                Me._data = headerData

                Return Me._data
            End Get
        End Property

#End Region

    End Class

End Namespace
