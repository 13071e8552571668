Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Manager
Imports Xunit

Namespace Controller
    Public Class DisplayAnalyzerTests

        ''' <summary>
        ''' Defines one display whose fields the test reads back as four values plus a timestamp.
        ''' </summary>
        Private Const DisplayText As String =
            "DISPLAY : 1=Indoor" & vbCrLf &
            "X_OFF 100" & vbCrLf &
            "CONV 7" & vbCrLf &
            "OFF,ON,STB" & vbCrLf &
            "DISPLAY1" & vbCrLf &
            "0 0 7 ""Mode""" & vbCrLf &
            "110 T1MD 0 110 7 0 110 192 2 110 0 2 110 -1 F8" & vbCrLf

        ''' <summary>
        ''' The table entries are padded to four characters, so "FAN " and "DRY " keep a trailing
        ''' space.
        ''' </summary>
        Private Const TableText As String =
            "T1MD Operating mode" & vbCrLf &
            """FAN "",""COOL"",""HEAT"",""DRY """ & vbCrLf

        <Fact>
        Public Sub DisplayFrame_IsDecodedAsTheMonitorWindowShowsIt()
            Dim displayPath = TempPath("Display.txt")
            IO.File.WriteAllText(displayPath, DisplayText)
            Dim tablePath = IO.Path.Combine(IO.Path.GetDirectoryName(displayPath), "Table.txt")
            IO.File.WriteAllText(tablePath, TableText)

            ' As MonitorWindow.Initialize, LoadTable and LoadDisplay set it up.
            Dim analyzer As New DisplayAnalyzer(FileType.DD5, CommunicationFormat.Serial)
            analyzer.TableSource = (New TableSourceManager).Read(tablePath)
            ' ToList so the settings can be indexed and walked more than once.
            Dim settings = (New DisplayManager With {.ForceAddressFormatHexString = True}).Read(displayPath).ToList()
            analyzer.SetConverts(settings)
            ' DisplayNo selects which of the read displays Analyze uses.
            analyzer.DisplayNo = settings(0).No
            ' Data byte 0 = 2 (mode), byte 1 = &HA5, received at 12:34:56.
            analyzer.DrawingBuffer.Accumulate(Packet(New DateTime(2026, 1, 1, 12, 34, 56), 0, 2, &HA5))

            Dim swapped As Boolean
            Dim values = settings(0).Data.Select(Function(d) analyzer.Analyze(d, swapped)).ToArray()
            ' HEAT is entry 2 of the T1MD table (FAN 0, COOL 1, HEAT 2), matching mode byte 2;
            ' &HA5 is 165, which is 10100101 in binary and A5 in hex.
            Assert.Equal(New String() {"HEAT", "STB", "10100101", "A5"}, values)
            ' The timestamp field shows the packet's receive time as 12:34:56.
            Assert.Equal("12:34:56", analyzer.Analyze(settings(0).TimeStamp, swapped))
            Assert.False(swapped)
        End Sub

    End Class
End Namespace
