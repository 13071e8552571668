' Generates transfer frames on a background thread and queues their bytes for sending. The thread
' loads the transfer templates once, then takes a data snapshot from Source on each pass and
' builds engine sources per template. Each non-empty frame is enqueued, Preserved is raised, and
' the thread waits Interval milliseconds. Passes repeat while IsRepeat holds, and StopPreserving
' reports it when the loop ends. Queue and Source must be set before Start or Clear, since both
' are used without checks.
#Region " Import "
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Assist
Imports System.IO
Imports System.Threading
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
#End Region

Namespace Measurement
	Public Class TransferPreserver
		Implements IPreserver


#Region " Attributes "

		Private _engine As TransferEngine
		Private _equipment As ConnectableEquipmentEntity
		Private _templateCollection As TransferTemplateCollection
		Private _thread As System.Threading.Thread
#End Region

#Region " Item "
		Public Property Source As ITransferDataSource
		Public Property Interval As Integer
		Public Property Queue As Queue
		Public Property IsRepeat As Boolean
#End Region

#Region " Constructor "
		Public Sub New(ByVal engine As Controller.TransferEngine, ByVal equipment As Entity.ConnectableEquipmentEntity)
			' The default delay is 1000 ms between queued frames.
			Interval = 1000
			_engine = engine
			_equipment = equipment
		End Sub
#End Region

#Region " Event "
		Public Event Preserved As EventHandler(Of PreservedEventArgs) Implements IPreserver.Preserved
		Public Event StopPreserving As EventHandler(Of StopPreservingEventArgs)
#End Region

#Region " Method "
		Public Sub Start()
			_thread = New Thread(AddressOf BackgroundWorkerMethod)
			' As a background thread it does not keep the process alive.
			_thread.IsBackground = True
			_thread.Priority = ThreadPriority.Normal
			_thread.Start()
		End Sub

		Public Sub [Stop](clearRequired As Boolean)
			If _thread IsNot Nothing Then
				' ThreadState.Running has the value 0, so this check passes for any state of an
				' existing thread. Join then waits at most 500 ms.
				If _thread.ThreadState.HasFlag(ThreadState.Running) Then
					_thread.Abort()
					_thread.Join(500)
				End If
			End If
			If clearRequired Then
				Clear()
			End If
		End Sub

		Private Sub BackgroundWorkerMethod()
			LoadTemplate()

			For Each source As TransferEngineSource In GetRegularSource()
				Try
					Dim sendBuffer() As Byte = _engine.CreateSendData(source)
					' An empty buffer raises no event and causes no delay, so the next source
					' follows at once.
					If sendBuffer.Length > 0 Then
						Accumulate(sendBuffer)
						OnPreserved(source)
						Thread.Sleep(_Interval)
					End If
				Catch ex As ThreadAbortException
					Exit For
				End Try
			Next

			OnStopPreserving()
		End Sub

		''' <summary>
		''' 数据放入发送队列
		''' </summary>
		''' <param name="buffer"></param>
		''' <remarks></remarks>
		Protected Sub Accumulate(ByVal buffer() As Byte)
			' Locking the queue keeps enqueues from the worker thread and Clear from another
			' thread from interleaving.
			SyncLock Queue
				Queue.Enqueue(buffer)
			End SyncLock
		End Sub

		Public Sub Clear()
			SyncLock Queue
				Queue.Clear()
			End SyncLock

			LoadTemplate()

			' First throws if no template has a Clear frame.
			Accumulate(_engine.CreateClearCommandData(_templateCollection.First(Function(template) template.Frame = TransferFrameType.Clear)))
		End Sub

		Private Sub LoadTemplate()
			If _templateCollection Is Nothing Then
				' The template file path is relative to the application path. It is loaded only
				' once, so later edits to the file are not picked up by this object.
				Dim templatePath As String = System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, _equipment.TransferTemplate)
				Dim manager As New TransferTemplateManager
				_templateCollection = manager.Read(templatePath)
			End If
		End Sub

		Protected Overridable Sub OnPreserved(ByVal source As TransferEngineSource)
			RaiseEvent Preserved(Me, New PreservedEventArgs(source))
		End Sub

		Protected Overridable Sub OnStopPreserving()
			RaiseEvent StopPreserving(Me, New StopPreservingEventArgs(IsRepeat))
		End Sub
#End Region

#Region " Function "
		Private Iterator Function GetRegularSource() As IEnumerable(Of TransferEngineSource)
			' At least one pass always runs. IsRepeat is read after each pass, so changing it
			' stops or extends the loop while it is running.
			Do
				Dim data As TransferData = Source.GetData()
				For Each template In _templateCollection
					Select Case template.Frame
						Case TransferFrameType.Swrt
							Select Case template.Target
								Case TransferTargetTypes.Indoor
									Yield New TransferEngineSource(DateTime.Now, data.Indoors, template)
								Case TransferTargetTypes.All
									' Outdoors come first, then indoors, in a single source.
									' Targets other than Indoor and All yield nothing.
									Yield New TransferEngineSource(DateTime.Now, data.Outdoors.Concat(data.Indoors), template)
							End Select
						Case TransferFrameType.Individual
							' One source is built per indoor whose No is non-zero.
							For Each unit As TransferUnit In From unit1 In data.Indoors Where unit1.No <> 0
								Yield New TransferEngineSource(DateTime.Now, {unit}, template)
							Next
					End Select
				Next
			Loop While IsRepeat

		End Function

#End Region
	End Class
End Namespace
