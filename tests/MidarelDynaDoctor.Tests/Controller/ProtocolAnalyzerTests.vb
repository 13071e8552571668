Imports System.IO
Imports Midarel.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Manager
Imports Xunit

Namespace Controller
    ''' <summary>
    ''' Each test builds its own analyzer in a fresh temp folder, so no test depends on another's
    ''' files or settings.
    ''' </summary>
    Public Class ProtocolAnalyzerTests

        ''' <summary>
        ''' There are two commands. "td" reads a signed 16-bit value, scales it by 0.1 and treats it
        ''' as a temperature. "mode" looks its raw value up in the translate table named "mode".
        ''' </summary>
        Private Const CommandXml As String =
            "<ArrayOfCommandEntity>" &
            "<CommandEntity><Type>td</Type><Items>" &
            "<PatternEntity><Key>signed</Key><Value>16</Value></PatternEntity>" &
            "<PatternEntity><Key>mul</Key><Value>0.1</Value></PatternEntity>" &
            "<PatternEntity><Key>temperature</Key></PatternEntity></Items></CommandEntity>" &
            "<CommandEntity><Type>mode</Type><Items><PatternEntity><Key>translate</Key><Value>mode</Value></PatternEntity></Items></CommandEntity>" &
            "</ArrayOfCommandEntity>"

        ''' <summary>
        ''' The mode table maps code 2 to Heat, and any other code falls through to the Else entry,
        ''' "-".
        ''' </summary>
        Private Const TranslateXml As String =
            "<ArrayOfTranslateEntity><TranslateEntity><Key>mode</Key><Items>" &
            "<KeyValueEntity><Key>2</Key><Value>Heat</Value></KeyValueEntity>" &
            "<KeyValueEntity><Key>Else</Key><Value>-</Value></KeyValueEntity>" &
            "</Items></TranslateEntity></ArrayOfTranslateEntity>"

        ''' <summary>
        ''' The analyzer as the program builds it, over a drawing buffer holding one page-0 packet:
        ''' data bytes 2-3 = TD (0.1 degC, little-endian), byte 11 = mode code 2.
        ''' </summary>
        Private Shared Function CreateAnalyzer(ByVal td As Short, ByVal endian As Endian) As EnhancedProtocolAnalyzer
            ' A random folder under the temp path keeps each analyzer's Command.xml and
            ' Translate.xml apart from every other run's.
            Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
            Dim commandPath = Path.Combine(folder, "Command.xml")
            IO.File.WriteAllText(commandPath, CommandXml)
            Dim commands As New CommandManager
            ' Load reads from disk, so the XML has to be written before this call.
            commands.Load(commandPath)

            Dim systemUnit As New SystemUnitEntity With {.No = 1, .Group = 1}
            Dim model As New OutdoorModel With {.SystemType = 1}
            model.Groups.Add(New OutdoorCapacityGroup With {.No = 1, .Endian = endian})
            ' The system unit sits in group 1, which is the number of the model's only capacity
            ' group; that group's Endian is the value the tests vary.
            Dim analyzer As New EnhancedProtocolAnalyzer(commands, New DefaultsEntity(1), systemUnit, New UnitStatusEntity, New OutdoorModelCollection({model}))

            Dim translatePath = Path.Combine(folder, "Translate.xml")
            IO.File.WriteAllText(translatePath, TranslateXml)
            analyzer.KeyValueManager = New KeyValueManager
            analyzer.KeyValueManager.Load(translatePath)

            analyzer.DrawingBuffer = New DrawingBuffer(FileType.DD5, CommunicationFormat.Serial)
            ' BitConverter returns the bytes in machine order; on a little-endian machine 284
            ' (0x011C) comes out as 0x1C, 0x01.
            Dim raw = BitConverter.GetBytes(td)
            ' Data bytes 2 and 3 land at payload(4) and payload(5), and data byte 11 (mode 2)
            ' lands at payload(13).
            analyzer.DrawingBuffer.Accumulate(FrameFixture.Packet(Date.Now, 0, 0, 0, raw(0), raw(1), 0, 0, 0, 0, 0, 0, 0, 2))
            Return analyzer
        End Function

        <Fact>
        Public Sub Frame_IsDecodedIntoTheChosenTemperatureUnit()
            Dim analyzer = CreateAnalyzer(284, Endian.Little)

            analyzer.TemperatureUnit = TemperatureUnits.Celsius
            ' 284 × 0.1 gives 28.4 °C; in Fahrenheit this becomes 28.4 × 9/5 + 32 = 83.12.
            Assert.Equal(28.4, CDbl(analyzer.Analyze("004-007", "td")(0)), 6)
            analyzer.TemperatureUnit = TemperatureUnits.Fahrenheit
            Assert.Equal(83.12, CDbl(analyzer.Analyze("004-007", "td")(0)), 6)

            ' Below zero the 16-bit value is a two's complement.
            analyzer = CreateAnalyzer(-52, Endian.Little)
            analyzer.TemperatureUnit = TemperatureUnits.Celsius
            ' -52 is stored as 0xCC, 0xFF; read as signed 16-bit it stays -52, and -52 × 0.1 =
            ' -5.2.
            Assert.Equal(-5.2, CDbl(analyzer.Analyze("004-007", "td")(0)), 6)
        End Sub

        <Fact>
        Public Sub Codes_AreTranslatedAndHandlersAnswer()
            Dim analyzer = CreateAnalyzer(284, Endian.Little)

            ' Range 016-017 holds mode code 2, which translates to Heat. Range 004-005 holds 0x1C
            ' = 28, which is not in the table, so Else gives "-".
            Assert.Equal("Heat", analyzer.Analyze("016-017", "mode")(0))
            Assert.Equal("-", analyzer.Analyze("004-005", "mode")(0))
            ' A type without a command runs the analyzer's handler of that name.
            Assert.Equal(analyzer.PressureUnitString, analyzer.Analyze("", "pressure_unit")(0))
            ' Each address range gives one value, so String.Format can place several.
            Assert.Equal(New Object() {28L, 1L}, analyzer.Analyze("004-005,006-007", ""))
        End Sub

        <Fact>
        Public Sub BigEndianGroup_JoinsTheBytesHighFirst()
            ' The little-endian group joins 0x1C, 0x01 as 0x011C = 284. The big-endian group reads
            ' the first byte as the high one: 0x1C01 = 7169.
            Assert.Equal(&H11CL, CLng(CreateAnalyzer(284, Endian.Little).Analyze("004-007", "")(0)))
            Assert.Equal(&H1C01L, CLng(CreateAnalyzer(284, Endian.Big).Analyze("004-007", "")(0)))
        End Sub

    End Class
End Namespace
