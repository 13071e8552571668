Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Xunit

Namespace Controller
    Public Class ConvertControllerTests

        ''' <summary>The conversion the recorder starts in hidden mode: DD5 to SWRT.</summary>
        Private Shared Function CreateController(ByVal source As String, ByVal destination As String) As ConvertController
            ' Source and destination are both serial and each holds one path; only the file type
            ' differs, DD5 in and SWRT out.
            Dim sourceEntity As New ConvertEntity With {.CommunicationFormat = CommunicationFormat.Serial, .FileType = FileType.DD5}
            sourceEntity.FilePathCollection.Add(source)
            Dim destinationEntity As New ConvertEntity With {.CommunicationFormat = CommunicationFormat.Serial, .FileType = FileType.SWRT}
            destinationEntity.FilePathCollection.Add(destination)
            Return New ConvertController With {.SourceEntity = sourceEntity, .DestinationEntity = destinationEntity}
        End Function

        <Fact>
        Public Sub RecordFile_IsConvertedToSwrtAndReadsBack()
            Dim source = TempPath("a.ddw")
            Dim destination = IO.Path.Combine(IO.Path.GetDirectoryName(source), "a_s.dat")
            Dim time As New DateTime(2026, 5, 6, 7, 8, 9)
            ' Two records one second apart; the second carries 1, 4, 5, 6 and is checked after
            ' conversion.
            WriteDd5(source, Packet(time, 0, 1, 2, 3), Packet(time.AddSeconds(1), 1, 4, 5, 6))

            Dim states As New List(Of ProcessState)
            Dim controller = CreateController(source, destination)
            AddHandler controller.ConvertStateChanged, Sub(s, e) states.Add(e.State)
            controller.Execute()

            Dim frames = Read(destination, FileType.SWRT)
            Assert.Equal(2, frames.Count)
            ' The SWRT value of the second record starts with a 0 followed by that record's bytes
            ' 1, 4, 5, 6.
            Assert.Equal(New Byte() {0, 1, 4, 5, 6}, frames(1).Value.Take(5).ToArray())
            ' The record's time carries over to the converted file unchanged.
            Assert.Equal(time.AddSeconds(1), frames(1).Time)
            ' Exactly two state events are raised, Running then Finish.
            Assert.Equal(New ProcessState() {ProcessState.Running, ProcessState.Finish}, states.ToArray())
        End Sub

        <Fact>
        Public Sub MissingSource_IsReportedAndTheRunFaults()
            ' The file is never created.
            Dim source = TempPath("missing.ddw")
            Dim controller = CreateController(source, source & ".dat")
            Dim converted As ConvertStateChangedEventArgs = Nothing
            Dim processed As ProcessStateChangedEventArgs = Nothing
            AddHandler controller.ConvertStateChanged, Sub(s, e) converted = e
            AddHandler controller.ProcessStateChanged, Sub(s, e) processed = e

            ' Execute must not throw; the failure is reported only through the two events.
            controller.Execute()

            ' The conversion event reports Cancel and names the failing source, while the process
            ' event reports Faulted and carries the exception.
            Assert.Equal(ProcessState.Cancel, converted.State)
            Assert.Equal(source, converted.Source)
            Assert.Equal(ProcessState.Faulted, processed.State)
            Assert.IsType(Of IO.FileNotFoundException)(processed.Exception)
        End Sub

        <Fact>
        Public Sub OutputPaths_TypedWithExtraSpaces_SplitIntoThePathsAlone()
            ' The converter dialog reads its output paths from one line of text.
            Assert.Equal(New String() {"C:\out\a.dat", "C:\my data\b.dat"},
                         Midarel.DynaDoctor.Common.Util.FileUtils.ToMultiFileArray(" C:\out\a.dat  ""C:\my data\b.dat"""))
        End Sub

    End Class
End Namespace
