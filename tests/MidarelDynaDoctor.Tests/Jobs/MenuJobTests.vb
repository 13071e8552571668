Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Measurement
Imports Midarel.DynaDoctor.Tests.Controller.FrameFixture
Imports Midarel.DynaDoctor.Tests.Controller.RecordFileFixture
Imports Midarel.DynaDoctor.Tests.Jobs.ProgramSession
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' MasterWindow's menus that change the session: Help &gt; Version's hidden mode, Connect &gt; Select Type,
    ''' File &gt; CSV Output, Menu &gt; Outdoor/Indoor Serial.
    ''' </summary>
    Public Class MenuJobTests

        ''' <summary>Help &gt; Version: the splash's hidden area is double-clicked and the password typed.</summary>
        Private Shared Sub EnterPassword(ByVal window As MasterWindow, ByVal password As String)
            Answers("SplashWindow") = Sub(f) GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New MouseEventArgs(MouseButtons.Left, 2, 350, 50, 0)})
            Answers("PasswordDialog") = Sub(f)
                                            Find(Of TextBox)(f, "PasswordTextBox").Text = password
                                            Find(Of Button)(f, "OkActionButton").PerformClick()
                                        End Sub
            Click(window, "HelpAboutToolStripMenuItem")
        End Sub

        <Fact>
        Public Sub HelpVersion_RightPasswordGivesHiddenModeAndItsMenus_WrongOneChangesNothing()
            RunInProgram(AddressOf HiddenMode)
        End Sub
        Private Shared Sub HiddenMode()
            Dim window = OpenMaster()
            Dim hiddenMenus = Function() {"MenuSwrtToolStripMenuItem", "MenuProductToolStripMenuItem", "FileCsvOutputToolStripMenuItem"}.Select(Function(n) MenuItem(window, n).Available)

            EnterPassword(window, "dyna")
            Assert.Equal(Permissions.Normal, window.Parameter.Permission)
            Assert.Equal({False, False, False}, hiddenMenus())
            EnterPassword(window, "DYNA")
            Assert.Equal(Permissions.Hidden, window.Parameter.Permission)
            Assert.Equal({True, True, True}, hiddenMenus())
        End Sub

        <Fact>
        Public Sub SelectType_ClosesTheSessionAndReturnsToTheMenu()
            RunInProgram(AddressOf SelectType)
        End Sub
        Private Shared Sub SelectType()
            Dim window = OpenMaster()
            Dim menu = Application.OpenForms.OfType(Of MenuWindow)().Single()
            Assert.False(menu.Visible)

            Click(window, "ConnectSelectTypeToolStripMenuItem")
            Assert.True(window.IsDisposed)
            Assert.True(menu.Visible)
        End Sub

        <Fact>
        Public Sub CsvOutput_WritesTheRecordsValues()
            RunInProgram(AddressOf CsvOutput)
        End Sub

        <Fact>
        Public Sub CsvOutput_ToAFolderRemovedAfterItWasChosen_ShowsItsErrorAlone()
            RunInProgram(AddressOf CsvOutput, "removed")
        End Sub
        Private Shared Sub CsvOutput()
            Dim removed = Input().Contains("removed")
            Dim window = OpenMaster()
            Dim record = WriteRecord()
            Browse(window, record)
            EnterPassword(window, "DYNA")

            Dim folder = Path.GetDirectoryName(TempPath("csv"))
            Answers("DialogForm") = Sub(f)
                                        Dim tree = All(Of TreeView)(f).Single()
                                        DirectCast(tree.GetType().GetField("parentDialog", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(tree), FolderBrowserDialog).SelectedPath = folder
                                        Find(Of Button)(f, "OK").PerformClick()
                                    End Sub
            Answers("CsvOutputDialog") = Sub(f)
                                             Find(Of Button)(f, "ReferenceButton").PerformClick()
                                             If removed Then Directory.Delete(folder)
                                             Find(Of Button)(f, "OutputButton").PerformClick()
                                             ' The dialog is closed a second after the output's end is reported (any later message is seen).
                                             Dim timer As New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
                                             Dim ticks = 0
                                             AddHandler timer.Tick, Sub()
                                                                        If Messages.Count < 2 OrElse Interlocked.Increment(ticks) < 10 Then Return
                                                                        timer.Dispose()
                                                                        f.Close()
                                                                    End Sub
                                         End Sub
            Click(window, "FileCsvOutputToolStripMenuItem")
            If removed Then
                ' The question, then the first file's error alone: no other file is tried and nothing says "written".
                Assert.Equal(2, Messages.Count)
                Assert.Contains("run__OU1.csv", Messages(1))
                Return
            End If

            ' One file a unit the Csv file has a section for; the row after the names holds the record's first frame.
            Dim rows = Directory.GetFiles(folder).OrderBy(Function(f) f).Select(Function(f) Path.GetFileName(f) & ":" & IO.File.ReadLines(f).ElementAt(1).Split({","c}, 2)(1))
            Assert.Equal({"run__IU1.csv:23.2,0.0,0.0,FAN", "run__OU1.csv:65.5,0.0,0.00,0.00,42"}, rows)
        End Sub

        <Fact>
        Public Sub OutdoorIndoorSerial_CollectsEachUnitsFrameAtItsAddress()
            RunInProgram(AddressOf ProductSerial)
        End Sub
        Private Shared Sub ProductSerial()
            Dim window = OpenMaster()
            ' As MasterWindow.Start joins the port's queues and the scrutineer, whose pool the unit's answers reach.
            Dim buffer As New QueuingBuffer()
            Dim uart As New UartController(window.Parameter.SerialSetting) With {.ReceivedDataQueue = buffer.ReceivedData, .SendDataQueue = buffer.SendData}
            Dim scrutineer = New ScrutineerFactory().GetScrutineer(window.Parameter.SerialSetting.CommunicationFormat, window.Parameter.SerialSetting.ScrutineerCapacity)
            ' The unit answers by turns with the frames (command 96) of its 1 outdoor and 1 indoor unit, both at address 1.
            Dim unit As New Thread(Sub()
                                       For i = 0 To 200
                                           Dim frame = If(i Mod 2 = 0, Packet(DateTime.Now, 96, &H11, 0, 0, 1, 1, 1, &H5A), Packet(DateTime.Now, 96, &H22, 8, 0, 0, 1, 1, &HB6, 0, 0, 0, 1))
                                           SyncLock scrutineer.BufferPool.Frame
                                               scrutineer.BufferPool.Frame.Add(frame)
                                           End SyncLock
                                           Thread.Sleep(400)
                                       Next
                                   End Sub) With {.IsBackground = True}
            unit.Start()

            ' Tool &gt; Outdoor/Indoor Data Collection of ProductInformationDialog.
            Dim file = TempPath("product.dat")
            Using dialog As New EepromProgressDialog With {.CollectMode = CollectMode.Product, .FilePath = file, .Parameter = window.Parameter, .UartController = uart, .Scrutineer = scrutineer}
                Assert.Equal(DialogResult.OK, dialog.ShowDialog(window))
            End Using
            ' The outdoor unit's slot is first, the indoor units' follow the four outdoor slots.
            Dim data = New Documents.InfoFile().Read(file)
            Assert.Equal(Of Byte)({&H11, &H5A, &H22, &HB6}, {data(0), data(6), data(512), data(518)})
            Assert.NotEmpty(buffer.SendData)
        End Sub

    End Class
End Namespace
