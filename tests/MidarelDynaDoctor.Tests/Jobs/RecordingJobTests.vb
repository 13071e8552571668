Imports System.IO
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Entity.Enumerates
Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Tests.Controller.FrameFixture
Imports Midarel.DynaDoctor.Tests.Controller.RecordFileFixture
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' File &gt; Set up, Save and Edit as MasterWindow opens their dialogs (in a domain that reads the program's
    ''' settings, with the Parameter read as Startup reads it), and the recorder as File &gt; Save starts it.
    ''' </summary>
    Public Class RecordingJobTests

        <Fact>
        Public Sub SetupListsTheComPortOfTheWorkingFolderAndStoresItWithACycle()
            Dim created As Boolean = Not IO.File.Exists("COM1")
            If created Then IO.File.WriteAllText("COM1", "")
            Try
                RunInProgram(AddressOf SetUp)
            Finally
                If created Then IO.File.Delete("COM1")
            End Try
        End Sub

        Private Shared Sub SetUp()
            Dim parameter = ReadParameter()
            parameter.SerialSetting.PortNo = 0
            Using dialog As New SerialSettingDialog With {.Parameter = parameter, .ExplicitMode = True}
                dialog.Show()
                Dim port = Find(Of ComboBox)(dialog, "PortComboBox")
                Dim cycle = Find(Of ComboBox)(dialog, "CycleComboBox")
                Dim ports = String.Join(",", port.Items.Cast(Of KeyValuePair(Of Integer, String))().Select(Function(p) p.Value).Where(Function(p) p = "COM1"))
                Dim cycles = String.Join(",", cycle.Items.Cast(Of KeyValuePair(Of Integer, String))().Select(Function(c) c.Value))
                port.SelectedValue = 1
                cycle.SelectedIndex = 2
                Find(Of Button)(dialog, "OkActionButton").PerformClick()
                Assert.Equal("COM1|1h,6h,12h,1d|1|TwelveHour", String.Join("|", ports, cycles, parameter.SerialSetting.PortNo, parameter.RecordSetting.Cycle))
            End Using
        End Sub

        <Fact>
        Public Sub SavingAtTheChosenIntervalKeepsAboutOneRecordEachInterval()
            RunInProgram(AddressOf ChooseOneSecond)
        End Sub

        Private Shared Sub ChooseOneSecond()
            Dim parameter = ReadParameter()
            parameter.RecordSetting.Interval = Interval.None
            Using dialog As New SaveRecordDialog With {.Parameter = parameter}
                dialog.Show()
                Dim sampling = Find(Of ComboBox)(dialog, "DataSamplingComboBox")
                Dim texts = String.Join(",", sampling.Items.Cast(Of KeyValuePair(Of Integer, String))().Select(Function(i) i.Value))
                sampling.SelectedIndex = 1
                Find(Of TextBox)(dialog, "FileNameTextBox").Text = "save.ddw"
                Find(Of Button)(dialog, "OkActionButton").PerformClick()
                Assert.Equal("0s,1s,5s,10s,30s,1m,2m,5m,10m", texts)
            End Using
            Dim entity As New RecordEntity With {.FileName = TempPath("save.ddw"), .Interval = parameter.RecordSetting.Interval}
            ' Four cycles a second for 3.5 seconds; the first record is due a second after the start.
            Record(entity, 14, 250)
            Assert.InRange(Read(entity.FileName, FileType.DD5).Count, 2, 4)
        End Sub

        <Fact>
        Public Sub TheLiveFrameFollowsTheUnitWhileEveryFrameIsSaved()
            Dim entity As New RecordEntity With {.FileName = TempPath("live.ddw"), .Interval = Interval.None}
            Dim sent As New List(Of DateTime)
            Dim shown As New List(Of DateTime)
            ' As the live windows read it once a frame has come and been saved: the last slot of the view buffer.
            Record(entity, 4, 100, Sub(recorder, frame)
                                       sent.Add(frame.Time)
                                       shown.Add(recorder.ViewBuffer.GetFrame(recorder.ViewBuffer.Count - 1).Time)
                                   End Sub)
            Assert.Equal(sent, shown)
        End Sub

        <Fact>
        Public Sub RecordingOnAfterAPauseKeepsTheRecordsBeforeIt()
            ' The EEPROM and product dialogs pause the recorder and start it again. A frame is saved
            ' once the next one closes its cycle, so the fifth is not.
            Dim entity As New RecordEntity With {.FileName = TempPath("pause.ddw"), .Interval = Interval.None}
            Record(entity, 5, 100, Sub(recorder, frame)
                                       If frame.Value(2) = 2 Then
                                           recorder.Pause()
                                           recorder.Start()
                                       End If
                                   End Sub)
            Assert.Equal({1, 2, 3, 4}, Read(entity.FileName, FileType.DD5).Select(Function(f) CInt(f.Value(2))))
        End Sub

        <Fact>
        Public Sub EditingTheCommentKeepsEveryFrame()
            Dim t As New DateTime(2026, 1, 5, 9, 0, 0)
            Dim file = TempPath("edit.ddw")
            WriteDd5(file, Packet(t, 0, 1), Packet(t.AddSeconds(1), 0, 2), Packet(t.AddSeconds(2), 0, 3))
            RunInProgram(AddressOf EditComment, file)
            Assert.Equal({1, 2, 3}, Read(file, FileType.DD5).Select(Function(f) CInt(f.Value(2))))
            Using stream = CType((New FileStreamFactory).GetFileStream(FileType.DD5, 0, CommunicationFormat.Serial, file, FileMode.Open, FileAccess.Read, FileShare.Read), DataFileStream)
                Dim header As New Dd5FileHeader
                stream.Read(header)
                Assert.Equal("a comment longer than none", header.Comment)
            End Using
        End Sub

        Private Shared Sub EditComment()
            Dim file = Input()(0)
            ' As the Browse button once the file is chosen; then the comment is typed and OK pressed.
            Answers("OpenRecordDialog") = Sub(dialog)
                                              GetType(OpenRecordDialog).GetMethod("GetFileInformation", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dialog, {file})
                                              Find(Of TextBox)(dialog, "FileNameTextBox").Text = file
                                              Find(Of TextBox)(dialog, "CommentTextBox").Text = "a comment longer than none"
                                              Find(Of Button)(dialog, "OkActionButton").PerformClick()
                                              dialog.Close()
                                          End Sub
            Using dialog As New OpenRecordDialog With {.Parameter = ReadParameter()}
                dialog.ShowDialog(Nothing, True)
            End Using
        End Sub

        ''' <summary>Starts the recorder as File &gt; Save does and stores page-0 packets in its pool as the scrutineer does.</summary>
        Private Shared Sub Record(ByVal entity As RecordEntity, ByVal count As Integer, ByVal gap As Integer,
                                  Optional ByVal afterEach As Action(Of RecordController, FrameBuffer) = Nothing)
            Dim recorder = RecordControllerFactory.Create(CommunicationFormat.Serial)
            recorder.HistoryCollection = New Parameter().Histories
            recorder.ProjectEntity = New ProjectEntity()
            recorder.RecordEntity = entity
            recorder.SerialSetting = New SerialSettingEntity With {.CommunicationFormat = CommunicationFormat.Serial}
            recorder.BufferPool = New BufferPool()
            recorder.Start()
            Try
                For i = 1 To count
                    Dim frame = Packet(DateTime.Now, 0, CByte(i))
                    SyncLock recorder.BufferPool.Frame
                        recorder.BufferPool.Frame.Add(frame)
                    End SyncLock
                    Threading.Thread.Sleep(gap)
                    afterEach?.Invoke(recorder, frame)
                Next
            Finally
                recorder.Stop()
                recorder.ViewBuffer.Stream = Nothing
            End Try
        End Sub

    End Class
End Namespace
