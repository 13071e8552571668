' Consumes byte arrays from a shared Queue on a background thread that polls every 10 ms. Each
' Analyze call dequeues at most one array and appends it to a carry-over buffer. It then scans for
' framed packets, storing each accepted packet as a timestamped FrameBuffer in BufferPool.Frame,
' and counts successes and failures. The parallel variant frames on a single STX byte and keeps
' low nibbles. The serial variant needs two STX bytes, a fixed length and a zero byte sum. Partial
' packets are kept for the next call. The factory picks the variant by communication format.
Imports System.Threading
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Entity.Buffer
Namespace Measurement
	Public MustInherit Class AbstractScrutineer
		''' <summary>
		''' The default keeps 128 frames; the constructor ignores a capacity of zero or less.
		''' </summary>
		Private _capacity As Integer = 128
		Private _recordEntity As RecordEntity
		Private _serialSetting As SerialSettingEntity
		Private _priority As ThreadPriority = ThreadPriority.Normal
		Private _queue As Queue
		Private _bufferPool As BufferPool
		Protected _success As Integer = 0
		Protected _failure As Integer = 0
		Private _thread As Thread
		Private _isStoped As Boolean = False
		Public Sub New()
			MyBase.New()
			_bufferPool = New BufferPool()
		End Sub
		Public Sub New(ByVal capacity As Integer)
			Me.New()
			If capacity > 0 Then
				_capacity = capacity
			End If
		End Sub
		Protected Overridable ReadOnly Property Capacity() As Integer
			Get
				Return _capacity
			End Get
		End Property
		Public Property RecordEntity() As RecordEntity
			Get
				Return _recordEntity
			End Get
			Set(ByVal value As RecordEntity)
				_recordEntity = value
			End Set
		End Property
		Public Property SerialSetting() As SerialSettingEntity
			Get
				Return _serialSetting
			End Get
			Set(ByVal value As SerialSettingEntity)
				_serialSetting = value
			End Set
		End Property
		Public Property Priority() As ThreadPriority
			Get
				Return _priority
			End Get
			Set(ByVal value As ThreadPriority)
				_priority = value
			End Set
		End Property
		Public Property Queue() As Queue
			Get
				Return _queue
			End Get
			Set(ByVal value As Queue)
				_queue = value
			End Set
		End Property
		Public ReadOnly Property BufferPool() As BufferPool
			Get
				Return _bufferPool
			End Get
		End Property
		Public ReadOnly Property Success() As Integer
			Get
				Return _success
			End Get
		End Property
		Public ReadOnly Property Failure() As Integer
			Get
				Return _failure
			End Get
		End Property
		''' <summary>
		''' Resets the counters and the stop flag on each start. Queue must already be set, because
		''' Analyze locks on it.
		''' </summary>
		Public Sub Start()
			_isStoped = False
			_success = 0
			_failure = 0
			_thread = New Thread(AddressOf Me.BackgroundWorkerMethod)
			_thread.IsBackground = True
			_thread.Priority = _priority
			_thread.Start()
		End Sub
		Public Sub [Stop]()
			If (Me._thread IsNot Nothing) AndAlso (Me._thread.ThreadState And ThreadState.Running) = 0 Then
				Me._isStoped = True
				Me._thread.Join(Timeout.Infinite)
			End If
		End Sub
		''' <summary>
		''' Any exception thrown by Analyze ends the loop for good without being logged, so analysis
		''' stays stopped until Start is called again.
		''' </summary>
		Private Sub BackgroundWorkerMethod()
			Try
				While True
					If Me._isStoped Then
						Exit While
					End If
					Thread.Sleep(10)
					Me.Analyze()
				End While
			Catch e As ThreadAbortException
			Catch e As Exception
			End Try
		End Sub
		Protected MustOverride ReadOnly Property Stx() As Byte
		Protected MustOverride ReadOnly Property Etx() As Byte
		Protected MustOverride ReadOnly Property PacketLength() As Integer
		Protected MustOverride Sub Analyze()
		''' <summary>
		''' Copies the packet, so later changes to the caller's array don't reach the stored frame.
		''' Adding and trimming share one lock, so Frame never holds more than Capacity entries once
		''' the lock is released, with the oldest entry at index 0.
		''' </summary>
		Protected Overridable Sub StoreMeasure(ByVal measure() As Byte)
			Dim time As DateTime = DateTime.Now
			Dim measurement(measure.Length - 1) As Byte
			measure.CopyTo(measurement, 0)
			Dim buffer As New FrameBuffer(time, measurement)
			
