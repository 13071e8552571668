Imports Midarel.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.File
Imports VALRIVIA.Framework.Serialization
Imports Xunit

Namespace Core
    Public Class EnumJoinTests

        <Fact>
        Public Sub LiveMode_KeepsTheLiveSlotAndReplayModeDoesNot()
            ' MasterWindow switches between Manual (live) and Auto (replay); ViewBuffer adds the
            ' live frame only in its Monitoring mode.
            Dim live As New ViewBuffer(New BufferPool) With {.Mode = OperatingMode.Manual}
            Dim replay As New ViewBuffer(New BufferPool) With {.Mode = OperatingMode.Auto}
            ' The live view counts 1 even over an empty pool, because the live slot itself is
            ' counted; the replay view counts 0.
            Assert.Equal(1, live.Count)
            Assert.Equal(0, replay.Count)
        End Sub

        <Fact>
        Public Sub SettingsFileWithTheProgramsNames_ReadsBackAsTheCoresMembers()
            ' A random temp folder gives the settings file a path of its own.
            Dim path = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName, "Parameter.xml")
            ' The file is written with the program's own names: Manual, DynaDoctorData,
            ' Interval_60, Day, MPa, PS, Metric and Indoor.
            IO.File.WriteAllText(path,
                "<Parameter><Language Current=""en""/><PressureUnit>MPa</PressureUnit><CapacityUnit>PS</CapacityUnit><WeightUnit>Metric</WeightUnit>" &
                "<RecordSetting><OperatingMode>Manual</OperatingMode><FileType>DynaDoctorData</FileType><Interval>Interval_60</Interval><Cycle>Day</Cycle></RecordSetting>" &
                "<SystemUnit><No>3</No><Type>Indoor</Type></SystemUnit></Parameter>")

            Dim parameter = New XmlFileSerializer(Of Parameter)().Deserialize(path)

            ' Each assertion pairs a written name with the member it must equal: Manual with
            ' Monitoring, DynaDoctorData with DD5, Interval_60 with value 60, and Day with OneDay.
            Assert.Equal(OperatingMode.Monitoring, parameter.RecordSetting.OperatingMode)
            Assert.Equal(FileType.DD5, parameter.RecordSetting.FileType)
            Assert.Equal(60, CInt(parameter.RecordSetting.Interval))
            Assert.Equal(Cycle.OneDay, parameter.RecordSetting.Cycle)
            ' MPa reads back as MegaPascal, PS as HorsePower and Metric as Kilogram.
            Assert.Equal(PressureUnits.MegaPascal, parameter.PressureUnit)
            Assert.Equal(PowerUnits.HorsePower, parameter.CapacityUnit)
            Assert.Equal(GravityUnits.Kilogram, parameter.WeightUnit)
            ' A SystemUnit of Type Indoor makes IsIndoor true.
            Assert.True(parameter.IsIndoor)
        End Sub

    End Class
End Namespace
