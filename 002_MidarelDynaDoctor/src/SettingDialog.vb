' A settings dialog that loads serial-port and recording parameters from Me.Parameter into its
' controls, tracks whether the user has changed any of them, and writes the values back on save.
' Initialize fills the controls and then clears the edited flag. Each control's change handler
' sets IsEdited, which enables the Save menu item, and that item's EnabledChanged handler copies
' the state onto the Save toolbar button. Saving always runs Check before Execute, so invalid
' input throws ApplicationException before any parameter is written. Closing with unsaved changes
' asks Yes/No/Cancel, and Yes takes the same Check-then-Execute path.
Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Util
Imports VALRIVIA.Framework.Device.Serial
Imports VALRIVIA.Framework.UI.Forms.Control

Public Class SettingDialog

#Region " フィールド "

    ''' <summary>内容の変更の有無</summary>
    ''' <remarks>内容を変更した場合にTrueがセットされます。</remarks>
    Private _isEdited As Boolean = False

    ''' <summary>
    ''' 内容の変更の有無を取得または設定します。
    ''' </summary>
    ''' <remarks>取得時は、変更が行われたことを表します。</remarks>
    Public Property IsEdited() As Boolean
        Get
            Return _isEdited
        End Get
        Set(ByVal value As Boolean)
            _isEdited = value
            ' Changing Enabled raises FileSaveToolStripMenuItem_EnabledChanged, so the Save
            ' toolbar button follows the flag too.
            Me.FileSaveToolStripMenuItem.Enabled = value
        End Set
    End Property

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' <see cref="SettingDialog" /> クラスのインスタンスを生成します。
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
    End Sub

#End Region

