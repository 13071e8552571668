' A single shared child window shows four grid sheets (control, protection, sensor and indoor)
' filled from the recorder's view buffer through the Analyzer and the shared indication
' collection. Initialize builds the sheets, applies the record's hidden mode and adjusts the
' layout. When an operating mode is set, it draws once for the current scroll position, and
' scrolling while visible draws again. Otherwise it registers with the global timer for
' elapsed-time updates and calls Start, and BackgroundWorkerMethod refreshes every sheet about
' every 200 ms. Closing the window unregisters from the timer under the same operating-mode test.
Imports System.Threading
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Measurement

Public Class GridWindow
    Inherits ChildWindow

#Region "定数"
#End Region

#Region "フィールド"
    ''' <summary>
    ''' The shared instance that GetInstance returns; it is replaced after the form is disposed.
    ''' </summary>
    Private Shared _instance As GridWindow
    Private _operationElapsedEventHandler As OperationElapsedEventHandler
    ''' <summary>
    ''' The four sheet wrappers are created in Initialize; SetGridValue and the hidden-mode handler
    ''' walk them in this order.
    ''' </summary>
    Private _controlSheets As Sheets.GridSheets
    Private _protectionSheets As Sheets.GridSheets
    Private _sensorSheets As Sheets.GridSheets
    Private _indoorSheets As Sheets.GridSheets
#End Region

#Region "プロパティ"
    Public Overrides Property ScrollPosition As Integer
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(ByVal value As Integer)
            MyBase.ScrollPosition = value

            ' Hidden windows skip the redraw; ChangeHistory also does nothing unless the buffer
            ' has entries and the mode is History.
            If Me.Visible Then
                ChangeHistory()
            End If
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Protected, so callers obtain the window through GetInstance.
    ''' </summary>
    Protected Sub New()
        InitializeComponent()  ' この呼び出しはデザイナーで必要です。

    End Sub
#End Region

