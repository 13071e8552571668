' Lets the user edit outdoor and indoor unit transfer tables, load and save them as files, and
' send them through the serial controller's send queue either once or repeatedly. Initialize ties
' the two editors to their sheets, builds a TransferPreserver for the connected equipment, points
' it at the controller's queue and registers this window as its data source. The preserver reads
' the tables back through GetData, which moves the call onto the UI thread when needed. Start and
' stop handlers switch the menu and toolbar state and the progress timer, and the preserver's
' StopPreserving event restores the idle state.
Option Strict On
Option Explicit On
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.Manager
Imports System.IO
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Measurement
Imports VALRIVIA.Framework.Util

''' <summary>送信用の制御画面です。</summary>
Public Class TransferWindow
    Inherits BaseWindow
    Implements ITransferDataSource

#Region "フィールド"

    ''' <summary>室外機テーブル操作オブジェクト</summary>
    Private _outdoorEditor As OutdoorTransferEditor

    ''' <summary>室内機テーブル操作オブジェクト</summary>
    Private _indoorEditor As IndoorTransferEditor

    ''' <summary>通信制御オブジェクト</summary>
    Private _controller As UartController

    ''' <summary>送信データ生成オブジェクト</summary>
    Private _preserver As TransferPreserver

    ''' <summary>更新通知オブジェクト</summary>
    Private _notifier As HistoryUpdateNotifier

    ''' <summary>履歴記録オブジェクト</summary>
    Private _recorder As HistoryRecorder

    Private _threadDraw As Threading.Thread

    ''' <summary>
    ''' Kept so that only one history window exists at a time; it is rebuilt once the user has
    ''' closed and disposed it.
    ''' </summary>
    Private _historyWindows As TransferHistoryWindow

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' Builds only the designer controls and leaves _controller as Nothing, while Initialize reads
    ''' the controller's send queue, so the controller must be set before Initialize runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 初期化処理を行います。
    ''' </summary>
    ''' <param name="controller">シリアルコントローラ</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal controller As UartController)
        ' Chains to the designer constructor so the controls exist before the controller is
        ' stored.
        Me.New()

        _controller = controller
    End Sub

#End Region

