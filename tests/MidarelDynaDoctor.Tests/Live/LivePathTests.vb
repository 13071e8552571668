Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Measurement
Imports Midarel.DynaDoctor.Tests.ShippedData.ShippedFiles
Imports Xunit

' CommandManager keeps its commands in a Shared field (by design), so test classes that load different command
' files must not run at the same time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Namespace Live
    ''' <summary>
    ''' The live path as MasterWindow.Start and NavigateWindow join it, without a window: a pseudo-terminal linked
    ''' as COM&lt;PortNo&gt; in the working folder carries the unit's packets to UartController, the serial
    ''' scrutineer and the recorder's view buffer, and the analyzer decodes them with the shipped Indication file.
    ''' Debian's Mono opens a pseudo-terminal only with stubs/ptyshim preloaded (LD_PRELOAD).
    ''' </summary>
    Public Class LivePathTests

        Private Const PortNo As Integer = 97

        <DllImport("libc", SetLastError:=True)>
        Private Shared Function posix_openpt(ByVal flags As Integer) As Integer
        End Function
        <DllImport("libc")>
        Private Shared Function grantpt(ByVal fd As Integer) As Integer
        End Function
        <DllImport("libc")>
        Private Shared Function unlockpt(ByVal fd As Integer) As Integer
        End Function
        <DllImport("libc")>
        Private Shared Function ptsname(ByVal fd As Integer) As IntPtr
        End Function
        <DllImport("libc", SetLastError:=True)>
        Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)>
        Private Shared Function write(ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
        End Function
        <DllImport("libc")>
        Private Shared Function close(ByVal fd As Integer) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)>
        Private Shared Function symlink(ByVal target As String, ByVal link As String) As Integer
        End Function

        ''' <summary>The unit's packet: F8 F8, page, data byte k at payload(2 + k), checksum, 0A (as stubs/OutdoorUnit sends).</summary>
        Private Shared Function Packet(ByVal page As Byte, ByVal td As Integer, ByVal frequency As Byte) As Byte()
            Dim payload(126) As Byte
            payload(1) = page
            If page = 0 Then
                payload(2 + 2) = CByte(td And &HFF) : payload(2 + 3) = CByte(td >> 8)
                payload(2 + 10) = frequency
                payload(2 + 11) = 2
            End If
            payload(126) = CByte((256 - payload.Take(126).Sum(Function(b) CInt(b)) Mod 256) Mod 256)
            Return New Byte() {&HF8, &HF8}.Concat(payload).Concat({CByte(&HA)}).ToArray()
        End Function

        <Fact>
        Public Sub Unit_frames_on_the_port_reach_the_shown_values_and_follow_each_cycle()
            Dim master = posix_openpt(&H2 Or &H100)
            Assert.True(master >= 0 AndAlso grantpt(master) = 0 AndAlso unlockpt(master) = 0, "no pseudo-terminal")
            Dim slavePath = Marshal.PtrToStringAnsi(ptsname(master))
            ' The unit side holds the slave too, so the port's open/close probe causes no hang-up.
            Dim slave = open(slavePath, &H2 Or &H100)
            Dim link = Path.Combine(Environment.CurrentDirectory, "COM" & PortNo)
            IO.File.Delete(link)
            Assert.Equal(0, symlink(slavePath, link))

            Dim setting As New SerialSettingEntity With {.PortNo = PortNo, .BaudRate = 9600, .DataBits = 8,
                .Parity = IO.Ports.Parity.None, .StopBits = IO.Ports.StopBits.One, .CommunicationFormat = CommunicationFormat.Serial}
            Dim controller As New UartController(setting)
            Dim scrutineer As AbstractScrutineer = Nothing
            Try
                Assert.True(controller.IsConnectable, "COM" & PortNo & " does not open: run under Mono with LD_PRELOAD of stubs/ptyshim (libptyshim.so)")
                ' As MasterWindow.Start: the controller's receive queue feeds the scrutineer, whose pool the recorder views.
                Dim buffer As New QueuingBuffer()
                controller.ReceivedDataQueue = buffer.ReceivedData
                controller.SendDataQueue = buffer.SendData
                controller.Start()
                scrutineer = New ScrutineerFactory().GetScrutineer(setting.CommunicationFormat, setting.ScrutineerCapacity)
                scrutineer.Queue = controller.ReceivedDataQueue
                scrutineer.RecordEntity = New RecordEntity()
                scrutineer.SerialSetting = setting
                scrutineer.Start()
                Dim recorder = RecordControllerFactory.Create(setting.CommunicationFormat)
                recorder.RecordEntity = scrutineer.RecordEntity
                recorder.SerialSetting = setting
                recorder.BufferPool = scrutineer.BufferPool

                ' As NavigateWindow: the analyzer over a drawing buffer, with the shipped files.
                Dim commands As New CommandManager
                commands.Load(PlainPath("Data/Command.xml"))
                Dim analyzer As New ProtocolAnalyzer(commands) With {
                    .DrawingBuffer = New DrawingBuffer(FileType.DD5, setting.CommunicationFormat),
                    .KeyValueManager = New KeyValueManager}
                analyzer.KeyValueManager.Load(LocalizedPath("Data/OutdoorA/Translate.xml"))
                Dim indications = New IndicationManager().Read(LocalizedPath("Data/OutdoorA/Indication.xml"))
                Dim shown = Function(name As String)
                                Dim item = indications.GetEntityBySection("SystemDataOutdoorList").Items.First(Function(i) i.Name = name)
                                Return String.Format(CultureInfo.InvariantCulture, item.Format, analyzer.Analyze(item.Address, item.Type, item.SubParameter))
                            End Function

                Dim values = New List(Of String)
                For Each cycle In {New With {.Td = 700, .Hz = CByte(60)}, New With {.Td = 655, .Hz = CByte(42)}}
                    Dim before = If(recorder.ViewBuffer.UsingReady, recorder.ViewBuffer.MostRecently.Time, Date.MinValue)
                    For Each page As Byte In {0, 1, 2, 3}
                        Dim frame = Packet(page, cycle.Td, cycle.Hz)
                        Assert.Equal(frame.Length, write(master, frame, New IntPtr(frame.Length)).ToInt32())
                        Thread.Sleep(50)
                    Next
                    ' A cycle is complete once the next page 0 opens; the live slot then holds its compact frame.
                    Dim opener = Packet(0, cycle.Td, cycle.Hz)
                    write(master, opener, New IntPtr(opener.Length))
                    Dim deadline = Date.Now.AddSeconds(5)
                    While Date.Now < deadline AndAlso Not (recorder.ViewBuffer.UsingReady AndAlso recorder.ViewBuffer.MostRecently.Time > before)
                        Thread.Sleep(50)
                    End While
                    Assert.True(recorder.ViewBuffer.UsingReady, "no frame reached the view buffer")
                    analyzer.DrawingBuffer.Accumulate(recorder.ViewBuffer.GetFrame(recorder.ViewBuffer.Count - 1), True)
                    values.Add(shown("TD") & "/" & shown("Frequency") & "/" & shown("Mode"))
                Next

                Assert.Equal({"70.0/60/HEAT", "65.5/42/HEAT"}, values)
                Assert.Equal(0, scrutineer.Failure)
            Finally
                If scrutineer IsNot Nothing Then scrutineer.Stop()
                controller.Stop()
                controller.Dispose()
                IO.File.Delete(link)
                close(slave)
                close(master)
            End Try
        End Sub

    End Class
End Namespace
