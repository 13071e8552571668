' Manages the set of graph windows shown in the MDI parent, as a single shared instance created
' through Instance. Show opens at most one window per call, for the first graph setting item that
' no open window already displays, and Update relies on this by closing everything and calling
' Show once per previously open window. Record state and scroll position are stored here and
' pushed to every window in FormCollection, so all windows stay in step. Each window shown by Show
' gets its own copy of the analyzer with a fresh drawing buffer.
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart

Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Measurement

Partial Public Class GraphController
    Inherits FormController

    ''' <summary>
    ''' インスタンス
    ''' </summary>
    Private Shared _instance As GraphController

    ''' <summary>
    ''' 静的プロトコル解析コントローラー
    ''' </summary>
    Public Property Analyzer As IProtocolAnalyzer

    ''' <summary>
    ''' 指示値コレクション
    ''' </summary>
    Public Property IndicationCollection As IndicationCollection

    ''' <summary>
    ''' 自動スクロール中フラグ
    ''' </summary>
    Private _isAutoScroll As Boolean = False
    ''' <summary>
    ''' Plain flag; unlike RecordState and ScrollPosition, changing it is not passed on to the open
    ''' windows.
    ''' </summary>
    Public Property IsAutoScroll As Boolean
        Get
            Return _isAutoScroll
        End Get
        Set(value As Boolean)
            _isAutoScroll = value
        End Set
    End Property

    ''' <summary>
    ''' 操作タイマー
    ''' </summary>
    Private _operationElapsedEventHandler As OperationElapsedEventHandler

    ''' <summary>
    ''' レコーダー
    ''' </summary>
    Public Property Recorder As RecordController

    ''' <summary>
    ''' レコード状態
    ''' </summary>
    Private _recordState As RecordState = RecordState.Stopping
    Public Property RecordState As RecordState
        Get
            Return _recordState
        End Get
        Set
            _recordState = Value
            ' Each open window receives the new state, so a recording change reaches every graph
            ' at once.
            For Each window As GraphWindow In FormCollection
                window.RecordState = Value
            Next
        End Set
    End Property

    ''' <summary>
    ''' スクロールバー位置
    ''' </summary>
    Private _scrollPosition As Integer
    Public Property ScrollPosition As Integer
        Get
            Return _scrollPosition
        End Get
        Set(value As Integer)
            _scrollPosition = value
            ' Keeps every window at the same scroll position; new windows copy it when they are
            ' shown.
            For Each window As GraphWindow In FormCollection
                window.ScrollPosition = value
            Next

        End Set
    End Property

    ''' <summary>
    ''' プロテクトコンストラクタ
    ''' </summary>
    Protected Sub New()
    End Sub

    ''' <summary>
    ''' グラフを初期化する
    ''' </summary>
    ''' <param name="chart">チャート</param>
    ''' <param name="setting">グラフの設定アイテム</param>
    Private Sub InitializeChart(chart As TChart, setting As GraphSettingItem)

        ' Clearing existing series first lets the same chart be initialized again without
        ' duplicate lines.
        chart.Series.RemoveAllSeries()
        chart.Aspect.SmoothingMode = SmoothingMode.HighSpeed
        chart.Aspect.View3D = False
        chart.Panning.Allow = ScrollModes.None

        ' テキスト(コンテクストメニューのタイトルとして利用)
        chart.Text = setting.Name

        chart.Dock = DockStyle.Fill

        ' Automatic scaling is off, so the left axis stays fixed at the configured range whatever
        ' the data is; the offsets of 3 add a small margin at both limits.
        chart.Axes.Left.Automatic = False
        chart.Axes.Left.Maximum = setting.LeftAxis.Maximum
        chart.Axes.Left.Minimum = setting.LeftAxis.Minimum
        chart.Axes.Left.MaximumOffset = 3
        chart.Axes.Left.MinimumOffset = 3

        ' The time axis shows hundredths of a second, e.g. 12:34:56.78.
        chart.Axes.Bottom.Labels.DateTimeFormat = "HH:mm:ss.ff"

    End Sub

#Region "公開メソッド"

    ''' <summary>
    ''' インスタンスを返す
    ''' </summary>
    Public Shared Function Instance() As GraphController
        ' Created lazily on first request; later calls return the same controller until
        ' ClearInstance runs.
        If _instance Is Nothing Then
            _instance = New GraphController
        End If

        Return _instance
    End Function

    ''' <summary>
    ''' インスタンスを破棄する
    ''' </summary>
    Public Shared Sub ClearInstance()
        If _instance IsNot Nothing Then
            ' The controller is closed before the reference is dropped, so the next Instance call
            ' builds a fresh one.
            _instance.Close()
            _instance = Nothing
        End If
    End Sub

    ''' <summary>
    ''' グラフ表示ウィンドウを表示する
    ''' </summary>
    Public Overrides Sub Show()

        For Each settingItem As GraphSettingItem In Parameter.GraphSettingCollection.CurrentSetting.Items

            '' 開いている場合は示さない
            Dim isOpened = False
            For Each openWindow As GraphWindow In FormCollection
                ' Names are compared case-sensitively; an item counts as open only if a window
                ' shows the exact same name.
                If String.Equals(openWindow.GraphSettingItem.Name, settingItem.Name) Then
                    isOpened = True
                End If
            Next

            '' 開いていない場合はフォームを生成して表示
            If Not isOpened Then

                Dim window As GraphWindow = New GraphWindow(Me)
                FormCollection.Add(window)
                window.MdiParent = Me.MdiParent

                '' 新しくプロトコル解析コントローラーを生成
                Dim sourceAnalyzer = DirectCast(Me.Analyzer, ProtocolAnalyzer)
                window.Analyzer =
                    New ProtocolAnalyzer(sourceAnalyzer) With {
                        .DrawingBuffer = New DrawingBuffer(Parameter.RecordSetting.FileType, Parameter.SerialSetting.CommunicationFormat)
                    }

                window.GraphSettingItem = settingItem
                window.IndicationCollection = Me.IndicationCollection
                window.Parameter = Parameter
                window.Recorder = Recorder
                window.ScrollPosition = ScrollPosition

                window.Show()

                ' Leaving after the first new window means each Show call opens at most one
                ' window.
                Exit For

            End If

        Next

    End Sub

    ''' <summary>
    ''' 表示形式を変更する
    ''' </summary>
    ''' <param name="chartCollection">チャートコレクション</param>
    Private Sub ChangeStyle(chartCollection As List(Of TChart))

        '' 新しくフォームを生成
        Dim window As GraphWindow = New GraphWindow(Me)
        FormCollection.Add(window)
        window.MdiParent = Me.MdiParent

        window.IndicationCollection = Me.IndicationCollection
        ' This window shares the controller's own analyzer rather than receiving a copy as in
        ' Show, and no GraphSettingItem is assigned.
        window.Analyzer = Me.Analyzer
        window.Parameter = Parameter
        window.Recorder = Recorder
        window.ScrollPosition = Me.ScrollPosition
        window.Show()

    End Sub

    ''' <summary>
    ''' グラフウィンドウをアップデートする
    ''' </summary>
    Public Sub Update()

        ''クローズ
        Dim count = FormCollection.Count
        ' The count is read before closing, so Update knows how many windows to reopen.
        Me.Close()

        ''構成が全て変わるので、シンプルに再オープン
        For i = 0 To count - 1
            ' Each call opens the next setting item without a window; if the current setting has
            ' fewer items than the count, the extra calls open nothing.
            Me.Show()
        Next

    End Sub

#End Region

End Class
