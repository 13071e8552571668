' Links a recording controller's frame buffer to a protocol analyzer and a unit-status entity, and
' pushes the selected frame position to the MDI child windows. Initialize creates the status
' entity, relays its three renewal events as this form's own events on the UI thread, and builds
' the analyzer with a drawing buffer and unit settings. Start must run after Initialize: it loads
' the indication and translation tables and builds the status map that SetStatusValue walks.
' Setting ScrollPosition feeds the frame at that index to the analyzer and decodes status again,
' while BackgroundWorkerMethod polls for a changed frame time at that position.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports VALRIVIA.Framework.Collections
Imports VALRIVIA.Framework.Properties
Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Measurement
Imports Midarel.DynaDoctor.Multi.Device
Imports Midarel.DynaDoctor.Report
Imports VALRIVIA.Framework.Common

Public Class NavigateWindow
    Implements INavigatable

#Region "Declare"

    Private Const MaxCommand As Integer = 55

    Private _analyzer As IProtocolAnalyzer
    Private _controller As UartController
    Private _indicationCollection As IndicationCollection
    Private _statusMap As IndicationMultiMap
    Private _unitStatus As UnitStatusEntity
    Private _recorder As RecordController
    Private _scrutineer As AbstractScrutineer

#End Region

#Region "Property"

    ''' <summary>
    ''' A value of -1 means no frame is selected; the setter's child notification and the polling
    ''' loop both skip negative positions.
    ''' </summary>
    Private _scrollPosition As Integer = -1
    ''' <summary>
    ''' Frame time last handled by the polling loop; comparing against it keeps status from being
    ''' decoded every 200 ms when the frame has not changed.
    ''' </summary>
    Private _latestReceivedTime As DateTime

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 解析コントローラを取得／設定します。
    ''' </summary>
    <Browsable(False)>
    Public Property Analyzer() As IProtocolAnalyzer
        Get
            Return _analyzer
        End Get
        Set(ByVal value As IProtocolAnalyzer)
            _analyzer = value
        End Set
    End Property

    ''' <summary>
    ''' 制御コントローラを取得／設定します。
    ''' </summary>
    <Browsable(False)>
    Public Property Controller() As UartController
        Get
            Return _controller
        End Get
        Set(ByVal value As UartController)
            _controller = value
        End Set
    End Property

    ''' <summary>
    ''' インジケーションコレクションを取得／設定します。
    ''' </summary>
    <Browsable(False)>
    Public Property IndicationCollection() As IndicationCollection
        Get
            Return _indicationCollection
        End Get
        Set(ByVal value As IndicationCollection)
            _indicationCollection = value
        End Set
    End Property

    ''' <summary>
    ''' ステータスマップを取得／設定します。
    ''' </summary>
    <Browsable(False)>
    Public Property StatusMap() As IndicationMultiMap
        Get
            Return _statusMap
        End Get
        Set(ByVal value As IndicationMultiMap)
            _statusMap = value
        End Set
    End Property

    ''' <summary>
    ''' 実機の状態を取得／設定します。
    ''' </summary>
    <Browsable(False)>
    Public Property UnitStatus() As UnitStatusEntity
        Get
            Return _unitStatus
        End Get
        Set(ByVal value As UnitStatusEntity)
            _unitStatus = value
        End Set
    End Property

    ''' <summary>
    ''' 記録コントローラを取得／設定します。
    ''' </summary>
    <Browsable(False)>
    Public Property Recorder() As RecordController
        Get
            Return _recorder
        End Get
        Set(ByVal value As RecordController)
            _recorder = value
        End Set
    End Property

    ''' <summary>
    ''' 試験機能を取得／設定します。
    ''' </summary>
    <Browsable(False)>
    Public Property Scrutineer() As AbstractScrutineer
        Get
            Return _scrutineer
        End Get
        Set(ByVal value As AbstractScrutineer)
            _scrutineer = value
        End Set
    End Property

    ''' <summary>
    ''' スクロールポジションを取得／設定します。
    ''' </summary>
    Public Overridable Property ScrollPosition() As Integer Implements INavigatable.ScrollPosition
        Get
            Return _scrollPosition
        End Get
        Set(ByVal value As Integer)
            ' The setter does its work only when the position changes, except in Record mode, where
            ' setting the same value again still reloads and redraws that frame.
            If (_scrollPosition <> value OrElse RecordSetting.OperatingMode = OperatingMode.Record) Then
                ' Out-of-range values are still stored and status is still decoded, but from
                ' whatever the drawing buffer already holds; for example, with 10 frames, a value
                ' of 10 loads nothing.
                If 0 <= value AndAlso value < _recorder.ViewBuffer.Count Then
                    _analyzer.DrawingBuffer.Accumulate(_recorder.ViewBuffer.GetFrame(value), True)
                End If
                ' バッファの解析、状態の更新
                _scrollPosition = value
                ' Unit status is decoded from the frame at the new position, in replay as in Record mode.
                SetStatusValue()
                ChangeDriveComment()
            End If
            ' 子画面に位置を通知
            If _scrollPosition >= 0 Then
                For Each form As Form In MyBase.MdiChildren
                    If TypeOf form Is ChildWindow Then
                        DirectCast(form, ChildWindow).ScrollPosition = _scrollPosition
                    End If
                Next
            End If
        End Set
    End Property

