' Keeps the frames read from a recorder in one list, with MostOld at item 0 and MostRecently at
' the end, and answers time and cycle queries over it under a SyncLock on that list. A cycle runs
' from a frame whose LowerCommand is 0 up to the next such frame. GetOneCycleFrames returns the
' newest cycle that has ended. CompactFrames merges each cycle into one frame by placing each
' frame's bytes at LowerCommand × 128. Compaction stores those merged frames in place of the raw
' ones, while GetRecentlyCompactFrame computes them without storing them.
Imports Midarel.DynaDoctor.Entity.Buffer

Namespace File

    ''' <summary>
    ''' デジタルレコーダから読み取ったデータを取り扱う。
    ''' </summary>
    Public Class BufferPool

        Public Sub New()
        End Sub


#Region "プロパティ"

        ''' <summary>
        ''' The one list behind Frame, returned live rather than copied, so frames that callers such
        ''' as DataFileStream.Read add are what every member here sees; every SyncLock in the class
        ''' locks this same object.
        ''' </summary>
        Private _frame As New List(Of FrameBuffer)
        ''' <summary>
        ''' 読み取った情報をコマンド単位で保持する。かつ、時間順に並び時間が古い順から取得できる
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property Frame As List(Of FrameBuffer)
            Get
                Return _frame
            End Get
        End Property

        ''' <summary>
        ''' Item 0, or Nothing on an empty list; the count check and the read happen under one lock,
        ''' so they cannot disagree.
        ''' </summary>
        Public ReadOnly Property MostOld As FrameBuffer
            Get
                Dim result As FrameBuffer = Nothing
                SyncLock Frame
                    If 0 < Frame.Count Then
                        result = Frame(0)
                    Else
                        result = Nothing
                    End If
                End SyncLock
                Return result
            End Get
        End Property

        Public ReadOnly Property MostRecently As FrameBuffer
            Get
                Dim result As FrameBuffer = Nothing
                SyncLock Frame
                    If 0 < Frame.Count Then
                        result = Frame(Frame.Count - 1)
                    Else
                        result = Nothing
                    End If
                End SyncLock
                Return result
            End Get
        End Property

        ''' <summary>
        ''' 使用可能かを取得します。
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property UsingReady() As Boolean
            Get
                Return Not (MostRecently Is Nothing)
            End Get
        End Property

