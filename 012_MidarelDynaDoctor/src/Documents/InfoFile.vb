' Copies a remote information file to and from raw bytes. Read returns the whole file as a
' read-only byte collection.
Namespace Documents

    ''' <summary>
    ''' リモート情報ファイル操作クラス
    ''' </summary>
    Public Class InfoFile

        Public Function Read(ByVal filePath As String) As ObjectModel.ReadOnlyCollection(Of Byte)

            Dim data() As Byte = System.IO.File.ReadAllBytes(filePath)

            ' The bytes are copied into a list and wrapped as read-only, so callers cannot change
            ' the returned data.
            Return data.ToList.AsReadOnly

        End Function

        Public Sub Write(ByVal filePath As String, ByVal data As IEnumerable(Of Byte))
            System.IO.File.WriteAllBytes(filePath, data.ToArray())
        End Sub

    End Class

End Namespace
