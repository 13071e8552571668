' Identifies a data file's format by opening a stream for each candidate type in turn (Dd4, Dd5,
' then Hws) and returning the first whose header check passes; each stream is closed before the
' next one is opened.
Namespace File
Public Class FileTypeRecognizer
    Public Shared Function Recognize(ByVal filePath As String) As FileType
        Dim factory As New FileStreamFactory()
        For Each candidate As FileType In New FileType() {FileType.Dd4, FileType.Dd5, FileType.Hws}
            Using stream = factory.GetFileStream(candidate, 0, Nothing, filePath)
                If (stream.HasValidHeader(filePath)) Then Return candidate
            End Using
        Next
        Return Nothing
    End Function
End Class
End Namespace