#End Region

        ''' <summary>
        ''' 一周期分の波形を取得します。
        ''' </summary>
        Public Function GetOneCycleFrames() As IEnumerable(Of FrameBuffer)
            Dim result As IEnumerable(Of FrameBuffer)
            SyncLock _frame
                ' Scanning backwards, the first frame with LowerCommand 0 that is found is the
                ' latest cycle start, and the second is the one before it. Example: commands
                ' 0,1,2,0,1,2,0,1 at indexes 0–7 give last = 6 and first = 3, so GetRange(3, 3)
                ' returns indexes 3–5.
                Dim recentlyLastIndex As Integer = -1
                Dim recentlyFirstIndex As Integer = -1

                For i = _frame.Count - 1 To 0 Step -1
                    Dim f = _frame(i)
                    If f.LowerCommand = 0 Then
                        If recentlyLastIndex = -1 Then
                            recentlyLastIndex = i
                        ElseIf recentlyFirstIndex = -1 Then
                            recentlyFirstIndex = i
                            Exit For
                        End If
                    End If
                Next
                If (recentlyLastIndex <> -1) AndAlso (recentlyFirstIndex <> -1) Then
                    result = _frame.GetRange(recentlyFirstIndex, recentlyLastIndex - recentlyFirstIndex)
                ElseIf (recentlyLastIndex <> -1) Then
                    ' With only one cycle start, the frames from it to the end are returned even
                    ' though that cycle may still be filling; with no start at all, a copy of the
                    ' whole list is returned.
                    result = _frame.GetRange(recentlyLastIndex, _frame.Count - recentlyLastIndex)
                Else
                    result = New List(Of FrameBuffer)(_frame)
                End If
            End SyncLock
            Return result
        End Function

        ''' <summary>
        ''' 起点からの経過時間を取得する
        ''' </summary>
        ''' <param name="position">指定サンプリングインデックス</param>
        ''' <returns></returns>
        Public Function GetPassageTimeSpan(ByVal position As Integer) As TimeSpan

            ' An index outside 0..Count-1, including any index on an empty list, returns Nothing,
            ' which for TimeSpan is a zero span.
            If position < 0 OrElse _frame.Count - 1 < position Then
                Return Nothing
            End If
            Return _frame(position).Time - _frame(0).Time
        End Function

        ''' <summary>
        ''' 経過年月日時分秒を取得する
        ''' </summary>
        ''' <param name="position">指定サンプリングインデックス</param>
        ''' <returns></returns>
        Public Function GetPassageTime(ByVal position As Integer) As DateTime
            If position < 0 OrElse _frame.Count - 1 < position Then
                Return Nothing
            End If
            Dim baseTime = _frame(0).Time
            Dim diffTime = GetPassageTimeSpan(position)
            ' Adds the elapsed time, days included, to the first frame's date, so 26 hours elapsed
            ' gives the next day at 02:00.
            Return New DateTime(baseTime.Year, baseTime.Month, baseTime.Day).Add( _
                                New TimeSpan(Math.Abs(diffTime.Days), _
                                Math.Abs(diffTime.Hours), _
                                Math.Abs(diffTime.Minutes), _
                                Math.Abs(diffTime.Seconds), _
                                Math.Abs(diffTime.Milliseconds)))
        End Function

        ''' <summary>
        ''' 年月日時分秒を取得する
        ''' </summary>
        ''' <param name="position">指定サンプリングインデックス</param>
        ''' <returns></returns>
        Public Function GetHistoryTime(ByVal position As Integer) As DateTime
            If position < 0 OrElse _frame.Count - 1 < position Then
                Return Nothing
            End If
            Return _frame(position).Time
        End Function

        ''' <summary>
        ''' 周期毎にサンプリング間隔が異なるため、断続の時間を整列した値を作る
        ''' </summary>
        Public Sub Compaction()
            ' Compacting and refilling under one lock means no reader sees the list half cleared;
            ' the list object itself stays the same.
            SyncLock _frame
                Dim compactedFrames = CompactFrames(_frame)
                _frame.Clear()
                _frame.AddRange(compactedFrames)
            End SyncLock
        End Sub

        ''' <summary>
        ''' 整列して停止回転数等の単位時間毎のオフセットすべき情報を組み合わせた値を作る
        ''' </summary>
        ''' <returns></returns>
        Public Function GetRecentlyCompactFrame() As FrameBuffer
            ' Compacts a snapshot without storing it. When no frame has LowerCommand 0, the
            ' compaction is empty and the newest raw frame is returned instead, or Nothing if the
            ' pool is empty.
            SyncLock _frame
                Return If(CompactFrames(_frame).LastOrDefault, _
                          _frame.LastOrDefault)
            End SyncLock
        End Function

        ''' <summary>
        ''' Frames before the first one with LowerCommand 0 are skipped because no buffer exists
        ''' yet. Each later LowerCommand 0 frame emits the bytes gathered so far under the previous
        ''' start's Time, then opens a new group keyed by its own Time.
        ''' </summary>
        Private Shared Function CompactFrames(ByVal frames As IEnumerable(Of FrameBuffer)) As List(Of FrameBuffer)
            Dim result As New List(Of FrameBuffer)
            Dim usedTime As New List(Of DateTime)
            Dim usingKey = DateTime.MinValue
            Dim usingBuffer As List(Of Byte) = Nothing
            For Each f In frames
                If (f.LowerCommand = &H0) Then
                    '前の値を先に保存する
                    If (Not usingBuffer Is Nothing) AndAlso
                            (Not usingBuffer.Count = 0) Then
                        result.Add(New FrameBuffer(usingKey, usingBuffer.ToArray))
                        usedTime.Add(usingKey)
                    End If
                    '新規で扱うキーの宣言
                    If (usingBuffer Is Nothing) Then
                        usingBuffer = New List(Of Byte)
                    End If
                    usingKey = f.Time
                End If
                If Not usingBuffer Is Nothing Then
                    ' Each frame owns the slot starting at LowerCommand × 128, and only its first
                    ' 128 bytes are kept: LowerCommand 2 with a 134-byte Value fills indexes
                    ' 256–383 and drops the last 6 bytes.
                    Dim index = f.LowerCommand * 128
                    For j = 0 To f.Value.Length - 1
                        Dim bufferIndex = index + j
                        If bufferIndex >= (f.LowerCommand + 1) * 128 Then
                            Continue For
                        End If
                        ' Pads with zeros until the list holds at least bufferIndex + 2 bytes, so
                        ' slots of commands that never arrived read as 0.
                        Do Until usingBuffer.Count > bufferIndex + 1
                            usingBuffer.Add(&H0)
                        Loop
                        usingBuffer(bufferIndex) = f.Value(j)
                    Next
                End If
            Next
            ' Emits the final, still-open group unless a group with the same Time key was already
            ' emitted.
            If (usedTime.Contains(usingKey) = False) AndAlso
                Not (usingBuffer Is Nothing) AndAlso
                Not (usingBuffer.Count = 0) Then
                result.Add(New FrameBuffer(usingKey, usingBuffer.ToArray))
            End If
            Return result
        End Function

    End Class
End Namespace
