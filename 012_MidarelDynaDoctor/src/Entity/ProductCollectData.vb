' Assembles measurement frames into one fixed buffer, each frame at its own slot, and writes that
' buffer to a file.
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Documents
Namespace Entity
''' <summary>
''' 実測データ情報記録データクラス
''' </summary>
Public Class ProductCollectData
    Implements ICollectData

    Private ReadOnly _buffer As Byte()


    Public Sub New()

        ' &H1100 * 2 is 8704 bytes, zero-filled, so slots that are never written stay 0.
        Me._buffer = New Byte((&H1100 * 2) - 1) {}

    End Sub

    Public Sub Collect(source As ProductFrameBuffer)

        ' Copies all but the last two bytes of the frame's Value to its Offset. BlockCopy throws
        ' if Offset plus that length exceeds 8704.
        System.Buffer.BlockCopy(source.Value.ToArray(), 0, Me._buffer, source.Offset, source.Value.Count - 2)

    End Sub

    ''' <summary>
    ''' ファイル書き込み
    ''' </summary>
    ''' <param name="filePath">ファイルパス</param>
    Public Sub Write(filePath As String, parameter As Parameter) Implements ICollectData.Write

        Dim file = New InfoFile()
        file.Write(filePath, Me._buffer)

    End Sub
End Class
End Namespace
