' Runs one collection in a modal progress dialog and saves the result to FilePath; the collection
' is either EEPROM contents or product measurement data. Callers set CollectMode, FilePath,
' UartController and Scrutineer before Initialize runs, because Initialize builds the collector
' from them, wires its events and starts it at once. Collector events drive the progress bar and
' _currentStatusMessage, which ProgressTimer animates with trailing dots after the form is shown.
' Completion, abort and fault each set _collectFinished and a DialogResult, and only then can the
' form close; before that, closing becomes a stop request.
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Measurement
Imports VALRIVIA.Framework.UI.Forms.Control

Public Class EepromProgressDialog
    Inherits BaseWindow

    ''' <summary>
    ''' EEPROM Or 実測データ 情報記録のコントローラー。
    ''' </summary>
    Dim _eepromController As AbstractCollector

    ''' <summary>
    ''' ステータスバーに表示する文字列。
    ''' </summary>
    Dim _currentStatusMessage As String

    ''' <summary>
    ''' 情報取得が完了・中断・異常終了したかどうか。
    ''' </summary>
    Dim _collectFinished As Boolean

    ''' <summary>
    ''' 情報取得の操作モード。
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public Property CollectMode As CollectMode

    ''' <summary>
    ''' 画面に表示する情報取得のテキスト。
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property CollectTarget As String
        Get
            ' Any other mode yields an empty string, so the window title and status messages then
            ' carry no target text.
            Select Case CollectMode
                Case CollectMode.Eeprom
                    Return MessageManager.GetMessage(4204)
                Case CollectMode.Product
                    Return MessageManager.GetMessage(4205)
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' 進捗・完了メッセージに使用するオフセット。
    ''' 実測の場合 CollectStatus(中継基板を含む)のアドレスを使用
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Private ReadOnly Property ProgressOffset As Integer
        Get
            ' Added to the block numbers in BlockReceiving. In Eeprom mode, CurrentBlock 0 and
            ' LastBlock 15 are shown as 1 and 16. In other modes the numbers pass through
            ' unchanged.
            Select Case CollectMode
                Case CollectMode.Eeprom
                    Return 1
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    ''' <summary>
    ''' 記録するファイルパス。
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public Property FilePath As String

    ''' <summary>
    ''' 記録モードに対応するUARTのコントローラー。
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public Property UartController As UartController

    ''' <summary>
    ''' 記録モードに対応するは実測データコントローラー。
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public Property Scrutineer As AbstractScrutineer

    Private Sub EepromProgressDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' The timer starts on Shown rather than in Initialize, so the dot animation begins only
        ' once the form is visible.
        ProgressTimer.Start() '進捗文字列をスタート。

    End Sub

    Private Sub CancelActionButton_Click(sender As Object, e As EventArgs) Handles CancelActionButton.Click

        ' This only requests the stop. The dialog stays open until the collector reports Aborted,
        ' whose handler sets DialogResult.
        _eepromController.Stop()

    End Sub

    Private Sub EepromProgressDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' While collecting, closing behaves like the cancel button; the dialog closes on Aborted.
        If Not _collectFinished AndAlso _eepromController IsNot Nothing Then
            e.Cancel = True
            _eepromController.Stop()
        End If

    End Sub

    Private Sub ProgressTimer_Tick(sender As Object, e As EventArgs) Handles ProgressTimer.Tick

        Try
            ' The timer is stopped while the label is rewritten and restarted in Finally, so it
            ' keeps ticking even after the early Return for an empty status.
            ProgressTimer.Stop() '処理進行中のステータス変更停止。

            Dim status = _currentStatusMessage

            If String.IsNullOrEmpty(status) Then
                Return
            End If

            ' Counts the dots at the end of the label by reading its characters backwards until a
            ' non-dot.
            Dim tail = MessageToolStripStatusLabel.Text.Reverse.TakeWhile(Function(c) c = "."c).ToArray

            ' The dots cycle 1, 2, 3, then none. With status S, the label "S..." has a tail of 3
            ' and resets to "S", while "S." becomes "S..".
            If tail.Length = 3 Then
                MessageToolStripStatusLabel.Text = status

            Else
                MessageToolStripStatusLabel.Text = status + New String("."c, tail.Length + 1)
            End If

        Finally

            ProgressTimer.Start() '処理進行中のステータス再開。
        End Try

    End Sub

    ''' <summary>
    ''' 初期処理。コントローラーへの代入とイベントのバインドを行う。
    ''' </summary>
    Protected Overrides Sub Initialize()

        MyBase.Initialize()

        Text = MessageManager.GetMessage(4203, CollectTarget)

        ' The factory picks the collector for CollectMode from the UART controller, the scrutineer
        ' and the connected equipment. Settings are copied from Parameter before Start, which is
        ' the last step here.
        Me._eepromController = CollectorFactory.Create(CollectMode, UartController, Scrutineer, Parameter.GetConnectedEquipment())
        ' The handlers below write to controls directly, and the form is passed as the collector's
        ' SynchronizingObject.
        Me._eepromController.SynchronizingObject = Me
        Me._eepromController.RecordSetting = Parameter.RecordSetting
        Me._eepromController.SerialSetting = Parameter.SerialSetting

        AddHandler Me._eepromController.ProgressChanged, Sub(s, e)

                                                             ExecuteProgressBar.Value = e.Percentage

                                                         End Sub

        AddHandler Me._eepromController.BlockReceiving, Sub(s, e)

                                                            'ブロック受信処理中のステータス設定
                                                            _currentStatusMessage = MessageManager.GetMessage(4202, CollectTarget, e.CurrentBlock + ProgressOffset, e.LastBlock + ProgressOffset)

                                                        End Sub

        AddHandler Me._eepromController.RecoverCompleted, Sub(s, e)

                                                              ' _collectFinished must be set before DialogResult
                                                              ' changes. Setting DialogResult closes the modal
                                                              ' form, and FormClosing would otherwise cancel the
                                                              ' close and call Stop. The file is written first, so
                                                              ' OK is returned only after the write returns.
                                                              _collectFinished = True
                                                              ProgressTimer.Stop()
                                                              e.CollectData.Write(FilePath, Parameter)
                                                              DialogResult = DialogResult.OK

                                                          End Sub

        AddHandler Me._eepromController.ProcessStateChanged, Sub(s, e)

                                                                 Select Case e.State

                                                                     Case ProcessState.Running

                                                                         _currentStatusMessage = MessageManager.GetMessage(4201, CollectTarget)

                                                                     Case ProcessState.Aborted

                                                                         ' Set before DialogResult for the same reason as on
                                                                         ' completion. A stop from the cancel button or the
                                                                         ' close box ends up closing the dialog here.
                                                                         _collectFinished = True
                                                                         ProgressTimer.Stop()
                                                                         Me.DialogResult = DialogResult.Cancel

                                                                     Case ProcessState.Fault

                                                                         _collectFinished = True
                                                                         ProgressTimer.Stop()
                                                                         ' The exception is shown while the dialog is still
                                                                         ' open; the dialog then closes as cancelled, the
                                                                         ' same result as an abort.
                                                                         ShowException(e.Exception)
                                                                         Me.DialogResult = DialogResult.Cancel

                                                                 End Select

                                                             End Sub

        ' Start runs last, so no event can arrive before every handler is attached.
        Me._eepromController.Start()

    End Sub


End Class
