' Drives the window where the user picks a record file, an equipment pattern and accessory or
' function equipment on four sheets, and then starts either live measurement or playback of a
' saved file. Initialize loads the project setting: a new one in Measure mode, or the ".cfg" file
' beside the record in View mode. UpdateProject then fills the sheets from that setting. Sheet
' events keep the sheets consistent with each other and draw or remove the matching layouts on the
' diagram through _graphics. The Start button runs Check, then SetParameter (sheets back into
' Parameter), then Start, which builds the recorder, serial controller and scrutineer and hands
' them to MasterWindow. Stop tears that pipeline down when this window becomes visible again in
' Measure mode.
Imports System.ComponentModel
Imports System.IO
Imports VALRIVIA.Framework.UI.Forms.Control
Imports VALRIVIA.Framework.Device.Serial
Imports Midarel.DynaDoctor.Common.Constants
Imports Midarel.DynaDoctor.Common.Message
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Measurement
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports GrapeCity.Win.ElTabelleSheet
Imports Midarel.DynaDoctor.Graphics

''' <summary>
''' Holds the recorder, serial controller and scrutineer that Start creates, so that Stop can find
''' them again later.
''' </summary>
Public Class DeviceWindow

#Region "定数"
    ''' <summary> 図面に設定するキー値 </summary>
    Private ReadOnly ImageKey As String = "Device"
#End Region

#Region "フィールド"
    ''' <summary> 操作可能設定フラグ </summary>
    Private _changeable As Boolean = False

    ''' <summary> 通信制御オブジェクト </summary>
    Private _controller As UartController

    ''' <summary> 編集状態フラグ </summary>
    Private _isEdited As Boolean = False

    ''' <summary> データ記録オブジェクト </summary>
    Private _recorder As RecordController

    ''' <summary> データ判読オブジェクト </summary>
    Private _scrutineer As AbstractScrutineer = New ParallelScrutineer

    ''' <summary> 図面操作オブジェクト </summary>
    Private _graphics As DiagramGraphics

    ''' <summary> 変更前ズーム値 </summary>
    Private _zoomValue As String

    ''' <summary>
    ''' Filled in Initialize with the equipment sheet and the three accessory sheets.
    ''' EquipmentSheet_ValueChanged puts all four into update mode together, because one equipment
    ''' change can rewrite cells on every sheet.
    ''' </summary>
    Private _targetSheets As BaseSheet()

#End Region

#Region "プロパティ"
    ''' <summary> 操作状態プロパティ </summary>
    <Browsable(False)>
    Public Property Changeable() As Boolean
        Get
            Return _changeable
        End Get
        Set
            _changeable = Value
        End Set
    End Property

    ''' <summary> 編集状態プロパティ </summary>
    <Browsable(False)>
    Public Property IsEdited() As Boolean
        Get
            Return _isEdited
        End Get
        Set
            _isEdited = Value
        End Set
    End Property

#End Region

#Region "フォームイベント"
    ''' <summary>
    ''' 画面表示状態変更時発生イベント
    ''' </summary>
    ''' <param name="sender">発生元　DeviceWindow</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub DeviceWindow_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            ' Fires on both show and hide. Only a change to visible while in Measure mode goes on
            ' to Stop; every other case returns at the Else branch.
            Me.Refresh()

            If Me.Visible AndAlso Parameter.RecordSetting.OperatingMode = OperatingMode.Measure Then
            Else
                Return
            End If

            ' Stop checks each pipeline object for Nothing, so this is harmless on the first show
            ' before Start has built anything.
            [Stop]()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' クローズ後に発生
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト DeviceWindow</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>元画面が存在した場合に、元画面を表示状態にする</remarks>
    Private Sub DeviceWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Closing this window brings its owner back into view, if it was opened with one.
            If Me.Owner IsNot Nothing Then
                MyBase.Owner.Show()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region "Menu/ToolBarイベント"

    ''' <summary>
    ''' ファイル閉じるメニュー選択
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト MasterMenuStrip</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub FileCloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileCloseToolStripMenuItem.Click
        ' The menu items only click the matching toolbar buttons, so each action's logic lives in
        ' one handler.
        Me.CloseToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' ツールスタートメニュー選択
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト MasterMenuStrip</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub ToolStartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStartToolStripMenuItem.Click
        ' Same as the menu item above: the start logic, including its checks and error handling,
        ' stays in StartToolStripButton_Click.
        Me.StartToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' ツール顧客情報取込メニュー選択
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト MasterMenuStrip</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub ToolImportCustomerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolImportCustomerToolStripMenuItem.Click
        Me.ImportCustomerToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' ツール機器情報取込メニュー選択
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト MasterMenuStrip</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub ToolImportUnitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolImportUnitToolStripMenuItem.Click
        Me.ImportUnitToolStripButton.PerformClick()
    End Sub

    Private Sub ToolCsvOutputToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolCsvOutputToolStripMenuItem.Click
        Try
            ' Validates the pattern first. SetParameter then copies the current sheet selection
            ' into Parameter, so the CSV dialog works from what is on screen rather than from the
            ' last applied state.
            CheckEquipmentPattern()
            'パラメタ設定
            SetParameter()

            Using dialog As New CsvFileConverterDialog
                dialog.Parameter = Me.Parameter

                dialog.ShowDialog(Me)
            End Using
        Catch ex As ApplicationException
            ' ApplicationException carries a user-facing validation message, such as "no pattern
            ' selected", and is shown separately from unexpected errors.
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ヘルプバージョンメニュー選択
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト MasterMenuStrip</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub HelpVersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpVersionToolStripMenuItem.Click
        ' Shows the splash window modally as the version display.
        Using dialog As New SplashWindow
            dialog.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' 開始アイコン選択
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト StartToolStripButton</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub StartToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartToolStripButton.Click
        Try
            'チェック
            Check()

            'パラメタ設定
            SetParameter()

            'スタート
            Start()
        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 顧客情報アイコン選択
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト ImportCustomerToolStripButton</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub ImportCustomerToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportCustomerToolStripButton.Click
        Try
            Using dialog As New CustomerDialog
                ' The dialog edits the shared Parameter directly.
                dialog.Parameter = Me.Parameter
                Dim dlgResult As DialogResult = dialog.ShowDialog(Me)
                ' The sheets are reloaded from the project setting only when the dialog ends with
                ' OK.
                If dlgResult <> DialogResult.OK Then Return
                UpdateProject()
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' ユニット情報アイコン選択
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト ImportUnitToolStripButton</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub ImportUnitToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportUnitToolStripButton.Click
    End Sub

    ''' <summary>
    ''' 閉じるアイコン選択
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト CloseToolStripButton</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub CloseToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripButton.Click
        Try
            ' Close raises FormClosed, which shows the owner window again.
            Me.Close()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 縮小ボタンCLICK時イベント
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト 縮小ボタン</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub ZoomOutToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        ZoomOutToolStripButton.Click
        Try
            ' Guards against clicks before the diagram control exists; the same guard appears in
            ' the other zoom handlers.
            If UnitMetaDraw Is Nothing Then Exit Sub

            ' Steps down by 0.25, which is 25 percent, and clamps at the minimum. For example, 1.0
            ' becomes 0.75. If the current zoom were 0.5 and the minimum 0.25, then 0.25 <= 0.25
            ' and the zoom snaps to the minimum.
            If UnitMetaDraw.Zoom - 0.25 <= UnitMetaDraw.ZoomMinimum Then
                UnitMetaDraw.Zoom = UnitMetaDraw.ZoomMinimum
            Else
                UnitMetaDraw.Zoom -= 0.25F
            End If

            ' Shows the zoom as a percentage, for example 0.75 as "75", and records it as the last
            ' accepted value for KeyDown to fall back to.
            ZoomToolStripComboBox.Text = (UnitMetaDraw.Zoom * 100).ToString()
            _zoomValue = ZoomToolStripComboBox.Text
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 拡大ボタンCLICK時イベント
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト 拡大ボタン</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub ZoomInToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        ZoomInToolStripButton.Click
        Try
            If UnitMetaDraw Is Nothing Then Exit Sub

            ' Steps up by 0.25 and clamps at the maximum. If the maximum were 2 and the zoom 1.9,
            ' then 2.15 exceeds it and the zoom is set to exactly 2.
            If UnitMetaDraw.Zoom + 0.25 > UnitMetaDraw.ZoomMaximum Then
                UnitMetaDraw.Zoom = UnitMetaDraw.ZoomMaximum
            Else
                UnitMetaDraw.Zoom += 0.25F
            End If

            ZoomToolStripComboBox.Text = (UnitMetaDraw.Zoom * 100).ToString()
            _zoomValue = ZoomToolStripComboBox.Text
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ズーム率選択コンボボックスフォーカス取得時
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト ズーム選択コンボボックス</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub ZoomToolStripComboBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        ZoomToolStripComboBox.GotFocus
        Try
            ' Remembers the text present when editing starts, so that a rejected entry can be put
            ' back.
            _zoomValue = ZoomToolStripComboBox.Text
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ズーム率選択コンボボックスキー押下時
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト ズーム選択コンボボックス</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub ZoomToolStripComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles ZoomToolStripComboBox.KeyDown
        Try
            If UnitMetaDraw Is Nothing Then Exit Sub

            ' Typed text is committed only on Enter; other keys just edit the text.
            If Not e.KeyCode = Keys.Enter Then Exit Sub

            Dim value As Single = 0
            Dim selectedValue As String = ZoomToolStripComboBox.Text
            Dim num As Int32 = 0

            ' Anything that is not a plain integer, such as "75%" or an empty box, restores the
            ' previous text and leaves the zoom unchanged.
            If Not Int32.TryParse(selectedValue, num) Then
                ZoomToolStripComboBox.Text = _zoomValue
                Return
            End If

            ' VB "/" divides as floating point, so the percentage becomes a factor with a
            ' fraction. For example, "150" gives 1.5 and "33" gives 0.33.
            value = Int32.Parse(ZoomToolStripComboBox.Text) / 100

            ' Out-of-range values on either side are rejected the same way and restore the
            ' previous text rather than clamping.
            If value < UnitMetaDraw.ZoomMinimum Then
                ZoomToolStripComboBox.Text = _zoomValue
                Return
            End If

            If value > UnitMetaDraw.ZoomMaximum Then
                ZoomToolStripComboBox.Text = _zoomValue
                Return
            End If

            UnitMetaDraw.Zoom = value
            _zoomValue = ZoomToolStripComboBox.Text
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' ズーム率選択コンボボックス選択変更時
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト ズーム選択コンボボックス</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub ZoomToolStripComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ZoomToolStripComboBox.SelectedIndexChanged
        Try
            Dim value As Single = 0
            If UnitMetaDraw Is Nothing Then Exit Sub

            ' A zoom is applied only when the selected item carries an Int32 percentage; any other
            ' selected value only refreshes the buttons.
            If TypeOf ZoomToolStripComboBox.ComboBox.SelectedValue Is Int32 Then
                value = Convert.ToInt32(ZoomToolStripComboBox.ComboBox.SelectedValue) / 100
                UnitMetaDraw.Zoom = value
            End If

            ' Each button stays enabled only while another step in its direction is possible. At
            ' exactly ZoomMinimum, zoom out is disabled.
            ZoomOutToolStripButton.Enabled = (UnitMetaDraw.Zoom > UnitMetaDraw.ZoomMinimum)
            ZoomInToolStripButton.Enabled = (UnitMetaDraw.Zoom < UnitMetaDraw.ZoomMaximum)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ズーム率選択コンボボックス入力変更時
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト ズーム選択コンボボックス</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub ZoomToolStripComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        ZoomToolStripComboBox.TextChanged
        Try
            ' Also runs when the zoom handlers set the text in code, so the button states follow
            ' every zoom change.
            ZoomOutToolStripButton.Enabled = (UnitMetaDraw.Zoom > UnitMetaDraw.ZoomMinimum)
            ZoomInToolStripButton.Enabled = (UnitMetaDraw.Zoom < UnitMetaDraw.ZoomMaximum)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region "File画面イベント"
    ''' <summary>
    ''' ファイル指定参照ボタンクリック
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト BrowseButton</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Try
            ' Measure mode asks for a new file to save to. View mode asks for an existing record
            ' to open.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Measure Then
                Using dialog As New SaveFileDialog
                    dialog.FileName = Me.FileNameTextBox.Text
                    dialog.Filter = "DDW Files(*.ddw)|*.ddw"
                    If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
                    Parameter.RecordSetting.FileName = dialog.FileName
                End Using
            Else
                Using dialog As New OpenFileDialog
                    dialog.FileName = Me.FileNameTextBox.Text
                    dialog.Filter = "DDW Files(*.ddw)|*.ddw"
                    If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
                    Parameter.RecordSetting.FileName = dialog.FileName
                End Using

                ' The project configuration sits beside the record, under the full record file
                ' name plus ".cfg". For example, "run1.ddw" gives "run1.ddw.cfg". Initialize
                ' builds the same name.
                Dim iniPath As String = Path.Combine _
                            (Path.GetDirectoryName(Parameter.RecordSetting.FileName),
                                    Path.GetFileName(Parameter.RecordSetting.FileName) & ".cfg")

                ' Without a configuration file, the current project setting and sheets stay as
                ' they were.
                If System.IO.File.Exists(iniPath) Then
                    Dim manager As New ProjectFileManager
                    Parameter.ProjectSetting = manager.Read(iniPath)

                    UpdateProject()
                End If
            End If

            ' Reached only after a dialog ends with OK. Setting the text raises TextChanged, which
            ' marks the window as edited.
            Me.FileNameTextBox.Text = Parameter.RecordSetting.FileName
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ファイル名変更イベント
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub FileNameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileNameTextBox.TextChanged
        ' Any change to the file name, including one made in code, counts as an edit.
        IsEdited = True
    End Sub

    ''' <summary>
    ''' データ保存間隔変更イベント
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub IntervalComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntervalComboBox.SelectedIndexChanged
        IsEdited = True
    End Sub
#End Region

#Region "機器関連シートイベント"
    ''' <summary>
    ''' 機器関連シートセルチェック状態変更時発生イベント
    ''' </summary>
    ''' <param name="sender">発生元 EquipmentSheet</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub EquipmentSheet_CellCheckedChanged(ByVal sender As Object, ByVal e As CellNotifyEventArgs) Handles EquipmentSheet.CellCheckedChanged
        Try
            ' In column 0, a row whose stored value is already checked is forced back to checked,
            ' so clicking the selected pattern cannot clear it. Any other change is copied from
            ' the active cell into the sheet with SetValue.
            If e.Position.Column = 0 AndAlso EquipmentSheet.GetValue(Of Boolean)(EquipmentSheet.ActivePosition) Then
                EquipmentSheet.ActiveCell.Value = True
            Else
                EquipmentSheet.SetValue(e.Position, EquipmentSheet.ActiveCell.Value)
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 機器関連シートセル値変更イベント
    ''' </summary>
    ''' <param name="sender">発生元 EquipmentSheet</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub EquipmentSheet_ValueChanged(ByVal sender As Object, ByVal e As ValueChangedEventArgs) Handles EquipmentSheet.ValueChanged
        Try
            ' All four sheets are put into update mode together because the handlers below rewrite
            ' cells on several of them. EndUpdate sits in Finally so the sheets are released even
            ' after an error.
            _targetSheets.Iterate(Sub(s) s.BeginUpdate())
            ' Column 0 is the pattern selection checkbox and column 3 the tank selection. Changes
            ' in other columns do nothing here.
            Select Case e.Position.Column
                Case 0
                    UsingStatusChanged(e.Position.Row)
                Case 3
                    SelectedTankChanged(e.Position.Row)
            End Select
        Catch ex As Exception
            ShowException(ex)
        Finally
            _targetSheets.Iterate(Sub(s) s.EndUpdate())
        End Try
    End Sub
#End Region

#Region "その他関連シート"

    ''' <summary>
    ''' 準備機器関連シートセルチェック状態変更時発生イベント
    ''' </summary>
    ''' <param name="sender">発生元 シート</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub AccessoriesSheet_CellCheckedChanged(ByVal sender As Object, ByVal e As CellNotifyEventArgs) _
         Handles PreparationSheet.CellCheckedChanged, _
                 InputFunctionSheet.CellCheckedChanged, _
                 OutputFunctionSheet.CellCheckedChanged
        Try
            ' One handler serves all three accessory sheets; the sender tells which sheet fired,
            ' and its active cell value is copied into the sheet.
            Dim sheet As BaseSheet = CType(sender, BaseSheet)
            sheet.SetValue(e.Position, sheet.ActiveCell.Value)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 準備機器関連シートセルコンボボックスの選択値が変化した後に発生するイベント
    ''' </summary>
    ''' <param name="sender">発生元 シート</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub AccessoriesSheet_CellSelectedIndexChanged(ByVal sender As Object, ByVal e As CellNotifyEventArgs) _
        Handles PreparationSheet.CellSelectedIndexChanged, _
                InputFunctionSheet.CellSelectedIndexChanged, _
                OutputFunctionSheet.CellSelectedIndexChanged
        Try
            Dim sheet As BaseSheet = CType(sender, BaseSheet)
            sheet.SetValue(e.Position, sheet.ActiveCell.Value)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 準備機器関連シートセル値変更イベント
    ''' </summary>
    ''' <param name="sender">発生元 シート</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub AccessoriesSheet_ValueChanged(ByVal sender As Object, ByVal e As ValueChangedEventArgs) _
        Handles PreparationSheet.ValueChanged, _
                InputFunctionSheet.ValueChanged, _
                OutputFunctionSheet.ValueChanged
        Try
            Dim sheet As BaseSheet = CType(sender, BaseSheet)
            ' Only rows tagged with a PreparationEquipmentEntity, and only their column 0
            ' checkbox, drive dependent rows and the diagram.
            If Not TypeOf sheet.Rows(e.Position.Row).Tag Is PreparationEquipmentEntity Then Return

            If Not e.Position.Column = 0 Then Return

            ' Dependent rows are enabled or disabled first. The sheet is then redrawn with the
            ' layout variant for the DA of the currently checked pattern.
            SelectedAccessoriesChanged(sheet, e.Position.Row)
            DrawAccessories(sheet, GetSelectableCondition())

            IsEdited = True
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "機器制御イベント"

    ''' <summary>
    ''' ファイル変更イベント
    ''' </summary>
    ''' <param name="sender">発生元のオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub FileChanged(ByVal sender As Object, ByVal e As FileChangedEventArgs)
        Try
            ' FileChanged comes from the recorder and may arrive off the UI thread, so Invoke
            ' re-enters this method on the UI thread. The full path is shown.
            If Me.InvokeRequired Then
                Me.Invoke(New FileChangedEventHandler(AddressOf FileChanged), sender, e)
            Else
                FileNameTextBox.Text = e.FileName
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region "初期化/チェック/スタート/停止"


    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize()
        ' _targetSheets and _graphics are set up here, before any sheet is filled, because the
        ' sheet change handlers rely on both.
        MyBase.Initialize()
        _targetSheets = {EquipmentSheet, PreparationSheet, InputFunctionSheet, OutputFunctionSheet}
        '図面のワーキングデータ
        _graphics = New DiagramGraphics(UnitMetaDraw) With {
            .TransparentKey = Color.Magenta
        }
        UnitMetaDraw.DesignHeight = 10
        UnitMetaDraw.DesignWidth = 10

        ' Measure mode proposes a fresh file name in either the previous folder or the configured
        ' save folder. If that folder does not exist, the existing file name is kept.
        If Parameter.RecordSetting.OperatingMode = OperatingMode.Measure Then
            Dim path As String
            If Parameter.RecordSetting.UsePreviousFolder Then
                path = Parameter.RecordSetting.PreviousFolder
            Else
                path = Parameter.RecordSetting.SaveFolder
            End If

            If Directory.Exists(path) = True Then
                Parameter.RecordSetting.FileName = FileUtils.GetNewFileName(path, Parameter.RecordSetting.Cycle, ".ddw")
            End If

            ' Measure mode always starts from an empty project, so no units are preselected on the
            ' sheets.
            Parameter.ProjectSetting = New ProjectEntity
        Else
            ' View mode restores the project stored beside the record file, or starts empty if
            ' there is none.
            Dim iniPath As String = String.Format("{0}.cfg", Parameter.RecordSetting.FileName)

            If System.IO.File.Exists(iniPath) Then
                Dim manager As New ProjectFileManager
                Parameter.ProjectSetting = manager.Read(iniPath)
            Else
                Parameter.ProjectSetting = New ProjectEntity
            End If
        End If

        Me.FileNameTextBox.Text = Parameter.RecordSetting.FileName
        ' The interval is converted to Integer so it can be matched against the combo box item
        ' values.
        Me.IntervalComboBox.SelectedValue = CInt(Parameter.RecordSetting.Interval)

        ' UpdateProject fills the sheets from the project setting just chosen, so it must come
        ' after both branches above.
        UpdateProject()
        ' Convert.ToInt32 rounds to a whole percentage, so a zoom of 1.0 shows as "100".
        ZoomToolStripComboBox.Text = (Convert.ToInt32(UnitMetaDraw.Zoom * 100)).ToString()
        ' Setting the file name and interval above raised change events that marked the window as
        ' edited. This resets the flag so a freshly loaded window counts as unedited.
        IsEdited = False
    End Sub

    ''' <summary>
    ''' 設定チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check()
        ' Playback needs an existing record file. Focus moves to the file name box so the user can
        ' correct it right away.
        If Parameter.RecordSetting.OperatingMode = OperatingMode.View AndAlso Not System.IO.File.Exists(Me.FileNameTextBox.Text) Then
            Me.FileNameTextBox.Focus()
            Throw New ApplicationException(MyBase.MessageManager.GetMessage(101))
        End If
        CheckEquipmentPattern()
    End Sub

    '増設アンプのチェック処理を抜き出し。CSV変換時にも呼ばれるよう関数化
    ''' <summary>
    ''' 使用する機器の状態チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckEquipmentPattern()

        ' 計測機器を取り出す
        Dim SheetCtrl = New EquipmentPatternViewer(EquipmentSheet, Parameter.EquipmentCollection, Nothing, Parameter.ProjectSetting.SystemUnitCollection)

        ' A viewer built with no pattern list reads back the units selected on the equipment
        ' sheet. An empty result means nothing is selected, and the start or export is refused.
        If SheetCtrl.GetValue.Count = 0 Then Throw New ApplicationException(MessageManager.GetMessage(301))

    End Sub

    ''' <summary>
    ''' 開始
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Start()
        'カーソルを砂時計にして処理に時間がかかっていることをユーザーに知らせる
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' DrawingBuffer is built from the values that SetParameter has just written into
        ' Parameter.
        Dim buffer As New DrawingBuffer(Parameter.RecordSetting.FileType,
            Parameter.SerialSetting.CommunicationFormat)

        '機器を取り出す
        Dim collection As SystemUnitCollection = Parameter.ProjectSetting.SystemUnitCollection.GetSystemUnitCollection(EquipmentType.Da)
        ' The first DA unit of the project identifies the unit whose graph settings are used. This
        ' relies on the project holding at least one DA unit.
        Dim baseEquipment As ConnectableEquipmentEntity = _
            CType(Parameter.EquipmentCollection.GetEquipment(EquipmentType.Da, collection(0).No), ConnectableEquipmentEntity)

        'メタファイル用パラメータがないときは新しく生成
        Parameter.GraphSettingCollection.CurrentUnitNo = baseEquipment.No
        ' A default GraphSettingEntity is added for that unit number when none exists, so
        ' MasterWindow always has a current setting.
        If Parameter.GraphSettingCollection.CurrentSetting Is Nothing Then _
                  Parameter.GraphSettingCollection.Settings.Add(New GraphSettingEntity(baseEquipment.No))


        '記録オブジェクトの生成
        _recorder = RecordControllerFactory.Create(Parameter.SerialSetting.CommunicationFormat)
        _recorder.HistoryCollection = Parameter.HistoryCollection
        _recorder.ProjectEntity = Parameter.ProjectSetting
        _recorder.RecordEntity = Parameter.RecordSetting
        _recorder.SerialSetting = Parameter.SerialSetting
        ' Compaction is switched on only when the communication format is
        ' CommunicationFormat.CX2K_2.
        _recorder.IsCompactable = (Parameter.SerialSetting.CommunicationFormat = CommunicationFormat.CX2K_2)

        ' In Measure mode, one QueuingBuffer links the pipeline. The controller fills
        ' ReceivedData, the scrutineer reads that same queue, and the recorder takes finished
        ' buffers from the scrutineer's BufferPool.
        If Parameter.RecordSetting.OperatingMode = OperatingMode.Measure Then
            'データ読込み中ならキューイングデータを生成する
            Dim queuingBuffer As New QueuingBuffer

            '通信制御オブジェクトを生成し、通信を開始する
            _controller = New UartController(Parameter.SerialSetting) With {
                .ReceivedDataQueue = queuingBuffer.ReceivedData,
                .SendDataQueue = queuingBuffer.SendData
            }

            ' The controller is started before the scrutineer that drains its queue, and the
            ' recorder is wired to the pool last.
            _controller.Start()

            '判読オブジェクトを生成し、判読を開始する
            _scrutineer = New ScrutineerFactory().GetScrutineer(
                    Parameter.SerialSetting.CommunicationFormat, Parameter.SerialSetting.ScrutineerCapacity)

            _scrutineer.Queue = queuingBuffer.ReceivedData
            _scrutineer.RecordEntity = Parameter.RecordSetting
            _scrutineer.SerialSetting = Parameter.SerialSetting
            _scrutineer.Start()

            _recorder.BufferPool = _scrutineer.BufferPool
            ' Only live recording raises FileChanged; the handler marshals the new file name back
            ' onto the UI thread.
            AddHandler _recorder.FileChanged, AddressOf FileChanged

            'タイマーリセット
            Dim MasterTimer As GlobalTimer = GlobalTimer.Instance()

            ' The shared timer is reset before starting, so each measurement counts from zero.
            MasterTimer.Reset()
            MasterTimer.Start()
        Else
            ' Playback uses a file-backed buffer pool and loads the whole record. An empty view
            ' buffer stops the start with a message.
            _recorder.BufferPool = New File.BufferPool
            _recorder.Load()

            If _recorder.ViewBuffer.Count = 0 Then Throw New ApplicationException(MessageManager.GetMessage(307))

            'データ再生の場合は履歴を追加
            Parameter.HistoryCollection.AddFileHistory(Parameter.RecordSetting.FileName,
                                                       Parameter.ProjectSetting.SystemType)
        End If

        ' MasterWindow receives the same recorder and scrutineer that this window's Stop later
        ' shuts down.
        Dim window As New MasterWindow With {
            .DrawingBuffer = buffer, _
            .Parameter = Me.Parameter, _
            .Recorder = _recorder, _
            .Scrutineer = _scrutineer
        }

        ' The new window is shown with this one as its owner. This window is then hidden rather
        ' than closed, so its pipeline fields stay alive.
        window.Show(Me)

        Me.Hide()
        'カーソルを元に戻す
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' 停止
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub [Stop]()
        ' The controller is stopped only while its port is open. The scrutineer and the recorder
        ' are stopped whenever they exist.
        If _controller IsNot Nothing AndAlso _controller.IsOpen Then
            _controller.Stop()
        End If

        If _scrutineer IsNot Nothing Then
            _scrutineer.Stop()
        End If

        If _recorder IsNot Nothing Then
            _recorder.Stop()
        End If
    End Sub

    ''' <summary>
    ''' パラメタ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetParameter()
        'ALL一般設定」シート/ファイル保存タブ//保存ファイルテキスト変更かコンボ変更からコンフィグに書き込む
        Parameter.RecordSetting.FileName = Me.FileNameTextBox.Text
        ' The interval combo box value is cast back to the Interval enum that RecordSetting
        ' stores.
        Parameter.RecordSetting.Interval = CType(Me.IntervalComboBox.SelectedValue, Interval)

        '計測中設定はすべて機器パターン用に複写する
        Parameter.ProjectSetting.SystemUnitCollection.Clear()

        Dim setter = New EquipmentPatternViewer(EquipmentSheet, Parameter.EquipmentCollection, Nothing, Parameter.ProjectSetting.SystemUnitCollection)

        ' Pattern units are added first, then the selections from each accessory sheet are
        ' appended in sheet order.
        Parameter.ProjectSetting.SystemUnitCollection.AddRange(setter.GetValue())

        'ALL一般設定」シート/その他に書き込む
        Dim sheets As New List(Of BaseSheet) From {PreparationSheet, InputFunctionSheet, OutputFunctionSheet}
        For Each sheet As BaseSheet In sheets
            ' Each viewer is given the collection as it stands, which already holds the pattern
            ' units added just above.
            Dim viewer As New AccessoriesViewer(sheet, Parameter.EquipmentCollection, Parameter.ProjectSetting.SystemUnitCollection)

            Parameter.ProjectSetting.SystemUnitCollection.AddRange(viewer.GetValue())
        Next

        'DA,各アンプは同じシリアル設定を持つ
        Dim collection As SystemUnitCollection = Parameter.ProjectSetting.SystemUnitCollection.GetSystemUnitCollection(EquipmentType.Da)
        ' Serial port settings and the communication format are copied from the first DA unit's
        ' equipment entry. This requires at least one DA unit in the rebuilt collection.
        Dim baseEquipment As ConnectableEquipmentEntity = _
            CType(Parameter.EquipmentCollection.GetEquipment(collection(0).Type, collection(0).No), ConnectableEquipmentEntity)

        'ダイアログのシリアル設定のコンボボックス関連設定は、所属している機器の設定を読込み設定する。
        Parameter.SerialSetting.BaudRate = baseEquipment.BaudRate
        Parameter.SerialSetting.DataBits = baseEquipment.DataBits
        Parameter.SerialSetting.StopBits = baseEquipment.StopBits
        Parameter.SerialSetting.Parity = baseEquipment.Parity
        Parameter.SerialSetting.HandShake = baseEquipment.HandShake
        'シリアル設定の通信方式は機器パターンシートのDA行から取得する
        Parameter.SerialSetting.CommunicationFormat = baseEquipment.Format

        ' The sheet state has now been applied to Parameter, so the window no longer counts as
        ' edited.
        IsEdited = False
    End Sub


#End Region

#Region "機能/表示切替メソッド"
    ''' <summary>
    ''' 画面項目の制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeControlEnabled()
        ' Controls are editable in Measure mode, or in View mode when Changeable is set.
        Dim enabled As Boolean = (Parameter.RecordSetting.OperatingMode = OperatingMode.Measure OrElse Changeable)

        'ToolStripMenuItem
        ToolImportCustomerToolStripMenuItem.Enabled = enabled
        ToolImportUnitToolStripMenuItem.Enabled = enabled

        'ToolStripButton
        ImportCustomerToolStripButton.Enabled = enabled
        ImportUnitToolStripButton.Enabled = enabled

        '入力可能コントロール
        IntervalComboBox.Enabled = enabled
        EquipmentSheet.Enabled = enabled
        ' Only the equipment and preparation sheets are toggled here. The input and output
        ' function sheets are enabled or disabled by UsingStatusChanged according to the selected
        ' DA.
        PreparationSheet.Enabled = enabled

    End Sub

    ''' <summary>
    ''' 使用設定を変更する
    ''' </summary>
    ''' <param name="rowIndex">行位置</param>
    ''' <remarks></remarks>
    Private Sub UsingStatusChanged(ByVal rowIndex As Integer)
        ' Each equipment row carries its EquipmentPatternEntity in the row Tag.
        Dim entity As EquipmentPatternEntity = CType(EquipmentSheet.Rows(rowIndex).Tag, EquipmentPatternEntity)
        Dim laManager As New LayoutManager
        ' Keeps its initial value when the pattern has no DA unit. DrawAccessories then receives
        ' that value.
        Dim conditions As ConnectableConditions = New ConnectableConditions

        ' Checked: draw the pattern and apply its DA restrictions. Unchecked: remove its drawings
        ' and clear the tank selection.
        If EquipmentSheet.GetValue(Of Boolean)(0, rowIndex) Then
            ' チェック時にタンク選択コンボを有効にする
            EquipmentSheet(3, rowIndex).Enabled = True

            '単一選択のため
            '常に他の行のチェックOFF
            For i As Integer = 0 To EquipmentSheet.MaxRows - 1
                ' Clearing column 0 on every other row makes the pattern choice single-select,
                ' like a radio button.
                If i <> rowIndex Then
                    EquipmentSheet.SetValue(0, i, 0)
                End If
            Next

            ' Every unit in the pattern is drawn, both its unit images and its design images,
            ' under ImageKey.
            For Each unit As SystemUnitEntity In entity.Items
                Dim equipment As AbstractEquipment = Parameter.EquipmentCollection.GetEquipment(unit.Type, unit.No)
                Dim layout As LayoutEntity = laManager.GetLayout(equipment.Layout)
                _graphics.DrawUnit(layout.Images, ImageKey)
                _graphics.DrawDesign(layout.Designs, ImageKey)

                ' The DA unit decides which restrictions apply. Its Condition flags also pick the
                ' layout variant used for accessories.
                If equipment.Type = EquipmentType.Da Then
                    Dim daEquipment As ConnectableEquipmentEntity = TryCast(equipment, ConnectableEquipmentEntity)
                    conditions = daEquipment.Condition

                    'この時点で系統チェックをしないと機能の選択でその後の系統チェックで外されてしまう
                    If daEquipment.Condition.HasFlag(ConnectableConditions.NoFunction) Then
                        InputFunctionSheet.SetAllRowValue(0, 0)
                        OutputFunctionSheet.SetAllRowValue(0, 0)
                        '機能選択無効
                        InputFunctionSheet.Enabled = False
                        OutputFunctionSheet.Enabled = False
                    Else
                        InputFunctionSheet.Enabled = True
                        OutputFunctionSheet.Enabled = True
                    End If
                    ' With NoSystem, the tank column is forced to 1 and locked, so the user cannot
                    ' change it.
                    If daEquipment.Condition.HasFlag(ConnectableConditions.NoSystem) Then
                        '系統チェックと系統選択は無効
                        EquipmentSheet.SetValue(3, rowIndex, 1)
                        EquipmentSheet(3, rowIndex).Enabled = False
                    End If

                    '準備機器
                    '選択可能機器があれば制御
                    For prepArowIndex As Integer = 0 To PreparationSheet.MaxRows - 1
                        ' Rows marked Unitone stay selectable only when the DA has neither
                        ' NoCombination nor NoTool8. isDaB is always the opposite of daBcondition,
                        ' so a locked row is always set to checked. For example, a DA with NoTool8
                        ' gives daBcondition False and isDaB True.
                        If CType(PreparationSheet.Rows(prepArowIndex).Tag, PreparationEquipmentEntity).HasCondition(Conditions.Unitone) Then
                            Dim daBcondition As Boolean =
                                    Not daEquipment.Condition.HasFlag(ConnectableConditions.NoCombination) AndAlso
                                    Not daEquipment.Condition.HasFlag(ConnectableConditions.NoTool8)
                            Dim isDaB As Boolean =
                                    daEquipment.Condition.HasFlag(ConnectableConditions.NoCombination) OrElse daEquipment.Condition.HasFlag(ConnectableConditions.NoTool8)

                            PreparationSheet(0, prepArowIndex).Enabled = daBcondition
                            If Not daBcondition Then
                                PreparationSheet.SetValue(0, prepArowIndex, isDaB)
                            End If

                        End If
                    Next
                End If
            Next

            ' After the restrictions are set, each accessory sheet is redrawn with this DA's
            ' condition so that the matching layout variants are shown.
            Dim targetSheets = {PreparationSheet, InputFunctionSheet, OutputFunctionSheet}

            For Each targetSheet In targetSheets
                DrawAccessories(targetSheet, conditions)
            Next

        Else
            ' チェック解除時にタンク選択コンボを無効にする
            EquipmentSheet(3, rowIndex).Enabled = False

            ' The same layouts that were drawn on checking are removed here.
            For Each unit As SystemUnitEntity In entity.Items
                Dim equipment As AbstractEquipment = Parameter.EquipmentCollection.GetEquipment(unit.Type, unit.No)
                Dim layout As LayoutEntity = laManager.GetLayout(equipment.Layout)
                _graphics.RemoveUnit(layout.Images)
                _graphics.RemoveDesign(layout.Designs)
            Next
            ' Clearing the tank column raises a column 3 change through ValueChanged, if SetValue
            ' notifies.
            EquipmentSheet.SetValue(3, rowIndex, False)
        End If
    End Sub

    ''' <summary>
    ''' 選択タンクを変更する
    ''' </summary>
    ''' <param name="rowIndex">行位置</param>
    ''' <remarks></remarks>
    Private Sub SelectedTankChanged(ByVal rowIndex As Integer)
        Dim laManager As New LayoutManager

        '無条件にタンクをすべて消去する
        For Each equipment As AbstractEquipment In Parameter.EquipmentCollection.GetEquipmentCollection(EquipmentType.Tank)
            Dim layout As LayoutEntity = laManager.GetLayout(equipment.Layout)
            _graphics.RemoveUnit(layout.Images)
            _graphics.RemoveDesign(layout.Designs)
        Next

        ' Column 3 holds the tank choice for the row; the tank equipment itself is stored in that
        ' cell's Tag.
        Dim chk As Boolean = EquipmentSheet.GetValue(Of Boolean)(3, rowIndex)

        If chk = True Then
            Dim entity As AbstractEquipment = CType(EquipmentSheet(3, rowIndex).Tag, AbstractEquipment)
            Dim layout As LayoutEntity = laManager.GetLayout(entity.Layout)
            _graphics.DrawUnit(layout.Images, ImageKey)
            _graphics.DrawDesign(layout.Designs, ImageKey)
        End If


        '全ての準備機器行をチェックする
        For rowIndexPreparation As Integer = 0 To PreparationSheet.MaxRows - 1
            Dim relation As PreparationEquipmentEntity = CType(PreparationSheet.Rows(rowIndexPreparation).Tag, PreparationEquipmentEntity)

            ' Preparation rows marked Preparation follow the tank checkbox: checking a tank checks
            ' them, and clearing it unchecks them.
            If relation.HasCondition(Conditions.Preparation) Then PreparationSheet.SetValue(0, rowIndexPreparation, chk)
        Next

    End Sub

    ''' <summary>
    ''' 選択準備機器を変更する
    ''' </summary>
    ''' <param name="sheet">対象シート</param>
    ''' <param name="rowIndex">行位置</param>
    ''' <remarks></remarks>
    Private Sub SelectedAccessoriesChanged(ByVal sheet As BaseSheet, ByVal rowIndex As Integer)
        ' Only a row marked Cooperate controls other rows; any other row returns at once.
        If CType(sheet.Rows(rowIndex).Tag, PreparationEquipmentEntity).HasCondition(Conditions.Cooperate) = False Then Return

        Dim chk As Boolean = sheet.GetValue(Of Boolean)(0, rowIndex)

        Dim targetSheets = {PreparationSheet, InputFunctionSheet, OutputFunctionSheet}

        For Each targetSheet As BaseSheet In targetSheets
            '全ての準備機器行をチェックする
            For rowIndexPreparation As Integer = 0 To targetSheet.MaxRows - 1
                Dim relation As PreparationEquipmentEntity = CType(targetSheet.Rows(rowIndexPreparation).Tag, PreparationEquipmentEntity)
                If relation.HasCondition(Conditions.Thermometer) Then
                    ' Thermometer rows on all three sheets become selectable only while the
                    ' cooperating row is checked. Their checked values are left as they are.
                    targetSheet(0, rowIndexPreparation).Enabled = chk
                End If

            Next
        Next
    End Sub

    ''' <summary>
    ''' 準備機器を描画する
    ''' </summary>
    ''' <param name="sheet">対象シート</param>
    ''' <param name="condition">対象機器</param>
    ''' <remarks></remarks>
    Private Sub DrawAccessories(ByVal sheet As BaseSheet, ByVal condition As ConnectableConditions)
        Dim laManager As New LayoutManager

        ' Each row's layout is first removed and then drawn again only if the row is checked, so
        ' repeated calls never stack duplicate images.
        For rowIndex As Integer = sheet.MaxRows - 1 To 0 Step -1
            Dim relation As PreparationEquipmentEntity = CType(sheet.Rows(rowIndex).Tag, PreparationEquipmentEntity)
            ' The layout depends on the DA condition, so the same accessory can show a different
            ' drawing per DA. Rows without a layout for that condition are skipped.
            Dim layout As LayoutEntity = laManager.GetLayout(relation.GetConditionLayout(condition))

            If layout Is Nothing Then Continue For

            _graphics.RemoveUnit(layout.Images)
            _graphics.RemoveDesign(layout.Designs)

            If sheet.GetValue(Of Boolean)(0, rowIndex) Then
                _graphics.DrawUnit(layout.Images, ImageKey)
                _graphics.DrawDesign(layout.Designs, ImageKey)
            End If
        Next
    End Sub

    ''' <summary>
    ''' プロジェクト設定の各項目値を保持しているコントロールに設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateProject()
        'パターン
        Dim manager As New EquipmentPatternManager
        'シートの機器の表示制御
        '機器パターン
        Dim patternViewer = New EquipmentPatternViewer(EquipmentSheet, Parameter.EquipmentCollection, manager.Read(), Parameter.ProjectSetting.SystemUnitCollection)

        ' On every sheet, SetUnit builds the rows first, and SetValue then applies the project
        ' values to those rows.
        patternViewer.SetUnit()
        '準備機器
        Dim viewer1 As New AccessoriesViewer(PreparationSheet, Parameter.EquipmentCollection, Parameter.ProjectSetting.SystemUnitCollection)
        viewer1.SetUnit(EquipmentType.Accessories)
        Dim viewer2 As New AccessoriesViewer(InputFunctionSheet, Parameter.EquipmentCollection, Parameter.ProjectSetting.SystemUnitCollection)
        viewer2.SetUnit(EquipmentType.Fi)
        Dim viewer3 As New AccessoriesViewer(OutputFunctionSheet, Parameter.EquipmentCollection, Parameter.ProjectSetting.SystemUnitCollection)
        viewer3.SetUnit(EquipmentType.Fo)

        '機器パターンから機器パターンシートへ設定する
        patternViewer.SetValue()

        '機器パターンから準備機器シートへ設定する
        viewer1.SetValue()
        ' Input and output function sheets are filled the same way as the preparation sheet,
        ' filtered by Fi and Fo equipment types.
        viewer2.SetValue()
        viewer3.SetValue()

    End Sub

    ''' <summary>
    ''' 各シートの機器選択状態からDAの状態を取得する
    ''' </summary>
    ''' <returns>シート DA状態</returns>
    ''' <remarks></remarks>
    Private Function GetSelectableCondition() As ConnectableConditions
        ' Returned unchanged when no pattern row is checked.
        Dim condition As ConnectableConditions = ConnectableConditions.NoCondition

        For rowIndex As Integer = 0 To EquipmentSheet.MaxRows - 1
            If EquipmentSheet.GetValue(Of Boolean)(0, rowIndex) = True Then
                With CType(EquipmentSheet.Rows(rowIndex).Tag, EquipmentPatternEntity)
                    Dim unit As SystemUnitEntity = .Items.Find(Function(x) x.Type = EquipmentType.Da)

                    ' Continue For skips the Exit For below. A checked row without a usable DA
                    ' therefore lets the search go on to later rows.
                    If unit Is Nothing Then Continue For

                    Dim daEntity As ConnectableEquipmentEntity = TryCast(Parameter.EquipmentCollection.GetEquipment(unit.Type, unit.No), ConnectableEquipmentEntity)

                    If daEntity Is Nothing Then Continue For

                    condition = daEntity.Condition

                End With

                ' The first checked row with a DA decides the condition; later rows are not
                ' examined.
                Exit For
            End If
        Next

        Return condition
    End Function

#End Region

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click

    End Sub

    Private Sub CommunicationMetaDraw_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles UnitMetaDraw.MouseClick

    End Sub
End Class
