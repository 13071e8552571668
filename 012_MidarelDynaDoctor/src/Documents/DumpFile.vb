' Reads and writes a dump file as raw bytes. The whole file becomes one EEPROM data object, and
' writing puts the object's bytes back with no header.
Namespace Documents

    ''' <summary>
    ''' ダンプファイル操作クラス
    ''' </summary>
    Public Class DumpFile

        Public Function Read(ByVal filePath As String) As Entity.EepromData

            Dim data() As Byte = System.IO.File.ReadAllBytes(filePath)

            Return New Entity.EepromData(data)

        End Function

        Public Sub Write(ByVal filePath As String, ByVal data As Entity.EepromData)
            ' The object is enumerated as a byte sequence, so Write reproduces exactly the bytes
            ' that Read loaded.
            System.IO.File.WriteAllBytes(filePath, CType(data, IEnumerable(Of Byte)).ToArray())
        End Sub

    End Class

End Namespace
