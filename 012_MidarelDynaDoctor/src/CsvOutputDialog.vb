Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Presenter
Imports Midarel.DynaDoctor.ViewModels

''' <summary>
''' CSV出力画面(出力処理は CsvOutputPresenter が行います)
''' </summary>
Partial Public NotInheritable Class CsvOutputDialog
    Implements Views.IMainView

    ''' <summary>CSV出力画面のViewModel</summary>
    Private _context As CsvOutputViewModel
    ''' <summary>CSV出力画面のプレゼンター</summary>
    Private _presenter As CsvOutputPresenter

    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要。
        InitializeComponent()

    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' The view model starts with no folder, so output stays disabled until one is chosen.
        _context = New CsvOutputViewModel(Me.Parameter)
        ' The presenter is given this form as its view, so it calls back ConfirmExecute and the
        ' StateChanged and ProgressChanged methods below. It gets the same _context instance the
        ' buttons read, so it must be created after it.
        _presenter = New CsvOutputPresenter(Me, _context, Me.Parameter)
        ' Enables Reference and Close, while Output also needs _context.CanOutput.
        SetControlEnabled(True)
        SetOwnerCenterPosition()
    End Sub

#Region " User Operation "
    Private Sub ReferenceButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReferenceButton.Click
        Try
            Using dialog As New FolderBrowserDialog
                ' Cancel returns inside the Using block, which still disposes the dialog and
                ' leaves the path and the text box unchanged.
                If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
                _context.CsvOutputPath = dialog.SelectedPath
            End Using
            ' The text box mirrors the view model. Re-running SetControlEnabled checks CanOutput
            ' again, so the chosen folder can enable Output.
            Me.OutputPathTextBox.Text = _context.CsvOutputPath
            SetControlEnabled(True)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub OutputButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OutputButton.Click
        Try
            ' The presenter asks ConfirmExecute first and then converts on a worker thread.
            _presenter.Output()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub SetControlEnabled(ByVal enabled As Boolean)
        Me.ReferenceButton.Enabled = enabled
        Me.CloseActionButton.Enabled = enabled
        ' Output needs both conditions: for example enabled = True with no usable path still
        ' leaves it disabled, while enabled = False disables it whatever CanOutput says.
        Me.OutputButton.Enabled = enabled AndAlso _context.CanOutput
    End Sub
#End Region

#Region " IMainView "
    ''' <summary>出力の実行を確認します。</summary>
    Public Function ConfirmExecute() As Boolean Implements Views.IMainView.ConfirmExecute
        ' Only Yes returns True; No or closing the box returns False.
        Return MessageBox.Show(Me, Me.MessageManager.GetMessage(3702), Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    ''' <summary>出力コントローラの作成状態を表示します。</summary>
    Public Sub BuildStateChanged(ByVal state As ProcessState) Implements Views.IMainView.BuildStateChanged
        ' The presenter may report from its worker thread. Invoke runs this same method again on
        ' the UI thread and waits for it, so the controls are only touched there.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() BuildStateChanged(state)))
            Return
        End If

        ' Start disables all three buttons for the whole run; other states passed here change
        ' nothing.
        Select Case state
            Case ProcessState.Start
                SetControlEnabled(False)
                Me.StatusLabel.Text = Me.MessageManager.GetMessage(214)
            Case ProcessState.Aborted
                ' Nothing was output; the settings can be changed and the output tried again.
                SetControlEnabled(True)
                Me.StatusLabel.Text = String.Empty
                MessageBox.Show(Me, Me.MessageManager.GetMessage(3705), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>出力の状態を表示します。</summary>
    Public Sub ConvertStateChanged(ByVal state As ProcessState, ByVal destination As String, ByVal exception As Exception) Implements Views.IMainView.ConvertStateChanged
        ' Same marshalling as BuildStateChanged, as the conversion runs on a worker thread.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() ConvertStateChanged(state, destination, exception)))
            Return
        End If

        Select Case state
            ' While converting, the status label shows the destination currently being written.
            Case ProcessState.Processing
                Me.StatusLabel.Text = destination
            Case ProcessState.Ended
                ' Ended and Abort both re-enable the buttons and clear the status, so a new output
                ' can be started.
                SetControlEnabled(True)
                Me.StatusLabel.Text = String.Empty
                MessageBox.Show(Me, Me.MessageManager.GetMessage(3703), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case ProcessState.Abort
                ' The files already written stay; the error of the file that failed is shown.
                SetControlEnabled(True)
                Me.StatusLabel.Text = String.Empty
                ' Without an exception a general error message is shown; otherwise the exception
                ' itself is reported.
                If exception Is Nothing Then
                    MessageBox.Show(Me, Me.MessageManager.GetMessage(3704), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ShowException(exception)
                End If
        End Select
    End Sub

    ''' <summary>ファイル内のデータの進捗を表示します。</summary>
    Public Sub DataProgressChanged(ByVal percentage As Integer, ByVal message As String) Implements Views.IMainView.DataProgressChanged
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() DataProgressChanged(percentage, message)))
            Return
        End If
        ' ProgressBar.Value throws outside its range, so the value is clamped: 130 becomes 100 and
        ' -5 becomes 0.
        Me.DataProgressBar.Value = Math.Max(0, Math.Min(100, percentage))
    End Sub

    ''' <summary>ファイル単位の進捗を表示します。</summary>
    Public Sub FileProgressChanged(ByVal percentage As Integer, ByVal message As String) Implements Views.IMainView.FileProgressChanged
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() FileProgressChanged(percentage, message)))
            Return
        End If
        ' Clamped the same way as the data bar, for example 101 shows as 100.
        Me.FileProgressBar.Value = Math.Max(0, Math.Min(100, percentage))
    End Sub
#End Region

End Class
