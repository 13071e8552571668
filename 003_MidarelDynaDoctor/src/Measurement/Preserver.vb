' Turns a DataTable of hexadecimal cell texts into a byte packet on a background thread and hands
' it to a subclass, which puts it on the shared Queue under a lock. The packet starts with a
' four-byte header: DataCount+4, DataCount, then Address low and high. It is followed by at most
' DataCount cell values. With IsRepeat the packet is rebuilt every 3 seconds until Stop. Table and
' Queue must be set before Start.
Imports System.Threading
Namespace Measurement
	Public MustInherit Class AbstractPreserver
		Private _dataCount As Integer
		Private _address As Integer
		Private _table As DataTable
		Private _queue As Queue
		Private _isRepeat As Boolean
		Private _thread As Thread = Nothing
		Public Property DataCount() As Integer
			Get
				Return _dataCount
			End Get
			Set(ByVal value As Integer)
				_dataCount = value
			End Set
		End Property
		Public Property Address() As Integer
			Get
				Return _address
			End Get
			Set(ByVal value As Integer)
				_address = value
			End Set
		End Property
		Public Property Table() As DataTable
			Get
				Return _table
			End Get
			Set(ByVal value As DataTable)
				_table = value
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
		Public Property IsRepeat() As Boolean
			Get
				Return _isRepeat
			End Get
			Set(ByVal value As Boolean)
				_isRepeat = value
			End Set
		End Property
		Public Sub Start()
			_thread = New Thread(AddressOf Me.BackgroundWorkerMethod)
			_thread.IsBackground = True
			_thread.Priority = ThreadPriority.Normal
			_thread.Start()
			' Without repeat, Start blocks the caller until the single pass has finished.
			If Not Me._isRepeat Then
				Me._thread.Join()
			End If
		End Sub
		''' <summary>
		''' Needs a prior Start, because _thread is Nothing until then.
		''' </summary>
		Public Sub [Stop]()
			Me._thread.Abort()
			Me._thread.Join(500)
		End Sub
		Private Sub BackgroundWorkerMethod()
			Do
				Try
					Dim byteArray() As Byte = TableToByteArray(Me._table)
					Accumulate(byteArray)
					If Not IsRepeat Then
						Exit Do
					End If
					Thread.Sleep(3000)
				Catch e As ThreadAbortException
					Exit Do
				Catch e As Exception
					If Not IsRepeat Then
						Exit Do
					End If
					Thread.Sleep(3000)
				End Try
			Loop
		End Sub
		Private Function TableToByteArray(ByVal source As DataTable) As Byte()
			Dim buffer As New List(Of Byte)
			' Convert.ToByte throws above 255, so DataCount must stay within 0..251. Example:
			' DataCount 10 and Address &H1234 give the header 14, 10, &H34, &H12.
			buffer.Add(Convert.ToByte((Me._dataCount + 4)))
			buffer.Add(Convert.ToByte(Me._dataCount))
			buffer.Add(Convert.ToByte((Me._address Mod 256)))
			buffer.Add(Convert.ToByte((Me._address \ 256)))
			For Each row As DataRow In source.Rows
				For Each col As DataColumn In source.Columns
					' Each cell text is parsed as hexadecimal, so "1F" becomes 31. Values above FF
					' throw.
					buffer.Add(Convert.ToByte(Convert.ToInt32(row(col.ColumnName).ToString(), 16)))
					' Stops once DataCount data bytes follow the header. A table with fewer cells
					' gives a shorter packet.
					If buffer.Count >= Me._dataCount + 4 Then
						Exit For
					End If
				Next
				If buffer.Count >= Me._dataCount + 4 Then
					Exit For
				End If
			Next
			Return buffer.ToArray()
		End Function
		Protected MustOverride Sub Accumulate(ByVal buffer() As Byte)
	End Class
	Public Class ParallelPreserver
		Inherits AbstractPreserver
		Public Sub New()
			MyBase.New()
		End Sub
		Protected Overrides Sub Accumulate(ByVal buffer() As Byte)
			Dim buffer2 As New List(Of Byte)
			For i As Integer = 0 To buffer.Length - 1
				' Each byte becomes two, both carrying its low nibble: &H3A becomes &HA0 and then
				' &H0A. The shift drops the high bits without an overflow check.
				buffer2.Add(CType((buffer(i) << 4), Byte))
				buffer2.Add(Convert.ToByte((buffer(i) And &HF)))
			Next
			SyncLock Me.Queue
				Me.Queue.Enqueue(buffer2.ToArray())
			End SyncLock
		End Sub
	End Class
	Public Class SerialPreserver
		Inherits AbstractPreserver
		Public Sub New()
			MyBase.New()
		End Sub
		Protected Overrides Sub Accumulate(ByVal buffer() As Byte)
			SyncLock Me.Queue
				Me.Queue.Enqueue(buffer)
			End SyncLock
		End Sub
	End Class
End Namespace
