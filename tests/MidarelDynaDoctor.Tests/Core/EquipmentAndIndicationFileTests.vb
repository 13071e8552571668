Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Xunit

Namespace Core
    Public Class EquipmentAndIndicationFileTests

        ''' <summary>
        ''' Each call writes the given XML into a new random folder and returns the full path of
        ''' that file.
        ''' </summary>
        Private Shared Function WriteTemp(ByVal name As String, ByVal xml As String) As String
            Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
            Dim path = IO.Path.Combine(folder, name)
            IO.File.WriteAllText(path, xml)
            Return path
        End Function

        <Fact>
        Public Sub EquipmentFile_IsFoundUnderTheProgramsTypeNames()
            ' The outdoor unit carries a layout, an indication file and a serial format. The
            ' indoor unit is a plain EquipmentEntity with Enabled set to false.
            Dim path = WriteTemp("Equipment.xml",
                "<EquipmentCollection><Equipment>" &
                "<ConnectableEquipmentEntity><No>1</No><Type>Outdoor</Type><Name>Outdoor A</Name><Layout>OutdoorA</Layout>" &
                "<Indication>Data/OutdoorA/Indication.xml</Indication><Format>Serial</Format></ConnectableEquipmentEntity>" &
                "<EquipmentEntity><No>2</No><Type>Indoor</Type><Name>Indoor</Name><Enabled>false</Enabled></EquipmentEntity>" &
                "</Equipment></EquipmentCollection>")

            Dim equipments = New EquipmentManager().Read(path)

            ' The "Outdoor" type in the file is found under EquipmentType.Condenser, and the entry
            ' must come back as a ConnectableEquipmentEntity.
            Dim outdoor = Assert.IsType(Of ConnectableEquipmentEntity)(equipments.GetEquipment(EquipmentType.Condenser, 1))
            Assert.Equal("Outdoor A", outdoor.Name)
            ' Enabled is not written for the outdoor unit, yet it reads as true.
            Assert.True(outdoor.Enabled)
            Assert.True(outdoor.HasLayout)
            Assert.Equal(CommunicationFormat.Serial, outdoor.Format)
            Assert.Equal("Data/OutdoorA/Indication.xml", outdoor.Indication)
            ' "Indoor" is found under IndoorUnit, and its Enabled comes from the file as false.
            Assert.False(equipments.GetEquipment(EquipmentType.IndoorUnit, 2).Enabled)
            ' Number 2 exists only as an indoor unit, so looking it up as Outdoor gives Nothing;
            ' both type and number must match.
            Assert.Null(equipments.GetEquipment(EquipmentType.Outdoor, 2))
        End Sub

        <Fact>
        Public Sub MissingEquipmentFile_Throws()
            ' A missing file surfaces as ApplicationException.
            Assert.Throws(Of ApplicationException)(Sub() Call New EquipmentManager().Read(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".xml")))
        End Sub

        <Fact>
        Public Sub IndicationFile_KeepsTheItemsOfTheEquipmentsTags()
            ' TD links to OutdoorA, PS only to OutdoorB, and Mode has no links at all.
            Dim path = WriteTemp("Indication.xml",
                "<ArrayOfIndicationEntity><IndicationEntity><Name>Base data</Name><Section>BaseData</Section><Items>" &
                "<IndicationItem><Name>TD</Name><Order>1</Order><No>1</No><Group>Grid Graph</Group><Address>004-007</Address><Type>temperature</Type><Links><Link>OutdoorA</Link></Links></IndicationItem>" &
                "<IndicationItem><Name>PS</Name><Order>2</Order><No>2</No><Group>Grid</Group><Links><Link>OutdoorB</Link></Links></IndicationItem>" &
                "<IndicationItem><Name>Mode</Name><Order>3</Order><No>3</No><Group>Monitor BaseData</Group><VisibleType>Engineer</VisibleType></IndicationItem>" &
                "</Items></IndicationEntity></ArrayOfIndicationEntity>")

            ' With the tag filter {"OutdoorA"}, PS is dropped, while TD and Mode are kept.
            Dim collection = New IndicationManager().Read(path, {"OutdoorA"})

            Assert.Equal({"TD", "Mode"}, collection.ToItemList().Select(Function(i) i.Name).ToArray())
            ' The group "Grid Graph" puts TD into the graph group, where it is found by section
            ' and No 1; its Key is its Name.
            Dim td = collection.GetItem(IndicationGroup.Graph, "BaseData", 1)
            Assert.Equal("TD", td.Key)
            Assert.Equal("004-007", td.Address)
            ' The group "Monitor BaseData" places Mode in the monitor group of the BaseData
            ' section, as its only item there.
            Dim mode = collection.GetIndicationCollection(IndicationGroup.Monitor, "BaseData").Single()
            ' VisibleType Engineer hides the item unless Visible is passed True.
            Assert.False(mode.Visible(False))
            Assert.True(mode.Visible(True))
        End Sub

        <Fact>
        Public Sub TableFile_KeepsItsLastRowAndNameWithoutALineBreakAtTheEnd()
            ' The file has no line break after the data row; the quoted fields "FAN " and "COOL"
            ' form that row.
            Dim path = WriteTemp("Table.txt", "T1MD Operating mode" & vbCrLf & """FAN "",""COOL""")

            ' The table is keyed "T1MD" while its Name keeps the whole first line.
            Dim table = New TableSourceManager().Read(path).Items("T1MD")

            Assert.Equal("T1MD Operating mode", table.Name)
            ' The two fields join as "FAN COOL", and TrimEnd drops any padding after the last
            ' field.
            Assert.Equal("FAN COOL", Text.Encoding.ASCII.GetString(table.Data.ToArray()).TrimEnd())
        End Sub

    End Class
End Namespace