#Region "イベント"

    Private Sub TransferWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The close is cancelled unless the user answers Yes to message 3903; No or dismissing the
        ' box keeps the window open.
        e.Cancel = MessageManager.Show(3903, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub TransferWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Passes True as the clear flag to the preserver and halts the progress animation once the
        ' window is gone.
        StopTransmission(True)
    End Sub

    ''' <summary>
    ''' 室内／室外機データを開く操作を行います。
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub FileOpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileOpenToolStripMenuItem.Click
        OpenFile()
    End Sub

    ''' <summary>
    '''  室内／室外機データを保存する操作を行います。
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub FileSaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSaveToolStripMenuItem.Click
        SaveFile()
    End Sub

    ''' <summary>
    ''' ウィンドウを閉じる操作を行います。
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub FileCloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileCloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    '''  接続している室内、室外機へ一括送信処理を実行します。
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub ToolTransmissionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolTransmissionToolStripMenuItem.Click
        ' Start controls are disabled before a single send begins (repeat False), so no second
        ' start can be issued until Stop or the StopPreserving event re-enables them.
        ChangeTransferControlEnabled(True)
        StartTransmission(False)
    End Sub

    ''' <summary>
    ''' 接続している室内、室外機へ自動送信処理を開始します。
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub ToolStartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStartToolStripMenuItem.Click
        ' Same as the single send but with repeat True, so the preserver keeps sending until
        ' stopped.
        ChangeTransferControlEnabled(True)
        StartTransmission(True)
    End Sub

    ''' <summary>
    ''' 接続している室内、室外機へ自動送信処理を終了します。
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub ToolStopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStopToolStripMenuItem.Click
        ChangeTransferControlEnabled(False)
        ' The controls are reset first, then the preserver is stopped with the clear flag set.
        StopTransmission(True)
    End Sub

    Private Sub ViewHistoryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewHistoryToolStripMenuItem.Click
        ' A new window is built only if none exists or the previous one was disposed; it needs
        ' _recorder, so Initialize must have run.
        If _historyWindows Is Nothing OrElse _historyWindows.IsDisposed Then
            ' 画面生成
            _historyWindows = New TransferHistoryWindow
            ' 検出器パラメータ設定
            _historyWindows.Parameter = Me.Parameter
            ' 履歴パス設定
            _historyWindows.HistoryFilePath = _recorder.FilePath
            ' モードの設定
            _historyWindows.BrowseMode = HistoryBrowseMode.All
            ' 更新通知オブジェクトの設定
            _historyWindows.UpdateNotifier = _notifier
            ' 所有権を設定
            _historyWindows.Owner = Me
            ' 画面を表示
            _historyWindows.Show()
        End If
        ' アクティブにする
        _historyWindows.Activate()
    End Sub

    ''' <summary>
    ''' バージョン情報を表示します。
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub HelpAboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpAboutToolStripMenuItem.Click
        ' Using disposes the modal dialog once it returns.
        Using window As New SplashWindow
            window.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Each toolbar button forwards to its menu handler, so both routes share one code path.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripButton.Click
        FileOpenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripButton.Click
        FileSaveToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub TransmissionToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TransmissionToolStripButton.Click
        ToolTransmissionToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub StartToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StartToolStripButton.Click
        ToolStartToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub StopToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StopToolStripButton.Click
        ToolStopToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub HistoryToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HistoryToolStripButton.Click
        ViewHistoryToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub CloseToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseToolStripButton.Click
        FileCloseToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub Preserver_StopPreserving(ByVal sender As System.Object, ByVal e As Midarel.DynaDoctor.Measurement.StopPreservingEventArgs)
        ' The preserver may raise this from another thread; Invoke re-enters the method
        ' synchronously on the UI thread, and Exit Sub stops the original call from touching
        ' controls.
        If Me.InvokeRequired Then
            Me.Invoke(New EventHandler(Of StopPreservingEventArgs)(AddressOf Preserver_StopPreserving), sender, e)
            Exit Sub
        End If

        ' The clear flag chosen by the preserver is passed straight through to Stop.
        StopTransmission(e.ClearRequired)
        ChangeTransferControlEnabled(False)
    End Sub

    ''' <summary>
    ''' Animates the status text: empty text becomes message 3901, then each tick adds a dot until
    ''' three trailing dots are present, which are then removed. For a text X the sequence is X, X.,
    ''' X.., X..., X.
    ''' </summary>
    Private Sub ProgressTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressTimer.Tick
        Try
            ' The timer is paused while the label is updated and restarted in Finally, so an
            ' exception in the update does not leave the animation halted.
            ProgressTimer.Stop()
            If String.IsNullOrEmpty(MessageToolStripStatusLabel.Text) Then
                MessageToolStripStatusLabel.Text = MessageManager.GetMessage(3901)
            Else
                ' Reversing the text and taking dots while they last counts the trailing dots;
                ' only a count of exactly three triggers the strip.
                If MessageToolStripStatusLabel.Text.Reverse.TakeWhile(Function(c) c = "."c).ToArray().Length = 3 Then
                    MessageToolStripStatusLabel.Text = MessageToolStripStatusLabel.Text.Substring(0, MessageToolStripStatusLabel.Text.Length - 3)
                Else
                    MessageToolStripStatusLabel.Text &= "."
                End If
            End If
        Finally
            ProgressTimer.Start()
        End Try
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>画面を初期化します</summary>
    Protected Overrides Sub Initialize()
        ' The base initialization runs first, before Parameter is read below.
        MyBase.Initialize()

        ' シートの設定処理クラスを生成
        _outdoorEditor = New OutdoorTransferEditor(OutdoorTransferSheet, Parameter)
        ' Each editor sets up its sheet items before any data is loaded into it.
        _outdoorEditor.SetItem()
        _indoorEditor = New IndoorTransferEditor(IndoorTransferSheet, Parameter)
        _indoorEditor.SetItem()

        ' 送信オブジェクトの生成
        Dim equipment As ConnectableEquipmentEntity = Parameter.GetConnectedEquipment()
        ' The same equipment object is given to both the engine and the preserver.
        _preserver = New TransferPreserver(New TransferEngine(equipment), equipment)
        ' The preserver pulls the tables back through this window's GetData.
        _preserver.Source = Me
        ' NumberStyles.None accepts digits only, so a sign, spaces or a missing
        ' TransmissionInterval setting makes Parse throw.
        _preserver.Interval = Integer.Parse(AppUtils.GetAppSetting("TransmissionInterval"), System.Globalization.NumberStyles.None, System.Globalization.CultureInfo.InvariantCulture)
        ' Sent data goes into the controller's queue, which requires a non-Nothing controller.
        _preserver.Queue = _controller.SendDataQueue
        AddHandler _preserver.StopPreserving, AddressOf Preserver_StopPreserving

        ' 履歴記録オブジェクトの生成
        Dim historyPath As String = Path.Combine(AppUtils.GetAppPath, Parameter.GetConnectedEquipment.TransferInput)
        ' The history path is the application folder combined with the equipment's TransferInput;
        ' the recorder built on this notifier supplies the path later shown in the history window.
        _notifier = New HistoryUpdateNotifier(_preserver, historyPath)
        _recorder = New HistoryRecorder(_notifier)

        ' UI設定
        ChangeTransferControlEnabled(False)
    End Sub

    ''' <summary>データ取り込み処理を実行します。</summary>
    ''' <returns>処理結果(True:正常終了 False:異常終了)</returns>
    ''' <remarks></remarks>
    Private Function OpenFile() As Boolean
        Using dialog As New OpenFileDialog()
            dialog.Filter = MessageManager.GetMessage(3902)
            ' Cancelling returns False and leaves both editors unchanged.
            If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Return False
            End If

            ' データ読み込み
            Dim data As TransferData = New TransferDataManager().Read(dialog.FileName)

            ' 編集クラスへのデータ設定
            _outdoorEditor.SetData(data.Outdoors)
            ' Errors thrown by Read are not caught here and reach the caller.
            _indoorEditor.SetData(data.Indoors)

            Return True
        End Using
    End Function

    ''' <summary>データ書き込み処理を実行します。</summary>
    ''' <returns>実行結果(True:正常 False:異常)</returns>
    ''' <remarks></remarks>
    Private Function SaveFile() As Boolean
        Using dialog As New SaveFileDialog()
            dialog.Filter = MessageManager.GetMessage(3902)
            ' Cancelling returns False before anything is committed or written.
            If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Return False
            End If

            ' シートデータをコミット
            CommitTransferData()

            ' データの書きこみ
            Dim manager As New TransferDataManager()
            ' The sheets are committed first so that a cell still being edited is part of the
            ' written data.
            manager.Write(dialog.FileName, CreateTransferData())

            Return True
        End Using
    End Function

    ''' <summary>
    ''' 送信制御系コントロールの操作可否を設定します。
    ''' </summary>
    ''' <param name="executing">送信制御操作可否（True:実行中 False:未実行）</param>
    Private Sub ChangeTransferControlEnabled(ByVal executing As Boolean)
        ' executing True disables single and automatic start and enables stop; False does the
        ' reverse, so only one group is usable at a time.
        ToolTransmissionToolStripMenuItem.Enabled = Not executing
        TransmissionToolStripButton.Enabled = Not executing
        ToolStartToolStripMenuItem.Enabled = Not executing
        StartToolStripButton.Enabled = Not executing
        ToolStopToolStripMenuItem.Enabled = executing
        StopToolStripButton.Enabled = executing
    End Sub

    ''' <summary>
    ''' 一括送信処理を開始します。
    ''' </summary>
    ''' <param name="repeatable">自動送信(True)一括送信のみ(False)</param>
    Private Sub StartTransmission(ByVal repeatable As Boolean)
        ' シートデータをコミット
        CommitTransferData()

        ' 送信開始
        _preserver.IsRepeat = repeatable
        ' IsRepeat must be set before Start so the preserver sees the chosen mode.
        _preserver.Start()
        ' The timer drives the dotted progress text in the status bar.
        ProgressTimer.Start()
    End Sub

    ''' <summary>
    ''' 一括／自動送信処理を終了します。
    ''' </summary>
    Private Sub StopTransmission(ByVal clearRequired As Boolean)
        ' 保存停止
        _preserver.Stop(clearRequired)
        ProgressTimer.Stop()
        ' Clearing the text means the next run's first tick starts again from message 3901.
        MessageToolStripStatusLabel.Text = ""
    End Sub

#Region "ITransferDataSource"

    Private Function GetData() As TransferData Implements ITransferDataSource.GetData
        If Me.InvokeRequired Then
            ' BeginInvoke followed by EndInvoke blocks the calling thread until the UI thread has
            ' run GetData, where InvokeRequired is False and the data is built directly.
            Dim async As IAsyncResult = Me.BeginInvoke(New Func(Of TransferData)(AddressOf GetData))
            Return CType(Me.EndInvoke(async), TransferData)
        End If

        Return CreateTransferData()
    End Function

#End Region

    Private Sub CommitTransferData()
        ' データのコミット（入力中データがある可能性があるため）
        OutdoorTransferSheet.KeyAction(GrapeCity.Win.ElTabelleSheet.KeyAction.Commit)
        IndoorTransferSheet.KeyAction(GrapeCity.Win.ElTabelleSheet.KeyAction.Commit)
    End Sub

    Private Function CreateTransferData() As TransferData
        ' Builds a fresh TransferData on every call, with the system unit from Parameter and the
        ' outdoor rows added before the indoor rows.
        Dim data As New TransferData() With _
            {
                .SystemUnit = Me.Parameter.SystemUnit
            }

        ' Entity 作成
        data.Outdoors.AddRange(_outdoorEditor.GetData())
        data.Indoors.AddRange(_indoorEditor.GetData())
        Return data
    End Function

#End Region

End Class
