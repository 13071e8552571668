Namespace Controller
	''' <summary>
	''' シリアル信号の記録コントローラクラス。
	''' </summary>
	Public Class SerialRecordController
		Inherits RecordController

		''' <summary>
		''' 最後に保存したフレームの時刻
		''' </summary>
		Private _lastFrameTime As DateTime = DateTime.MinValue

		Friend Sub New()
		End Sub

		''' <summary>
		''' フレームを保存する
		''' </summary>
		Protected Overrides Sub SaveFrame()
			SyncLock BufferPool.Frame
				' The pool stays whole for the live windows, so frames already saved are skipped by their time.
				For Each Frame As Entity.Buffer.FrameBuffer In BufferPool.GetOneCycleFrames
					If Frame.Time <= _lastFrameTime Then Continue For

					WriteStream.Write(Frame)

					History.AddHistory(Frame.Clone)
					_saveRecordCount += 1
					_lastFrameTime = Frame.Time
				Next
			End SyncLock
		End Sub

	End Class
End Namespace
