' Shows the contents of a collected EEPROM archive in a set of sheets, and lets the user open,
' collect and export such archives. Opening a file reads the connected equipment's indication
' definition, loads the archive's cycle frames into one DrawingBuffer and its EEPROM dump into
' another, fills the unit status from the cycle data, and then lets the viewers render each
' section from the EEPROM buffer. One analyzer serves every viewer, and its DrawingBuffer is
' switched between the two buffers, so each step that depends on it sets it or restores it
' explicitly. Collection pauses the recorder and zeroes the serial read queue limit while a
' progress dialog writes a new archive, and then opens that archive. Export writes one sheet per
' visible section into a fresh file.
Imports System.ComponentModel
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Configurations
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Documents
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Extensions.Windows.Forms
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.Measurement

''' <summary>Eepromダイアログクラス</summary>
Partial Public Class EepromInformationDialog
    Inherits BaseWindow

    ''' <summary>プロトコル解析クラスを取得または設定します</summary>
    Private _analyzer As EnhancedProtocolAnalyzer

    ''' <summary>機器状態クラスを取得または設定します</summary>
    Private _unitStatus As UnitStatusEntity

    ''' <summary>サイクルデータバッファを取得または設定します</summary>
    Private _cycleBuffer As DrawingBuffer

    ''' <summary>EEPROMデータバッファを取得または設定します</summary>
    Private _eepromBuffer As DrawingBuffer

    ''' <summary>異常ラウンド表示シート（単票）を取得または設定します</summary>
    Private _errorSingle1Viewer As ErrorRoundViewer

    ''' <summary>異常ラウンド表示シート（単票）を取得または設定します</summary>
    Private _errorSingle2Viewer As ErrorRoundViewer

    ''' <summary>現在のファイル名を取得または設定します</summary>
    Private _filePath As String

    ''' <summary>レコーダを取得または設定します</summary>
    <Browsable(False)>
    Public Property Recorder As RecordController

    ''' <summary>通信制御を取得または設定します</summary>
    <Browsable(False)>
    Public Property Controller As UartController

    ''' <summary>計測器を取得または設定します</summary>
    <Browsable(False)>
    Public Property Scrutineer As AbstractScrutineer

    ''' <summary>親ウィンドウを取得または設定します</summary>
    <Browsable(False)>
    Public Property ParentWindow As Form

    ''' <summary>ウィンドウが利用可能か否かを返します</summary>
    Public ReadOnly Property IsAvailable() As Boolean
        Get
            ' Becomes False once the form has been disposed, so a holder of a reference can check
            ' it before reusing the window.
            Return Not IsDisposed
        End Get
    End Property

    ''' <summary>
    ''' Only the designer controls are built here; the analyzer, the buffers and the viewers are
    ''' created later in Initialize, which reads Parameter and Controller.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    '''<summary>現在のファイル名を取得または設定します</summary>
    <Browsable(False)>
    Private Property FilePath() As String
        Get
            Return _filePath
        End Get
        Set(ByVal value As String)
            ' Assigning through the property rather than the field keeps the title and the Output
            ' menu state in step with the current path.
            _filePath = value
            UpdateTitle()
        End Set
    End Property

#Region "イベント定義"

    Private Sub FileOpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileOpenToolStripMenuItem.Click
        Try
            Using dialog As New OpenFileDialog
                ' Collection uses the same message 4101 filter for its save dialog, so archives it
                ' writes can be opened here.
                dialog.Filter = MessageManager.GetMessage(4101)
                dialog.FileName = FilePath
                If dialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    OpenFile(dialog.FileName)
                End If
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FileOutputToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileOutputToolStripMenuItem.Click
        Try
            Using dialog As New SaveFileDialog
                dialog.Filter = MessageManager.GetMessage(4303)
                ' Proposes the current file's directory and base name without extension, for
                ' example dir\log.zip becomes dir\log; the menu is enabled only when a path is
                ' set, so FilePath is not empty here.
                dialog.FileName = System.IO.Path.Combine(IO.Path.GetDirectoryName(FilePath), IO.Path.GetFileNameWithoutExtension(FilePath))
                If dialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    SaveFile(dialog.FileName)
                End If
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FileCloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileCloseToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub ToolCollectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolCollectToolStripMenuItem.Click
        Try
            ' Asks for the target file first; cancelling returns before anything is paused or
            ' disabled.
            Using dialog As New SaveFileDialog With {.Filter = MessageManager.GetMessage(4101)}
                If dialog.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                    Return
                End If

                ' Keeps the main window from being used while the collection runs; the outer
                ' Finally re-enables it on every path, including the early Return.
                ParentWindow.Enabled = False

                ' レコーダーを一時停止する
                Dim currentRecordState = Recorder.RecordState
                ' The state is remembered so that only a recorder that was actually recording is
                ' restarted afterwards.
                If currentRecordState = RecordState.Record Then
                    Recorder.Pause()
                End If

                Dim readQueueLimit = Parameter.SerialSetting.ReadQueueLimit
                ' The read queue limit is set to 0 for the duration of the collection. The
                ' previous value is restored after the progress dialog closes.
                Parameter.SerialSetting.ReadQueueLimit = 0

                Dim progressResult As DialogResult
                Dim progressFilePath As String = Nothing
                Try
                    ' The progress dialog performs the collection over the shared UART controller
                    ' and writes the result to the chosen file.
                    Using progressDialog As New EepromProgressDialog With {
                        .CollectMode = Global.Midarel.DynaDoctor.Controller.CollectMode.Eeprom,
                        .FilePath = dialog.FileName,
                        .Parameter = Parameter,
                        .UartController = Controller,
                        .Scrutineer = Scrutineer
                    }
                        progressResult = progressDialog.ShowDialog(Me)
                        ' The path is read back from the progress dialog after it closes, not
                        ' taken from the save dialog, and that is the file that gets opened.
                        progressFilePath = progressDialog.FilePath
                    End Using
                Finally
                    ' レコーダーを再開する
                    If currentRecordState = RecordState.Record Then
                        ' Because this runs in Finally, recording also resumes after a failed or
                        ' cancelled collection.
                        Recorder.Start()
                    End If

                    ' Restores the limit saved before it was set to 0, whatever the dialog's
                    ' outcome.
                    Parameter.SerialSetting.ReadQueueLimit = readQueueLimit
                End Try

                ' Only a collection that ends with OK is loaded; any other result leaves the
                ' current display unchanged.
                If progressResult = System.Windows.Forms.DialogResult.OK Then
                    OpenFile(progressFilePath)
                End If
            End Using
        Catch ex As Exception
            ShowException(ex)
        Finally
            ' Runs even when the user cancelled the save dialog, so the parent is always enabled
            ' when this handler ends.
            ParentWindow.Enabled = True
        End Try
    End Sub

    Private Sub HelpVersionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpVersionToolStripMenuItem.Click
        Using splashWindow As New SplashWindow()
            splashWindow.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ReportRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SingleReportRadioButton.CheckedChanged, MultiReportRadioButton.CheckedChanged
        Try
            ' Both radio buttons raise CheckedChanged when the selection changes, one of them
            ' while it is being unchecked; acting only on the checked sender switches the layout
            ' once per toggle.
            If CType(sender, RadioButton).Checked Then
                ChangeOutdoorDisplayMode()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ErrorPreviousButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ErrorPreviousButton.Click
        Try
            ' The two single-view halves always move together, so they show the same round; only
            ' the second half's RoundChanged updates the buttons and the label.
            _errorSingle1Viewer.MovePrevious()
            _errorSingle2Viewer.MovePrevious()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ErrorNextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ErrorNextButton.Click
        Try
            _errorSingle1Viewer.MoveNext()
            _errorSingle2Viewer.MoveNext()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

    Protected Overrides Sub Initialize()
        ' Order matters: the analyzer must exist before InitializeBuffer attaches a buffer to it,
        ' and both must exist before the error viewers are built; File.Exists is False for a null
        ' or empty path, so no data is shown until a file has been set.
        MyBase.Initialize()

        ' プロトコル解析機能を初期化します
        InitializeAnalyzer()

        ' バッファの初期化
        InitializeBuffer()

        ' メニューを初期化します
        InitializeMenuItem()

        ' 異常履歴履歴シートを初期化します
        InitializeOutdoorErrorTab()

        ' タブのVisibleを設定します
        InitializeTabVisible()

        ' タイトルを設定します
        UpdateTitle()

        ' ファイルが存在する場合はデータを表示します
        If IO.File.Exists(FilePath) Then
            DisplayValue()
        End If
    End Sub

    ''' <summary>プロトコル解析機能を初期化します</summary>
    Private Sub InitializeAnalyzer()
        ' The connected equipment supplies the relative paths of both the key translation file and
        ' the EEPROM definition file.
        Dim connectedEquipment = Parameter.GetConnectedEquipment()

        ' 機器状態クラス
        _unitStatus = New UnitStatusEntity()

        ' プロトコル解析クラス
        _analyzer = New EnhancedProtocolAnalyzer(Parameter.SystemUnit, _unitStatus) With _
        {
            .CapacityUnit = Parameter.CapacityUnit,
            .PressureUnit = Parameter.PressureUnit,
            .TemperatureUnit = Parameter.TemperatureUnit,
            .WeightUnit = Parameter.WeightUnit
        }

        ' キー名称変換クラス
        _analyzer.KeyValueManager = New KeyValueManager
        ' The translation file path is resolved under the application directory and then converted
        ' to its localized variant.
        _analyzer.KeyValueManager.Load(LocalizeUtil.ConvertToLocalizePath(IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), connectedEquipment.Translate)))
    End Sub

    ''' <summary>バッファの初期化</summary>
    Private Sub InitializeBuffer()
        ' サイクルデータバッファを初期化する
        _cycleBuffer = New DrawingBuffer(Parameter.RecordSetting.FileType, Parameter.SerialSetting.CommunicationFormat)

        ' EEPROMデータバッファを初期化する
        _eepromBuffer = New DrawingBuffer(Parameter.RecordSetting.FileType, Parameter.SerialSetting.CommunicationFormat)

        ' プロトコル解析クラスに関連付け
        _analyzer.DrawingBuffer = _cycleBuffer
    End Sub

    ''' <summary>メニューを初期化します</summary>
    Private Sub InitializeMenuItem()
        ' 「収集」ボタンを入力待機中のみに設定します
        ToolCollectToolStripMenuItem.Enabled = Controller.GetOrElse(Function(c As UartController) c.IsOpen, False)
    End Sub

    ''' <summary>異常履歴履歴シートを初期化します</summary>
    Private Sub InitializeOutdoorErrorTab()
        ' 単票を表示します
        SingleReportRadioButton.Checked = True

        ' Both halves read the EEPROM buffer through the shared analyzer and take their values
        ' from column 1.
        _errorSingle1Viewer = New ErrorRoundViewer(OutdoorErrorSingle1Sheet, _analyzer, _eepromBuffer) With {.ValueColumn = 1, .TargetTag = "Single1"}
        _errorSingle2Viewer = New ErrorRoundViewer(OutdoorErrorSingle2Sheet, _analyzer, _eepromBuffer) With {.ValueColumn = 1, .TargetTag = "Single2", .OffsetTag = "Single1"}
        ' The buttons and the label follow the second half only; the handler casts the sender to
        ' read its round and its movement limits.
        AddHandler _errorSingle2Viewer.RoundChanged, Sub(s, e)
                                                         Dim sheets = CType(s, ErrorRoundViewer)

                                                         ErrorPreviousButton.Enabled = sheets.CanMovePrevious
                                                         ErrorNextButton.Enabled = sheets.CanMoveNext
                                                         ' Round 1 gets its own text, and later rounds are
                                                         ' numbered from 1 through GetRoundText.
                                                         RoundDisplayLabel.Text = GetRoundText(sheets.Round)
                                                     End Sub

        ' ラウンドの範囲
        _errorSingle1Viewer.SetRoundRange(1, 10)
        ' Both halves get the same 1 to 10 round range, so MovePrevious and MoveNext stay in step.
        _errorSingle2Viewer.SetRoundRange(1, 10)
    End Sub
    ''' <summary>タブのVisibleを設定します</summary>
    Private Sub InitializeTabVisible()
        ' Outside hidden mode the latest-error, error-count and communication-history tabs are
        ' removed; in hidden mode only communication history is removed, and only when the
        ' equipment does not allow the system renewal check. SaveFile exports just the tabs left
        ' here.
        If Not Parameter.RecordSetting.HiddenMode Then
            MainTabControl.TabPages.Remove(LatestErrorTabPage)
            MainTabControl.TabPages.Remove(ErrorCountTabPage)
            MainTabControl.TabPages.Remove(CommunicationHistoryTabPage)
        ElseIf Not Parameter.GetConnectedEquipment.AllowSystemRenewalCheck Then
            MainTabControl.TabPages.Remove(CommunicationHistoryTabPage)
        End If
    End Sub

    ''' <summary>値を表示します</summary>
    Private Sub DisplayValue()
        ' Steps run in order: status is cleared, the definition is read, cycle and EEPROM data are
        ' loaded, status values are filled from the cycle buffer, and then every sheet is rebuilt
        ' from the EEPROM buffer.
        Dim indication As IndicationCollection

        '前回のサイクルデータと処理状態の検索用インスタンスを削除する
        _unitStatus.Clear()

        'データを読み込みます
        indication = ReadIndication()

        'サイクルデータとEEPROMデータを読み込みます
        LoadCycleData(FilePath)
        ' The same archive path provides both data sets; each loader attaches its data to its own
        ' buffer.
        LoadEepromData(FilePath)

        ' 状態値を設定します
        SetStatusValue(indication)

        ' 表示を抑制します
        Dim sheets As BaseSheet() = {SystemInformationSheet, OperationHistorySheet, OutdoorErrorSingle1Sheet, OutdoorErrorSingle2Sheet, OutdoorErrorMultiSheet, OutdoorLatestErrorSheet, IndoorLatestErrorSheet, ErrorCount1Sheet, ErrorCount2Sheet, CommunicationHistorySheet}
        ' Sheet updates are suspended until the matching EndUpdate at the end, so the rows are
        ' rebuilt without redrawing for each change.
        sheets.Iterate(Sub(sheet) sheet.BeginUpdate())
        ' The viewers add their rows to the sheets, so the rows of a file shown before are removed first.
        sheets.Iterate(Sub(sheet) sheet.MaxRows = 0)

        'システム情報
        Dim systemInformationSheetView As New EepromViewer(SystemInformationSheet, _analyzer, _eepromBuffer, Nothing) With {.Section = "SystemInformation"}
        ' Each viewer is given the definition's items before SetValue reads their values through
        ' the analyzer.
        systemInformationSheetView.SetItem(indication)
        systemInformationSheetView.SetValue()

        '運転履歴情報
        Dim operationHistorySheetView As New EepromViewer(OperationHistorySheet, _analyzer, _eepromBuffer, Nothing) With {.Section = "OperationHistory"}
        operationHistorySheetView.SetItem(indication)
        operationHistorySheetView.SetValue()

        '異常履歴単票
        Dim errorPointerItem = indication.GetItemByName("ErrorPointer")
        ' An empty Format in the definition falls back to "{0}", which inserts the raw analyzed
        ' value.
        Dim errorFormat = If(String.IsNullOrEmpty(errorPointerItem.Format), "{0}", errorPointerItem.Format)
        ' The formatted pointer is parsed as an integer and reduced Mod 10, so 13 becomes 3 and 10
        ' becomes 0, and the result is passed to NumberUtils.Saturate with 10 and 1; the same
        ' value is then given to every round-based viewer.
        Dim errorPoiner = NumberUtils.Saturate(10, 1, Convert.ToInt32(String.Format(errorFormat, _analyzer.Analyze(errorPointerItem.Address, errorPointerItem.Type, errorPointerItem.SubParameter))) Mod 10)
        Dim sectionPrefix = GetErrorSectionPrefix(indication)

        ' The prefix depends on the analyzer's Endian, so it is read only after the data has been
        ' loaded and the status set; for example a big-endian unit gives OldOutdoorErrorMulti.
        _errorSingle1Viewer.Section = sectionPrefix + "OutdoorErrorMulti"
        _errorSingle1Viewer.SetItem(indication, errorPoiner)
        _errorSingle1Viewer.SetValue()

        _errorSingle2Viewer.Section = sectionPrefix + "OutdoorErrorMulti"
        _errorSingle2Viewer.SetItem(indication, errorPoiner)
        _errorSingle2Viewer.SetValue()

        '異常履歴一覧表
        Dim errorMultiSheetView As New ErrorMultiViewer(OutdoorErrorMultiSheet, _analyzer, _eepromBuffer) With {.Section = sectionPrefix + "OutdoorErrorMulti"}
        ' The list view uses the same 1 to 10 round range as the single views.
        errorMultiSheetView.SetRoundRange(1, 10)
        errorMultiSheetView.SetItem(indication, errorPoiner)
        errorMultiSheetView.SetValue()

        ' 最新異常室外機(4台)と最新異常(48台)
        DisplayLatestErrorGroupValue(indication)

        ' 室外機・室内機 最新異常履歴一覧表
        Dim latestSheets As New ErrorRoundViewer(OutdoorLatestErrorSheet, _analyzer, _eepromBuffer) With {.Section = "LatestErrorOutdoor"}
        latestSheets.SetRoundRange(1, 10)
        latestSheets.SetItem(indication, errorPoiner)
        latestSheets.SetValue()

        Dim latestIndoorErrorView As New EepromViewer(IndoorLatestErrorSheet, _analyzer, _eepromBuffer, Nothing) With {.Section = "LatestErrorIndoor"}
        latestIndoorErrorView.SetItem(indication)
        ' The hidden targets are set before SetValue, while HiddenMode is assigned only after the
        ' values have been written.
        latestIndoorErrorView.HiddenTarget = HiddenTarget.Communication Or HiddenTarget.Watch
        latestIndoorErrorView.SetValue()
        latestIndoorErrorView.HiddenMode = Parameter.RecordSetting.HiddenMode

        ' 異常回数カウント(下位4ビット)
        Dim errorCount1SheetView As New EepromViewer(ErrorCount1Sheet, _analyzer, _eepromBuffer, New GridAnimator) With {.AllowAutofitRow = True, .Section = "ErrorCount1"}
        errorCount1SheetView.SetItem(indication)
        errorCount1SheetView.HiddenTarget = HiddenTarget.Communication Or HiddenTarget.Watch
        errorCount1SheetView.SetValue()

        ' All columns get width 128, column 0 is hidden, and the row heights are fitted once the
        ' values are in place.
        errorCount1SheetView.BaseSheets.Columns.SetAllColumnsWidth(128)
        errorCount1SheetView.BaseSheets.Columns(0).Hidden = True
        errorCount1SheetView.BaseSheets.AutofitRowHeight()

        ' (上位4ビット)
        Dim errorCount2SheetView As New EepromViewer(ErrorCount2Sheet, _analyzer, _eepromBuffer, New GridAnimator) With {.AllowAutofitRow = True, .Section = "ErrorCount2"}
        errorCount2SheetView.SetItem(indication)
        errorCount2SheetView.HiddenTarget = HiddenTarget.Communication Or HiddenTarget.Watch
        errorCount2SheetView.SetValue()

        errorCount2SheetView.BaseSheets.Columns.SetAllColumnsWidth(128)
        errorCount2SheetView.BaseSheets.Columns(0).Hidden = True
        errorCount2SheetView.BaseSheets.AutofitRowHeight()

        '通信異常履歴
        Dim communicationHistorySheetView As New EepromViewer(CommunicationHistorySheet, _analyzer, _eepromBuffer, Nothing) With {.Section = "CommunicationHistory"}
        communicationHistorySheetView.SetItem(indication)
        communicationHistorySheetView.SetValue()

        '再表示
        sheets.Iterate(Sub(sheet) sheet.EndUpdate())
    End Sub

    ''' <summary>
    ''' 最新異常室外機(4台)と最新異常(48台)を表示します
    ''' </summary>
    ''' <param name="indication"></param>
    Private Sub DisplayLatestErrorGroupValue(ByVal indication As IndicationCollection)
        ' バッファを直接流し込む関係で、ここでは値を流し込まない
        Dim backupBuffer = _analyzer.DrawingBuffer
        ' Both the buffer and the recovery flag are saved and restored in Finally, so later
        ' viewers and SetStatusValue find the analyzer as it was.
        Dim backupRecovering = _analyzer.EepromRecovering
        Try
            _analyzer.DrawingBuffer = _eepromBuffer
            _analyzer.EepromRecovering = True
            ' The query runs lazily; the ToArray below forces it while the analyzer is still
            ' switched to the EEPROM buffer.
            Dim latestErrorText = From x In indication.GetEntityBySection("LatestErrorInformation").Items
                                  Select String.Format(x.Format, _analyzer.Analyze(x.Address, x.Type, x.SubParameter))

            Dim groupBoxes = {OutdoorLatestErrorGroupBox, IndoorLatestErrorGroupBox}
            ' Zip pairs texts with the two group boxes in order: the first item titles the outdoor
            ' box and the second the indoor box, extra items are ignored, and a missing item
            ' leaves its box unchanged.
            Dim models = latestErrorText.Zip(groupBoxes, Function(v, g) New With {.Text = v, .GroupBox = g}).ToArray
            For Each model In models
                model.GroupBox.Text = model.Text
            Next
        Finally
            ' Restoring the buffer here undoes the switch even when formatting throws.
            _analyzer.DrawingBuffer = backupBuffer
            _analyzer.EepromRecovering = backupRecovering
        End Try
    End Sub

    ''' <summary>データを読み込みます</summary>
    Private Function ReadIndication() As IndicationCollection
        Dim connectedEquipment = Parameter.GetConnectedEquipment

        ' The equipment's EEPROM definition file is resolved under the application directory and
        ' converted to its localized variant.
        Dim indicationFile As String = LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), connectedEquipment.Eeprom))
        ' A new manager reads the definition on each call, so DisplayValue and SaveFile each get
        ' their own collection.
        Return (New IndicationManager).Read(indicationFile, True)
    End Function

    ''' <summary>サイクルデータを読み込みます</summary>
    Private Sub LoadCycleData(targetPath As String)
        ' ファイルからサイクルデータの取り出し
        Dim zip As New ZipFile
        ' Cycles are extracted with the current Parameter, which tells the extractor how to
        ' interpret the recorded frames.
        Dim cycles = zip.ExtractCycles(targetPath, Parameter)

        'サイクルデータバッファに格納
        For Each cycle In cycles
            ' Cycles are appended to the existing cycle buffer, and the analyzer is attached to
            ' that buffer afterwards.
            _cycleBuffer.Accumulate(cycle, True)
        Next

        ' プロトコル解析クラスに関連付け
        _analyzer.DrawingBuffer = _cycleBuffer
    End Sub

    ''' <summary>EEPROMデータを読み込みます</summary>
    Private Sub LoadEepromData(targetPath As String)

        Dim zip As New ZipFile

        ' ファイルからEEPROMデータの取り出し
        Dim eepromData = zip.ExtractDump(targetPath)

        ' EEPROMデータをバッファに格納

        ' 一時的にタイムスタンプ形式をTextに設定する
        Dim orignalFormat = _eepromBuffer.Format
        ' The format is switched only around the single Accumulate call and then restored, so the
        ' buffer keeps its configured format for everything else.
        _eepromBuffer.Format = CommunicationFormat.Text

        ' The whole dump goes into the buffer as a single frame stamped with the current time.
        _eepromBuffer.Accumulate(New FrameBuffer(Date.Now, eepromData.ToArray), False)

        ' タイムスタンプ形式を元に戻す
        _eepromBuffer.Format = orignalFormat
    End Sub

    Private Sub ChangeOutdoorDisplayMode()
        ' The checked state picks one panel to fill and show and hides the other, so exactly one
        ' view is visible.
        Dim showPanel = If(SingleReportRadioButton.Checked, OutdoorErrorSinglePanel, OutdoorErrorMultiPanel)
        Dim hidePanel = If(SingleReportRadioButton.Checked, OutdoorErrorMultiPanel, OutdoorErrorSinglePanel)

        showPanel.Dock = DockStyle.Fill
        showPanel.Visible = True
        hidePanel.Visible = False

        ' Round navigation only makes sense for the single view, so it is shown only in that mode.
        ErrorRoundFlowLayoutPanel.Visible = SingleReportRadioButton.Checked
    End Sub

    Private Function GetRoundText(round As Integer) As String
        ' Round 1 uses message 4301; any other round uses 4302 with round minus one, so round 3
        ' passes 2.
        If round = 1 Then
            Return MessageManager.GetMessage(4301)
        Else
            Return MessageManager.GetMessage(4302, round - 1)
        End If
    End Function

    Private Sub OpenFile(targetPath As String)
        ' The setter updates the title and the Output menu before the display is rebuilt.
        FilePath = targetPath
        DisplayValue()
    End Sub

    Private Sub SaveFile(targetPath As String)

        ' 出力ファイルが存在する場合は、先に削除しておく
        If IO.File.Exists(targetPath) Then
            ' Every AppendData below adds a sheet to the target file, so an existing file is
            ' removed first to avoid mixing old and new sheets.
            IO.File.Delete(targetPath)
        End If

        Dim indication = ReadIndication()

        'システム情報追記
        Dim systemInformationSheetView As New EepromViewer(SystemInformationSheet, _analyzer, _eepromBuffer, Nothing)
        ' Sheet names come from the definition's section names, read afresh here.
        systemInformationSheetView.AppendData(targetPath, indication.GetEntityBySection("SystemInformation").Name, True)

        '運転履歴情報追記
        Dim operationHistorySheetView As New EepromViewer(OperationHistorySheet, _analyzer, _eepromBuffer, Nothing)
        operationHistorySheetView.AppendData(targetPath, indication.GetEntityBySection("OperationHistory").Name, True)

        'EEPROM表示モードに依存する部分
        Dim sectionPrefix = GetErrorSectionPrefix(indication)

        '異常履歴単票
        Dim errorSingleSheetName As String = indication.GetEntityBySection($"{sectionPrefix}OutdoorErrorMulti").Name
        ' Each single-view half gets its own sheet, suffixed -1 and -2. The list view below uses
        ' the bare section name.
        _errorSingle1Viewer.AppendData(targetPath, errorSingleSheetName & "-1", True)
        _errorSingle2Viewer.AppendData(targetPath, errorSingleSheetName & "-2", True)

        '異常履歴一覧表
        Dim errorMultiSheetView As New ErrorMultiViewer(OutdoorErrorMultiSheet, _analyzer, _eepromBuffer)
        ' The list view reuses the section name without a suffix, so it does not collide with the
        ' -1 and -2 sheets.
        errorMultiSheetView.AppendData(targetPath, errorSingleSheetName, True)

        ' Optional sections are exported only when their tab survived InitializeTabVisible.
        If MainTabControl.TabPages.Contains(LatestErrorTabPage) Then
            '室外機最新異常
            Dim latestOutdoorErrorView As New ErrorRoundViewer(OutdoorLatestErrorSheet, _analyzer, _eepromBuffer)
            ' The latest-error sheets are named after the group box captions that
            ' DisplayLatestErrorGroupValue filled.
            latestOutdoorErrorView.AppendData(targetPath, OutdoorLatestErrorGroupBox.Text, True)

            '室内機異常状態
            Dim latestIndoorErrorView As New EepromViewer(IndoorLatestErrorSheet, _analyzer, _eepromBuffer, Nothing)
            latestIndoorErrorView.AppendData(targetPath, IndoorLatestErrorGroupBox.Text, True)
        End If

        If MainTabControl.TabPages.Contains(ErrorCountTabPage) Then
            '異常回数(下位4ビット)
            Dim errorCount1SheetView As New EepromViewer(ErrorCount1Sheet, _analyzer, _eepromBuffer, Nothing)
            ' Both error-count sections pass False as the last argument, unlike the other
            ' sections.
            errorCount1SheetView.AppendData(targetPath, indication.GetEntityBySection("ErrorCount1").Name, False)

            '異常回数(上位4ビット)
            Dim errorCount2SheetView As New EepromViewer(ErrorCount2Sheet, _analyzer, _eepromBuffer, New GridAnimator)
            errorCount2SheetView.AppendData(targetPath, indication.GetEntityBySection("ErrorCount2").Name, False)
        End If

        If MainTabControl.TabPages.Contains(CommunicationHistoryTabPage) Then
            ' 通信異常履歴
            Dim sheetView As New EepromViewer(CommunicationHistorySheet, _analyzer, _eepromBuffer, Nothing)
            sheetView.AppendData(targetPath, indication.GetEntityBySection("CommunicationHistory").Name, True)
        End If
    End Sub

    Private Sub UpdateTitle()
        ' With no path, message 4304 becomes the title and Output is disabled; otherwise message
        ' 4305 gets the file name only, not the directory.
        If String.IsNullOrEmpty(_filePath) Then
            Text = MessageManager.GetMessage(4304)
            FileOutputToolStripMenuItem.Enabled = False
        Else
            Text = MessageManager.GetMessage(4305, IO.Path.GetFileName(_filePath))
            FileOutputToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>状態値を設定します</summary>
    Protected Sub SetStatusValue(ByVal indication As IndicationCollection)
        ' Without a BaseData section no status values are set, and GetErrorSectionPrefix returns
        ' the empty prefix.
        Dim entity = indication.GetEntityBySection("BaseData")

        If entity IsNot Nothing Then
            ' Status values come from the cycle data in normal, non-recovering mode, whatever
            ' buffer the analyzer held before.
            _analyzer.DrawingBuffer = _cycleBuffer

            _analyzer.EepromRecovering = False

            For Each item In entity.Items
                If item.Title.ToLower().StartsWith("outdoor") Then
                    ' The item's title prefix, compared in lower case, decides the target; Order
                    ' is 1-based, so Order 1 writes unit index 0, and only the first analyzed
                    ' value is stored.
                    _unitStatus.SetOutdoorValue(item.Order - 1, item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
                ElseIf item.Title.ToLower().StartsWith("indoor") Then
                    _unitStatus.SetIndoorValue(item.Order - 1, item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
                ElseIf item.Title.ToLower().StartsWith("refrigerant") Then
                    _unitStatus.SetRefrigerantValues(item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
                ElseIf item.Title.ToLowerInvariant().StartsWith("systemcontrol") Then
                    _unitStatus.SetSystemControlValues(item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
                Else
                    _unitStatus.SetValue(item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
                End If
            Next
        End If
    End Sub

    ''' <summary>異常表示モードにより変化する項目に影響するセクション名の接頭辞</summary>
    Private Function GetErrorSectionPrefix(ByVal indication As IndicationCollection) As String
        ' The prefix selects between two section layouts: empty without BaseData, Old for
        ' big-endian data and New otherwise.
        If indication.GetEntityBySection("BaseData") Is Nothing Then
            Return ""
        ElseIf _analyzer.Endian = Global.Midarel.DynaDoctor.Controller.Endian.Big Then
            Return "Old"
        Else
            Return "New"
        End If
    End Function
End Class
