Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Entity.Enumerates
Imports Midarel.DynaDoctor.Tests.Controller.FrameFixture
Imports Midarel.DynaDoctor.Tests.Controller.RecordFileFixture
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' File &gt; Browse as NavigateWindow.OpenFile joins it: the wait dialog listens to the recorder
    ''' and closes on the state the recorder reports when the file is loaded.
    ''' </summary>
    Public Class ReplayJobTests

        <Fact>
        Public Sub OpeningARecordFileLoadsItAndClosesTheWaitDialog()
            Dim t As New DateTime(2026, 1, 5, 9, 0, 0)
            Dim file = TempPath("run.ddw")
            WriteDd5(file, Packet(t, 0, 1), Packet(t.AddSeconds(1), 0, 2))

            Dim recorder = RecordControllerFactory.Create(CommunicationFormat.Serial)
            recorder.RecordEntity = New RecordEntity With {.FileName = file, .FileType = FileType.DD5}
            recorder.SerialSetting = New SerialSettingEntity With {.CommunicationFormat = CommunicationFormat.Serial}
            recorder.BufferPool = New BufferPool()

            Using dialog As New WaitDialog()
                AddHandler recorder.ProcessStateChanged, AddressOf dialog.ProcessStateChanged
                dialog.Show()
                Assert.True(dialog.Visible)
                recorder.Load()
                Assert.False(dialog.Visible, "the wait dialog stays open after the file was loaded")
            End Using
            Assert.Equal(2, recorder.ViewBuffer.Count)
        End Sub

    End Class
End Namespace
