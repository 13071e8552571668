Imports System.IO

Namespace File

    ''' <summary>
    ''' ファイルストリームの基底クラスです。ファイル、または渡されたストリームへ読み書きを委譲します。
    ''' </summary>
    Public MustInherit Class AbstractFileStream
        Inherits Stream

        ''' <summary>
        ''' Target of every overridden member; set once in a constructor, never Nothing, and
        ''' disposed with this instance.
        ''' </summary>
        Private ReadOnly _stream As Stream

        Public Sub New(ByVal path As String)
            ' FileMode.Open means a missing file throws instead of being created.
            Me.New(New FileStream(path, FileMode.Open))
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode)
            ' Each path overload opens a FileStream and hands it to the stream constructor, so
            ' this instance owns and closes it.
            Me.New(New FileStream(path, mode))
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess)
            Me.New(New FileStream(path, mode, access))
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare)
            Me.New(New FileStream(path, mode, access, share))
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare, ByVal bufferSize As Integer)
            Me.New(New FileStream(path, mode, access, share, bufferSize))
        End Sub

        Public Sub New(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare, ByVal bufferSize As Integer, ByVal options As FileOptions)
            Me.New(New FileStream(path, mode, access, share, bufferSize, options))
        End Sub

        ''' <summary>
        ''' The stream is owned from here on and closed with this instance.
        ''' </summary>
        Public Sub New(ByVal stream As Stream)
            ' Checked here so a Nothing stream fails at construction, not at the first read or
            ' property call.
            If stream Is Nothing Then Throw New ArgumentNullException("stream")
            _stream = stream
        End Sub

        ''' <summary>
        ''' ファイルがこの形式のヘッダーを持つかを返します。形式を判定できないストリームは False です。
        ''' </summary>
        Public Overridable Function HasValidHeader(ByVal path As String) As Boolean
            ' The base class recognizes no format, so every path gives False until a derived class
            ' overrides this.
            Return False
        End Function

        Public Overrides ReadOnly Property CanRead As Boolean
            Get
                Return _stream.CanRead
            End Get
        End Property

        Public Overrides ReadOnly Property CanSeek As Boolean
            Get
                Return _stream.CanSeek
            End Get
        End Property

        Public Overrides ReadOnly Property CanWrite As Boolean
            Get
                Return _stream.CanWrite
            End Get
        End Property

        Public Overrides ReadOnly Property Length As Long
            Get
                Return _stream.Length
            End Get
        End Property

        Public Overrides Property Position As Long
            Get
                Return _stream.Position
            End Get
            Set(value As Long)
                _stream.Position = value
            End Set
        End Property

        Public Overrides Sub Flush()
            _stream.Flush()
        End Sub

        Public Overrides Function Read(buffer() As Byte, offset As Integer, count As Integer) As Integer
            ' May return fewer bytes than count; 0 means the end of the stream.
            Return _stream.Read(buffer, offset, count)
        End Function

        ''' <summary>
        ''' バッファの長さ分を読み込み、読み込んだバイト数を返します。
        ''' </summary>
        Public Overloads Function Read(buffer() As Byte) As Integer
            ' Goes through Me.Read so a derived override of the three-argument Read applies too;
            ' like it, this may fill only part of the buffer, and a Nothing buffer throws on
            ' buffer.Length.
            Return Me.Read(buffer, 0, buffer.Length)
        End Function

        Public Overrides Function Seek(offset As Long, origin As SeekOrigin) As Long
            Return _stream.Seek(offset, origin)
        End Function

        Public Overrides Sub SetLength(value As Long)
            _stream.SetLength(value)
        End Sub

        Public Overrides Sub Write(buffer() As Byte, offset As Integer, count As Integer)
            _stream.Write(buffer, offset, count)
        End Sub

        ''' <summary>
        ''' バッファの全体を書き込みます。
        ''' </summary>
        Public Overloads Sub Write(buffer() As Byte)
            ' Also dispatches through Me.Write, so derived overrides see these writes.
            Me.Write(buffer, 0, buffer.Length)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            Try
                ' The inner stream is disposed only on an explicit Dispose, not from a finalizer;
                ' Finally still runs the base Dispose if the inner one throws.
                If disposing Then _stream.Dispose()
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

    End Class
End Namespace
