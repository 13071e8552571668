Imports System.IO
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Entity.Enumerates
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Manager
Imports Xunit

Namespace Core
    Public Class RecordFileTests

        Private Shared Function TempFile(ByVal name As String) As String
            Return Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName, name)
        End Function

        Private Shared Function ReadAll(ByVal filePath As String, ByVal type As FileType) As List(Of FrameBuffer)
            Dim pool As New BufferPool
            Using stream = CType(New FileStreamFactory().GetFileStream(type, 0, CommunicationFormat.Serial, filePath), DataFileStream)
                stream.Seek(0, SeekMode.DataStart)
                stream.Read(pool)
            End Using
            Return pool.Frame
        End Function

        ''' <summary>The open dialog's range of a record file: the times of its first and last frames.</summary>
        Private Shared Function GetRange(ByVal filePath As String, ByVal type As FileType) As DateTime()
            Dim first, last As DateTime
            Using stream = CType(New FileStreamFactory().GetFileStream(type, 0, CommunicationFormat.Serial, filePath), DataFileStream)
                Assert.True(stream.GetRange(first, last))
            End Using
            Return {first, last}
        End Function

        <Fact>
        Public Sub Dd5RecordFile_IsWrittenRecognizedAndReadBack()
            ' The save dialog records under FileType.DynaDoctorData, which is the DD5 stream.
            Dim filePath = TempFile("run.ddw")
            Dim t As New DateTime(2026, 5, 6, 7, 0, 0, 120)
            Using stream = CType(New FileStreamFactory().GetFileStream(FileType.DynaDoctorData, 0, CommunicationFormat.Serial, filePath, FileMode.Create, FileAccess.ReadWrite), DataFileStream)
                Assert.IsType(Of Dd5FileStream)(stream)
                stream.Write(New FileHeaderFactory().GetFileHeader(FileType.DD5, SystemType.Custom, CommunicationFormat.Serial))
                stream.Write(New FrameBuffer(t, New Byte() {&H10, 0, &H5A, &HFF}))
                stream.Write(New FrameBuffer(t.AddSeconds(1), New Byte() {&H10, 1, 0, 7}))
            End Using

            Assert.Equal(FileType.DD5, FileTypeRecognizer.Recognize(filePath))
            Dim frames = ReadAll(filePath, FileType.DD5)
            Assert.Equal(2, frames.Count)
            Assert.Equal(t, frames(0).Time)
            Assert.Equal(New Byte() {&H10, 0, &H5A, &HFF}, frames(0).Value)
            Assert.Equal(New Byte() {&H10, 1, 0, 7}, frames(1).Value)
        End Sub

        <Fact>
        Public Sub Dd5RecordFile_IsReadWholeWhileItsCountAndLastFrameAreRead()
            ' File > Browse from live loads the file on a worker (Force) while the window reads its
            ' count and its followers the last frame.
            Dim filePath = TempFile("browse.ddw")
            Dim t As New DateTime(2026, 5, 6, 7, 0, 0)
            Using stream = CType(New FileStreamFactory().GetFileStream(FileType.DD5, 0, CommunicationFormat.Serial, filePath, FileMode.Create, FileAccess.ReadWrite), DataFileStream)
                stream.Write(New FileHeaderFactory().GetFileHeader(FileType.DD5, SystemType.Custom, CommunicationFormat.Serial))
                For i = 0 To 499
                    stream.Write(New FrameBuffer(t.AddSeconds(i), New Byte() {&H10, 0, 0, 0}))
                Next
            End Using
            Using list As New LazyFrameList(CType(New FileStreamFactory().GetFileStream(FileType.DD5, 0, CommunicationFormat.Serial, filePath), DataFileStream))
                Dim done As Boolean
                Dim seen As New List(Of String)
                Dim reader As New Threading.Thread(Sub()
                                                       While Not done
                                                           list.ResetCount()
                                                           Try
                                                               seen.Add(list.Count & " " & list(list.Count - 1).Time.ToString("HH:mm:ss"))
                                                           Catch ex As Exception
                                                               seen.Add(ex.Message)
                                                           End Try
                                                       End While
                                                   End Sub) With {.IsBackground = True}
                reader.Start()
                Try
                    For i = 1 To 30
                        list.Force(False)
                    Next
                Finally
                    done = True
                End Try
                Assert.True(reader.Join(5000))
                Assert.Equal({"500 07:08:19"}, seen.Distinct())
            End Using
        End Sub

        <Theory>
        <InlineData(2, 8638)>
        <InlineData(1, 3262)>
        Public Sub Dd4RecordFile_IsRecognizedAndSplitIntoUnitFrames(ByVal version As Integer, ByVal recordLength As Integer)
            ' One header block and three records of the new DD4 format (file version 2, 8638 bytes
            ' each) or the old one (version 1, 3262 bytes each); a record ends with its time text
            ' and then its date text.
            Dim bytes(4 * recordLength - 1) As Byte
            bytes(108) = CByte(version)
            For n = 0 To 2
                Dim record As Integer = (n + 1) * recordLength
                ' Outdoor data is interleaved over five units: byte 7 is unit 2, data position 1.
                bytes(record + 7) = CByte(&H42 + n)
                Text.Encoding.ASCII.GetBytes("07:00:0" & n).CopyTo(bytes, record + recordLength - 18)
                Text.Encoding.ASCII.GetBytes("2026/05/06").CopyTo(bytes, record + recordLength - 10)
            Next
            Dim filePath = TempFile("old.dd4")
            IO.File.WriteAllBytes(filePath, bytes)

            Assert.Equal(FileType.DD4, FileTypeRecognizer.Recognize(filePath))
            Dim frames = ReadAll(filePath, FileType.DD4)
            ' Five outdoor frames a record; indoor units without data give none.
            Assert.Equal(15, frames.Count)
            Assert.Equal(New DateTime(2026, 5, 6, 7, 0, 0), frames(0).Time)
            Assert.Equal(2, frames(2).Value(1))
            Assert.Equal(&H42, frames(2).Value(3))
            Assert.Equal(New DateTime(2026, 5, 6, 7, 0, 1), frames(5).Time)
            Assert.Equal(2, frames(7).Value(1))
            Assert.Equal(&H43, frames(7).Value(3))
            ' The open dialog's range: the first and the last record's times.
            Assert.Equal({"07:00:00", "07:00:02"}, GetRange(filePath, FileType.DD4).Select(Function(d) d.ToString("HH:mm:ss")))
        End Sub

        <Fact>
        Public Sub SwrtRecordFile_ReadsItsPackedDecimalTime()
            ' A 268-byte serial header, then 65 134-byte rows, more than one 8638-byte DD4 record:
            ' data, then year (low byte first), month, day and hour, minute, second, hundredths as
            ' packed decimal. The last row is an hour later.
            Dim bytes(268 + 65 * 134 - 1) As Byte
            For n = 0 To 64
                Dim row As Integer = 268 + n * 134
                bytes(row + 2) = &H5A
                Dim time As Byte() = {&HEA, &H7, 5, 6, CByte(If(n = 64, &H13, &H12)), &H34, &H56, &H78}
                time.CopyTo(bytes, row + 126)
            Next
            Dim filePath = TempFile("old.dat")
            IO.File.WriteAllBytes(filePath, bytes)

            Dim frames = ReadAll(filePath, FileType.SWRT)
            Assert.Equal(65, frames.Count)
            Assert.Equal(New DateTime(2026, 5, 6, 12, 34, 56, 780), frames(0).Time)
            Assert.Equal(&H5A, frames(0).Value(2))
            ' The open dialog's range ends at the last row.
            Assert.Equal(New DateTime(2026, 5, 6, 13, 34, 56, 780), GetRange(filePath, FileType.SWRT)(1))
        End Sub

        <Fact>
        Public Sub ProjectFile_KeepsTheUnitsAndMarksBesideTheRecord()
            ' RecordController writes "<record>.cfg"; NavigateWindow.OpenFile looks up the outdoor
            ' unit there under the program's type name.
            Dim filePath = TempFile("run.ddw.cfg")
            Dim project As New ProjectEntity With {.SystemType = SystemType.Custom}
            project.SystemUnitCollection.Add(New SystemUnitEntity(1, EquipmentType.Outdoor, True) With {.Group = 2})
            project.MarkCollection.Add(New MarkEntity(3, New DateTime(2026, 5, 6, 7, 0, 0)))
            Dim manager As New ProjectFileManager
            manager.Write(filePath, project)

            Dim read = manager.Read(filePath)
            Dim unit = read.SystemUnitCollection.FirstOrDefault(Function(s) s.No = 1 AndAlso s.Type = EquipmentType.OutdoorPca)
            Assert.Equal(2, unit.Group)
            Assert.Equal(2, read.MarkCollection.SearchMark(0, True))
            Assert.Equal(SystemType.Custom, read.SystemType)
        End Sub

        <Fact>
        Public Sub UnknownFile_IsNotRecognized()
            Dim filePath = TempFile("notes.txt")
            IO.File.WriteAllText(filePath, "not a record file")
            Assert.Equal(FileType.None, FileTypeRecognizer.Recognize(filePath))
        End Sub

    End Class
End Namespace
