' Keeps a bounded queue of recent frames. AddHistory enqueues a frame and then drops the oldest
' ones until at most FrameCount remain, and FindHistory finds a frame's position by its timestamp.
Namespace Entity.Buffer

    Public Class HistoryBuffer
        Inherits Queue(Of FrameBuffer)

        Sub New()
            ' With FrameCount at 0, AddHistory discards each frame immediately, so the limit has
            ' to be set before the queue holds anything.
            Me.FrameCount = 0
        End Sub

        Private _FrameCount As Integer

        Property FrameCount As Integer
            Get
                Return Me._FrameCount
            End Get
            Set(value As Integer)
                Me._FrameCount = value
            End Set
        End Property

        Public Sub AddHistory(item As FrameBuffer)

            MyBase.Enqueue(item)

            ' For example, with FrameCount at 3, adding a fourth frame leaves frames 2 to 4;
            ' lowering FrameCount trims the queue only on the next add.
            While Me.Count > Me._FrameCount
                MyBase.Dequeue()
            End While

        End Sub

        ''' <summary>
        ''' Queue内のデータ位置を返します
        ''' </summary>
        Public Function FindHistory(entity As FrameBuffer) As Integer
            Return Me.FindHistory(entity.Time)
        End Function

        Public Function FindHistory(receivedTime As DateTime) As Integer
            ' キューを配列に変換
            Dim list As New List(Of FrameBuffer)
            list.AddRange(MyBase.ToArray)

            For i As Integer = 0 To list.Count - 1
                Dim ch As FrameBuffer = list.Item(i)

                ' Positions count from the oldest frame starting at 0; the first matching time
                ' wins, and -1 means no frame matched.
                If DateTime.Equals(receivedTime, ch.Time) Then
                    Return i
                End If
            Next
            Return -1
        End Function

    End Class
End Namespace