SyncLock Me._bufferPool.Frame
				Me._bufferPool.Frame.Add(buffer)
				If Me._bufferPool.Frame.Count > Me.Capacity Then
					Me._bufferPool.Frame.RemoveAt(0)
				End If
			End SyncLock
		End Sub
		''' <summary>
		''' Raised on the worker thread, once for each stored packet.
		''' </summary>
		Public Event Analyzed As EventHandler
		Protected Overridable Sub OnAnalyzed()
			RaiseEvent Analyzed(Me, EventArgs.Empty)
		End Sub
	End Class
	Public Class ParallelScrutineer
		Inherits AbstractScrutineer
		Public Sub New()
			MyBase.New()
		End Sub
		Public Sub New(ByVal capacity As Integer)
			MyBase.New(capacity)
		End Sub
		Private _stx As Byte = &H45
		Private _etx As Byte = &H4A
		Private _temporaryBuffer As New List(Of Byte)
		Protected Overrides ReadOnly Property Stx() As Byte
			Get
				Return _stx
			End Get
		End Property
		Protected Overrides ReadOnly Property Etx() As Byte
			Get
				Return _etx
			End Get
		End Property
		Protected Overrides ReadOnly Property PacketLength() As Integer
			Get
				Return 256
			End Get
		End Property
		''' <summary>
		''' Nothing is scanned until at least 258 bytes (PacketLength+2) are buffered. Bytes before
		''' an STX (&amp;H45) are dropped. Inside a packet, raw bytes are tested against ETX
		''' (&amp;H4A) and stored as low nibbles. Example: &amp;H45, &amp;H31, &amp;H32, &amp;H4A
		''' stores [1, 2]. A body growing past 256 entries counts as a failure.
		''' </summary>
		Protected Overrides Sub Analyze()
			SyncLock Me.Queue
				If Me.Queue.Count < 1 Then
					Return
				End If
				Dim buffer() As Byte = CType(Me.Queue.Dequeue(), Byte())
				Me._temporaryBuffer.AddRange(buffer)
			End SyncLock
			If Me._temporaryBuffer.Count < Me.PacketLength + 2 Then
				Return
			End If
			Dim validataList As New List(Of Byte)
			Dim inPacketArea As Boolean = False
			For i As Integer = 0 To Me._temporaryBuffer.Count - 1
				If inPacketArea Then
					If Me._temporaryBuffer(i) = Me.Etx Then
						' Drops the leading STX, so only the nibbles are stored.
						validataList.RemoveAt(0)
						Me.StoreMeasure(validataList.ToArray())

						inPacketArea = False
						validataList.Clear()

						Me._success += 1
						Me.OnAnalyzed()
						Continue For
					End If
					If validataList.Count > Me.PacketLength Then
						inPacketArea = False
						validataList.Clear()

						Me._failure += 1
						Continue For
					End If
					validataList.Add(Convert.ToByte((Me._temporaryBuffer(i) And &HF)))
				Else
					If Me._temporaryBuffer(i) = Me.Stx Then
						validataList.Add(Me._temporaryBuffer(i))
						inPacketArea = True
					End If
				End If
			Next
			' The carried-over list holds at most one unfinished packet. Its masked values are at
			' most &H0F, so they never match STX or ETX when the next call scans them again behind
			' the kept STX.
			Me._temporaryBuffer.Clear()
			Me._temporaryBuffer.AddRange(validataList)
		End Sub
	End Class
	Public Class SerialScrutineer
		Inherits AbstractScrutineer
		Public Sub New()
			MyBase.New()
		End Sub
		Public Sub New(ByVal capacity As Integer)
			MyBase.New(capacity)
		End Sub
		Private _stx As Byte = &HF8
		Private _etx As Byte = 10
		Private _temporaryBuffer As New List(Of Byte)
		Protected Overrides ReadOnly Property Stx() As Byte
			Get
				Return _stx
			End Get
		End Property
		Protected Overrides ReadOnly Property Etx() As Byte
			Get
				Return _etx
			End Get
		End Property
		Protected Overrides ReadOnly Property PacketLength() As Integer
			Get
				Return 128
			End Get
		End Property
		''' <summary>
		''' A packet is two consecutive STX bytes (&amp;HF8), exactly 127 data bytes, then ETX (10).
		''' A 10 at any earlier position counts as data. It is stored only when the data bytes sum
		''' to 0 modulo 256; otherwise it is a failure. Example: data summing to 256 is accepted,
		''' and the 127 bytes without the STX pair are stored.
		''' </summary>
		Protected Overrides Sub Analyze()
			SyncLock Me.Queue
				If Me.Queue.Count < 1 Then
					Return
				End If
				Dim buffer() As Byte = CType(Me.Queue.Dequeue(), Byte())
				Me._temporaryBuffer.AddRange(buffer)
			End SyncLock
			If Me._temporaryBuffer.Count < Me.PacketLength + 2 Then
				Return
			End If
			Dim validataList As New List(Of Byte)
			Dim stxFrameCount As Integer = 0
			Dim inPacketArea As Boolean = False
			Dim sum As Integer = 0
			For i As Integer = 0 To Me._temporaryBuffer.Count - 1
				If inPacketArea Then
					' Count includes the two STX bytes, so Count - 1 = 128 means 127 data bytes.
					If Me._temporaryBuffer(i) = Me.Etx AndAlso validataList.Count - 1 = Me.PacketLength Then
						If sum = 0 Then
							validataList.RemoveRange(0, 2)
							Me.StoreMeasure(validataList.ToArray())
							Thread.Sleep(10)
							Me._success += 1
							Me.OnAnalyzed()
						Else
							Me._failure += 1
						End If
						stxFrameCount = 0
						inPacketArea = False
						validataList.Clear()
						Continue For
					End If
					' The first non-ETX byte after 127 data bytes ends the packet as a failure,
					' and that byte is not rescanned for STX.
					If validataList.Count > Me.PacketLength Then
						stxFrameCount = 0
						inPacketArea = False
						validataList.Clear()
						Me._failure += 1
						Continue For
					End If
					validataList.Add(Me._temporaryBuffer(i))
					sum = (sum + Me._temporaryBuffer(i)) Mod 256
				Else
					If Me._temporaryBuffer(i) = Me.Stx Then
						validataList.Add(Me._temporaryBuffer(i))
						stxFrameCount += 1
					Else
						validataList.Clear()
						stxFrameCount = 0
					End If
					' A third consecutive &HF8 is taken as data, because the packet opens after
					' the second one.
					inPacketArea = stxFrameCount = 2
					sum = 0
				End If
			Next
			' Unfinished packets are kept raw, so the next call rebuilds both the STX count and
			' the sum from scratch.
			Me._temporaryBuffer.Clear()
			Me._temporaryBuffer.AddRange(validataList)
		End Sub
		''' <summary>
		''' For serial format with DD4 or Hws files, packets are merged into a larger assembled
		''' frame instead of being stored as they are. RecordEntity and SerialSetting must be set,
		''' otherwise the worker stops on the resulting exception.
		''' </summary>
		Protected Overrides Sub StoreMeasure(ByVal measure() As Byte)
			If Me.NeedOccationData Then
				Me.StoreMeasureOccasion(measure)
			Else
				MyBase.StoreMeasure(measure)
			End If
		End Sub
		Private Function NeedOccationData() As Boolean
			Return (Me.SerialSetting.CommunicationFormat = CommunicationFormat.Serial) AndAlso ((Me.RecordEntity.FileType = FileType.DD4) OrElse (Me.RecordEntity.FileType = FileType.Hws))
		End Function
		Private Sub StoreMeasureOccasion(ByVal measure() As Byte)
			Dim frameLength As Integer = 0
			Dim commandIndex As Integer = 0
			Select Case Me.RecordEntity.FileType
				Case FileType.DD4
					' DD4 frames are 8638 bytes (&H21BE). Every block offset for sequences 8..71
					' fits, since the last one reaches 8495+124=8619.
					frameLength = &H21BE
					commandIndex = 1
				Case FileType.Hws
					' Hws frames are 638 bytes (&H27E). Sequences 8..71 start at offset 620 or
					' above, so offset+124 never fits and only the interleaved area is written.
					frameLength = &H27E
					commandIndex = 1
			End Select
			Me.StoreMeasureOccation(measure, frameLength, commandIndex)
		End Sub
		''' <summary>
		''' Starts from a copy of the pool's most recent frame when UsingReady is true, so each
		''' packet patches one part of a cumulative frame. Sequences 0..4 write 124 values at stride
		''' 5, so sequence 2 fills indexes 2, 7 … 617. Sequences 8..71 write a contiguous block
		''' followed by &amp;HFF; sequence 9 fills 745..868 with &amp;HFF at 869. Other sequences
		''' store an unchanged copy.
		''' </summary>
		Private Sub StoreMeasureOccation(ByVal measure() As Byte, ByVal frameLength As Integer, ByVal command2Index As Integer)
			Dim time As DateTime = DateTime.Now
			Dim occationBuffer(frameLength - 1) As Byte
			If Me.BufferPool.UsingReady Then
				Me.BufferPool.MostRecently.Value.CopyTo(occationBuffer, 0)
				time = Me.BufferPool.MostRecently.Time
			End If
			Dim sequenceNumber As Byte = measure(command2Index)
			Select Case sequenceNumber
				Case CType(0, Byte)
					For i As Integer = 0 To 123
						occationBuffer((i * 5) + sequenceNumber) = measure((i + command2Index) + 1)
					Next
					' Only sequence 0 sets a new timestamp; other sequences keep the time of the
					' frame they were copied from.
					time = DateTime.Now
				Case CType(1, Byte) To CType(4, Byte)
					For i As Integer = 0 To 123
						occationBuffer((i * 5) + sequenceNumber) = measure((i + command2Index) + 1)
					Next
				Case CType(8, Byte) To CType(71, Byte)
					Dim offset As Integer = 620
					offset += 125 * (sequenceNumber - 8)
					If offset + 124 < occationBuffer.Length Then
						For i As Integer = 0 To 123
							occationBuffer(i + offset) = measure((i + command2Index) + 1)
						Next
						occationBuffer(124 + offset) = &HFF
					End If
			End Select
			Dim buffer As New FrameBuffer(time, occationBuffer)
			
SyncLock Me.BufferPool.Frame
				Me.BufferPool.Frame.Add(buffer)
				If Me.BufferPool.Frame.Count > Me.Capacity Then
					Me.BufferPool.Frame.RemoveAt(0)
				End If
			End SyncLock
		End Sub
	End Class
	Public Class ScrutineerFactory
		Public Function GetScrutineer(ByVal format As CommunicationFormat, ByVal capacity As Integer) As AbstractScrutineer
			Dim scrutineer As AbstractScrutineer = Nothing
			' Any format other than Parallel gets the serial variant.
			If format = CommunicationFormat.Parallel Then
				scrutineer = New ParallelScrutineer(capacity)
			Else
				scrutineer = New SerialScrutineer(capacity)
			End If
			Return scrutineer
		End Function
	End Class
End Namespace
