Imports System.IO
Imports C1.C1Zip
Imports VALRIVIA.Framework.UI.Forms.Control

Namespace Controller
    ''' <summary>
    ''' 記録ファイルを 1 つの ZIP ファイルに圧縮し、指定があれば指定サイズごとに分割するコントローラーです。
    ''' 分割したファイルは "名前.zip.001", "名前.zip.002" … の順に連結すると元の ZIP ファイルになります。
    ''' </summary>
    Public Class CompressController
        Inherits AbstractController
        Implements IDisposable

        ''' <summary>
        ''' These values are fixed at construction. _partialSize matters only when _split is True
        ''' and it is greater than 0.
        ''' </summary>
        Private ReadOnly _zipPath As String
        Private ReadOnly _split As Boolean
        Private ReadOnly _partialSize As Long
        Private ReadOnly _sourceFiles As New List(Of String)
        ''' <summary>
        ''' This field backs CompressStateChanged. OnCompressStateChange reads it directly so the
        ''' call can go through SynchronizingObject.
        ''' </summary>
        Private _compressStateChanged As CompressStateChangedEventHandler

        ''' <summary>
        ''' ファイルごとの圧縮の進み具合を通知します。
        ''' </summary>
        Public Event ZipProgress As ZipProgressEventHandler

        ''' <summary>
        ''' 圧縮状態(Doing・Done・Failed・Cancelled)を通知します。
        ''' </summary>
        Public Custom Event CompressStateChanged As CompressStateChangedEventHandler
            AddHandler(value As CompressStateChangedEventHandler)
                ' Combine with Nothing returns the new handler. Removing the last handler sets the
                ' field to Nothing, which OnCompressStateChange tests.
                _compressStateChanged = CType([Delegate].Combine(_compressStateChanged, value), CompressStateChangedEventHandler)
            End AddHandler
            RemoveHandler(value As CompressStateChangedEventHandler)
                _compressStateChanged = CType([Delegate].Remove(_compressStateChanged, value), CompressStateChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As CompressStateChangedEventArgs)
                If _compressStateChanged IsNot Nothing Then
                    _compressStateChanged.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>ZIP ファイルのパスワード</summary>
        Public Property Password As String

        ''' <param name="zipPath">作成する ZIP ファイル</param>
        ''' <param name="split">分割するかどうか</param>
        ''' <param name="partialSize">分割する大きさ[バイト]</param>
        Public Sub New(ByVal zipPath As String, ByVal split As Boolean, ByVal partialSize As Long)
            ' No paths or sizes are checked here. A missing or invalid path surfaces in Execute as
            ' Failed and Faulted.
            _zipPath = zipPath
            _split = split
            _partialSize = partialSize
        End Sub

        ''' <summary>
        ''' 圧縮するファイルを設定します。
        ''' </summary>
        Public Sub SetSourceFile(ByVal files As IEnumerable(Of String))
            ' The sequence is enumerated now, so later changes to it do not affect this
            ' controller.
            _sourceFiles.Clear()
            _sourceFiles.AddRange(files)
        End Sub

        ''' <summary>
        ''' 圧縮します。失敗は Failed・Faulted で通知したうえで例外を投げます。
        ''' </summary>
        Public Overrides Sub Execute()
            Try
                ' Doing is reported before any file work. Each run ends with one of Done,
                ' Cancelled or Failed.
                OnCompressStateChange(New CompressStateChangedEventArgs(ProcessState.Doing))
                ' A file already at the path is deleted before the archive is created. Earlier
                ' .001-style part files are not touched.
                If System.IO.File.Exists(_zipPath) Then System.IO.File.Delete(_zipPath)

                ' The password is set before any entry is added.
                Dim zip As New C1ZipFile(_zipPath, True) With {.Password = Password}
                ' The handler is attached only while entries are added. The Finally block detaches
                ' it and closes the archive even on an abort or exception.
                AddHandler zip.Progress, AddressOf OnZipProgress
                Try
                    For index As Integer = 0 To _sourceFiles.Count - 1
                        zip.Entries.Add(_sourceFiles(index))
                        ' Progress counts files, not bytes. With 4 files the steps are 25, 50, 75
                        ' and 100. With no files the loop is skipped, so there is no division by
                        ' zero.
                        OnProgressChange((index + 1) * 100 \ _sourceFiles.Count)
                    Next
                Finally
                    RemoveHandler zip.Progress, AddressOf OnZipProgress
                    ' The archive is closed before Split reopens it for reading.
                    zip.Close()
                End Try

                If _split AndAlso _partialSize > 0 Then Split()

                ' ProcessState.Completed goes to ProcessStateChanged, and then Done goes to
                ' CompressStateChanged.
                OnProcessStateChange(ProcessState.Completed)
                OnCompressStateChange(New CompressStateChangedEventArgs(ProcessState.Done))
            Catch ex As Threading.ThreadAbortException
                ' On an abort, Cancelled goes to CompressStateChanged and Canceled to
                ' ProcessStateChanged. Nothing is rethrown.
                OnCompressStateChange(New CompressStateChangedEventArgs(ProcessState.Cancelled))
                OnProcessStateChange(ProcessState.Canceled)
            Catch ex As Exception
                OnCompressStateChange(New CompressStateChangedEventArgs(ProcessState.Failed, ex))
                ' After these notices the exception is rethrown. When Execute was started through
                ' Start, Run catches it and writes it to Trace.
                OnProcessStateChange(ProcessState.Faulted, ex)
                ' A direct caller (the EEPROM zip) must not go on as if the archive were written.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' ZIP ファイルが分割サイズを超えるとき、分割サイズごとのファイルに分けて元のファイルを削除します。
        ''' </summary>
        Private Sub Split()
            ' An archive that fits in one part is left as it is, with no ".001" file.
            If New FileInfo(_zipPath).Length <= _partialSize Then Return
            Using source As New FileStream(_zipPath, FileMode.Open, FileAccess.Read)
                ' The copy buffer is at most 1 MiB. With a 500 KB part size it is 500 KB; with a
                ' 10 MB part size it stays 1 MiB.
                Dim buffer(CInt(Math.Min(_partialSize, 1024 * 1024)) - 1) As Byte
                Dim part As Integer = 0
                ' Each pass writes one part. A 2.5 MB archive split at 1 MB gives .001 and .002 of
                ' 1 MB each and .003 of 0.5 MB.
                While source.Position < source.Length
                    part += 1
                    ' The D3 format pads the part number, so part 1 is "name.zip.001". Parts past
                    ' 999 get four digits.
                    Using target As New FileStream(String.Format("{0}.{1:D3}", _zipPath, part), FileMode.Create, FileAccess.Write)
                        Dim remain As Long = _partialSize
                        While remain > 0
                            Dim read As Integer = source.Read(buffer, 0, CInt(Math.Min(remain, buffer.Length)))
                            ' A read of 0 means the source is exhausted, so the last part may be
                            ' shorter than _partialSize.
                            If read = 0 Then Exit While
                            target.Write(buffer, 0, read)
                            remain -= read
                        End While
                    End Using
                End While
            End Using
            ' The original archive is deleted only after every part has been written. An exception
            ' in the loop leaves it in place.
            System.IO.File.Delete(_zipPath)
        End Sub

        Private Sub OnZipProgress(ByVal sender As Object, ByVal e As ZipProgressEventArgs)
            ' The zip library's event is re-raised with this controller as the sender. It runs on
            ' the calling thread, not through SynchronizingObject.
            RaiseEvent ZipProgress(Me, e)
        End Sub

        Private Sub OnCompressStateChange(ByVal e As CompressStateChangedEventArgs)
            ' With no subscribers, nothing is posted.
            If _compressStateChanged Is Nothing Then Return
            If SynchronizingObject IsNot Nothing Then
                ' BeginInvoke queues the state change for the synchronizing thread and returns
                ' without waiting.
                SynchronizingObject.BeginInvoke(_compressStateChanged, New Object() {Me, e})
            Else
                _compressStateChanged.Invoke(Me, e)
            End If
        End Sub

        ''' <summary>
        ''' 実行中の圧縮があれば中断します。
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Dispose only stops a running compression through Stop, which aborts and waits for
            ' the worker. It does nothing when no worker is running.
            [Stop]()
        End Sub
    End Class
End Namespace
