' Builds the stream class that reads and writes a given file type, opened either on a path or over
' an existing stream. The path overloads fill in defaults and funnel into the nine-argument
' overload. That overload picks the class and sets the format properties it needs before handing
' it back. The caller receives the open stream and gets Nothing for any type the overload used
' does not handle.
Imports Midarel.DynaDoctor.File

Namespace File

    ''' <summary>
    ''' FileStream内部クラスを取得します。
    ''' </summary>
    Public Class FileStreamFactory

        ''' <summary>
        ''' Defaults: open an existing file for reading, let others read it too, use an 8-byte
        ''' buffer and no file options.
        ''' </summary>
        Public Function GetFileStream(fileType As FileType, fileVersion As Integer,
                                      format As CommunicationFormat,
                                      path As String) As AbstractFileStream
            Return Me.GetFileStream(fileType, fileVersion, format, path,
                       System.IO.FileMode.Open, System.IO.FileAccess.Read,
                       System.IO.FileShare.Read, 8, System.IO.FileOptions.None)
        End Function

        Public Function GetFileStream(fileType As FileType, fileVersion As Integer,
                                      format As CommunicationFormat,
                                      path As String,
                                      mode As System.IO.FileMode) As AbstractFileStream

            ' Each shorter overload passes its own arguments through and supplies the same
            ' defaults for the rest, so changing a default means changing every overload.
            Return Me.GetFileStream(fileType, fileVersion, format, path, mode,
                       System.IO.FileAccess.Read, System.IO.FileShare.Read,
                       8, System.IO.FileOptions.None)
        End Function

        Public Function GetFileStream(fileType As FileType, fileVersion As Integer,
                                      format As CommunicationFormat, path As String,
                                      mode As System.IO.FileMode,
                                      access As System.IO.FileAccess) As AbstractFileStream
            Return Me.GetFileStream(fileType, fileVersion, format, path, mode, access,
                                    System.IO.FileShare.Read, 8, System.IO.FileOptions.None)
        End Function

        Public Function GetFileStream(fileType As FileType, fileVersion As Integer,
                                      format As CommunicationFormat, path As String,
                                      mode As System.IO.FileMode,
                                      access As System.IO.FileAccess,
                                      share As System.IO.FileShare) As AbstractFileStream

            Return Me.GetFileStream(fileType, fileVersion, format, path, mode, access,
                                    share, 8, System.IO.FileOptions.None)
        End Function

        Public Function GetFileStream(fileType As FileType, fileVersion As Integer,
                                      format As CommunicationFormat, path As String,
                                      mode As System.IO.FileMode,
                                      access As System.IO.FileAccess,
                                      share As System.IO.FileShare,
                                      bufferSize As Integer) As AbstractFileStream

            Return Me.GetFileStream(fileType, fileVersion, format, path, mode, access,
                                    share, bufferSize, System.IO.FileOptions.None)
        End Function

        Public Function GetFileStream(fileType As FileType, fileVersion As Integer,
                                      format As CommunicationFormat, path As String,
                                      mode As System.IO.FileMode,
                                      access As System.IO.FileAccess,
                                      share As System.IO.FileShare,
                                      bufferSize As Integer,
                                      options As System.IO.FileOptions) As AbstractFileStream

            ' fileVersion is used only by DDCustom; format is set on DD5, DDCustom, SWRT and
            ' SWRT2k, and the other types ignore both arguments.
            Dim retval As AbstractFileStream = Nothing
            ' Any FileType value without a Case returns Nothing rather than throwing.
            Select Case fileType
                Case FileType.DD4
                    retval = New Dd4FileStream(path, mode, access, share, bufferSize, options)
                Case FileType.DD5
                    ' Format is set by the object initializer after the constructor has run, so
                    ' the constructor cannot depend on it; it only affects later Read, Write and
                    ' Seek calls.
                    retval = New Dd5FileStream(path, mode, access, share, bufferSize, options) With
                    {
                        .Format = format
                    }
                Case FileType.DDCustom
                    ' DDCustom is the only type that receives fileVersion, which decides whether
                    ' serial rows carry two extra leading bytes.
                    retval = New DdCustomFileStream(path, mode, access, share, bufferSize, options) With
                    {
                        .FileVersion = fileVersion,
                        .Format = format
                    }
                Case FileType.SWRT
                    retval = New SwrtFileStream(path, mode, access, share, bufferSize, options) With
                    {
                        .Format = format
                    }
                Case FileType.SWRT2k
                    retval = New Swrt2kFileStream(path, mode, access,
                                            share, bufferSize, options) With
                    {
                        .Format = format
                    }
                Case FileType.Binary
                    retval = New BinaryTableFileStream(path, mode, access, share, bufferSize, options)
                Case FileType.Text
                    retval = New TextTableFileStream(path, mode, access, share, bufferSize, options)
                Case FileType.Source
                    retval = New SourceTableFileStream(path, mode, access, share, bufferSize, options)
                Case FileType.Hws
                    ' Hws gets its own stream class, though FileHeaderFactory gives it the DD4
                    ' header.
                    retval = New HwsFileStream(path, mode, access, share, bufferSize, options)
            End Select

            Return retval

        End Function

        Public Function GetFileStream(fileType As FileType, fileVersion As Integer,
                                      format As CommunicationFormat,
                                      baseStream As System.IO.Stream) As AbstractFileStream
            ' Wraps an already open stream instead of a path; the chosen class then reads and
            ' writes through that stream.
            Dim retval As AbstractFileStream = Nothing
            ' This overload has no SWRT2k case, so SWRT2k yields Nothing here, and DD5 is created
            ' without its Format being set.
            Select Case fileType
                Case FileType.DD4
                    retval = New Dd4FileStream(baseStream)
                Case FileType.DD5
                    retval = New Dd5FileStream(baseStream)
                Case FileType.DDCustom
                    retval = New DdCustomFileStream(baseStream) With
                    {
                        .FileVersion = fileVersion,
                        .Format = format
                    }
                Case FileType.SWRT
                    retval = New SwrtFileStream(baseStream) With
                    {
                        .Format = format
                    }
                Case FileType.Binary
                    retval = New BinaryTableFileStream(baseStream)
                Case FileType.Text
                    retval = New TextTableFileStream(baseStream)
                Case FileType.Source
                    retval = New SourceTableFileStream(baseStream)
                Case FileType.Hws
                    retval = New HwsFileStream(baseStream)
            End Select

            Return retval
        End Function

    End Class

End Namespace
