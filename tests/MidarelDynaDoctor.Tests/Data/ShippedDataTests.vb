Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports Midarel.Common.Util
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Database
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Manager
Imports VALRIVIA.Framework.Globalization.Localizer
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Xunit

Namespace ShippedData
    ''' <summary>
    ''' The settings and data files the program ships, read through the program's own managers.
    ''' </summary>
    Public Class ShippedDataTests

        ''' <summary>
        ''' These are the per-unit data folders; the read-out, report, setting-row and display tests
        ''' walk each one in turn and expect the same files in each.
        ''' </summary>
        Private Shared ReadOnly EquipmentFolders As String() = {"OutdoorA", "OutdoorB", "Indoor"}

        ''' <summary>
        ''' Several tests take the units and their file paths from the shipped equipment list
        ''' instead of naming them.
        ''' </summary>
        Private Shared Function ReadEquipment() As EquipmentCollection
            Return New EquipmentManager().Read(LocalizedPath("Data/Equipment.xml"))
        End Function

        <Fact>
        Public Sub Settings_name_every_key_the_program_reads_and_the_files_ship()
            ' App.config is read from src, one level above Root, so the keys checked are the ones
            ' the program is built with.
            Dim map As New ExeConfigurationFileMap With {.ExeConfigFilename = Path.Combine(Root, "..", "src", "App.config")}
            Dim settings = ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None).AppSettings.Settings
            ' A missing key makes settings(key) Nothing and the .Value access throws, so every
            ' lookup also proves the key exists.
            Dim value = Function(key As String) settings(key).Value

            ' These keys must resolve through the language path; the key name is the failure
            ' message, so a failing assertion names the key.
            For Each key In {"Equipment", "culture", "Defaults", "Model", "Layout", "Animation", "Csv", "Range", "TransmissionTemplateLanguage", "OutputGroup"}
                Assert.True(IO.File.Exists(LocalizedPath(value(key))), key)
            Next
            ' Template falls back to the plain path, which serves every language.
            For Each key In {"Initial", "Command", "Retrieve", "ChartTemplate", "SheetTemplate", "Database", "Template"}
                Assert.True(IO.File.Exists(PlainPath(value(key))), key)
            Next
            ' The licence resource ships locked: every equipment and report button stays locked.
            Assert.False(Activation.LicenseResource.Read(PlainPath(value("LicenseKey"))).Disabled)
            ' Parameter is compared by value only, as a bare file name.
            Assert.Equal("Parameter.xml", value("Parameter"))
            ' NumberStyles.None rejects signs, spaces and separators, so the interval has to be
            ' written as plain digits: 1000.
            Assert.Equal(1000, Integer.Parse(value("TransmissionInterval"), NumberStyles.None))
            ' ConnectionString is a format with one placeholder. Filled with "docs", it must end
            ' in "/" plus the Database value, so the two keys name the same file.
            Assert.EndsWith("/" & value("Database"), String.Format(value("ConnectionString"), "docs"))
            Assert.False(String.IsNullOrEmpty(value("Backup")))
        End Sub

        <Fact>
        Public Sub Startup_reads_the_language_and_the_equipment_each_with_its_serial_settings_and_files()
            ' The startup parameter file must set the language to English.
            Assert.Equal("en", New XmlFileSerializer(Of Parameter)().Deserialize(PlainPath("Initial.xml")).Language.Current)

            ' Only Equipments is set here; the other Parameter members keep their defaults for the
            ' selection calls below.
            Dim parameter As New Parameter With {.Equipments = ReadEquipment()}
            ' The shipped list holds two outdoor units and one indoor unit.
            Assert.Equal(2, parameter.GetConnectableEquipments(EquipmentType.Outdoor).Count())
            Assert.Equal(1, parameter.GetConnectableEquipments(EquipmentType.Indoor).Count())
            ' One outdoor unit offers the renewal check (Menu > System).
            Assert.Equal({"Outdoor A"}, parameter.GetConnectableEquipments(EquipmentType.Outdoor).OfType(Of ConnectableEquipmentEntity)().
                                        Where(Function(e) e.AllowSystemRenewalCheck).Select(Function(e) e.Name))
            ' For Each with As casts every entry, so a plain EquipmentEntity in the shipped list
            ' would throw here.
            For Each equipment As ConnectableEquipmentEntity In parameter.Equipments.Equipment
                ' As MenuWindow.SetValues selects it: every unit kind must offer a usable unit.
                parameter.SystemUnit.No = equipment.No
                parameter.SystemUnit.Type = equipment.Type
                parameter.SystemUnit.Use = True
                ' UpdateSelectedUnit runs after No, Type and Use are set, and
                ' GetConnectedEquipment must then return this very instance.
                parameter.UpdateSelectedUnit()
                Assert.Same(equipment, parameter.GetConnectedEquipment())
                ' Every unit uses serial at 9600 baud, 8 data bits, no parity and one stop bit.
                Assert.Equal({9600, 8}, {equipment.BaudRate, equipment.DataBits})
                Assert.Equal(Ports.Parity.None, equipment.Parity)
                Assert.Equal(Ports.StopBits.One, equipment.StopBits)
                Assert.Equal(CommunicationFormat.Serial, equipment.Format)
                ' These ten paths resolve through LocalizedPath, and each path is its own failure
                ' message.
                For Each localized In {equipment.Indication, equipment.Translate, equipment.Eeprom, equipment.Product, equipment.Csv,
                                       equipment.CheckCode, equipment.CheckSheet, equipment.Report, equipment.Display, equipment.Table}
                    Assert.True(IO.File.Exists(LocalizedPath(localized)), localized)
                Next
                ' These four are plain paths, used the same way for every language.
                For Each plain In {equipment.OutdoorSheet, equipment.IndoorJudgeSheet, equipment.TransferInput, equipment.TransferTemplate}
                    Assert.True(IO.File.Exists(PlainPath(plain)), plain)
                Next
            Next
        End Sub

        <Fact>
        Public Sub Japanese_files_resolve_for_every_localized_setting_and_unit_file_and_hold_every_message()
            ' Preference.Language is process-wide, so Finally puts it back to English for the
            ' tests that follow.
            Try
                Preference.Language = "ja"
                For Each relative In {"Data/Equipment.xml", "Data/Culture.xml", "Data/Defaults.xml", "Data/Model.xml", "Data/Layout.xml", "Data/Animation.xml",
                                      "Data/Csv.xml", "Data/Range.xml", "Data/TransferLanguage.xml", "Data/OutputGroup.xml"}
                    ' Each localized setting file must have a Japanese counterpart at the path
                    ' ConvertToLocalizePath gives while the language is ja.
                    Assert.True(IO.File.Exists(LocalizeUtil.ConvertToLocalizePath(PlainPath(relative))), relative)
                Next
                ' The Japanese equipment list is read on its own, and each of its unit paths is
                ' resolved again below.
                Dim japanese = New EquipmentManager().Read(LocalizeUtil.ConvertToLocalizePath(PlainPath("Data/Equipment.xml")))
                For Each equipment As ConnectableEquipmentEntity In japanese.Equipment
                    For Each localized In {equipment.Indication, equipment.Translate, equipment.Eeprom, equipment.Product, equipment.Csv,
                                           equipment.CheckCode, equipment.CheckSheet, equipment.Report, equipment.Display, equipment.Table,
                                           Path.ChangeExtension(equipment.TransferInput, ".language.xml")}
                        Assert.True(IO.File.Exists(LocalizeUtil.ConvertToLocalizePath(PlainPath(localized))), localized)
                    Next
                Next
                ' The mode counts compare the translated mode texts with the defaults' names.
                Dim translate As New KeyValueManager
                translate.Load(LocalizeUtil.ConvertToLocalizePath(PlainPath("Data/Translate.xml")))
                Dim defaults = New DefaultsManager().Read(LocalizeUtil.ConvertToLocalizePath(PlainPath("Data/Defaults.xml"))).GetDefault(1)
                ' Mode keys 0, 1 and 2 pair with the fan, cool and heat names, in that order.
                Assert.Equal({translate.GetValue("Mode", "0"), translate.GetValue("Mode", "1"), translate.GetValue("Mode", "2")},
                             {defaults.FanModeName, defaults.CoolModeName, defaults.HeatModeName})
                ' Only the Value of each message item is taken; the two files must give the same
                ' values in the same order.
                Dim messages = Function(path As String) New XmlFileSerializer(Of CultureEntity)().Deserialize(path).MessageResource.Items.Select(Function(i) i.Value)
                Assert.Equal(messages(LocalizedPath("Data/Culture.xml")), messages(LocalizeUtil.ConvertToLocalizePath(PlainPath("Data/Culture.xml"), "ja")))
                ' Each unit's Japanese files hold what its English ones hold: the sections with as many items, the
                ' translation tables, the diagram designs; the axis ranges have no text and are the same.
                Dim ja = Function(relative As String) LocalizeUtil.ConvertToLocalizePath(PlainPath(relative), "ja")
                ' Each section reduces to its name joined with its item count; for example,
                ' BaseData with 3 items gives "BaseData3", so both order and counts must agree.
                Dim sections = Function(file As String) New IndicationManager().Read(file).Select(Function(e) e.Section & e.Items.Count)
                ' Tables reduce the same way but are compared with Except: every English key and
                ' count must appear in the Japanese file, which may hold more.
                Dim tables = Function(file As String) New XmlFileSerializer(Of TranslateCollection)().Deserialize(file).Select(Function(t) t.Key & t.Items.Count)
                Dim designs = Function(layout As String, file As String) New LayoutManager().GetLayout(layout, file).Designs.Select(Function(d) d.Key)
                ' The diagram's outdoor selector takes the system data items titled Outdoor, by their Order, in every language.
                Dim outdoors = Function(file As String) New IndicationManager().Read(file).GetIndicationCollection(IndicationGroup.Layout, "SystemData").Where(Function(i) i.Title = "Outdoor").Select(Function(i) i.Order & i.Address)
                For Each english As ConnectableEquipmentEntity In ReadEquipment().Equipment
                    ' Units are matched by No, so the lists may order them differently, but Single
                    ' needs exactly one Japanese unit for each English number.
                    Dim unit = japanese.Equipment.Cast(Of ConnectableEquipmentEntity)().Single(Function(e) e.No = english.No)
                    Assert.Equal(sections(LocalizedPath(english.Indication)), sections(ja(unit.Indication)))
                    Assert.Equal(outdoors(LocalizedPath(english.Indication)), outdoors(ja(unit.Indication)))
                    Assert.Equal(sections(LocalizedPath(english.Eeprom)), sections(ja(unit.Eeprom)))
                    Assert.Empty(tables(LocalizedPath(english.Translate)).Except(tables(ja(unit.Translate))))
                    ' Design keys are compared in order, for the unit's own layout name in each
                    ' language's Layout.xml.
                    Assert.Equal(designs(english.Layout, LocalizedPath("Data/Layout.xml")), designs(unit.Layout, ja("Data/Layout.xml")))
                Next
                ' The range files are compared as whole text, so even whitespace must match.
                Assert.Equal(IO.File.ReadAllText(LocalizedPath("Data/Range.xml")), IO.File.ReadAllText(ja("Data/Range.xml")))
            Finally
                Preference.Language = "en"
            End Try
        End Sub

        <Fact>
        Public Sub Culture_gives_the_window_texts_and_the_messages_of_the_menu_and_main_window()
            Dim culture = New XmlFileSerializer(Of CultureEntity)().Deserialize(LocalizedPath("Data/Culture.xml"))
            ' ControlResource items are found by Value, the control's name; Content is the text
            ' shown on it.
            Assert.Equal("Test-run report", culture.ControlResource.Items.Single(Function(i) CStr(i.Value) = "MenuWindow.ReportButton").Content)
            Dim messages As New MessageManager(culture, Nothing)
            ' Every listed id must give a non-empty text.
            For Each id In {1, 4, 5, 201, 202, 206, 207, 209, 210, 211, 212, 214, 215, 216, 217, 218, 219, 221, 222, 232, 701, 3801, 3802, 3803, 3804, 3805, 3806, 9008, 9009}
                Assert.NotEqual("", messages.GetMessage(id))
            Next
            ' The argument is filled into the text: 0 becomes "0 days left".
            Assert.Equal("Licence: 0 days left", messages.GetMessage(9009, 0))
            ' Message 4 is a file-dialog filter with one placeholder, filled here with the record
            ' extension.
            Assert.Equal("Record files (*.ddw)|*.ddw", String.Format(messages.GetMessage(4), "*.ddw"))
        End Sub

        <Fact>
        Public Sub Indications_place_every_window_item_and_name_a_known_layout()
            Dim layouts As New LayoutManager
            For Each equipment As ConnectableEquipmentEntity In ReadEquipment().Equipment
                Dim indications = New IndicationManager().Read(LocalizedPath(equipment.Indication))
                ' The monitor, grid and graph groups must each hold at least one item.
                Assert.NotEmpty(indications.GetIndicationCollection(IndicationGroup.Monitor, "BaseData"))
                Assert.NotEmpty(indications.GetIndicationCollection(IndicationGroup.Grid))
                Assert.NotEmpty(indications.GetIndicationCollection(IndicationGroup.Graph))
                For Each section In {"Communication", "Cycle", "SystemData"}
                    Dim items = indications.GetIndicationCollection(IndicationGroup.Layout, section)
                    Assert.NotEmpty(items)
                    ' Every diagram item must have a point other than (0,0).
                    Assert.All(items, Sub(item) Assert.NotEqual(Drawing.Point.Empty, item.Point))
                Next
                ' The unit's layout name must be found in Layout.xml.
                Assert.NotNull(layouts.GetLayout(equipment.Layout, LocalizedPath("Data/Layout.xml")))
                ' The remaining checks apply to outdoor units only.
                If equipment.Type <> EquipmentType.Outdoor Then Continue For
                ' The diagram's outdoor selector, the list data grids and the system data list.
                Assert.Contains(indications.GetIndicationCollection(IndicationGroup.Monitor, "BaseData"), Function(i) i.Name = "OutdoorCountWithBackup")
                For Each section In {"SystemDataOutdoorSubList", "SystemDataIndoorSubList1", "SystemDataIndoorSubList2", "SystemDataIndoorSubList3", "SystemDataIndoorMainList2",
                                     "SystemDataOutdoorSubList2", "SystemDataOutdoorSubList3", "SystemDataOutdoorSubList4", "SystemDataOutdoorSubList5", "SystemDataOutdoorSubList6",
                                     "SystemControlReleaseProtection"}
                    ' Each of these grid sections must hold at least one item.
                    Assert.NotEmpty(indications.GetIndicationCollection(IndicationGroup.Grid, section))
                Next
                ' The indoor main lists take a row per indoor unit: one name, the quantities in its columns.
                For Each section In {"SystemDataIndoorMainList", "SystemDataIndoorMainList2"}
                    Dim items = indications.GetIndicationCollection(IndicationGroup.Grid, section)
                    ' Exactly one distinct name is allowed. Order must run 0, 1, 2 … without gaps,
                    ' so four items must carry orders 0, 1, 2 and 3.
                    Assert.Single(items.Select(Function(i) i.Name).Distinct())
                    Assert.Equal(Enumerable.Range(0, items.Count), items.Select(Function(i) i.Order))
                Next
            Next
        End Sub

        ''' <summary>
        ''' A page-0 (outdoor) and a page-1 (indoor) frame as the unit sends them: data byte k of page p is payload
        ''' byte 2 + k, 16-bit values low byte first (see stubs/OutdoorUnit).
        ''' </summary>
        <Fact>
        Public Sub Indications_decode_the_units_frames_to_shown_values()
            ' New Byte(126) gives 127 bytes, the size of FrameFixture's packets; the command byte
            ' stays 0.
            Dim outdoor = New Byte(126) {}
            outdoor(1) = 0
            ' Low byte first, 0xBC then 0x02 makes 0x02BC = 700, which shows as 70.0 after the 0.1
            ' scale.
            outdoor(2 + 2) = &HBC : outdoor(2 + 3) = &H2  ' TD 700 (0.1 degC)
            outdoor(2 + 10) = 60                            ' compressor 60 Hz
            outdoor(2 + 11) = 1                             ' mode 1
            outdoor(2 + 15) = 4                             ' check code 4
            Dim indoor = New Byte(126) {}
            indoor(1) = 1
            ' 0x00F0 = 240, which shows as 24.0.
            indoor(2 + 2) = &HF0 : indoor(2 + 3) = 0       ' TA 240 (0.1 degC)
            indoor(2 + 11) = 2                              ' mode 2

            Dim commands As New CommandManager
            ' Command.xml comes from the plain path, and the translate table from OutdoorA's
            ' localized folder.
            commands.Load(PlainPath("Data/Command.xml"))
            Dim translate As New KeyValueManager
            translate.Load(LocalizedPath("Data/OutdoorA/Translate.xml"))
            ' The analyzer is built with only commands, a drawing buffer and the translate table;
            ' no unit or model is given.
            Dim analyzer As New ProtocolAnalyzer(commands) With {
                .DrawingBuffer = New DrawingBuffer(FileType.DD5, CommunicationFormat.Serial),
                .KeyValueManager = translate}
            ' Both pages go into the same buffer, and values from each are read back below.
            analyzer.DrawingBuffer.Accumulate(New FrameBuffer(Date.Now, outdoor))
            analyzer.DrawingBuffer.Accumulate(New FrameBuffer(Date.Now, indoor))

            Dim indications = New IndicationManager().Read(LocalizedPath("Data/OutdoorA/Indication.xml"))
            ' A shown value is the item's Format filled with the Analyze result array, one value
            ' per address range. Invariant culture keeps the decimal point a dot.
            Dim shownItem = Function(item As IndicationItem) String.Format(CultureInfo.InvariantCulture, item.Format, analyzer.Analyze(item.Address, item.Type, item.SubParameter))
            Dim shown = Function(section As String, name As String) shownItem(indications.GetEntityBySection(section).Items.First(Function(i) i.Name = name))
            ' The indoor main list's items are taken by position: item 0 is TA and item 6 is the
            ' mode.
            Dim indoor1 = indications.GetEntityBySection("SystemDataIndoorMainList").Items
            ' TD 700 × 0.1 gives 70.0, the frequency shows raw as 60, mode 1 translates to COOL,
            ' and check code 4 formats as E04.
            Assert.Equal("70.0", shown("SystemDataOutdoorList", "TD"))
            Assert.Equal("60", shown("SystemDataOutdoorList", "Frequency"))
            Assert.Equal("COOL", shown("SystemDataOutdoorList", "Mode"))
            Assert.Equal("E04", shown("SystemDataOutdoorList", "Check code"))
            Assert.Equal("24.0", shownItem(indoor1(0)))
            Assert.Equal("HEAT", shownItem(indoor1(6)))
            ' The mode names the defaults count with are the translated mode texts.
            Dim defaults = New DefaultsManager().Read(LocalizedPath("Data/Defaults.xml")).GetDefault(1)
            Assert.Equal({"FAN", "COOL", "HEAT"}, {defaults.FanModeName, defaults.CoolModeName, defaults.HeatModeName})
            Assert.Equal("COOL", translate.GetValue("Mode", "1"))
        End Sub

        <Fact>
        Public Sub Read_out_files_hold_the_sections_the_dialogs_open()
            For Each folder In EquipmentFolders
                Dim eeprom = New IndicationManager().Read(LocalizedPath("Data/" & folder & "/Eeprom.xml"))
                For Each section In {"BaseData", "SystemInformation", "OperationHistory", "NewOutdoorErrorMulti", "LatestErrorInformation",
                                     "LatestErrorOutdoor", "LatestErrorIndoor", "ErrorCount1", "ErrorCount2", "CommunicationHistory"}
                    ' Each dialog section must be present in every unit's Eeprom.xml.
                    Assert.NotNull(eeprom.GetEntityBySection(section))
                Next
                ' ErrorPointer is looked up by item name across the whole file.
                Assert.NotNull(eeprom.GetItemByName("ErrorPointer"))
                Dim product = New IndicationManager().Read(LocalizedPath("Data/" & folder & "/Product.xml"))
                ' UnitCount must hold exactly two items.
                Assert.Equal(2, product.GetEntityBySection("UnitCount").Items.Count)
                Assert.NotNull(product.GetEntityBySection("Outdoor"))
                Assert.NotNull(product.GetEntityBySection("Indoor"))
                Dim codes = New XmlFileSerializer(Of CheckCodeCollection)().Deserialize(LocalizedPath("Data/" & folder & "/CheckCode.xml"))
                Assert.NotEmpty(codes)
                ' The outdoor units' list shows an IPDU sheet for P20: one row per IPDU bit.
                If folder <> "Indoor" Then Assert.Equal(3, codes.Single(Function(c) c.Ipdu.Items.Count > 0).Ipdu.Columns.Sum(Function(c) c.BitCount))
            Next
        End Sub

        <Fact>
        Public Sub Report_map_covers_every_page_and_the_workbook_holds_its_sheets_and_version()
            For Each folder In EquipmentFolders
                ' Each identifier must map to a sheet whose name opens in the workbook, which is
                ' read at its first cell (0, 0).
                Dim sheets = New CheckSheetManager().Read(LocalizedPath("Data/" & folder & "/CheckSheet.xml"))
                Dim workbook As New ReportFileManager(ExcelManagerFactory.Create())
                workbook.Load(LocalizedPath("Data/" & folder & "/Report.xlsx"))
                For Each identifier In {"FrontCoverA", "FrontCoverB", "OutdoorData", "IndoorCoolingA", "IndoorHeatingA", "IndoorCoolingB1", "IndoorCoolingB2",
                                        "IndoorCoolingB1Ex", "IndoorCoolingB2Ex", "IndoorHeatingB1", "IndoorHeatingB2", "IndoorHeatingB1Ex",
                                        "IndoorHeatingB2Ex", "CycleImage", "Image1", "Image2", "OutdoorResult", "IndoorResult", "IndoorJudge"}
                    Dim sheet = sheets.GetEntity(identifier)
                    Assert.NotNull(sheet)
                    Assert.NotNull(workbook.GetText(sheet.Name, 0, 0))
                Next
                ' The Version/Name item says where the version text sits. Its column and row are
                ' stored as text and parsed, and that cell must read "1.0".
                Dim version = sheets.GetEntity("OutdoorResult").Items.First(Function(i) i.Type = "Version" AndAlso i.Name = "Name")
                Assert.Equal("1.0", workbook.GetText("OutdoorResult", Integer.Parse(version.SourcePosition.Column), Integer.Parse(version.SourcePosition.Row)))
            Next
        End Sub

        <Fact>
        Public Sub Master_database_is_at_the_last_migration_and_lists_a_registered_report()
            ' The shipped database is copied to a temp file, so registering a report leaves the
            ' shipped file as it is; Finally deletes the copy.
            Dim copy = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".db")
            IO.File.Copy(PlainPath("Report.db"), copy)
            Try
                Using access As New SQLiteAccess("Data Source=" & copy)
                    ' The file is made from Report.sql: the same tables and view.
                    Dim collapse = Function(sql As String) Text.RegularExpressions.Regex.Replace(sql, "\s+", " ").Trim()
                    ' Line comments are removed before the split on ';', and only CREATE
                    ' statements are kept; both sides are sorted, so their order does not matter.
                    Dim statements = From part In Text.RegularExpressions.Regex.Replace(IO.File.ReadAllText(PlainPath("Report.sql")), "--.*", "").Split(";"c)
                                     Let sql = collapse(part) Where sql.StartsWith("CREATE") Order By sql Select sql
                    ' sqlite_master rows with NULL sql, such as automatic indexes, are left out.
                    Dim stored = From row In access.GetDataTable("SELECT sql FROM sqlite_master WHERE sql IS NOT NULL;").Rows.Cast(Of DataRow)()
                                 Let sql = collapse(CStr(row(0))) Order By sql Select sql
                    Assert.Equal(statements.ToArray(), stored.ToArray())
                    Using command = access.CreateCommand("PRAGMA user_version;")
                        ' The factory must return no migrator for the stored user_version, so no
                        ' migration is left to run.
                        Assert.Null(Migrations.MigratorFactory.Create(Convert.ToInt32(command.ExecuteScalar())))
                    End Using
                    Dim reports As New ReportInformationAccess(access)
                    ' A fresh copy lists no reports.
                    Assert.Empty(reports.GetCollection(New Table.SearchConditionEntity()))

                    Dim dataset As New Table.DataSet.ReportDataSet()
                    dataset.ChangeReportNo(1)
                    dataset.Report.SystemType = 1
                    dataset.Project.Name = "Project"
                    dataset.Project.System = "System"
                    dataset.Project.Customer = "Customer"
                    dataset.Project.FilePath = "record.ddw"
                    dataset.Outdoor.Information.Quantity = 1
                    dataset.Indoor.Information.Quantity = 2
                    ' The registration is committed before the listing, so GetCollection sees the
                    ' new row.
                    Using transaction As New VALRIVIA.Framework.Dao.SQLite.DbTransaction(access.BeginTransaction())
                        Call New DataSetAccess(access).Register(transaction, dataset)
                        transaction.Commit()
                    End Using
                    Dim listed = reports.GetCollection(New Table.SearchConditionEntity()).Single()
                    ' Type comes from SystemType 1, and the quantities 1 and 2 from the outdoor
                    ' and indoor information.
                    Assert.Equal({1, 1, 1, 2}, {listed.No, listed.Type, listed.OutdoorQuantity, listed.IndoorQuantity})
                    Assert.Equal({"Project", "Customer", "record.ddw"}, {listed.Project, listed.Customer, listed.FilePath})
                End Using
            Finally
                IO.File.Delete(copy)
            End Try
        End Sub

        <Fact>
        Public Sub Graph_range_retrieve_and_model_files_hold_what_the_graph_and_report_read()
            ' The range file must hold a pressure range for GraphWindow in MPa and temperature
            ' ranges for both graph windows in Celsius.
            Assert.NotNull(New RangeManager().Read(LocalizedPath("Data/Range.xml")).GetPressureRangeEntity("GraphWindow", PressureUnits.MPa))
            Assert.NotEmpty(New RangeManager().Read(LocalizedPath("Data/Range.xml")).GetTemperatureCollection("GraphWindow", TemperatureUnits.Celsius))
            Assert.NotEmpty(New RangeManager().Read(LocalizedPath("Data/Range.xml")).GetTemperatureCollection("GraphCompareWindow", TemperatureUnits.Celsius))
            Assert.NotEmpty(New RetrieveManager().Read(PlainPath("Data/Retrieve.xml")))
            Dim model = New ModelManager().Read(LocalizedPath("Data/Model.xml"))
            ' Outdoor models are found by SystemType; type 1 has a single group, numbered 1.
            Assert.Equal(1, model.OutdoorModels.Single(Function(m) m.SystemType = 1).Groups.Single().No)
            ' Outdoor B's model has two groups, so the capacity group dialog asks.
            Assert.Equal({1, 2}, model.OutdoorModels.Single(Function(m) m.SystemType = 2).Groups.Select(Function(g) g.No))
        End Sub

        <Fact>
        Public Sub Manual_setting_rows_read_with_their_language_texts()
            ' The language texts sit beside the rows in the language's folder, as Startup sets it.
            Preference.Language = "en"
            For Each folder In EquipmentFolders
                Dim input = New TransferInputSettingManager().Read(PlainPath("Data/" & folder & "/TransferInput.xml"))
                ' Both outdoor and indoor rows must exist, and the template key resolves to a text
                ' with one {0} placeholder.
                Assert.NotEmpty(input.Outdoors)
                Assert.NotEmpty(input.Indoors)
                Assert.Equal("Indoor unit {0}", input.Languages.GetKeyValueEntity("#= HistoryTarget.Indoor #").Value)
            Next
        End Sub

        <Fact>
        Public Sub Monitor_display_and_table_files_read()
            For Each folder In EquipmentFolders
                ' ForceAddressFormatHexString is set before Read, and Single requires each
                ' Display.txt to hold exactly one setting.
                Dim display = New DisplayManager With {.ForceAddressFormatHexString = True}
                Dim setting = display.Read(LocalizedPath("Data/" & folder & "/Display.txt")).Single()
                Assert.NotNull(setting.TimeStamp)
                Assert.NotEmpty(setting.Data)
                ' Every unit's Table.txt must hold a table keyed T1MD.
                Assert.True(New TableSourceManager().Read(LocalizedPath("Data/" & folder & "/Table.txt")).Items.ContainsKey("T1MD"))
            Next
        End Sub

    End Class
End Namespace
