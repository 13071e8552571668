' Moves report data between a ReportDataSet and the dialog's controls, sheet editors and grid
' sheets, and checks the project tab before saving. LoadReport first copies the report's power and
' weight units into Parameter, then fills the project, outdoor, indoor and display sections in
' that order. SaveReport runs the same sections in reverse direction, then stamps the system type
' and version and calls ChangeReportNo. Before each Load or Save, each editor field is re-pointed
' at the matching entity or collection of the dataset passed in, so they read and write that
' dataset and not whichever one they held before. ClearReport swaps in a new empty dataset and
' resets every section, while CheckInput stops at the first failed rule by throwing an
' ApplicationException carrying a localized message.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Database
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Table.DataSet
Imports Midarel.DynaDoctor.UI.Forms.Control

Partial Public NotInheritable Class ReportProjectDialog
    Inherits BaseWindow

    ''' <summary>
    ''' The model menu is offered only when the current system unit has more than one outdoor group;
    ''' with zero or one group it is hidden.
    ''' </summary>
    Private Sub InitializeModelMenu()
        Dim manager As ModelManager = New ModelManager
        MenuToolStripMenuItem.Available = manager.GetOutdoorGroupCount(Parameter.SystemUnit.No) > 1
    End Sub

    ''' <summary>
    ''' Pairs each integer resource key with the integer value of a UnitsColumn member and hands the
    ''' map to the shared builder below.
    ''' </summary>
    Private Function CreateUnitResource() As VALRIVIA.Framework.Globalization.Localizer.ResourceEntity
        Dim parameters As Dictionary(Of Integer, Object) = New Dictionary(Of Integer, Object) From {
            {2840, Convert.ToInt32(UnitsColumn.Breaker)},
            {2841, Convert.ToInt32(UnitsColumn.Name)}
        }

        Return CreateSheetEditorResource(parameters)
    End Function

    ''' <summary>
    ''' Same pattern as the unit resource, but the values are the TotalRow members, one key per row.
    ''' </summary>
    Private Function CreateTotalResource() As VALRIVIA.Framework.Globalization.Localizer.ResourceEntity
        Dim parameters As Dictionary(Of Integer, Object) = New Dictionary(Of Integer, Object) From {
            {2842, Convert.ToInt32(TotalRow.Cooling)},
            {2843, Convert.ToInt32(TotalRow.TotalCooling)},
            {2844, Convert.ToInt32(TotalRow.SensibleHeat)},
            {2845, Convert.ToInt32(TotalRow.TotalHeat)},
            {2846, Convert.ToInt32(TotalRow.FanPower)}
        }

        Return CreateSheetEditorResource(parameters)
    End Function

    ''' <summary>
    ''' Same pattern again, mapping keys to the BreakerRow members.
    ''' </summary>
    Private Function CreateBreakerResource() As VALRIVIA.Framework.Globalization.Localizer.ResourceEntity
        Dim parameters As Dictionary(Of Integer, Object) = New Dictionary(Of Integer, Object) From {
            {2847, Convert.ToInt32(BreakerRow.Pressure)},
            {2848, Convert.ToInt32(BreakerRow.Temperature)},
            {2849, Convert.ToInt32(BreakerRow.Current)}
        }

        Return CreateSheetEditorResource(parameters)
    End Function

    ''' <summary>
    ''' A new ResourceCreator is built on each call from the dialog's MessageManager, so every
    ''' resource uses the current message set.
    ''' </summary>
    Private Function CreateSheetEditorResource(parameters As Dictionary(Of Integer, Object)) As VALRIVIA.Framework.Globalization.Localizer.ResourceEntity
        Return (New Midarel.DynaDoctor.Sheets.ResourceCreator(MessageManager)).Create(parameters)
    End Function

    ''' <summary>
    ''' The Using block disposes the SQLiteAccess after Maintenance returns or throws.
    ''' </summary>
    Private Sub FinalizeDatabase()
        Using fileAccess = New SQLiteAccess
            Dim masterAccess = New MasterTableAccess(fileAccess)
            masterAccess.Maintenance()
        End Using
    End Sub

    ''' <summary>
    ''' The graph button and the display sheet are always switched together.
    ''' </summary>
    Private Sub ChangeTestFileControl(enabled As Boolean)
        GraphButton.Enabled = enabled
        DisplaySheet.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Builds the indication file path from the connected equipment's Indication entry under the
    ''' application path, localizes it, and stores what IndicationManager reads in
    ''' _indicationCollection. LoadReportDisplay and ClearReportDisplay feed that collection to the
    ''' four sheets, so this must have run before either of them.
    ''' </summary>
    Private Sub LoadIntication()
        Dim equipment = Parameter.GetConnectedEquipment()
        Dim filePath = LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath, equipment.Indication))
        Dim infoManagser = New IndicationManager
        Me._indicationCollection = infoManagser.Read(filePath, True)
    End Sub

    ''' <summary>
    ''' The stored units are written into Parameter before any section loads, then the sections fill
    ''' in a fixed order: project, outdoor, indoor, display.
    ''' </summary>
    Private Sub LoadReport(dataset As Table.DataSet.ReportDataSet)
        Parameter.CapacityUnit = CType(dataset.Report.PowerUnit, ConvertUtils.PowerUnits)
        Parameter.WeightUnit = CType(dataset.Report.WeightUnit, ConvertUtils.GravityUnits)

        LoadReportProject(dataset)
        LoadReportOutdoor(dataset)
        LoadReportIndoor(dataset)
        LoadReportDisplay(dataset)
    End Sub

    Private Sub LoadReportProject(dataset As Table.DataSet.ReportDataSet)
        ' A report number of 0 leaves the text box as it was; otherwise it is zero-padded to four
        ' digits, e.g. 7 becomes "0007".
        If dataset.Report.No <> 0 Then ReportNoTextBox.Text = String.Format("{0:D4}", dataset.Report.No)
        ProjectTextBox.Text = dataset.Project.Name
        SystemTextBox.Text = dataset.Project.System

        ProjectNameTextBox.Text = dataset.Project.Name
        ProjectSystemTextBox.Text = dataset.Project.System
        ProjectCustomerTextBox.Text = dataset.Project.Customer
        ' A stored value equal to Date.MinValue.ToBinary() marks an unset date, which leaves the
        ' picker and its text box unchanged; otherwise the text box copies the picker's own
        ' formatted text.
        If dataset.Project.TestStartDate <> Date.MinValue.ToBinary() Then
            StartDateDateTimePicker.Value = Date.FromBinary(dataset.Project.TestStartDate)
            StartDateTextBox.Text = StartDateDateTimePicker.Text
        End If
        If dataset.Project.TestFinalDate <> Date.MinValue.ToBinary() Then
            FinalDateDateTimePicker.Value = Date.FromBinary(dataset.Project.TestFinalDate)
            FinalDateTextBox.Text = FinalDateDateTimePicker.Text
        End If

        ' When the stored file is gone, a file of the same name is looked for in the "Backup"
        ' folder under the app document path. If it is found, the user is warned with message
        ' 2820, formatted with the file's extension, and the backup path is used. If neither file
        ' exists, the text box keeps its previous text.
        If IO.File.Exists(dataset.Project.FilePath) Then
            FileNameTextBox.Text = dataset.Project.FilePath
        Else
            Dim backupPath = IO.Path.Combine(AppUtils.GetAppDocumentPath(), VALRIVIA.Framework.Util.AppUtils.GetAppSetting("Backup"))
            Dim filePath = IO.Path.Combine(backupPath, IO.Path.GetFileName(dataset.Project.FilePath))
            If IO.File.Exists(filePath) = True Then
                MessageBox.Show(String.Format(MessageManager.GetMessage(2820), IO.Path.GetExtension(filePath)), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                FileNameTextBox.Text = filePath
            End If
        End If

        ' RecordSetting.FileName takes the text even when it is empty, but OpenFile runs only for
        ' a file that exists.
        Parameter.RecordSetting.FileName = FileNameTextBox.Text
        If String.IsNullOrEmpty(FileNameTextBox.Text) = False AndAlso System.IO.File.Exists(FileNameTextBox.Text) Then
            OpenFile()
        End If

        ClientListComboBox.SelectedIndex = dataset.Project.ClientID
        TesterListComboBox.SelectedIndex = dataset.Project.TesterID

        CommentTextBox.Text = dataset.Project.Comment
        ProposalLineTextBox.Text = dataset.Project.Proposal
        ' The box is checked exactly when a proposal text exists, and the handler is called
        ' directly because CheckedChanged does not fire when Checked keeps its current value.
        ProposalCheckBox.Checked = (String.IsNullOrEmpty(ProposalLineTextBox.Text) = False)
        ProposalCheckBox_CheckedChanged(Me, System.EventArgs.Empty)
    End Sub

    Private Sub LoadReportOutdoor(dataset As Table.DataSet.ReportDataSet)
        ' CObj boxes the integer quantity so SelectedValue can match the combo's values.
        CombinationComboBox.SelectedValue = CObj(dataset.Outdoor.Information.Quantity)

        ' The place and refrigerant editors both edit the same dataset.Outdoor.Information entity.
        _outdoorPlaceEditor.EditEntity = dataset.Outdoor.Information
        _outdoorPlaceEditor.Load()

        _outdoorModelEditor.EditCollection = dataset.Outdoor.Models
        _outdoorModelEditor.Load()

        _outdoorRefrigerantEditor.EditEntity = dataset.Outdoor.Information
        _outdoorRefrigerantEditor.Load()

        ' The template follows the version number stored in the report, not the current one;
        ' SaveReportVersion replaces that number on each save.
        Dim templatePath = GetReportTemplatePath(dataset.Report.VersionNo)
        _outdoorResultEditor.ReportTemplatePath = templatePath
        _outdoorResultEditor.EditCollection = dataset.Outdoor.Results
        _outdoorResultEditor.Load()
    End Sub

    Private Sub LoadReportIndoor(dataset As Table.DataSet.ReportDataSet)
        ' The quantity is shown as text; SaveReportIndoor parses it back into the entity.
        QuantityTextBox.Text = dataset.Indoor.Information.Quantity.ToString
        ModelTypeComboBox.SelectedValue = CObj(dataset.Indoor.Information.TestType)

        RefrigerantComboBox.Text = dataset.Indoor.Information.RefrigerantName

        ' The same MinValue sentinel as the project dates; an unset test date leaves the picker as
        ' it was.
        If dataset.Indoor.Information.TestDate <> Date.MinValue.ToBinary() Then
            IndoorTestDateTimePicker.Value = Date.FromBinary(dataset.Indoor.Information.TestDate)
        End If
        IndoorTesterTextBox.Text = dataset.Indoor.Information.Tester

        ' The judge editor and the result editor share one template path taken from the report's
        ' version.
        Dim templatePath = GetReportTemplatePath(dataset.Report.VersionNo)
        _indoorJudgeEditor.ReportTemplatePath = templatePath
        _indoorJudgeEditor.EditEntity = dataset.Indoor.Information
        _indoorJudgeEditor.Load()

        _indoorModelEditor.EditCollection = dataset.Indoor.Models
        _indoorModelEditor.Load()

        _indoorResultEditor.ReportTemplatePath = templatePath
        _indoorResultEditor.EditCollection = dataset.Indoor.Results
        _indoorResultEditor.Load()
    End Sub

    Private Sub LoadReportDisplay(dataset As Table.DataSet.ReportDataSet)
        _displayImportEditor.EditCollection = dataset.Import.Displays
        _displayImportEditor.Load()

        ' The four grid sheets are refilled from _indicationCollection before the stored graph
        ' selections are applied to their rows.
        Dim arySheets = New TableGridSheets() {_headerSheets, _follower1Sheets, _follower2Sheets, _follower3Sheets}
        For Each baseSheets In arySheets
            ' SetItem appends its rows, so the rows of an earlier fill are dropped first.
            baseSheets.BaseSheets.MaxRows = 0
            baseSheets.SetItem(_indicationCollection)
            baseSheets.UpdateItemVisible()
            baseSheets.SetValue()
        Next

        ' Each stored graph entry is matched to one of the four sheets by its section name, and
        ' its row is found by the IndicationItem number held in the checkbox cell's Tag.
        For Each info In dataset.Import.Graphs
            Dim baseSheet As UI.Forms.Control.BaseSheet = Nothing
            Select Case info.GraphSection
                Case _headerSheets.Section
                    baseSheet = HeaderSheet
                Case _follower1Sheets.Section
                    baseSheet = Follower1Sheet
                Case _follower2Sheets.Section
                    baseSheet = Follower2Sheet
                Case _follower3Sheets.Section
                    baseSheet = Follower3Sheet
            End Select
            ' The rows are cleared only for the first stored entry of the sheet, so a later entry of
            ' the same sheet keeps the rows checked before it.
            Dim isFirstOfSheet = dataset.Import.Graphs.First(Function(graph) graph.GraphSection = info.GraphSection) Is info
            ' A row is cleared before the skip test, so hidden rows and rows without an
            ' IndicationItem tag are still unchecked by the first entry of their sheet.
            For row = 0 To baseSheet.MaxRows - 1
                If isFirstOfSheet Then baseSheet.SetValue(CheckBoxColumn.IsGraph, row, False)
                Dim item = TryCast(baseSheet(CheckBoxColumn.IsGraph, row).Tag, IndicationItem)
                If baseSheet.Rows(row).Hidden = True OrElse item Is Nothing OrElse item.No <> info.GraphItemNo Then Continue For
                baseSheet.SetValue(CheckBoxColumn.IsGraph, row, True)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The version is stamped after the sections are written, and ChangeReportNo runs last with
    ''' _reportNo and the filled dataset.
    ''' </summary>
    Private Sub SaveReport(dataset As Table.DataSet.ReportDataSet)
        SaveReportProject(dataset)
        SaveReportOutdoor(dataset)
        SaveReportIndoor(dataset)
        SaveReportDisplay(dataset)
        SaveReportVersion(dataset)
        ChangeReportNo(_reportNo, dataset)
    End Sub

    Private Sub SaveReportProject(dataset As Table.DataSet.ReportDataSet)
        dataset.Project.Name = ProjectNameTextBox.Text
        dataset.Project.System = ProjectSystemTextBox.Text
        dataset.Project.Customer = ProjectCustomerTextBox.Text

        ' The Kind is dropped before ToBinary, so a picker left at its default (local) and a picked
        ' date (unspecified) store numbers that compare with the search's.
        dataset.Project.TestStartDate = Date.SpecifyKind(StartDateDateTimePicker.Value, DateTimeKind.Unspecified).ToBinary()
        dataset.Project.TestFinalDate = Date.SpecifyKind(FinalDateDateTimePicker.Value, DateTimeKind.Unspecified).ToBinary()

        dataset.Project.FilePath = FileNameTextBox.Text
        ' A selected index of 0 or -1 (no selection) is stored as the item count. For example,
        ' with 5 items and index 0, the stored ID is 5. Any other index is stored unchanged.
        dataset.Project.ClientID = If(ClientListComboBox.SelectedIndex <= 0, ClientListComboBox.Items.Count, ClientListComboBox.SelectedIndex)
        dataset.Project.TesterID = If(TesterListComboBox.SelectedIndex <= 0, TesterListComboBox.Items.Count, TesterListComboBox.SelectedIndex)

        dataset.Project.Comment = CommentTextBox.Text
        dataset.Project.Proposal = ProposalLineTextBox.Text
    End Sub

    Private Sub SaveReportOutdoor(dataset As Table.DataSet.ReportDataSet)
        '台数は保存しておかないと次回起動時に台数を判断できない
        dataset.Outdoor.Information.Quantity = Convert.ToInt32(CombinationComboBox.SelectedValue)

        ' Each editor is re-pointed at the dataset passed in before Save, because the one it was
        ' loaded with may be a different dataset.
        _outdoorPlaceEditor.EditEntity = dataset.Outdoor.Information
        _outdoorPlaceEditor.Save()

        _outdoorModelEditor.EditCollection = dataset.Outdoor.Models
        _outdoorModelEditor.Save()

        _outdoorRefrigerantEditor.EditEntity = dataset.Outdoor.Information
        _outdoorRefrigerantEditor.Save()

        _outdoorResultEditor.EditCollection = dataset.Outdoor.Results
        _outdoorResultEditor.Save()
    End Sub

    Private Sub SaveReportIndoor(dataset As Table.DataSet.ReportDataSet)
        ' test starts as the stored quantity, but Integer.TryParse sets it to 0 when parsing
        ' fails. So "12" stores 12, while empty or non-numeric text stores 0.
        Dim quantity = QuantityTextBox.Text, test = dataset.Indoor.Information.Quantity
        Integer.TryParse(quantity, test)
        dataset.Indoor.Information.Quantity = test

        dataset.Indoor.Information.TestType = Convert.ToInt32(ModelTypeComboBox.SelectedValue)
        dataset.Indoor.Information.RefrigerantName = RefrigerantComboBox.Text

        ' Stored with ToBinary so LoadReportIndoor can compare it with the Date.MinValue sentinel
        ' and restore it with FromBinary.
        dataset.Indoor.Information.TestDate = IndoorTestDateTimePicker.Value.ToBinary()
        dataset.Indoor.Information.Tester = IndoorTesterTextBox.Text

        _indoorJudgeEditor.EditEntity = dataset.Indoor.Information
        _indoorJudgeEditor.Save()

        _indoorModelEditor.EditCollection = dataset.Indoor.Models
        _indoorModelEditor.Save()

        _indoorResultEditor.EditCollection = dataset.Indoor.Results
        _indoorResultEditor.Save()
    End Sub

    ''' <summary>
    ''' The graph list is rebuilt from scratch out of _graphItems. An item on one of the four sheets
    ''' gets that sheet's section and the BeginningValue display type. An item on any other sheet
    ''' keeps an empty section and -1. An item whose cell Tag is not an IndicationItem is dropped.
    ''' </summary>
    Private Sub SaveReportDisplay(dataset As Table.DataSet.ReportDataSet)
        _displayImportEditor.EditCollection = dataset.Import.Displays
        _displayImportEditor.Save()

        dataset.Import.Graphs.Clear()
        For Each item In _graphItems
            Dim position = -1
            Dim section = String.Empty
            If item.Sheet Is HeaderSheet Then
                section = _headerSheets.Section
                position = CInt(LowerDisplayType.BeginningValue)
            ElseIf item.Sheet Is Follower1Sheet Then
                section = _follower1Sheets.Section
                position = CInt(LowerDisplayType.BeginningValue)
            ElseIf item.Sheet Is Follower2Sheet Then
                section = _follower2Sheets.Section
                position = CInt(LowerDisplayType.BeginningValue)
            ElseIf item.Sheet Is Follower3Sheet Then
                section = _follower3Sheets.Section
                position = CInt(LowerDisplayType.BeginningValue)
            End If

            Dim entity = TryCast(item.Sheet(item.Position.Column, item.Position.Row).Tag, IndicationItem)
            If entity Is Nothing Then Continue For

            Dim info = New GraphImport
            info.ReportNo = dataset.Report.No
            info.DisplayType = position
            info.GraphSection = section
            info.GraphItemNo = entity.No

            dataset.Import.Graphs.Add(info)

        Next
    End Sub

    ''' <summary>
    ''' SystemType and VersionNo come from the current system unit at save time, and LoadReport
    ''' later picks its templates by this VersionNo.
    ''' </summary>
    Private Sub SaveReportVersion(dataset As Table.DataSet.ReportDataSet)
        dataset.Report.SystemType = Parameter.SystemUnit.No
        Using sqliteAccess = New SQLiteAccess
            Dim versionAccess = New VersionAccess(sqliteAccess)
            Dim versionNo = versionAccess.GetVesionNo(Parameter.SystemUnit.No)
            dataset.Report.VersionNo = versionNo
        End Using
    End Sub

    ''' <summary>
    ''' An unchecked proposal is emptied before the outdoor and indoor parts are trimmed to the
    ''' selected combination and the typed indoor quantity; Convert.ToInt32 throws a FormatException
    ''' if that text is not a number.
    ''' </summary>
    Private Sub TrimReport(dataSet As Table.DataSet.ReportDataSet)
        If ProposalCheckBox.Checked = False Then dataSet.Project.Proposal = String.Empty
        dataSet.Outdoor.Trim(Convert.ToInt32(CombinationComboBox.SelectedValue))
        dataSet.Indoor.Trim(Convert.ToInt32(QuantityTextBox.Text))
    End Sub

    ''' <summary>
    ''' The new dataset is seeded with the current Parameter units so a later save keeps them, and
    ''' every section is then reset.
    ''' </summary>
    Private Sub ClearReport()
        _dataSet = New ReportDataSet()

        _dataSet.Report.PowerUnit = CInt(Parameter.CapacityUnit)
        _dataSet.Report.WeightUnit = CInt(Parameter.WeightUnit)

        ClearReportProject()
        ClearReportOutdoor()
        ClearReportIndoor()
        ClearReportDisplay()
    End Sub

    Private Sub ClearReportProject()
        ReportNoTextBox.Text = String.Empty
        ProjectTextBox.Text = String.Empty
        SystemTextBox.Text = String.Empty
        StartDateTextBox.Text = String.Empty
        FinalDateTextBox.Text = String.Empty

        ProjectNameTextBox.Text = String.Empty
        ProjectSystemTextBox.Text = String.Empty
        ProjectCustomerTextBox.Text = String.Empty

        StartDateDateTimePicker.Text = String.Empty
        FinalDateDateTimePicker.Text = String.Empty
        FileNameTextBox.Text = String.Empty

        ' The last entry of each list is selected after clearing, and SaveReportProject stores any
        ' index above 0 as it is.
        ClientListComboBox.SelectedIndex = ClientListComboBox.Items.Count - 1

        ClientCompanyTextBox.Text = String.Empty
        ClientSectionTextBox.Text = String.Empty
        ClientPersonTextBox.Text = String.Empty
        ClientMailTextBox.Text = String.Empty
        ClientTelephoneTextBox.Text = String.Empty
        ClientPostCodeTextBox.Text = String.Empty
        ClientAddress1TextBox.Text = String.Empty
        ClientAddress2TextBox.Text = String.Empty

        TesterListComboBox.SelectedIndex = TesterListComboBox.Items.Count - 1

        TesterCompanyTextBox.Text = String.Empty
        TesterSectionTextBox.Text = String.Empty
        TesterNameTextBox.Text = String.Empty
        TesterMailTextBox.Text = String.Empty
        TesterTelephoneTextBox.Text = String.Empty
        TesterFacsimileTextBox.Text = String.Empty
        TesterPostCodeTextBox.Text = String.Empty

        TesterAddress1TextBox.Text = String.Empty
        TesterAddress2TextBox.Text = String.Empty

        CommentTextBox.Text = String.Empty
        ProposalLineTextBox.Text = String.Empty
        ProposalCheckBox.Checked = False
    End Sub

    Private Sub ClearReportOutdoor()
        _outdoorPlaceEditor.Clear()
        _outdoorModelEditor.Clear()
        _outdoorRefrigerantEditor.Clear()
        _outdoorResultEditor.Clear()

        ' A cleared report starts with combination value 4, the pressure view and, on the indoor
        ' tab, the cooling view.
        CombinationComboBox.SelectedValue = 4
        PressureRadioButton.Checked = True
    End Sub

    Private Sub ClearReportIndoor()
        QuantityTextBox.Clear()
        ModelTypeComboBox.SelectedIndex = 0
        RefrigerantComboBox.SelectedIndex = 0

        CoolingRadioButton.Checked = True
        IndoorTestDateTimePicker.Text = String.Empty
        IndoorTesterTextBox.Text = String.Empty

        _indoorJudgeEditor.Clear()
        _indoorModelEditor.Clear()
        _indoorResultEditor.Clear()
    End Sub

    Private Sub ClearReportDisplay()
        _displayImportEditor.Clear()
        ' The preview image is disposed before the reference is dropped so its resources are
        ' released at once.
        If PreviewPictureBox.BackgroundImage IsNot Nothing Then
            PreviewPictureBox.BackgroundImage.Dispose()
            PreviewPictureBox.BackgroundImage = Nothing
        End If

        Dim arySheets = New TableGridSheets() {_headerSheets, _follower1Sheets, _follower2Sheets, _follower3Sheets}
        For Each baseSheets In arySheets
            ' All checkboxes are unchecked, the rows removed and the sheet refilled between
            ' BeginUpdate and EndUpdate; the Finally makes EndUpdate run even if the refill
            ' throws.
            Try
                baseSheets.BaseSheets.BeginUpdate()
                For row = 0 To baseSheets.BaseSheets.MaxRows - 1
                    baseSheets.BaseSheets.SetValue(CheckBoxColumn.IsGraph, row, False)
                Next

                baseSheets.BaseSheets.MaxRows = 0
                baseSheets.SetItem(_indicationCollection)
                baseSheets.UpdateItemVisible()
                baseSheets.SetValue()
            Finally
                baseSheets.BaseSheets.EndUpdate()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The checks run in tab order, and the first failure throws, so later sections are not
    ''' checked.
    ''' </summary>
    Private Sub CheckInput()
        CheckInputProject()
        CheckInputOutdoor()
        CheckInputIndoor()
        CheckInputDisplay()
    End Sub

    ''' <summary>
    ''' Every failed check on a field selects the project tab and focuses that field before
    ''' throwing, so the caller's message leaves the user at the field to correct. The report number
    ''' and file checks throw without moving focus.
    ''' </summary>
    Private Sub CheckInputProject()
        Dim no = ReportNoTextBox.Text
        Dim test = 0
        If Integer.TryParse(no, test) = False Then
            Throw New ApplicationException(MessageManager.GetMessage(2815))
        End If

        If String.IsNullOrEmpty(FileNameTextBox.Text) OrElse System.IO.File.Exists(FileNameTextBox.Text) = False Then
            Throw New ApplicationException(MessageManager.GetMessage(2816))
        End If

        If String.IsNullOrEmpty(ProjectNameTextBox.Text) Then
            MainTabControl.SelectedTab = ProjectTabPage
            ProjectNameTextBox.Focus()
            Throw New ApplicationException(GetErrorMessage(2831, ProjectTabPage.Text, ProjectNameLabel.Text))
        End If

        If String.IsNullOrEmpty(ClientCompanyTextBox.Text) Then
            MainTabControl.SelectedTab = ProjectTabPage
            ClientCompanyTextBox.Focus()
            Throw New ApplicationException(GetErrorMessage(2831, ProjectTabPage.Text, ClientNameLabel.Text))
        End If

        If String.IsNullOrEmpty(TesterCompanyTextBox.Text) Then
            MainTabControl.SelectedTab = ProjectTabPage
            TesterCompanyTextBox.Focus()
            Throw New ApplicationException(GetErrorMessage(2831, ProjectTabPage.Text, TesterCompanyLabel.Text))
        End If

        ' The comment is limited to MaxCommentLineCount lines, and the message names the
        ' TestResultGroupBox caption.
        If CommentTextBox.Lines.Length > MaxCommentLineCount Then
            MainTabControl.SelectedTab = ProjectTabPage
            CommentTextBox.Focus()
            Throw New ApplicationException(GetErrorMessage(2838, ProjectTabPage.Text, TestResultGroupBox.Text))
        End If

        ' The proposal's line limit applies only while the box is checked, since TrimReport
        ' empties an unchecked proposal anyway.
        If ProposalCheckBox.Checked = True AndAlso ProposalLineTextBox.Lines.Length > MaxProposalLineCount Then
            MainTabControl.SelectedTab = ProjectTabPage
            ProposalLineTextBox.Focus()
            Throw New ApplicationException(GetErrorMessage(2838, ProjectTabPage.Text, ProposalCheckBox.Text))
        End If
    End Sub

End Class