#End Region

#Region "Localize"

#End Region

#Region "Event"

    Public Event RenewalConfirming As EventHandler Implements INavigatable.RenewalConfirming
    Public Event RenewalConfirmed As EventHandler Implements INavigatable.RenewalConfirmed
    Public Event RenewalChanged As EventHandler Implements INavigatable.RenewalChanged

#End Region

#Region "Method"

    Protected Overrides Sub Initialize()
        ' The operating mode is set to Record before anything else; the ScrollPosition setter
        ' relies on it to reload a frame even when the same position is set again.
        MyBase.Initialize()
        ' 作業モード
        RecordSetting.OperatingMode = OperatingMode.Record
        ' 設定されている機器を取得
        GetConnectedEquipment()
        ' 状態初期化
        UnitStatus = New UnitStatusEntity
        ' The lambdas drop the original sender, so subscribers to this form's events receive the
        ' form as sender; because they are anonymous, these handlers cannot later be removed with
        ' RemoveHandler.
        AddHandler UnitStatus.RenewalConfirming, Sub(s, e) OnRenewalConfirming(e)
        AddHandler UnitStatus.RenewalConfirmed, Sub(s, e) OnRenewalConfirmed(e)
        AddHandler UnitStatus.RenewalChanged, Sub(s, e) OnRenewalChanged(e)
        ' 解析コントローラ
        Dim protocolAnalyzer = New EnhancedProtocolAnalyzer(SystemUnit, UnitStatus)
        protocolAnalyzer.DrawingBuffer = New DrawingBuffer(RecordSetting.FileType, SerialSetting.CommunicationFormat)
        protocolAnalyzer.CapacityUnit = CapacityUnit
        protocolAnalyzer.PressureUnit = PressureUnit
        protocolAnalyzer.TemperatureUnit = TemperatureUnit
        protocolAnalyzer.WeightUnit = WeightUnit
        Me.Analyzer = protocolAnalyzer
    End Sub

    ''' <summary>
    ''' Order matters: LoadIntication fills the collection that SetStatusItem reads, and
    ''' LoadTranslateTable needs the analyzer created in Initialize.
    ''' </summary>
    Protected Overridable Sub Start()
        ' デフォルトのグラフ設定
        SetCurrentGraphSetting()
        ' インジケーションテーブルを読み込み
        LoadIntication()
        ' 日本語テーブルを読み込み
        LoadTranslateTable()
        ' 状態表示項目を設定
        SetStatusItem()
    End Sub

    Protected Overridable Sub [Stop]()
        [Stop](True)
    End Sub
    ''' <summary>
    ''' Each collaborator is null-checked, so this may be called before they are assigned; passing
    ''' False stops acquisition and testing but leaves the recorder running.
    ''' </summary>
    Protected Overridable Sub [Stop](recordingStop As Boolean)
        ' コントローラを切断
        If _controller IsNot Nothing Then
            _controller.Stop()
        End If
        If _scrutineer IsNot Nothing Then
            _scrutineer.Stop()
        End If
        If _recorder IsNot Nothing Then
            If recordingStop Then
                _recorder.Stop()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs forever, checking every 200 ms; a ThreadAbortException ends it quietly, while any other
    ''' exception is rethrown. Status is decoded on this worker thread, and only the UI comment
    ''' update is marshalled to the UI thread.
    ''' </summary>
    Protected Overridable Sub BackgroundWorkerMethod()
        Try
            Do
                Thread.Sleep(200)
                ' ステータス表示
                If _scrollPosition >= 0 Then
                    ' A missing frame at the current index yields DateTime.MinValue instead of a
                    ' frame time.
                    Dim value As DateTime? = _recorder.ViewBuffer.TryGetFrame(_scrollPosition).GetOrElse(Function(frame) frame.Time, DateTime.MinValue)
                    If value IsNot Nothing Then
                        If value.Value <> _latestReceivedTime Then
                            _latestReceivedTime = value.Value
                            SetStatusValue()
                            If Me.InvokeRequired Then
                                Invoke(New MethodInvoker(AddressOf ChangeStatusComment))
                            Else
                                ChangeStatusComment()
                            End If
                        End If
                    End If
                End If
            Loop
        Catch ex As ThreadAbortException
            Return
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The project's unit list is replaced with the single current SystemUnit before recording
    ''' starts, so the saved project lists exactly this unit.
    ''' </summary>
    Protected Sub SaveFile()
        ' とりあえず、一番目の機器に設定
        _recorder.ProjectEntity.SystemUnitCollection.Clear()
        _recorder.ProjectEntity.SystemUnitCollection.Add(SystemUnit)
        _recorder.Start()
    End Sub

    ''' <summary>
    ''' Loading runs through BeginLoad inside a modal WaitDialog; the progress handler is attached
    ''' only for the dialog's lifetime and removed before the dialog is disposed.
    ''' </summary>
    Protected Sub OpenFile()
        ' ログ読込み
        Using dialog = New WaitDialog(AddressOf _recorder.BeginLoad)
            AddHandler _recorder.ProcessStateChanged, AddressOf dialog.ProcessStateChanged
            dialog.Message = MessageManager.GetMessage(214)
            dialog.ShowDialog(Me)
            RemoveHandler _recorder.ProcessStateChanged, AddressOf dialog.ProcessStateChanged
        End Using
        ' The settings file sits next to the record file with ".cfg" appended, e.g. "run1.dat"
        ' becomes "run1.dat.cfg"; if it is missing, the current SystemUnit stays as it is.
        Dim configFile = _recorder.RecordEntity.FileName & ".cfg"
        If IO.File.Exists(configFile) Then
            Dim projectFile = New ProjectFileManager().Read(configFile)

            ' Only an outdoor unit with the same number as the current SystemUnit is compared;
            ' other units in the file are ignored.
            Dim unit = projectFile.SystemUnitCollection.FirstOrDefault(Function(s) s.No = SystemUnit.No AndAlso s.Type = EquipmentType.OutdoorPca)

            If unit IsNot Nothing AndAlso unit.Group <> SystemUnit.Group Then
                Dim manager = New ModelManager
                If Not manager.HasSelectGroupCompatibility(SystemUnit.No, SystemUnit.Group, unit.Group) Then
                    ' Any answer other than No accepts the group change.
                    If MessageManager.Show(233, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.No Then
                        ' 比較対照群がないときにセットする
                        Dim checkGroup As Integer = -1
                        ' SystemUnit.Group changes only when a mapped outdoor group is found;
                        ' otherwise the group stays unchanged and the -1 default is discarded.
                        If manager.TryGetOutdoorGroup(SystemUnit.No, unit.Group, checkGroup) Then
                            SystemUnit.Group = checkGroup
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The file path is built from the application directory plus the connected equipment's
    ''' indication file name, then localized; the loaded collection replaces any earlier one.
    ''' </summary>
    Private Sub LoadIntication()
        Dim connected = GetConnectedEquipment()

        ' インジケーション取得
        Dim indicationFile = LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), connected.Indication))
        Dim indicationManager = New IndicationManager()
        _indicationCollection = indicationManager.Read(indicationFile, True)
    End Sub

    Private Sub LoadTranslateTable()
        Dim connected = GetConnectedEquipment()

        ' 変換テーブル読み込み
        Dim translateFile = LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), connected.Translate))
        Dim translater = New KeyValueManager()
        translater.Load(translateFile)
        _analyzer.KeyValueManager = translater
    End Sub

    ''' <summary>
    ''' A default setting with one GraphSettingItem is added only when GraphSettings reports no
    ''' current setting after switching to the connected unit's number.
    ''' </summary>
    Private Sub SetCurrentGraphSetting()
        Dim connected = GetConnectedEquipment()

        ' デフォルトのグラフ設定
        GraphSettings.CurrentUnitNo = connected.No
        If GraphSettings.CurrentSetting Is Nothing Then
            Dim setting = New GraphSettingEntity(connected.No)
            setting.Items.Add(New GraphSettingItem())
            GraphSettings.Settings.Add(setting)
        End If
    End Sub

    ''' <summary>
    ''' The map is rebuilt from scratch each call, using only Monitor items in the "BaseData" group;
    ''' items are keyed by Name, so several items can share a key.
    ''' </summary>
    Private Sub SetStatusItem()
        ' データベースから項目ロード
        _statusMap = New IndicationMultiMap()
        For Each item In _indicationCollection.GetIndicationCollection(IndicationGroup.Monitor, "BaseData")
            _statusMap.Add(item.Name, item)
        Next
    End Sub

    ''' <summary>
    ''' Each item is routed by a case-insensitive prefix of its Title, and the first match wins;
    ''' titles matching no prefix go to SetValue. Order is 1-based, so Order 3 writes unit index 2.
    ''' Only the first element of the array returned by Analyze is stored. This is called from both
    ''' the UI thread and the polling thread.
    ''' </summary>
    Protected Sub SetStatusValue()
        For Each key In _statusMap.Keys
            For Each currentIndication As IndicationItem In _statusMap(key)
                If currentIndication.Title.ToLower.StartsWith("outdoor") Then
                    _unitStatus.SetOutdoorValue(currentIndication.Order - 1, currentIndication.Name, DirectCast(_analyzer.Analyze(currentIndication.Address, currentIndication.Type, currentIndication.SubParameter), Object())(0))
                ElseIf currentIndication.Title.ToLower.StartsWith("indoor") Then
                    _unitStatus.SetIndoorValue(currentIndication.Order - 1, currentIndication.Name, DirectCast(_analyzer.Analyze(currentIndication.Address, currentIndication.Type, currentIndication.SubParameter), Object())(0))
                ElseIf currentIndication.Title.ToLower.StartsWith("refrigerant") Then
                    _unitStatus.SetRefrigerantValues(currentIndication.Name, DirectCast(_analyzer.Analyze(currentIndication.Address, currentIndication.Type, currentIndication.SubParameter), Object())(0))
                ElseIf currentIndication.Title.ToLowerInvariant.StartsWith("systemcontrol") Then
                    _unitStatus.SetSystemControlValues(currentIndication.Name, DirectCast(Analyzer.Analyze(currentIndication.Address, currentIndication.Type, currentIndication.SubParameter), Object())(0))
                Else
                    _unitStatus.SetValue(currentIndication.Name, DirectCast(_analyzer.Analyze(currentIndication.Address, currentIndication.Type, currentIndication.SubParameter), Object())(0))
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reached on the UI thread, either directly or via Invoke from the polling loop.
    ''' </summary>
    Private Sub ChangeStatusComment()
        ' UIの更新
        ChangeSaveStatus()
        ChangeDriveComment()
    End Sub
    ''' <summary>
    ''' Empty hook for derived forms to show saving state; the same holds for ChangeDriveComment
    ''' below.
    ''' </summary>
    Protected Overridable Sub ChangeSaveStatus()
    End Sub
    Protected Overridable Sub ChangeDriveComment()
    End Sub

    ''' <summary>
    ''' When called off the UI thread, the method calls itself again through Invoke, which waits for
    ''' the UI thread, so subscribers always run on the UI thread; OnRenewalConfirmed and
    ''' OnRenewalChanged follow the same pattern.
    ''' </summary>
    Protected Sub OnRenewalConfirming(e As EventArgs)
        If Me.InvokeRequired Then
            Invoke(New Action(Of EventArgs)(AddressOf OnRenewalConfirming), e)
            Return
        End If
        RaiseEvent RenewalConfirming(Me, e)
    End Sub

    Protected Sub OnRenewalConfirmed(e As EventArgs)
        If Me.InvokeRequired Then
            Invoke(New Action(Of EventArgs)(AddressOf OnRenewalConfirmed), e)
            Return
        End If
        RaiseEvent RenewalConfirmed(Me, e)
    End Sub

    Protected Sub OnRenewalChanged(e As EventArgs)
        If Me.InvokeRequired Then
            Invoke(New Action(Of EventArgs)(AddressOf OnRenewalChanged), e)
            Return
        End If
        RaiseEvent RenewalChanged(Me, e)
    End Sub

#End Region

End Class
