Imports System.IO
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Entity.Enumerates
Imports Midarel.DynaDoctor.File

Namespace Controller
    ''' <summary>
    ''' Writes and reads record files through the program's own streams, as RecordController does.
    ''' </summary>
    Friend Module RecordFileFixture
        ''' <summary>
        ''' Each call creates a new random folder, so files from separate calls never share a
        ''' directory.
        ''' </summary>
        Friend Function TempPath(ByVal name As String) As String
            Return Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName, name)
        End Function

        Friend Sub WriteDd5(ByVal filePath As String, ParamArray frames As FrameBuffer())
            ' FileShare.ReadWrite lets another stream open the file while this one is still
            ' writing it.
            Using stream = CType((New FileStreamFactory).GetFileStream(FileType.DD5, 0, CommunicationFormat.Serial, filePath, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite), DataFileStream)
                ' The header has to be written before any frame; the frames then follow in the
                ' order given.
                stream.Write((New FileHeaderFactory).GetFileHeader(FileType.DD5, Nothing, CommunicationFormat.Serial))
                For Each frame In frames
                    stream.Write(frame)
                Next
            End Using
        End Sub

        Friend Function Read(ByVal filePath As String, ByVal type As FileType) As List(Of FrameBuffer)
            Dim pool As New BufferPool
            Using stream = CType((New FileStreamFactory).GetFileStream(type, 0, CommunicationFormat.Serial, filePath, FileMode.Open, FileAccess.Read, FileShare.Read), DataFileStream)
                ' Seeking to DataStart skips the header, so Read fills the pool with frames only.
                stream.Seek(0, SeekMode.DataStart)
                stream.Read(pool)
            End Using
            ' The pool's Frame list holds the frames in the order the stream read them.
            Return pool.Frame
        End Function
    End Module
End Namespace
