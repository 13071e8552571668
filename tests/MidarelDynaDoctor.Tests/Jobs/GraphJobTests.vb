Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Tests.Controller.FrameFixture
Imports Midarel.DynaDoctor.Tests.Controller.RecordFileFixture
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' The Graph menu on a replayed record file, as a user reaches it: MasterWindow opens behind the licence
    ''' (as MasterWindowTests opens it), File &gt; Browse loads the file, the Graph menu's item dialog is ticked
    ''' and its window opens. The window runs in an application domain that reads the program's own settings file.
    ''' </summary>
    Public Class GraphJobTests

        <Fact>
        Public Sub OutdoorGraphDrawsEverySeriesWithinItsAxisAndTheRangeSettingLimitsTheRecords()
            Dim result = Run("Outdoor")
            Assert.Equal("", result("Errors"))
            ' TD rises 70.0, 71.0, ... with each cycle; Pd is 2.80 MPa; every point lies within the left axis.
            Assert.Equal("TD=70..73 TS=10..10 Pd=2.8..2.8 Ps=0.9..0.9 Frequency=60..60", result("Series"))
            Assert.Equal("True", result("WithinAxis"))
            ' The range setting takes records 3 to 4: the first two records are no longer drawn.
            Assert.Equal("True,True,False", result("HiddenAfterRange"))
        End Sub

        <Fact>
        Public Sub IndoorGraphDrawsTheTickedUnitsTemperatures()
            Dim result = Run("Temperatures")
            Assert.Equal("", result("Errors"))
            Assert.Equal("TA=25..25 TC1=12..12 TC2=10..10 TCJ=9..9", result("Series"))
            Assert.Equal("True", result("WithinAxis"))
        End Sub

        <Fact>
        Public Sub StandardCompareOpensTheCompareWindowWithItsGridFilled()
            Dim result = Run("Standard compare")
            Assert.Equal("", result("Errors"))
            Assert.Equal("GraphCompareWindow", result("Window"))
            Assert.Equal("25.0|12.0|10.0|9.0", result("Grid"))
        End Sub

        ''' <summary>Four cycles of the outdoor page (TD 70.0 + cycle, TS 10.0, Pd 2800 kPa, Ps 900 kPa, 60 Hz, one indoor unit) and the indoor page.</summary>
        Private Shared Function Run(ByVal job As String) As Dictionary(Of String, String)
            Dim file = TempPath("graph.ddw")
            Dim t As New DateTime(2026, 1, 5, 9, 0, 0)
            Dim frames As New List(Of Buffer.FrameBuffer)
            For cycle As Integer = 0 To 3
                Dim td = 700 + 10 * cycle
                ' One cycle: the outdoor page, then the indoor page (the file reads them as one record).
                frames.Add(Packet(t.AddSeconds(cycle), 0, CByte(cycle), 0, CByte(td And &HFF), CByte(td >> 8), 100, 0, &HF0, &HA, &H84, 3, 60, 2, 1, 0, 0, 0, 0, 0, 1, 1))
                frames.Add(Packet(t.AddSeconds(cycle + 0.5), 1, CByte(cycle), 0, 250, 0, 120, 0, 100, 0, 90, 0, 0, 2, 1, 0, 0, 0, 1))
            Next
            WriteDd5(file, frames.ToArray())

            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            Dim setup As New AppDomainSetup With {.ApplicationBase = folder,
                                                  .ConfigurationFile = Path.Combine(folder, "MidarelDynaDoctor.exe.config")}
            Dim domain As AppDomain = AppDomain.CreateDomain("program", Nothing, setup)
            Try
                domain.SetData("Job", job)
                domain.SetData("File", file)
                domain.DoCallBack(AddressOf OpenGraph)
                Return {"Errors", "Series", "WithinAxis", "HiddenAfterRange", "Window", "Grid"}.ToDictionary(Function(k) k, Function(k) CStr(domain.GetData(k)))
            Finally
                AppDomain.Unload(domain)
            End Try
        End Function

        Private Shared Sub OpenGraph()
            Dim job = CStr(AppDomain.CurrentDomain.GetData("Job"))
            Dim file = CStr(AppDomain.CurrentDomain.GetData("File"))
            Dim parameter As Parameter = New Manager.ParameterManager().Read()
            Preference.Language = parameter.Language.Current
            parameter.Equipments = New Manager.EquipmentManager().Read()
            ' MenuWindow.SetValues for the first outdoor unit on the menu.
            Dim equipment As ConnectableEquipmentEntity = parameter.GetConnectableEquipments(EquipmentType.Outdoor).OfType(Of ConnectableEquipmentEntity)().First()
            parameter.SystemUnit.No = equipment.No
            parameter.SystemUnit.Type = equipment.Type
            parameter.SystemUnit.Use = True
            parameter.SerialSetting.BaudRate = equipment.BaudRate
            parameter.SerialSetting.DataBits = equipment.DataBits
            parameter.SerialSetting.Parity = equipment.Parity
            parameter.SerialSetting.StopBits = equipment.StopBits
            parameter.SerialSetting.CommunicationFormat = equipment.Format
            parameter.RecordSetting.FileVersion = equipment.FileVersion
            parameter.UpdateSelectedUnit()

            Dim errors As New List(Of String)
            Dim answered As New HashSet(Of Form)
            Dim find = Function(f As Form, name As String) f.Controls.Find(name, True).First()
            ' OK when it is enabled; else the dialog is closed, so that the job goes on to its result.
            Dim ok = Sub(f As Form)
                         Dim button = DirectCast(find(f, "OkActionButton"), Button)
                         If button.Enabled Then button.PerformClick() Else f.Close()
                     End Sub
            Dim invoke = Sub(target As Object, name As String) target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {Nothing, EventArgs.Empty})
            Using window As New MasterWindow With {.Parameter = parameter}
                ' Each dialog is answered once, as a user would answer it; an error box is recorded.
                Dim answer As EventHandler = Sub(s, e)
                                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso answered.Add(x)).ToArray()
                                                     If TypeOf f Is SplashWindow Then
                                                         f.DialogResult = DialogResult.OK
                                                     ElseIf TypeOf f Is UserActionDialog Then
                                                         DirectCast(f, UserActionDialog).UserAction = UserAction.History
                                                         f.DialogResult = DialogResult.OK
                                                     ElseIf TypeOf f Is OpenRecordDialog Then
                                                         f.GetType().GetMethod("GetFileInformation", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {file})
                                                         find(f, "FileNameTextBox").Text = file
                                                         ok(f)
                                                     ElseIf TypeOf f Is GraphOutdoorItemDialog Then
                                                         DirectCast(find(f, "HeaderSheet"), BaseSheet).SetValue(0, 0, True)
                                                         ok(f)
                                                     ElseIf TypeOf f Is GraphIndoorItemDialog Then
                                                         DirectCast(find(f, "AllSelectButton"), Button).PerformClick()
                                                         Dim contents = DirectCast(find(f, "ContentsSheet"), BaseSheet)
                                                         contents.SetValue(0, Enumerable.Range(0, contents.MaxRows).First(Function(r) contents.RowHeaders(1, r).Caption = job), True)
                                                         ok(f)
                                                     ElseIf TypeOf f Is GraphSettingDialog Then
                                                         DirectCast(find(f, "HorizontalBeginRecordNoNumericUpDown"), NumericUpDown).Value = 3
                                                         ok(f)
                                                     ElseIf f.GetType().Name = "MessageBoxForm" Then
                                                         errors.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                                                         f.Close()
                                                     End If
                                                 Next
                                             End Sub
                AddHandler Application.Idle, answer
                window.Show()
                invoke(window, "FileBrowseToolStripMenuItem_Click")
                invoke(window, If(job = "Outdoor", "GraphOutdoorToolStripMenuItem_Click", "GraphIndoorToolStripMenuItem_Click"))

                Dim graph = window.MdiChildren.Last()
                AppDomain.CurrentDomain.SetData("Window", graph.GetType().Name)
                Dim charts = Descendants(graph).OfType(Of BaseChart)().ToList()
                Dim series = charts.SelectMany(Function(c) c.Series.Cast(Of Steema.TeeChart.Styles.Series)()).ToList()
                AppDomain.CurrentDomain.SetData("Series", String.Join(" ", series.Select(Function(x) String.Format("{0}={1}..{2}", x.Title, x.YValues.Cast(Of Double)().Min(), x.YValues.Cast(Of Double)().Max()))))
                AppDomain.CurrentDomain.SetData("WithinAxis", charts.All(Function(c) c.Series.Cast(Of Steema.TeeChart.Styles.Series)().All(
                    Function(x) x.YValues.Cast(Of Double)().All(Function(v) c.Axes.Left.Minimum <= v AndAlso v <= c.Axes.Left.Maximum))).ToString())
                AppDomain.CurrentDomain.SetData("Grid", String.Join("|", Descendants(graph).OfType(Of BaseSheet)().Select(Function(g) String.Join("|", Enumerable.Range(0, g.MaxRows).Select(Function(r) g(0, r).Text)))))
                If job = "Outdoor" Then
                    invoke(graph, "GraphSettingToolStripMenuItem_Click")
                    Dim td = series.First()
                    AppDomain.CurrentDomain.SetData("HiddenAfterRange", String.Join(",", td.IsNull(0), td.IsNull(1), td.IsNull(2)))
                End If
                RemoveHandler Application.Idle, answer
                AppDomain.CurrentDomain.SetData("Errors", String.Join("|", errors))
                window.Close()
            End Using
        End Sub

        Private Shared Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
            Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c)))
        End Function

    End Class
End Namespace
