' Maps a file type to a new header object for that type; only DD5 uses systemType and only SWRT
' uses format.
Namespace File

    ''' <summary>
    ''' FileHeaderを取得します。
    ''' </summary>
    Public Class FileHeaderFactory

        Public Function GetFileHeader(fileType As FileType, systemType As SystemType,
                                      format As CommunicationFormat) As AbstractFileHeader
            Dim retval As AbstractFileHeader = Nothing
            ' DD4 and Hws share one header class, and a file type not listed leaves the result
            ' Nothing.
            Select Case fileType
                Case FileType.DD4, FileType.Hws
                    retval = New Dd4FileHeader
                Case FileType.DD5
                    retval = New Dd5FileHeader(systemType)
                Case FileType.DDCustom
                    retval = New DdCustomFileHeader
                Case FileType.SWRT
                    retval = New SwrtFileHeader(format)
                Case FileType.SWRT2k
                    retval = New Swrt2kFileHeader
            End Select

            Return retval
        End Function

    End Class

End Namespace
