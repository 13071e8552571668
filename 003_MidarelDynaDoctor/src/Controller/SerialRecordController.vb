Namespace Controller
	''' <summary>
	''' シリアル信号の記録コントローラクラス。
	''' </summary>
	Public Class SerialRecordController
		Inherits RecordController

		Friend Sub New()
		End Sub

		''' <summary>
		''' フレームを保存する
		''' </summary>
		Protected Overrides Sub SaveFrame()
			Dim ptr As Integer
			SyncLock BufferPool.Frame
				' Count before the loop, to tell whether any frame was saved.
				ptr = _saveRecordCount
				For Each Frame As Entity.Buffer.FrameBuffer In BufferPool.GetOneCycleFrames

					WriteStream.Write(Frame)

					History.AddHistory(Frame.Clone)
					_saveRecordCount += 1
				Next
				' Clear only when at least one frame was saved; otherwise the buffer stays.
				If (ptr < _saveRecordCount) Then BufferPool.Frame.Clear()
			End SyncLock
		End Sub

	End Class
End Namespace
