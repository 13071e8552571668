Imports System.IO
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.File
Imports VALRIVIA.Framework.UI.Forms.Control

Namespace Controller
    ''' <summary>
    ''' 記録ファイルを別のファイル形式に変換するコントローラーです。
    ''' 変換元 i 番目のファイルを変換先 i 番目のパスへ書き出します。
    ''' </summary>
    Public Class ConvertController
        Inherits AbstractController

        ''' <summary>
        ''' Backing delegate for ConvertStateChanged; the add and remove accessors combine into it,
        ''' and OnConvertStateChange reads it directly so the call can be marshalled to
        ''' SynchronizingObject instead of going through RaiseEvent.
        ''' </summary>
        Private _convertStateChanged As ConvertStateChangedEventHandler

        ''' <summary>
        ''' ファイルごとの変換状態(Running・Cancel)と全体の完了(Finish)を通知します。
        ''' </summary>
        Public Custom Event ConvertStateChanged As ConvertStateChangedEventHandler
            AddHandler(value As ConvertStateChangedEventHandler)
                _convertStateChanged = CType([Delegate].Combine(_convertStateChanged, value), ConvertStateChangedEventHandler)
            End AddHandler
            RemoveHandler(value As ConvertStateChangedEventHandler)
                _convertStateChanged = CType([Delegate].Remove(_convertStateChanged, value), ConvertStateChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ConvertStateChangedEventArgs)
                If _convertStateChanged IsNot Nothing Then
                    _convertStateChanged.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>変換元</summary>
        Public Property SourceEntity As ConvertEntity

        ''' <summary>変換先</summary>
        Public Property DestinationEntity As ConvertEntity

        ''' <summary>
        ''' すべてのファイルを変換します。失敗したファイルは Cancel で通知して次のファイルへ進みます。
        ''' </summary>
        Public Overrides Sub Execute()
            ' Keeps only the most recent per-file failure; whether it is Nothing decides between
            ' Succeeded and Faulted, and it is the exception reported with Faulted.
            Dim failure As Exception = Nothing
            ' With no source paths the loop is skipped, so the run reports Finish and Succeeded
            ' without any progress call.
            Dim count As Integer = SourceEntity.FilePathCollection.Count
            For index As Integer = 0 To count - 1
                Dim source As String = SourceEntity.FilePathCollection(index)
                Dim destination As String = Nothing
                Try
                    ' Looked up inside Try, so a destination list shorter than the source list
                    ' becomes a Cancel notice for that file with Destination Nothing, and the loop
                    ' moves on.
                    destination = DestinationEntity.FilePathCollection(index)
                    OnConvertStateChange(New ConvertStateChangedEventArgs(ProcessState.Running, source, destination))
                    Convert(source, destination)
                Catch ex As Threading.ThreadAbortException
                    OnProcessStateChange(ProcessState.Canceled)
                    Return
                Catch ex As Exception
                    failure = ex
                    OnConvertStateChange(New ConvertStateChangedEventArgs(ProcessState.Cancel, source, destination, ex))
                End Try
                ' Reported after every file, whether it converted or not; with integer division, 3
                ' files give 33, 66 and 100.
                OnProgressChange((index + 1) * 100 \ count)
            Next

            If failure Is Nothing Then
                OnConvertStateChange(New ConvertStateChangedEventArgs(ProcessState.Finish))
                OnProcessStateChange(ProcessState.Succeeded)
            Else
                OnProcessStateChange(ProcessState.Faulted, failure)
            End If
        End Sub

        ''' <summary>
        ''' 1 ファイルを読み込み、変換先の形式でヘッダーと全フレームを書き出します。
        ''' </summary>
        Private Sub Convert(ByVal source As String, ByVal destination As String)
            Dim factory As New FileStreamFactory
            Dim pool As New BufferPool
            ' The whole source is read into the pool and the reader closed before the destination
            ' is created; FileShare.ReadWrite lets the source open while another stream has it
            ' open for writing.
            Using reader = OpenDataStream(factory.GetFileStream(SourceEntity.FileType, SourceEntity.FileVersion, SourceEntity.CommunicationFormat, source, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), SourceEntity.FileType)
                reader.Seek(0, SeekMode.DataStart)
                reader.Read(pool)
            End Using

            ' The header is built from the destination settings, not copied from the source; when
            ' the factory returns Nothing, only the frames are written.
            Dim header As AbstractFileHeader = (New FileHeaderFactory).GetFileHeader(DestinationEntity.FileType, DestinationEntity.SystemType, DestinationEntity.CommunicationFormat)
            ' FileMode.Create overwrites an existing destination file.
            Using writer = OpenDataStream(factory.GetFileStream(DestinationEntity.FileType, DestinationEntity.FileVersion, DestinationEntity.CommunicationFormat, destination, FileMode.Create, FileAccess.ReadWrite, FileShare.None), DestinationEntity.FileType)
                If header IsNot Nothing Then writer.Write(header)
                writer.Write(pool)
            End Using
        End Sub

        ''' <summary>
        ''' Only a DataFileStream can read and write frames. Any other stream, and Nothing from the
        ''' factory, becomes NotSupportedException; the stream is closed first so its file handle is
        ''' not left open.
        ''' </summary>
        Private Shared Function OpenDataStream(ByVal stream As AbstractFileStream, ByVal type As FileType) As DataFileStream
            Dim result = TryCast(stream, DataFileStream)
            If result Is Nothing Then
                If stream IsNot Nothing Then stream.Close()
                Throw New NotSupportedException(String.Format("ファイル種別 {0} は記録ファイルとして変換できません。", type))
            End If
            Return result
        End Function

        Private Sub OnConvertStateChange(ByVal e As ConvertStateChangedEventArgs)
            If _convertStateChanged Is Nothing Then Return
            ' With a SynchronizingObject the handler is queued through BeginInvoke and Execute
            ' does not wait for it; otherwise it runs on the calling thread before Execute
            ' continues.
            If SynchronizingObject IsNot Nothing Then
                SynchronizingObject.BeginInvoke(_convertStateChanged, New Object() {Me, e})
            Else
                _convertStateChanged.Invoke(Me, e)
            End If
        End Sub
    End Class
End Namespace
