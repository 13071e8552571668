' A process-wide singleton that ticks once per second. On each tick it posts the stopwatch's
' elapsed time to every registered ISynchronizeInvoke target through BeginInvoke, so handlers run
' on each target's own thread without the timer waiting. Start and Stop control both the timer and
' the stopwatch; Reset only clears the stopwatch.
Imports System.ComponentModel
Imports System.Timers
Imports Midarel.DynaDoctor.Entity
Namespace Measurement
	Public Class GlobalTimer
		Private Shared _instance As GlobalTimer
		Private _isStoped As Boolean = False
		Private _synchronizingCollection As SynchronizingCollection = New SynchronizingCollection()
		Private _stopwatch As Stopwatch = New Stopwatch()
		Private _timer As System.Timers.Timer
		Protected Sub Elapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs)
			' _isStoped guards against overlapping ticks: System.Timers.Timer can raise Elapsed on
			' pool threads while an earlier tick is still running. The Finally block clears it
			' even on the early return.
			If Me._isStoped Then
				Return
			End If
			Try
				Me._isStoped = True
				If Me._synchronizingCollection.Count = 0 Then
					Return
				End If
				SyncLock Me._synchronizingCollection
					For Each entity As SynchronizingEntity In Me._synchronizingCollection
						Dim sync As ISynchronizeInvoke = entity.SynchronizingObject
						Dim handler As OperationElapsedEventHandler = entity.EventHandler
						If (sync IsNot Nothing) AndAlso (handler IsNot Nothing) Then
							' Each target gets its own args object, so each reads the stopwatch at
							' a slightly different moment.
							sync.BeginInvoke(handler, New Object() {Me, New OperationElapsedEventArgs(Me._stopwatch.Elapsed)})
						End If
					Next
				End SyncLock
			Finally
				Me._isStoped = False
			End Try
		End Sub
		Protected Sub New()
			MyBase.New()
			Me._timer = New System.Timers.Timer(1000)
			AddHandler Me._timer.Elapsed, AddressOf Me.Elapsed
		End Sub
		''' <summary>
		''' The constructor is protected, so outside code goes through Instance. The timer stays
		''' idle until Start.
		''' </summary>
		Public Shared Function Instance() As GlobalTimer
			If _instance Is Nothing Then
				_instance = New GlobalTimer()
			End If
			Return _instance
		End Function
		Public Sub Start()
			If (Not Me._timer.Enabled) Then
				Me._timer.Start()
			End If
			If (Not Me._stopwatch.IsRunning) Then
				Me._stopwatch.Start()
			End If
		End Sub
		Public Sub [Stop]()
			Me._timer.Stop()
			Me._stopwatch.[Stop]()
		End Sub
		''' <summary>
		''' Stopwatch.Reset also stops a running stopwatch, so Start is needed to resume counting.
		''' </summary>
		Public Sub Reset()
			Me._stopwatch.Reset()
		End Sub
		Public Sub AddSynchronizeSetting(ByVal obj As ISynchronizeInvoke, ByVal handler As OperationElapsedEventHandler)
			SyncLock Me._synchronizingCollection
				' Duplicates are allowed; the same pair registered twice is invoked twice per
				' tick.
				Me._synchronizingCollection.Add(New SynchronizingEntity(obj, handler))
			End SyncLock
		End Sub
		''' <summary>
		''' Removes every entry for obj. removedCount offsets the position by the number of entries
		''' already removed, because later items shift down.
		''' </summary>
		Public Sub RemoveSynchronizeSetting(ByVal obj As ISynchronizeInvoke)
			Dim removedCount As Integer = 0
			SyncLock Me._synchronizingCollection
				For i As Integer = 0 To Me._synchronizingCollection.Count - 1
					' Example with [A, B, A] and A removed: i=0 removes index 0; i=1 reads index
					' 0, which is B; i=2 reads index 1, which is A, and removes it.
					Dim entity As SynchronizingEntity = Me._synchronizingCollection(i - removedCount)
					If entity.SynchronizingObject Is obj Then
						Me._synchronizingCollection.Remove(entity)
						removedCount += 1
					End If
				Next
			End SyncLock
		End Sub
	End Class
	Public Class OperationElapsedEventArgs
		Inherits EventArgs
		Private _elapsed As TimeSpan
		Public ReadOnly Property Elapsed() As TimeSpan
			Get
				Return Me._elapsed
			End Get
		End Property
		Private _signalTime As DateTime = DateTime.MinValue
		Public ReadOnly Property SignalTime() As DateTime
			Get
				Return Me._signalTime
			End Get
		End Property
		Public Sub New(ByVal elapsed As TimeSpan)

			MyBase.New()
			' Set on the timer thread when the tick is posted, not when the handler runs.
			Me._signalTime = DateTime.Now
			Me._elapsed = elapsed
		End Sub
	End Class
End Namespace
