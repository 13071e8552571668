' Presents one indexed sequence of frames for display, joining frames read lazily from a data file
' with the single latest live frame from a BufferPool. Indexes 0 to the file frame count minus one
' come from the LazyFrameList that is rebuilt whenever Stream is set. In Monitoring mode one extra
' index, equal to that count, yields the live frame; with no stream set, that index is 0. Count,
' GetFrame, MostOld, MostRecently, ToList and the time helpers all rely on this layout. A private
' lock object guards the list, while live reads also lock the pool's Frame collection.
Imports Midarel.DynaDoctor.File

Namespace Entity.Buffer
    ''' <summary>
    ''' 画面用のデータを管理するバッファを公開します。
    ''' </summary>
    Public Class ViewBuffer

        Public Sub New(bufferPool As BufferPool)
            Me._bufferPool = bufferPool
            Me._syncObject = New Object
            ' Starting from Empty means a Monitoring read made before the pool is ready returns an
            ' empty frame rather than Nothing.
            Me._recentlyFrame = FrameBuffer.Empty
        End Sub

        Private _bufferPool As BufferPool

        ''' <summary>
        ''' ファイルストリームを参照します。
        ''' </summary>
        Private _stream As DataFileStream

        ''' <summary>
        ''' 過去のフレームを参照します。
        ''' </summary>
        Private _fileFrames As LazyFrameList

        ''' <summary>
        ''' 最新のフレームを参照します。
        ''' </summary>
        Private _recentlyFrame As FrameBuffer

        ''' <summary>
        ''' スレッドセーフのための同期オブジェクトを参照します。
        ''' </summary>
        Private _syncObject As Object

        ''' <summary>
        ''' 動作モードを取得または設定します。
        ''' </summary>
        Property Mode As OperatingMode

        ''' <summary>
        ''' データフォーマットを取得または設定します。
        ''' </summary>
        Property Format As CommunicationFormat

        ''' <summary>
        ''' このバッファが参照するファイルストリームを取得または設定します。
        ''' </summary>
        Property Stream As DataFileStream
            Get
                Return Me._stream
            End Get
            Set(value As DataFileStream)
                ' Assigning the same stream does nothing; otherwise the old list is disposed and a
                ' new one is built, under the same lock that Count, TryGetFrame and ResetCount
                ' take.
                If Me._stream IsNot value Then
                    SyncLock Me._syncObject
                        Me._stream = value

                        If Not (Me._fileFrames Is Nothing) Then
                            Me._fileFrames.Dispose()
                            Me._fileFrames = Nothing
                        End If

                        If Not (Me._stream Is Nothing) Then
                            Me._fileFrames = New LazyFrameList(Me.Stream)
                        End If
                    End SyncLock
                End If
            End Set
        End Property

        ''' <summary>
        ''' 格納されているフレームの数を取得します。
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                SyncLock Me._syncObject
                    Dim frameCount As Integer = 0

                    If Not Me._fileFrames Is Nothing Then
                        frameCount += Me._fileFrames.Count
                    End If

                    ' In Monitoring the live slot is counted even before the pool is ready;
                    ' reading that slot then returns the cached frame, which starts as Empty.
                    If Me.Mode = OperatingMode.Monitoring Then
                        frameCount += 1
                    End If

                    Return frameCount
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' データが利用できる状態にあるかを取得します。
        ''' </summary>
        Public ReadOnly Property UsingReady As Boolean
            Get
                Return Me.Count > 0
            End Get
        End Property

        Public ReadOnly Property MostOld As FrameBuffer
            Get
                If Not Me.UsingReady Then
                    Return Nothing
                End If

                Return Me.GetFrame(0)
            End Get
        End Property

        Public ReadOnly Property MostRecently As FrameBuffer
            Get
                If Not Me.UsingReady Then
                    Return Nothing
                End If

                ' In Monitoring the last index resolves to the live frame from the pool rather
                ' than to a file frame.
                Return Me.GetFrame(Me.Count - 1)
            End Get
        End Property

        ''' <summary>
        ''' 指定した番号の要素を取得します。
        ''' </summary>
        ''' <param name="index">取得する要素のインデックスを指定します。</param>
        ''' <returns>取得した要素を返します。</returns>
        Public Function TryGetFrame(index As Integer) As FrameBuffer
            ' With 10 file frames, indexes 0 to 9 read the file, index 10 reads the live frame
            ' (Nothing outside Monitoring), and index 11 returns Nothing. This lock stays held
            ' while GetRecentlyFrame takes the pool's Frame lock, so the order is this lock first,
            ' then the pool's.
            SyncLock Me._syncObject
                If Not (Me._fileFrames Is Nothing) Then
                    ' ファイルストリームがある場合
                    If index < Me._fileFrames.Count Then
                        Return Me._fileFrames(index)
                    ElseIf index = Me._fileFrames.Count Then
                        Return Me.GetRecentlyFrame
                    Else
                        Return Nothing
                    End If
                Else
                    ' ファイルストリームがない、つまり BufferPool に依存する場合
                    If index = 0 Then
                        Return Me.GetRecentlyFrame
                    Else
                        Return Nothing
                    End If
                End If
            End SyncLock
        End Function

        ''' <summary>
        ''' 指定した番号の要素を取得します。
        ''' </summary>
        ''' <param name="index">取得する要素のインデックスを指定します。</param>
        Public Function GetFrame(index As Integer) As FrameBuffer
            Dim f As FrameBuffer = Me.TryGetFrame(index)

            If f Is Nothing Then
                ' Converts every Nothing from TryGetFrame into an exception, including the live
                ' slot when the mode is not Monitoring.
                Throw New IndexOutOfRangeException
            End If

            Return f
        End Function

        ''' <summary>
        ''' リングバッファの最新の要素を取得します。
        ''' </summary>
        Private Function GetRecentlyFrame() As FrameBuffer
            If Me.Mode <> OperatingMode.Monitoring Then
                ' Monitoring 以外では ViewBuffer は利用しないので null を返します。
                Return Nothing
            End If

            ' When the pool is not ready, the frame from the previous call is returned again
            ' unchanged.
            SyncLock Me._bufferPool.Frame
                ' 操作中の過去データで BufferPool 側に初期状態の Frame は作らない
                If Me._bufferPool.UsingReady Then
                    ' バッファの生成に成功している場合
                    Me._recentlyFrame = If(Me.Format.UseCommand, ' コマンド付きなら高速なルートを使う
                        Me._bufferPool.GetRecentlyCompactFrame, ' コマンドなしならフレームラストを直接参照する
                        Me._bufferPool.Frame.Item(Me._bufferPool.Frame.Count - 1))

                    ' A ready pool that yields Nothing is treated as an error rather than falling
                    ' back to the cached frame.
                    If Me._recentlyFrame Is Nothing Then
                        Throw New InvalidOperationException("直近のデータが null です。")
                    End If
                End If
            End SyncLock

            Return Me._recentlyFrame
        End Function

        ''' <summary>
        ''' 指定された位置の経過時間を取得します。
        ''' </summary>
        ''' <param name="position">取得する時間の位置を指定します。</param>
        Public Function GetPassageTimeSpan(position As Integer) As TimeSpan
            Dim data As FrameBuffer

            ' Out-of-range positions return Nothing, which for a TimeSpan is zero. Otherwise the
            ' span is measured from frame 0: a frame at 10:01:30.250 minus a first frame at
            ' 10:00:00 gives 00:01:30.250.
            If Not (position < 0 OrElse position > (Me.Count - 1)) Then
                data = Me.GetFrame(position)
            Else
                Return Nothing
            End If

            Return (data.Time - Me.GetFrame(0).Time)
        End Function

        ''' <summary>
        ''' 指定された位置の相対時刻を取得します。
        ''' </summary>
        ''' <param name="position">取得する時間の位置を指定します。</param>
        Public Function GetPassageTime(position As Integer) As DateTime
            Dim startTime As DateTime
            Dim passageTimeSpan As TimeSpan

            ' 引数のチェック
            If (position < 0 OrElse position > (Me.Count - 1)) Then
                ' Out-of-range positions give DateTime.MinValue, the same value GetHistoryTime
                ' returns in that case.
                Return DateTime.MinValue
            Else
                startTime = Me.GetFrame(0).Time
                passageTimeSpan = Me.GetPassageTimeSpan(position)
            End If

            ' This adds the elapsed time, days included, to the first frame's date. The example
            ' above gives that date at 00:01:30.250. Math.Abs makes the parts of a negative span
            ' positive.
            Return New DateTime(startTime.Year, startTime.Month, startTime.Day).Add(
                                New TimeSpan(Math.Abs(passageTimeSpan.Days), Math.Abs(passageTimeSpan.Hours), Math.Abs(passageTimeSpan.Minutes), Math.Abs(passageTimeSpan.Seconds), Math.Abs(passageTimeSpan.Milliseconds)))

        End Function

        ''' <summary>
        ''' 指定された位置の実時刻を取得します。
        ''' </summary>
        ''' <param name="position">取得する時間の位置を指定します。</param>
        Public Function GetHistoryTime(position As Integer) As DateTime

            ' 引数のチェック
            If (position < 0 OrElse position > (Me.Count - 1)) Then
                Return DateTime.MinValue
            End If

            Return Me.GetFrame(position).Time
        End Function

        ''' <summary>
        ''' すべてのフレームの参照をキャッシュから破棄します。
        ''' </summary>
        Public Sub ResetCount()
            SyncLock Me._syncObject
                If Not (Me._fileFrames Is Nothing) Then
                    ' Only the file list holds cached state, so with no stream set there is
                    ' nothing to reset.
                    Me._fileFrames.ResetCount()
                End If
            End SyncLock
        End Sub

        ''' <summary>
        ''' ViewBufferに格納されているStreamを書き込む
        ''' </summary>
        Public Sub Force(compact As Boolean)
            ' Uses the list created by the Stream setter, so a stream must be set first; unlike
            ' the other members, it does not take the lock.
            Me._fileFrames.Force(compact)
        End Sub

        Public Function ToList() As List(Of FrameBuffer)

            ' Count is read once up front and each index is fetched separately, so in Monitoring
            ' the last entry is the live frame as it is at the moment it is fetched.
            Dim range As Integer = Me.Count
            Dim items As New List(Of FrameBuffer)(range)

            For i As Integer = 0 To range - 1
                items.Add(Me.GetFrame(i))
            Next

            Return items
        End Function

    End Class
End Namespace
