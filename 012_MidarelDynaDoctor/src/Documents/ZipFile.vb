' Packs an EEPROM dump and recorded cycle frames into one password-protected archive, and reads
' either part back out. Writing saves both parts to fixed temporary files, compresses them
' together and then deletes them. Each read extracts its one entry to the same temporary path,
' parses it and deletes it. Cycle data is read with the file type, version and communication
' format taken from the given parameter. If that attempt fails, the type is detected from the file
' and the read is tried again.
Imports C1.C1Zip
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Common.Util.PathUtils
Imports System.IO

Namespace Documents

    ''' <summary>
    ''' DDWファイル操作クラス
    ''' </summary>
    Public Class ZipFile

#Region " 定数 "

        ''' <summary>
        ''' Both writing and extraction use this one value, so archives can be opened only with it.
        ''' </summary>
        Private Const Password As String = "<ZIP_PASSWORD>"

#End Region

#Region " フィールド "
        ''' <summary>
        ''' These paths are shared by every instance. Their file names also serve as the entry names
        ''' inside the archive, which is how the extract methods find each part.
        ''' </summary>
        Private Shared ReadOnly DumpPath As String = Path.Combine(GetTempDirectory, "dump.dat")
        Private Shared ReadOnly CyclePath As String = Path.Combine(GetTempDirectory, "cycle.ddw")

#End Region

#Region " コンストラクタ "


#End Region

#Region " 書込メソッド "

        Public Sub Write(ByVal zipPath As String, ByVal cycles As ObjectModel.ReadOnlyCollection(Of FrameBuffer), ByVal eeprom As EepromData, ByVal parameter As Parameter)

            Me.WriteDumpFile(DumpPath, eeprom)
            ' Both temporary files must be complete before compression, because the archive is
            ' built from these two paths.
            Me.WriteCycleFile(CyclePath, cycles, parameter)

            Dim z As New CompressController(zipPath, False, 0) With {.Password = Password}
            z.SetSourceFile(New String() {DumpPath, CyclePath})

            z.Execute()

            ' The deletes come only after Execute succeeds. If an earlier step throws, the
            ' temporary files stay until the next Write overwrites them.
            System.IO.File.Delete(DumpPath)
            System.IO.File.Delete(CyclePath)

        End Sub

        Private Sub WriteDumpFile(ByVal filePath As String, ByVal eeprom As EepromData)

            Dim f As New DumpFile

            Call f.Write(filePath, eeprom)

        End Sub

        Private Sub WriteCycleFile(ByVal filePath As String, ByVal cycles As ObjectModel.ReadOnlyCollection(Of FrameBuffer), ByVal parameter As Parameter)

            ' The stream type depends on the recording file type, file version and communication
            ' format. FileMode.Create replaces any leftover temporary file.
            Using fs As DataFileStream = New FileStreamFactory().GetFileStream(parameter.RecordSetting.FileType, _
                                                                               parameter.RecordSetting.FileVersion, _
                                                                               parameter.SerialSetting.CommunicationFormat, _
                                                                               filePath, _
                                                                               IO.FileMode.Create, _
                                                                               IO.FileAccess.ReadWrite, _
                                                                               IO.FileShare.ReadWrite)

                Dim h As AbstractFileHeader = New FileHeaderFactory().GetFileHeader(parameter.RecordSetting.FileType, _
                                                                                    parameter.RecordSetting.SystemType, _
                                                                                    parameter.SerialSetting.CommunicationFormat)
                ' The header goes first, then the frames in collection order. The reader relies on
                ' this layout when it seeks to the start.
                fs.Write(h)
                For Each c In cycles
                    fs.Write(c)
                Next
            End Using
        End Sub

#End Region

#Region " 読込メソッド "

        Public Function ExtractDump(ByVal zipPath As String) As EepromData

            Dim z As New C1ZipFile(zipPath) With {.Password = Password}
            ' Only the dump entry is extracted, to the same temporary path that Write used.
            Call z.Entries.Extract(Path.GetFileName(DumpPath), DumpPath)

            Dim d As New DumpFile()
            Dim eeprom As EepromData = d.Read(DumpPath)

            System.IO.File.Delete(DumpPath)

            Return eeprom

        End Function

        Public Function ExtractCycles(ByVal zipPath As String, ByVal parameter As Parameter) As ObjectModel.ReadOnlyCollection(Of FrameBuffer)

            Dim z As New C1ZipFile(zipPath) With {.Password = Password}
            Call z.Entries.Extract(Path.GetFileName(CyclePath), CyclePath)

            Dim buffers As New BufferPool
            Dim factory As New FileStreamFactory()
            ' The first read uses the file type from the parameter. Any exception leads to one
            ' retry with the detected type. If the retry fails too, its exception propagates and
            ' the temporary file is not deleted.
            Try
                Using fs As DataFileStream = factory.GetFileStream(parameter.RecordSetting.FileType, _
                                                               parameter.RecordSetting.FileVersion, _
                                                               parameter.SerialSetting.CommunicationFormat, _
                                                               CyclePath, _
                                                               FileMode.Open, _
                                                               FileAccess.Read, _
                                                               FileShare.Read)

                    ' Reading starts at offset zero, so the header is parsed before the frames.
                    fs.Seek(0, SeekMode.FromBegin)
                    fs.Read(buffers)
                End Using

            Catch ex As Exception
                ' ファイルから判別したファイル種別で読込を再試行
                Dim fileType As FileType = FileTypeRecognizer.Recognize(CyclePath)
                Using fs As DataFileStream = factory.GetFileStream(fileType, _
                                                               parameter.RecordSetting.FileVersion, _
                                                               parameter.SerialSetting.CommunicationFormat, _
                                                               CyclePath, _
                                                               FileMode.Open, _
                                                               FileAccess.Read, _
                                                               FileShare.Read)

                    fs.Seek(0, SeekMode.FromBegin)
                    fs.Read(buffers)
                End Using
            End Try

            System.IO.File.Delete(CyclePath)
            ' The result is the frame list that the reads filled in the buffer pool.
            Return buffers.Frame.AsReadOnly

        End Function

#End Region

    End Class

End Namespace