#Region " 継承したフォームのイベント "

    ''' <summary>
    ''' ダイアログを閉じる操作が行われた時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    ''' <remarks>変更があった場合は、確認を行います。</remarks>
    Private Sub SettingDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When nothing has been edited, the form closes without a prompt.
        If Me.IsEdited Then
            Try
                ' Cancel keeps the dialog open, No closes it and discards the edits, and Yes saves
                ' before closing.
                Dim result As DialogResult = Me.MessageManager.Show(202, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If result = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    ' Check throws on invalid input, so Execute never writes a partly valid set of
                    ' parameters.
                    Me.Check()
                    Me.Execute()
                End If

            Catch ex As ApplicationException
                ' A validation failure cancels the close, so the user stays on the field that
                ' Check focused.
                Me.ShowApplicationException(ex)
                e.Cancel = True

            Catch ex As Exception
                ' Other errors are shown but leave e.Cancel unset, so the dialog still closes.
                Me.ShowException(ex)
            End Try
        End If
    End Sub

#End Region

#Region " イベント ハンドラ "

    ''' <summary>
    ''' 保存メニューがクリックされた時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    ''' <remarks>
    ''' [保存]ボタンのクリックを発生させます。
    ''' </remarks>
    Private Sub FileSaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSaveToolStripMenuItem.Click
        ' The save logic lives only in the toolbar button's Click handler, and the menu reuses it
        ' through PerformClick.
        Me.SaveToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' 保存メニューの有効無効状態が変わった時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    ''' <remarks>
    ''' [保存]ボタンの有効無効状態に反映します。
    ''' </remarks>
    Private Sub FileSaveToolStripMenuItem_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileSaveToolStripMenuItem.EnabledChanged
        ' This keeps the toolbar button's Enabled state equal to the menu item's, which IsEdited
        ' controls.
        Me.SaveToolStripButton.Enabled = Me.FileSaveToolStripMenuItem.Enabled
    End Sub

    ''' <summary>
    ''' 閉じるメニューがクリックされた時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    ''' <remarks>
    ''' [閉じる]ボタンのクリックを発生させます。
    ''' </remarks>
    Private Sub FileCloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileCloseToolStripMenuItem.Click
        ' Routing through the Close button sends the menu through Me.Close and so through the
        ' FormClosing prompt.
        Me.CloseToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' バージョン情報メニューがクリックされた時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    ''' <remarks>
    ''' バージョン情報ウィンドウを表示します。
    ''' </remarks>
    Private Sub HelpVersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpVersionToolStripMenuItem.Click
        ' Using disposes the window once the modal display returns.
        Using dialog As New SplashWindow
            dialog.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' [保存]ボタンをクリックした時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    ''' <remarks>チェックを行い、正常であればデータの保存処理を行います。</remarks>
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Try
            ' Check runs first so that Execute only sees valid input; after a successful save the
            ' dialog stays open.
            Me.Check()
            Me.Execute()

        Catch ex As ApplicationException
            ' Validation messages go to ShowApplicationException; any other exception goes to
            ' ShowException.
            Me.ShowApplicationException(ex)

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' [閉じる]ボタンをクリックした時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    ''' <remarks>
    ''' <see cref="SettingDialog_FormClosing" /> イベントが発生します。
    ''' </remarks>
    Private Sub CloseToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripButton.Click
        Try
            ' Close raises FormClosing, which may cancel the close when edits are unsaved.
            Me.Close()

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' COMポートが変更された時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub PortComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortComboBox.SelectedIndexChanged
        Me.IsEdited = True
    End Sub

    ''' <summary>
    ''' 前回のフォルダを使用するラジオボタンの選択が変更された時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub PreviousRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousRadioButton.CheckedChanged
        Me.IsEdited = True
        ' Both radio handlers derive the result from SpecifiedRadioButton.Checked, so the folder
        ' controls end up the same whichever handler fires.
        Me.FolderTextBox.Enabled = Me.SpecifiedRadioButton.Checked
        Me.BrowseButton.Enabled = Me.SpecifiedRadioButton.Checked
    End Sub

    ''' <summary>
    ''' 保存先ファイルパスの指定ラジオボタンの選択が変更された時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub SpecifiedRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpecifiedRadioButton.CheckedChanged
        Me.IsEdited = True
        Me.FolderTextBox.Enabled = Me.SpecifiedRadioButton.Checked
        Me.BrowseButton.Enabled = Me.SpecifiedRadioButton.Checked
    End Sub

    ''' <summary>
    ''' フォルダが変更された時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub FolderTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderTextBox.TextChanged
        ' This also fires when BrowseButton_Click writes the selected path into the box.
        Me.IsEdited = True
    End Sub

    ''' <summary>
    ''' 保存間隔が変更された時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub IntervalComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntervalComboBox.SelectedIndexChanged
        Me.IsEdited = True
    End Sub

    ''' <summary>
    ''' 更新周期が変更された時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub CycleComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CycleComboBox.SelectedIndexChanged
        Me.IsEdited = True
    End Sub

    ''' <summary>
    ''' データ保存回数が変更された時に発生します。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    Private Sub FrameCountNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrameCountNumericUpDown.ValueChanged
        Me.IsEdited = True
    End Sub


    ''' <summary>
    ''' フォルダブラウザを表示し、フォルダを選択できるようにします。
    ''' </summary>
    ''' <param name="sender">イベントの発生元。</param>
    ''' <param name="e">イベント引数。</param>
    ''' <remarks>選択されたフォルダをフォルダテキストボックスへ反映します。</remarks>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Using dialog As New System.Windows.Forms.FolderBrowserDialog
            ' Message 3 from MessageManager is the prompt text shown in the folder browser.
            dialog.Description = Me.MessageManager.GetMessage(3)
            ' The browser starts at the current text; on Cancel the text box is left unchanged.
            dialog.SelectedPath = Me.FolderTextBox.Text

            If dialog.ShowDialog(Me) = DialogResult.OK Then
                Me.FolderTextBox.Text = dialog.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' ウィンドウの初期化を行います。
    ''' </summary>
    Protected Overrides Sub Initialize()
        ' The base initialization runs before the controls are filled from Me.Parameter.
        MyBase.Initialize()

        Me.PortComboBox.DisplayMember = "Value"
        Me.PortComboBox.ValueMember = "Key"
        ' GetPorts items must expose Key and Value properties, since SelectedValue returns Key and
        ' the list shows Value.
        Me.PortComboBox.DataSource = SerialUtils.GetPorts
        ' The port whose Key equals the stored PortNo is selected; Check later rejects the dialog
        ' only when SelectedIndex is below zero, for example when the list is empty.
        Me.PortComboBox.SelectedValue = Me.Parameter.SerialSetting.PortNo

        ' The folder text is loaded only for a specified folder; with the previous-folder option
        ' the text box keeps its initial text and the radio handler disables it.
        If Me.Parameter.RecordSetting.UsePreviousFolder Then
            Me.PreviousRadioButton.Checked = True
        Else
            Me.SpecifiedRadioButton.Checked = True
            Me.FolderTextBox.Text = Me.Parameter.RecordSetting.SaveFolder
        End If

        ' Interval and Cycle are stored as enums but the combo values are Integers, so they are
        ' converted here and cast back with DirectCast in Execute.
        Me.IntervalComboBox.SelectedValue = CInt(Me.Parameter.RecordSetting.Interval)
        Me.CycleComboBox.SelectedValue = CInt(Me.Parameter.RecordSetting.Cycle)
        ' NumericUpDown.Value throws ArgumentOutOfRangeException if the stored FrameCount lies
        ' outside the control's Minimum to Maximum range.
        Me.FrameCountNumericUpDown.Value = Me.Parameter.RecordSetting.FrameCount

        ' Filling the controls above raises their change handlers, which set IsEdited; resetting
        ' it here leaves a freshly opened dialog unedited with Save disabled.
        Me.IsEdited = False
    End Sub

    ''' <summary>
    ''' チェックを行います。
    ''' </summary>
    ''' <exception cref="System.ApplicationException">入力された内容が不正な場合に発生します。</exception>
    Private Sub Check()

        'COMポート
        If Me.PortComboBox.SelectedIndex < 0 Then
            ' Focus is moved before throwing, so after the message the user is already on the
            ' field at fault.
            Me.PortComboBox.Focus()
            Throw New ApplicationException(Me.MessageManager.GetMessage(203))
        End If

        'フォルダ
        If Me.SpecifiedRadioButton.Checked AndAlso Not System.IO.Directory.Exists(Me.FolderTextBox.Text) Then
            Me.FolderTextBox.Focus()
            Throw New ApplicationException(Me.MessageManager.GetMessage(201))
        End If

    End Sub

    ''' <summary>
    ''' データの登録、更新処理を行います。
    ''' </summary>
    Private Sub Execute()

        'COMポート
        Me.Parameter.SerialSetting.PortNo = DirectCast(Me.PortComboBox.SelectedValue, Integer)

        'フォルダ
        If Me.PreviousRadioButton.Checked Then
            ' With the previous-folder option, SaveFolder is left at its stored value and is not
            ' overwritten by the text box.
            Me.Parameter.RecordSetting.UsePreviousFolder = True
        Else
            Me.Parameter.RecordSetting.UsePreviousFolder = False
            Me.Parameter.RecordSetting.SaveFolder = Me.FolderTextBox.Text
        End If

        'トリガ設定
        Me.Parameter.RecordSetting.Interval = DirectCast(Me.IntervalComboBox.SelectedValue, Interval)
        Me.Parameter.RecordSetting.Cycle = DirectCast(Me.CycleComboBox.SelectedValue, Cycle)
        ' The decimal Value is converted to Integer for FrameCount.
        Me.Parameter.RecordSetting.FrameCount = CInt(Me.FrameCountNumericUpDown.Value)

        ' Clearing the flag disables both save controls, and a later close will not prompt again.
        Me.IsEdited = False
    End Sub

#End Region


End Class