#Region "イベントハンドラ"
    Private Sub GridWindow_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' The label is visible only when SetAdditionalText found non-empty text for it; a load
            ' failure is traced and the window still shows.
            If OutdoorAdditionLabel.Visible Then
                PositionManager.Load()
            End If

        Catch ex As Exception
            Tracer.Write(ex)
            '通常通り処理を実行

        End Try
    End Sub

    Private Sub GridWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Mirrors Initialize, which registers with the timer only when no operating mode is
            ' set, so there is nothing to remove otherwise.
            If Parameter.RecordEntity.OperatingMode Then Return

            GlobalTimer.Instance().RemoveSynchronizeSetting(Me)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub GridWindow_HiddenModeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HiddenModeChanged
        Try
            ' All sheets enter BeginUpdate before the values are set once for all of them, and
            ' EndUpdate runs only afterwards, so the sheets redraw once.
            Dim sheets() As Sheets.GridSheets = {_controlSheets, _protectionSheets, _sensorSheets, _indoorSheets}
            For Each item As Sheets.GridSheets In sheets
                item.BaseSheets.BeginUpdate()

                item.HiddenMode = Parameter.RecordEntity.HiddenMode
            Next

            '内外機のグリッドは、モード切り替え時に再セットし、状態の違いで選択ができないxlnt防止対応
            SetGridValue()

            For Each item As Sheets.GridSheets In sheets
                item.BaseSheets.EndUpdate()
            Next
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region "メソッド"
    'フォーム経過時間表示通知イベントハンドラ
    Protected Sub Elapsed(ByVal sender As Object, ByVal e As OperationElapsedEventArgs)
        Try
            ' Total hours are shown, so 1 day 2:03:04 shows as "26:03:04".
            ElapsedTimeLabel.Text = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(e.Elapsed.TotalHours)), _
                                                                          e.Elapsed.Minutes, _
                                                                          e.Elapsed.Seconds)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Public Shared Function GetInstance() As GridWindow
        ' A closed, disposed window is replaced, so reopening builds a fresh form.
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New GridWindow()
        End If

        Return _instance
    End Function

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        _controlSheets = New Sheets.GridSheets(ControlSheet, Analyzer) With {.Section = "Control"}
        _controlSheets.SetItem(IndicationCollection)
        _controlSheets.HiddenTarget = HiddenTarget.Both
        _controlSheets.HiddenMode = Parameter.RecordEntity.HiddenMode

        _protectionSheets = New Sheets.GridSheets(ProtectionSheet, Analyzer) With {.Section = "Protection"}
        _protectionSheets.SetItem(IndicationCollection)
        _protectionSheets.HiddenTarget = HiddenTarget.Both
        _protectionSheets.HiddenMode = Parameter.RecordEntity.HiddenMode

        _sensorSheets = New Sheets.GridSheets(SensorSheet, Analyzer) With {.Section = "Sensor"}
        _sensorSheets.SetItem(IndicationCollection)
        _sensorSheets.HiddenTarget = HiddenTarget.Both
        _sensorSheets.HiddenMode = Parameter.RecordEntity.HiddenMode

        _indoorSheets = New Sheets.GridSheets(IndoorSheet, Analyzer) With {.Section = "Indoor"}
        _indoorSheets.SetItem(IndicationCollection)
        _indoorSheets.HiddenTarget = HiddenTarget.Both
        _indoorSheets.HiddenMode = Parameter.RecordEntity.HiddenMode

        '表示項目がないコントロールをキャプチャーエリアから除去
        ChangeDisplayControls()

        ' With an operating mode set, the grid is drawn once for the scroll position, and neither
        ' the timer registration nor Start runs.
        If Parameter.RecordEntity.OperatingMode Then
            ChangeHistory()
            Return
        End If

        _operationElapsedEventHandler = New OperationElapsedEventHandler(AddressOf Me.Elapsed)
        ' The timer then calls Elapsed, which writes the total elapsed time into ElapsedTimeLabel.
        GlobalTimer.Instance().AddSynchronizeSetting(Me, _operationElapsedEventHandler)

        Start()
    End Sub

    Protected Overrides Sub BackgroundWorkerMethod()
        Do
            Try
                ' The sleep comes first, so a stop request is seen within about one 200 ms pass;
                ' Continue Do still reaches the Loop Until test.
                Thread.Sleep(200)

                If Recorder.ViewBuffer.MostRecently Is Nothing Then
                    Continue Do
                End If

                SetGridValue()

            Catch ex As ThreadAbortException
                ' An aborted thread ends the loop quietly, while any other exception is rethrown
                ' out of the worker.
                Exit Do
                '通常通り処理を実行

            Catch ex As Exception
                Throw

            End Try
        Loop Until ThreadStopWaiting
    End Sub

    Protected Overrides Sub ChangeHistory()
        ' Both guards keep a live window's elapsed-time label from being overwritten by a history
        ' time.
        If Recorder.ViewBuffer.Count = 0 Then
            Return
        End If

        If Parameter.RecordEntity.OperatingMode <> OperatingMode.History Then
            Return
        End If

        ' In history mode the label shows the recorded time at the scroll position instead of an
        ' elapsed time.
        ElapsedTimeLabel.Text = GetHistoryTime(ScrollPosition)
        SetGridValue()
    End Sub

    Private Sub SetGridValue()
        ' Built on each call, so it holds the sheets of the latest Initialize, which must have run
        ' before anything calls this.
        Dim sheets() As Sheets.GridSheets = {_controlSheets, _protectionSheets, _sensorSheets, _indoorSheets}
        For Each item As Sheets.GridSheets In sheets
            item.SetValue()
        Next
    End Sub

    Private Sub ChangeDisplayControls()
        Dim attribute As EquipmentExpansionAttribute = Parameter.SystemUnitEquipment.ExpansionAttribute

        ' For outdoor-only equipment, the outdoor box takes the indoor caption and is moved from
        ' the split container onto the form, and the form shrinks by the indoor box height.
        If (attribute.HasFlag(EquipmentExpansionAttribute.OutdoorOnly)) Then
            OutdoorGroupBox.Text = IndoorGroupBox.Text

            IndoorGroupBox.Visible = False
            Me.Controls.Remove(SplitContainer1)
            Me.Controls.Add(OutdoorGroupBox)
            Me.Height -= IndoorGroupBox.Height   'Offへの応急処置
        End If

        SetAdditionalText()
    End Sub

    Private Sub SetAdditionalText()
        ' An empty list leaves both addition labels as designed.
        Dim items As List(Of Entity.IndicationItem) = IndicationCollection.GetIndicationCollection(IndicationGroup.Other, "AdditionText")
        If items.IsEmpty Then Return

        SetAdditionalText(OutdoorAdditionLabel, items)
        SetAdditionalText(IndoorAdditionLabel, items)
    End Sub

    Private Sub SetAdditionalText(ByVal target As Label, ByVal source As List(Of Entity.IndicationItem))
        ' Items are matched to the label by control name, ignoring case, and only items with at
        ' least one sub-parameter count.
        Dim item As Entity.IndicationItem = source.FirstOrDefault(Function(x) target.Name.Equals(x.Name, StringComparison.OrdinalIgnoreCase) AndAlso x.SubParameter.Any)
        If item Is Nothing Then Return

        target.Text = item.SubParameter.First
        ' An empty first sub-parameter hides the label.
        target.Visible = Not String.IsNullOrEmpty(target.Text)

        ' The point's values act as a size, and only positive ones apply: Point (120, 0) sets the
        ' width to 120 and keeps the height.
        target.Width = If(item.Point.X > 0, item.Point.X, target.Width)
        target.Height = If(item.Point.Y > 0, item.Point.Y, target.Height)
    End Sub
#End Region

End Class
