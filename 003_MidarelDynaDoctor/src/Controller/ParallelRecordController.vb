' Writes only the buffer pool's most recent frame on each save.
Namespace Controller
	''' <summary>
	''' パラレル信号の記録コントローラクラス。
	''' </summary>
	Public Class ParallelRecordController
		Inherits RecordController

		Friend Sub New()
		End Sub

		''' <summary>
		''' フレームを保存する
		''' </summary>
		Protected Overrides Sub SaveFrame()
			SyncLock BufferPool.Frame
				WriteStream.Write(BufferPool.MostRecently)
				_saveRecordCount += 1
				History.AddHistory(BufferPool.MostRecently)
				' Clearing while still holding the lock drops frames only after the write, count
				' and history are done.
				BufferPool.Frame.Clear()
			End SyncLock
		End Sub

	End Class
End Namespace
