Imports System.Reflection
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Tests.Controller.FrameFixture
Imports Midarel.DynaDoctor.Tests.Controller.RecordFileFixture
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Steema.TeeChart.Styles
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' The Graph menu on a replayed record file, as a user reaches it: MasterWindow opens behind the licence
    ''' (ProgramSession), File &gt; Browse loads the file, the Graph menu's item dialog is ticked and its window
    ''' opens. The window runs in an application domain that reads the program's own settings file.
    ''' </summary>
    Public Class GraphJobTests

        <Fact>
        Public Sub OutdoorGraphDrawsEverySeriesWithinItsAxisAndTheRangeSettingLimitsTheRecords()
            RunInProgram(AddressOf OutdoorGraph)
        End Sub
        Private Shared Sub OutdoorGraph()
            Dim graph = OpenGraph("Outdoor")
            ' TD rises 70.0, 71.0, ... with each cycle; Pd is 2.80 MPa; the temperatures (and the frequency) and the
            ' pressures draw on two graphs; every point lies within its graph's left axis.
            Assert.Equal("TD=70..73 TS=10..10 Frequency=60..60 Pd=2.8..2.8 Ps=0.9..0.9", Ranges(graph))
            Assert.True(WithinAxis(graph))
            ' The temperature scale beside the first graph sets its axis.
            Dim charts = All(Of BaseChart)(graph).ToList()
            Find(Of RadioButton)(graph, "Indoor").Checked = True
            Assert.Equal("0..40", String.Format("{0}..{1}", charts(0).Axes.Left.Minimum, charts(0).Axes.Left.Maximum))
            ' The range setting takes records 3 to 4 (the first two records are no longer drawn) and the pressure
            ' graph's vertical range 0 to 3.
            Dim td = Drawn(graph).First()
            graph.GetType().GetMethod("GraphSettingToolStripMenuItem_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(graph, {Nothing, EventArgs.Empty})
            Assert.Equal("True,True,False", String.Join(",", td.IsNull(0), td.IsNull(1), td.IsNull(2)))
            Assert.Equal("0..3", String.Format("{0}..{1}", charts(1).Axes.Left.Minimum, charts(1).Axes.Left.Maximum))
            Assert.Empty(Messages)
        End Sub

        <Fact>
        Public Sub IndoorGraphDrawsTheTickedUnitsTemperatures()
            RunInProgram(AddressOf IndoorGraph)
        End Sub
        Private Shared Sub IndoorGraph()
            Dim graph = OpenGraph("Temperatures")
            Assert.Empty(Messages)
            Assert.Equal("TA=25..25 TC1=12..12 TC2=10..10 TCJ=9..9", Ranges(graph))
            Assert.True(WithinAxis(graph))
        End Sub

        <Fact>
        Public Sub StandardCompareOpensTheCompareWindowWithItsGridFilled()
            RunInProgram(AddressOf StandardCompare)
        End Sub
        Private Shared Sub StandardCompare()
            Dim graph = OpenGraph("Standard compare")
            Assert.Empty(Messages)
            Assert.Equal("GraphCompareWindow", graph.GetType().Name)
            ' Row 0 heads the columns, with the axis over the bars; each row below is named by its item and shows its value and bar.
            Dim grid = All(Of BaseSheet)(graph).Single()
            Assert.Equal("Item|TA|TC1|TC2|TCJ", String.Join("|", Enumerable.Range(0, grid.MaxRows).Select(Function(r) grid.RowHeaders(0, r).Caption)))
            Assert.Equal("Value|25.0|12.0|10.0|9.0", String.Join("|", Enumerable.Range(0, grid.MaxRows).Select(Function(r) grid(0, r).Text)))
            Assert.Equal("25.0|12.0|10.0|9.0", String.Join("|", Enumerable.Range(1, 4).Select(Function(r) grid(1, r).Text)))
            ' The temperature scale sets the range of the axis and of every bar.
            Dim scales = Function() String.Join(" ", {grid(1, 0).Editor}.Concat(Enumerable.Range(1, 4).Select(Function(r) grid(1, r).Editor)).Select(Function(e) If(TypeOf e Is AxisEditor, String.Format("axis {0}..{1}", DirectCast(e, AxisEditor).Minimum, DirectCast(e, AxisEditor).Maximum), String.Format("{0}..{1}", DirectCast(e, BarSeriesEditor).Minimum, DirectCast(e, BarSeriesEditor).Maximum))))
            Assert.Equal("axis 0..40 0..40 0..40 0..40 0..40", scales())
            Find(Of RadioButton)(graph, "-20 - 100").Checked = True
            Assert.Equal("axis -20..100 -20..100 -20..100 -20..100 -20..100", scales())
        End Sub

        ''' <summary>
        ''' File &gt; Browse on four cycles of the outdoor page (TD 70.0 + cycle, TS 10.0, Pd 2800 kPa, Ps 900 kPa, 60 Hz,
        ''' one indoor unit) and the indoor page, then the job's graph: each dialog is answered and OK pressed when it is
        ''' enabled, else closed, so that the job goes on to its result.
        ''' </summary>
        Private Shared Function OpenGraph(ByVal job As String) As Form
            Dim file = TempPath("graph.ddw")
            Dim t As New DateTime(2026, 1, 5, 9, 0, 0)
            Dim frames As New List(Of Midarel.DynaDoctor.Entity.Buffer.FrameBuffer)
            For cycle As Integer = 0 To 3
                Dim td = 700 + 10 * cycle
                ' One cycle: the outdoor page, then the indoor page (the file reads them as one record).
                frames.Add(Packet(t.AddSeconds(cycle), 0, CByte(cycle), 0, CByte(td And &HFF), CByte(td >> 8), 100, 0, &HF0, &HA, &H84, 3, 60, 2, 1, 0, 0, 0, 0, 0, 1, 1))
                frames.Add(Packet(t.AddSeconds(cycle + 0.5), 1, CByte(cycle), 0, 250, 0, 120, 0, 100, 0, 90, 0, 0, 2, 1, 0, 0, 0, 1))
            Next
            WriteDd5(file, frames.ToArray())

            Dim ok = Sub(f As Form)
                         Dim button = Find(Of Button)(f, "OkActionButton")
                         If button.Enabled Then button.PerformClick() Else f.Close()
                     End Sub
            Answers("GraphOutdoorItemDialog") = Sub(f)
                                                    Find(Of BaseSheet)(f, "HeaderSheet").SetValue(0, 0, True)
                                                    ok(f)
                                                End Sub
            Answers("GraphIndoorItemDialog") = Sub(f)
                                                   Find(Of Button)(f, "AllSelectButton").PerformClick()
                                                   Dim contents = Find(Of BaseSheet)(f, "ContentsSheet")
                                                   contents.SetValue(0, Enumerable.Range(0, contents.MaxRows).First(Function(r) contents.RowHeaders(1, r).Caption = job), True)
                                                   ok(f)
                                               End Sub
            Answers("GraphSettingDialog") = Sub(f)
                                                Find(Of NumericUpDown)(f, "HorizontalBeginRecordNoNumericUpDown").Value = 3
                                                Find(Of TextBox)(f, "VerticalMaximumTextBox").Text = "3"
                                                Find(Of Button)(f, "SetActionButton").PerformClick()
                                                ok(f)
                                            End Sub
            Dim window = OpenMaster()
            Browse(window, file)
            Click(window, If(job = "Outdoor", "GraphOutdoorToolStripMenuItem", "GraphIndoorToolStripMenuItem"))
            Return window.MdiChildren.Last()
        End Function

        Private Shared Function Drawn(ByVal graph As Form) As IEnumerable(Of Series)
            Return All(Of BaseChart)(graph).SelectMany(Function(c) c.Series.Cast(Of Series)())
        End Function

        ''' <summary>Each series' title with its lowest and highest value.</summary>
        Private Shared Function Ranges(ByVal graph As Form) As String
            Return String.Join(" ", Drawn(graph).Select(Function(x) String.Format("{0}={1}..{2}", x.Title, x.YValues.Cast(Of Double)().Min(), x.YValues.Cast(Of Double)().Max())))
        End Function

        Private Shared Function WithinAxis(ByVal graph As Form) As Boolean
            Return All(Of BaseChart)(graph).All(Function(c) c.Series.Cast(Of Series)().All(Function(x) x.YValues.Cast(Of Double)().All(Function(v) c.Axes.Left.Minimum <= v AndAlso v <= c.Axes.Left.Maximum)))
        End Function

    End Class
End Namespace
