' Wraps a timestamped byte payload as a frame whose first two bytes are read as the upper and
' lower command bytes. A shared Empty instance serves as the no-data value that DrawingBuffer
' skips and ViewBuffer starts from. QueuingBuffer holds two untyped queues, one for received data
' and one for outgoing data.
Imports VALRIVIA.Framework.Device.Serial

Namespace Entity.Buffer
    Public Class FrameBuffer
        Inherits Frame
        Implements ICloneable

        ' =========================================================================
        ' フィールドおよびプロパティ
        ' -------------------------------------------------------------------------
        ''' <summary>
        ''' 空のオブジェクトを取得します。
        ''' </summary>
        Public Shared ReadOnly Empty As New FrameBuffer(DateTime.MinValue, New Byte() {})

        Public ReadOnly Property IsEmpty As Boolean
            Get
                ' Time = Nothing compares against DateTime.MinValue, so Empty, and any frame built
                ' with that time and no bytes, counts as empty.
                Return (Me.Time = Nothing AndAlso Me.Value.Length = 0)
            End Get
        End Property

        Public ReadOnly Property UpperCommand As Byte
            Get
                ' Returns 0xFF when the payload has no bytes, so a missing command reads as 0xFF
                ' rather than throwing.
                Return If((Me.Value.Length - 1) < 0, &HFF, Me.Value(0))
            End Get
        End Property

        Public ReadOnly Property LowerCommand As Byte
            Get
                ' Returns 0xFF unless at least two bytes exist; DrawingBuffer multiplies this
                ' value by 0x100 to find where a serial payload goes.
                Return If((Me.Value.Length - 1) < 1, &HFF, Me.Value(1))
            End Get
        End Property

        ' =========================================================================
        ' コンストラクタ
        ' -------------------------------------------------------------------------
        ''' <summary>
        ''' 新しいインスタンスを生成します。
        ''' </summary>
        Public Sub New(time As Date, value As Byte())
            ' Two of the base constructor's arguments are passed as Nothing; only the time and the
            ' payload are supplied here.
            MyBase.New(time, Nothing, value, Nothing)
        End Sub

        ' =========================================================================
        ' メソッド
        ' -------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        Public Shadows Function Clone() As FrameBuffer
            Return CType(MyBase.CloneableClone, FrameBuffer)
        End Function

        ''' <summary>
        ''' The interface clone builds a new frame from the same Time and passes the same Value
        ''' array to the constructor.
        ''' </summary>
        Private Function Clone1() As Object Implements ICloneable.Clone
            Return New FrameBuffer(Me.Time, Me.Value)
        End Function
    End Class

    Public Class QueuingBuffer

        Private _receivedData As New Queue()

        Public Property ReceivedData As Queue
            Get
                ' Each accessor locks the queue instance it currently holds, so a setter that
                ' replaces a queue locks the old instance, not the new one.
                SyncLock Me._receivedData
                    Return Me._receivedData
                End SyncLock
            End Get
            Set(value As Queue)
                SyncLock Me._receivedData
                    Me._receivedData = value
                End SyncLock
            End Set
        End Property

        Private _sendData As New Queue()

        Public Property SendData As Queue
            Get
                SyncLock Me._sendData
                    Return Me._sendData
                End SyncLock
            End Get
            Set(value As Queue)
                SyncLock Me._sendData
                    Me._sendData = value
                End SyncLock
            End Set
        End Property

    End Class

End Namespace
