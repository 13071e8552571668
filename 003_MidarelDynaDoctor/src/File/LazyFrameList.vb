Imports System.Collections


Namespace File

    ''' <summary>
    ''' ファイルからフレームバッファーを読み込むリストを表します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LazyFrameList
        Implements IEnumerable(Of Entity.Buffer.FrameBuffer)
        Implements IDisposable

#Region "変数"

        Private _baseStream As DataFileStream

        Private _count As Integer?

        ''' <summary>
        ''' Cached frames stay until Force replaces them; ResetCount does not clear them.
        ''' </summary>
        Private _cache As Dictionary(Of Integer, Entity.Buffer.FrameBuffer)

        ''' <summary>
        ''' This lock covers the count, the cache and the shared stream. The enumerator does not
        ''' take it.
        ''' </summary>
        Private _syncObject As Object

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="baseStream">ベースとなるストリーム</param>
        ''' <remarks></remarks>
        Public Sub New(baseStream As DataFileStream)
            _baseStream = baseStream
            _cache = New Dictionary(Of Integer, Entity.Buffer.FrameBuffer)()
            _syncObject = New Object()
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' 指定されたインデックス位置にある
        ''' フレームデータを取得します。
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <returns>フレームデータ</returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Item(index As Integer) As Entity.Buffer.FrameBuffer
            Get
                'インデックスが範囲外の場合は例外を発生させる。
                If index < 0 OrElse Me.Count - 1 < index Then
                    ' An index equal to Count is out of range; Count itself is loaded on first
                    ' use.
                    Throw New IndexOutOfRangeException
                End If
                Dim retval As Entity.Buffer.FrameBuffer = Nothing
                '取得するレコードがキャッシュ上に
                '存在しない場合はレコードを取得してキャッシュに追加する
                SyncLock _syncObject
                    If _cache.TryGetValue(index, retval) = False Then
                        ' A cache miss reads from the stream and moves its position.
                        retval = _baseStream.GetRecord(index)
                        _cache.Add(index, retval)
                    End If
                End SyncLock
                Return retval
            End Get
        End Property


        ''' <summary>
        ''' レコード数を取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Count As Integer
            Get
                SyncLock _syncObject
                    If _count.HasValue = False Then
                        _count = _baseStream.GetRecordCount()
                    End If
                    Return _count.Value
                End SyncLock
            End Get
        End Property


        ''' <summary>
        ''' ジェネリック列挙可能コレクション
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEnumerator() As IEnumerator(Of Entity.Buffer.FrameBuffer) Implements IEnumerable(Of Entity.Buffer.FrameBuffer).GetEnumerator
            ' Enumeration reads the stream in file order and ignores the cache. After Force it can
            ' therefore differ from indexing, which follows time order.
            Return New LazyFrameEnumerator(_baseStream)
        End Function

        ''' <summary>
        ''' 列挙子を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNonGenericEnumerator() As IEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>
        ''' 列挙子を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.GetNonGenericEnumerator()
        End Function

        ''' <summary>
        ''' レコード数のキャッシュをリセットします。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ResetCount()
            ' Cached frames are kept; only the count is reloaded on next use.
            SyncLock _syncObject
                _count = Nothing
            End SyncLock
        End Sub

        ''' <summary>
        ''' レコードのキャッシュをリセットして、
        ''' レコードを強制的にキャッシュ上に記録します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Force(compact As Boolean)
            Dim bufferPool As New BufferPool
            ' Force reads every row from the data start in one pass and replaces the whole cache.
            ' The count and the frames are read on another thread meanwhile, so Force takes their lock.
            SyncLock _syncObject
                Me._baseStream.Seek(0, SeekMode.DataStart)
                Me._baseStream.Read(bufferPool)
                If compact Then
                    bufferPool.Compaction()
                End If
                ' After this, indexes follow time order, not file order. List.Sort is unstable, so
                ' frames with equal times may swap. The count is not updated here, so if compaction
                ' leaves fewer frames than Count, the higher indexes fall back to reading the file.
                bufferPool.Frame.Sort(Function(x, y) x.Time.CompareTo(y.Time))
                '内部バッファをクリアして、レコードをキャッシュ上に記録する。
                Me._cache.Clear()
                For idx As Integer = 0 To bufferPool.Frame.Count - 1
                    Me._cache.Add(idx, bufferPool.Frame(idx))
                Next
            End SyncLock
        End Sub

#End Region

#Region "IDisposable Support"
        Private disposedValue As Boolean ' 重複する呼び出しを検出するには

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    ' The list owns the stream, so enumerators made from it must not be used after
                    ' Dispose.
                    Me._baseStream.Dispose()
                End If
            End If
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
