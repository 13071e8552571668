' Walks the records of a data stream one at a time without holding them in memory. It asks the
' stream for the record count on the first MoveNext and reads a record through GetRecord each time
' Current is read.
Imports System.Collections.Generic
Imports System.Collections

Namespace File

    ''' <summary>
    ''' データファイルからフレームを列挙します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LazyFrameEnumerator
        Implements IEnumerator
        Implements IEnumerator(Of Entity.Buffer.FrameBuffer)

#Region "変数"

        ''' <summary>
        ''' The stream belongs to whoever created the enumerator and is not disposed here.
        ''' </summary>
        Private _baseStream As DataFileStream

        ''' <summary>
        ''' -1 means before the first record; Current throws until MoveNext has been called.
        ''' </summary>
        Private _currentIndex As Integer = -1

        ''' <summary>
        ''' Empty until the first MoveNext, then kept until Reset.
        ''' </summary>
        Private _recordCount As Integer?

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="baseStream">データファイルストリーム</param>
        ''' <remarks></remarks>
        Public Sub New(baseStream As DataFileStream)
            _baseStream = baseStream
        End Sub

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 列挙子の現在の位置にある要素を取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns>列挙子の現在の位置にある要素</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Current As Entity.Buffer.FrameBuffer Implements IEnumerator(Of Entity.Buffer.FrameBuffer).Current
            Get
                If _currentIndex < 0 Then
                    Throw New InvalidOperationException
                End If
                ' Nothing is cached: every read of Current calls GetRecord again, which for
                ' DdCustomFileStream repositions the stream and reads 256 bytes each time.
                Return _baseStream.GetRecord(_currentIndex)
            End Get
        End Property

        ''' <summary>
        ''' 列挙子の現在の位置にある要素を取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns>列挙子の現在の位置にある要素</returns>
        ''' <remarks></remarks>
        Private ReadOnly Property IEnumerator_Current As [Object] Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

#End Region

#Region "メソッド"

        ''' <summary>
        ''' 列挙子を次の要素に進めます。
        ''' </summary>
        ''' <returns>列挙子が次の要素に進むことができた場合は true。列挙子がコレクションの末尾を超えた場合は false。</returns>
        ''' <remarks></remarks>
        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            _currentIndex += 1
            If _recordCount.HasValue = False Then
                ' The count is taken once, so rows appended after enumeration starts are not seen
                ' until Reset.
                _recordCount = _baseStream.GetRecordCount()
            End If
            ' With 3 records, MoveNext returns True for indices 0, 1 and 2 and False once the
            ' index reaches 3.
            Return _currentIndex < _recordCount.Value
        End Function

        ''' <summary>
        ''' 列挙子を初期位置に設定します。この位置は、
        ''' 列挙子のインデックスに無効な値を設定している位置になります。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Reset() Implements IEnumerator.Reset
            _currentIndex = -1
            ' Clearing the count makes the next MoveNext ask the stream again.
            _recordCount = Nothing
        End Sub

#End Region

#Region "IDisposable Support"
        Private disposedValue As Boolean ' 重複する呼び出しを検出するには

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            ' Nothing is released because the stream is not owned here; LazyFrameList disposes it
            ' instead.
            Me.disposedValue = True
        End Sub

        ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
        Public Sub Dispose() Implements IDisposable.Dispose
            ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に入れます。
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

End Namespace
