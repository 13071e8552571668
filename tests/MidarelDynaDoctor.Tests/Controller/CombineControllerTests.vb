Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Xunit

Namespace Controller
    Public Class CombineControllerTests

        <Fact>
        Public Sub TwoFiles_AreJoinedInTimeOrder()
            ' Base time; the packets fall at t plus 1, 2, 3 and 4 seconds, so the two files'
            ' records interleave rather than follow one another.
            Dim t As New DateTime(2026, 5, 6, 7, 0, 0)
            Dim later = TempPath("b.ddw")
            Dim earlier = IO.Path.Combine(IO.Path.GetDirectoryName(later), "a.ddw")
            ' The later file holds seconds 2 and 4 with bytes 3 and 5, and the earlier file holds
            ' seconds 1 and 3 with bytes 2 and 4.
            WriteDd5(later, Packet(t.AddSeconds(2), 0, 3), Packet(t.AddSeconds(4), 0, 5))
            WriteDd5(earlier, Packet(t.AddSeconds(1), 0, 2), Packet(t.AddSeconds(3), 0, 4))

            ' As the combine dialog fills it, in list order (here the later file first).
            Dim combiner As New CombineController With {.FileType = FileType.DD5, .Format = CommunicationFormat.Serial, .Destination = IO.Path.Combine(IO.Path.GetDirectoryName(later), "c.ddw")}
            ' Sources are added later file first, so the expected output 2, 3, 4, 5 can only come
            ' from ordering records by time, not by list order; list order would give 3, 5, 2, 4.
            combiner.Sources.AddRange({New CombineEntity With {.FilePath = later, .StartDate = t.AddSeconds(2), .FinalDate = t.AddSeconds(4)},
                                       New CombineEntity With {.FilePath = earlier, .StartDate = t.AddSeconds(1), .FinalDate = t.AddSeconds(3)}})
            ' Nullable so that a run that raises no event leaves Nothing and fails the assertion;
            ' it keeps only the last state reported.
            Dim state As ProcessState? = Nothing
            AddHandler combiner.ProcessStateChanged, Sub(s, e) state = e.State
            combiner.Execute()

            Assert.Equal(ProcessState.Completed, state)
            Dim frames = Read(combiner.Destination, FileType.DD5)
            ' The byte at index 2 of each frame is read back and must come out as 2, 3, 4, 5, one
            ' frame per second from t+1 to t+4.
            Assert.Equal(New Byte() {2, 3, 4, 5}, frames.Select(Function(f) f.Value(2)).ToArray())
        End Sub

        ''' <summary>
        ''' A synchronizing object that records the marshalled calls and runs them on its own thread.
        ''' </summary>
        Private Class RecordingInvoker
            Implements ComponentModel.ISynchronizeInvoke
            ''' <summary>
            ''' A blocking collection lets the test thread wait, with a timeout, for calls made on
            ''' the background thread.
            ''' </summary>
            Public ReadOnly Calls As New Concurrent.BlockingCollection(Of Object())

            Public Function BeginInvoke(method As [Delegate], args() As Object) As IAsyncResult Implements ComponentModel.ISynchronizeInvoke.BeginInvoke
                ' The delegate runs right away on the calling thread and only then are its
                ' arguments recorded, so once TryTake returns a call, that call's handler has
                ' already run.
                method.DynamicInvoke(args)
                Calls.Add(args)
                Return Nothing
            End Function
            Public Function EndInvoke(result As IAsyncResult) As Object Implements ComponentModel.ISynchronizeInvoke.EndInvoke
                Return Nothing
            End Function
            Public Function Invoke(method As [Delegate], args() As Object) As Object Implements ComponentModel.ISynchronizeInvoke.Invoke
                Return method.DynamicInvoke(args)
            End Function
            ''' <summary>
            ''' Always reports that marshalling is required.
            ''' </summary>
            Public ReadOnly Property InvokeRequired As Boolean Implements ComponentModel.ISynchronizeInvoke.InvokeRequired
                Get
                    Return True
                End Get
            End Property
        End Class

        <Fact>
        Public Sub BeginExecute_ReportsThroughTheSynchronizingObject()
            Dim invoker As New RecordingInvoker
            Dim combiner As New CombineController With {.FileType = FileType.DD5, .Format = CommunicationFormat.Serial, .Destination = TempPath("c.ddw"), .SynchronizingObject = invoker}
            ' Nothing is written to this path, so the run fails on its only source.
            combiner.Sources.Add(New CombineEntity With {.FilePath = TempPath("missing.ddw")})
            Dim states As New List(Of ProcessState)
            AddHandler combiner.ProcessStateChanged, Sub(s, e) states.Add(e.State)

            ' BeginExecute returns without waiting for the run; the test waits on the recorded
            ' calls instead.
            combiner.BeginExecute()

            ' A failure reports Error for the dialog and Faulted for the progress window, both marshalled.
            Dim first As Object() = Nothing
            ' Each wait allows up to five seconds, and exactly two calls are expected.
            Assert.True(invoker.Calls.TryTake(first, 5000))
            Assert.True(invoker.Calls.TryTake(Nothing, 5000))
            Assert.Equal(New ProcessState() {ProcessState.Error, ProcessState.Faulted}, states.ToArray())
            ' The first argument of the first marshalled call is the controller itself, the sender
            ' of the event.
            Assert.Same(combiner, first(0))
        End Sub

    End Class
End Namespace
