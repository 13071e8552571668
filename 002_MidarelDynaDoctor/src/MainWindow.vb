Imports System.ComponentModel
Imports System.Windows.Forms

Imports valriviaFramework.Common

Imports DynaDoctor.Library
Imports DynaDoctor.Library.Activation

Imports Midarel.DynaDoctor.Activation
Imports Midarel.DynaDoctor.Entity
Imports GrapeCity.Win.ElTabelleSheet

Public Class MainWindow
	' ==========================================
	'  メンバー定義
	' ==========================================
	''' <summary>
	'''  履歴の最大表示件数
	''' </summary>
	Private ReadOnly RecentUseLimit As Integer = 9

	''' <summary>
	'''  アクティベーション コントローラ
	''' </summary>
	Private controller As ActivationController

	''' <summary>
	'''  使用期限までの残日数（-1:制限なし、0:使用期限切れ）
	''' </summary>
	Dim remainDays As Integer

	' ==========================================
	'  ウィンドウイベントプロシジャー
	' ==========================================
	Private Sub MainWindow_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
		Try
			' VisibleChanged fires on both hide and show, and only showing rebuilds the history,
			' so returning from the DeviceWindow (which hid this form) refreshes the sheet and the
			' recent-files menu.
			If Me.Visible Then
				UpdateHistory()
			End If
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	Private Sub MainWindow_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			' Any answer other than OK, including closing the message box, sets e.Cancel and keeps
			' the form open; if Show itself throws, e.Cancel stays unset and the close proceeds.
			Dim result As DialogResult = MessageManager.Show(103 _
			, System.Windows.Forms.MessageBoxButtons.OKCancel _
			, System.Windows.Forms.MessageBoxIcon.Question)
			If result <> DialogResult.OK Then
				e.Cancel = True
			End If
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	Private Sub MainWindow_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			' Runs only when FormClosing did not cancel, and relies on the controller that
			' CheckActivation stored during Initialize.
			UpdateActivation()
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	' ==========================================
	'  メニューイベントプロシジャー
	' ==========================================
#Region "[ファイル]"
	' [ファイル]-[新規]
	Private Sub FileNewToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles FileNewToolStripMenuItem.Click
		' The menu item raises the form button's Click so that the same handler, with its
		' exception handling, runs for both.
		CreateButton.PerformClick()
	End Sub

	' [ファイル]-[データ参照]
	Private Sub FileOpenToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles FileOpenToolStripMenuItem.Click
		ChangeButton.PerformClick()
	End Sub

	' [ファイル]-[最近使用したファイル]
	Private Sub HistoryToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
		' This handler is attached in code by UpdateHistory to each recent-file item, not through
		' Handles; items whose Tag is not a HistoryEntity are ignored.
		Try
			Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
			If TypeOf menuItem.Tag Is HistoryEntity Then
				Dim entity As HistoryEntity = CType(menuItem.Tag, HistoryEntity)
				Dim filePath As String = entity.FilePath
				' A missing file raises message 101 as an ApplicationException, which is shown
				' here through ShowException, unlike the sheet double-click path.
				If Not System.IO.File.Exists(filePath) Then
					Throw New ApplicationException(MessageManager.GetMessage(101))
				End If
				Execute(filePath)
			End If
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	' [ファイル]-[終了]
	Private Sub FileExitToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles FileExitToolStripMenuItem.Click
		' Closing through Close means the confirmation in FormClosing and the activation update in
		' FormClosed both run.
		ExitToolStripButton.PerformClick()
	End Sub

#End Region

#Region "[ツール]"
	' [ツール]-[通信・保存設定]
	Private Sub ToolSettingToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ToolSettingToolStripMenuItem.Click
		SettingToolStripButton.PerformClick()
	End Sub

	' [ツール]-[EEPROM 参照・回収]
	Private Sub ToolEepromToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ToolEepromToolStripMenuItem.Click
		EepromToolStripButton.PerformClick()
	End Sub

	' [ツール]-[データ圧縮]
	Private Sub ToolCompressToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ToolCompressToolStripMenuItem.Click
		CompressToolStripButton.PerformClick()
	End Sub

	' [ツール]-[データ結合]
	Private Sub ToolCombineToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ToolCombineToolStripMenuItem.Click
		CombineToolStripButton.PerformClick()
	End Sub

	' [ツール]-[データ移行]
	Private Sub ToolConvertToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolConvertToolStripMenuItem.Click
		ConvertToolStripButton.PerformClick()
	End Sub

	Private Sub ToolHistoryDeleteSelectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolHistoryDeleteSelectToolStripMenuItem.Click
		Try
			Dim result As DialogResult = MessageManager.Show(102 _
			, System.Windows.Forms.MessageBoxButtons.OKCancel _
			, System.Windows.Forms.MessageBoxIcon.Question)
			If result <> DialogResult.OK Then
				Return
			End If
			' Remove acts on the sheet and the shared HistoryCollection together; UpdateHistory
			' then redraws the sheet and rebuilds the recent-files menu so both match the
			' collection.
			Dim historySheets As New Sheets.HistorySheets(HistorySheet, Parameter.HistoryCollection)
			historySheets.Remove()
			UpdateHistory()
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	Private Sub ToolHistoryDeleteAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolHistoryDeleteAllToolStripMenuItem.Click
		Try
			Dim result As DialogResult = MessageManager.Show(102 _
			, System.Windows.Forms.MessageBoxButtons.OKCancel _
			, System.Windows.Forms.MessageBoxIcon.Question)
			If result <> DialogResult.OK Then
				Return
			End If

			' Empties the whole collection, so UpdateHistory leaves the sheet and the recent-files
			' menu with no entries.
			Parameter.HistoryCollection.Clear()
			UpdateHistory()
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	Private Sub ToolMonitorToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
		MonitorToolStripButton_Click(sender, e)
	End Sub

#End Region

#Region "[ヘルプ]"
	' [ヘルプ]-[バージョン情報] 
	Private Sub HelpVersionToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles HelpVersionToolStripMenuItem.Click
		' The version dialog is set up with a clickable area and a password dialog; only an OK
		' result turns HiddenMode on, and nothing here turns it off again.
		Using dialog As New SplashWindow
			dialog.CanRollChange = True
			dialog.ClickableRange = New Drawing.Rectangle(40, 324, 8, 12)
			dialog.RollDialog = New PasswordDialog
			Dim result As DialogResult = dialog.ShowDialog(Me)
			If result = DialogResult.OK Then
				Parameter.RecordSetting.HiddenMode = True
			End If

			' Runs whatever the result, so the hidden-mode controls always match the current
			' HiddenMode value.
			ChangeControlVisible()
		End Using
	End Sub

	' [ヘルプ]-[ライセンス認証]
	Private Sub HelpLicenseToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles HelpLicenseToolStripMenuItem.Click
		Try
			Using dialog As New ActivationDialog
				' The dialog works on the controller obtained in CheckActivation; on OK, passing
				' -1 takes the unrestricted branch of ChangeActivationControl, which re-enables
				' the controls and disables this menu item.
				dialog.Controller = controller
				Dim result As DialogResult = dialog.ShowDialog(Me)
				If result = DialogResult.OK Then
					ChangeActivationControl(-1)
					HelpUserToolStripMenuItem.Enabled = dialog.UserAuthenticated
				End If
			End Using
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	Private Sub HelpUserToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles HelpUserToolStripMenuItem.Click
		Try
			Using dialog As New ActivationDialog
				' This dialog is shown without an owner and without the controller.
				dialog.ShowDialog()
			End Using
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub
#End Region

	' ==========================================
	'  ツールバーイベントプロシジャー
	' ==========================================
	' [新規]
	Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
		CreateButton_Click(sender, e)
	End Sub

	' [参照]
	Private Sub OpenToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripButton.Click
		ChangeButton_Click(sender, e)
	End Sub

	' [設定]
	Private Sub SettingToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SettingToolStripButton.Click
		Using dialog As New SettingDialog
			dialog.Parameter = Parameter
			dialog.ShowDialog(Me)
		End Using
	End Sub

	Private Sub EepromToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EepromToolStripButton.Click
	End Sub

	' [データ圧縮]
	Private Sub CompressToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles CompressToolStripButton.Click
		Try
			' Each outcome of the compression dialog has its own message ID, and only .ddw files
			' are offered.
			Using dialog As New CompressDialog
				dialog.Parameter = Parameter
				dialog.NotSpecifiedMessageID = 901
				dialog.NotSelectedMessageID = 902
				dialog.ConfirmMessageID = 903
				dialog.CompletedMessageID = 904
				dialog.CompressErrorMessageID = 905
				dialog.NotNumericValueMessageID = 906
				dialog.FileSizeOverMessageID = 907
				dialog.UseExtensions.Add(".ddw")
				dialog.UseToolBar = True
				dialog.ShowDialog(Me)
			End Using
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	' [データ結合]
	Private Sub CombineToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles CombineToolStripButton.Click
		Try
			Using dialog As New CombineDialog
				dialog.Parameter = Parameter
				dialog.NotSpecifiedMessageID = 1601
				dialog.NotSelectedMessageID = 1602
				dialog.ConfirmMessageID = 1603
				dialog.CompletedMessageID = 1604
				dialog.CombineErrorMessageID = 1605
				dialog.UseExtensions.Add(".ddw")
				' The filter description comes from message 1606 and is followed by the fixed .ddw
				' pattern.
				dialog.UseFileFilter = MessageManager.GetMessage(1606) & "(*.ddw)|*.ddw"
				dialog.UseToolBar = True
				dialog.ShowDialog(Me)
			End Using
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	' [接続・書込み案内]
	Private Sub MonitorToolStripButton_Click(sender As System.Object, e As System.EventArgs)
		Try
			' MonitorWindow.Instance is one shared window; if it is already visible it is only
			' activated, and Parameter is assigned only when it is shown anew.
			Dim monitor As MonitorWindow = MonitorWindow.Instance
			If monitor.Visible Then
				monitor.Activate()
			Else
				monitor.Parameter = Parameter
				monitor.Show()
			End If
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	' [データ移行]
	Private Sub ConvertToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles ConvertToolStripButton.Click
		Using dialog As New FileConverterDialog
			dialog.Parameter = Parameter
			dialog.ShowDialog(Me)
		End Using
	End Sub

	' [終了]
	Private Sub ExitToolStripButton_Click(sender As Object, e As System.EventArgs) Handles ExitToolStripButton.Click
		Me.Close()
	End Sub

	' ==========================================
	'  ボタンイベントプロシジャー
	' ==========================================
	' [新規]ボタン
	Private Sub CreateButton_Click(sender As Object, e As System.EventArgs) Handles CreateButton.Click
		Try
			' Create mode also makes the DeviceWindow changeable (see Execute).
			Execute(OperatingMode.Create)
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	' [参照]ボタン
	Private Sub ChangeButton_Click(sender As Object, e As System.EventArgs) Handles ChangeButton.Click
		Try
			Using dialog As New OpenFileDialog
				dialog.Filter = "Data File(*.ddw)|*.ddw"
				Dim result As DialogResult = dialog.ShowDialog(Me)
				' Cancelling the file dialog returns without touching Parameter or opening a
				' window.
				If result <> DialogResult.OK Then
					Return
				End If
				Execute(dialog.FileName)
			End Using
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	' ==========================================
	'  履歴一覧（セル）ダブルクリック
	' ==========================================
	Private Sub HistorySheet_CellDoubleClick(sender As Object, e As ClickEventArgs) Handles HistorySheet.CellDoubleClick
		Try
			' e.Row indexes HistorySheet rows; rows whose Tag is not a HistoryEntity are ignored.
			Dim selectedRow As Row = HistorySheet.Rows(e.Row)
			If TypeOf selectedRow.Tag Is HistoryEntity Then
				Dim entity As HistoryEntity = CType(selectedRow.Tag, HistoryEntity)
				Dim filePath As String = entity.FilePath
				If Not System.IO.File.Exists(filePath) Then
					Throw New ApplicationException(MessageManager.GetMessage(101))
				End If
				Execute(filePath)
			End If
		Catch ex As ApplicationException
			' ApplicationException, such as the missing-file message 101, is caught before the
			' general case and shown through ShowApplicationException.
			Me.ShowApplicationException(ex)
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	' ==========================================
	'  関数定義
	' ==========================================
	''' <summary>
	'''  クラスの初期化
	''' </summary>
	Protected Overrides Sub Initialize()
		' The base initialization runs first, then visibility, then the activation check (which
		' may disable controls and show a message), and only then is the form brought forward.
		MyBase.Initialize()

		' 初期コントロールの表示状態設定
		ChangeControlVisible()

		' アクティベーションチェック
		CheckActivation()

		' フォアグラウンドへ呼び出し
		BringToForeground()
	End Sub

	''' <summary>
	'''  隠しモード用コントロールの表示状態変更
	''' </summary>
	Private Sub ChangeControlVisible()
		' The two separators, the convert menu item and the convert button are visible only while
		' HiddenMode is True.
		Dim hiddenMode As Boolean = Parameter.RecordSetting.HiddenMode
		ToolStripSeparator5.Visible = hiddenMode
		ToolConvertToolStripMenuItem.Visible = hiddenMode
		ToolStripSeparator2.Visible = hiddenMode
		ConvertToolStripButton.Visible = hiddenMode

		' A temporary ActivationDialog is created only to read UserAuthenticated and is disposed
		' right away.
		Using dialog As New ActivationDialog
			HelpUserToolStripMenuItem.Enabled = dialog.UserAuthenticated
		End Using

		' When the user menu item is not Available, the language preference is set to "ja".
		If Not HelpUserToolStripMenuItem.Available Then
			Preference.Language = "ja"
		End If
	End Sub

	''' <summary>
	'''  デバイスウィンドウ実行
	''' </summary>
	Private Sub Execute(ByVal mode As OperatingMode)
		' The mode is stored in the shared RecordSetting before the DeviceWindow is created;
		' Changeable is True only for Create, and hiding this form lets VisibleChanged refresh the
		' history when it is shown again.
		Parameter.RecordSetting.OperatingMode = mode
		Dim window As New DeviceWindow
		window.Parameter = Parameter
		window.Changeable = (mode = OperatingMode.Create)
		window.Show(Me)
		Me.Hide()
	End Sub

	''' <summary>
	'''  デバイスウィンドウ実行（読込モード）
	''' </summary>
	Private Sub Execute(ByVal filePath As String)
		' The file name must be set before the Modify window opens; the Create path leaves
		' FileName as it was.
		Parameter.RecordSetting.FileName = filePath
		Execute(OperatingMode.Modify)
	End Sub

	''' <summary>
	'''  履歴を更新
	''' </summary>
	Private Sub UpdateHistory()
		Dim historySheets As New Sheets.HistorySheets(HistorySheet, Parameter.HistoryCollection)
		' The sheet is filled first because the menu loop reads each HistoryEntity from the sheet
		' rows' Tag, so row order sets the menu order.
		historySheets.SetValue()

		FileRecentUseToolStripMenuItem.DropDownItems.Clear()
		' With an empty collection upper is -1 and the loop does not run; with 12 entries only
		' indices 0 to 8 are used, giving captions "&1 name" to "&9 name", whose digits serve as
		' access keys.
		Dim upper As Integer = Parameter.HistoryCollection.Count - 1

		For index As Integer = 0 To upper
			If index >= RecentUseLimit Then Exit For

			Dim history As HistoryEntity = CType(HistorySheet.Rows(index).Tag, HistoryEntity)
			Dim caption As String = String.Format("&{0} {1}", index + 1, history.FileName)
			Dim item As New ToolStripMenuItem(caption, Nothing, AddressOf HistoryToolStripMenuItem_Click) With {
				.Tag = history
			}
			FileRecentUseToolStripMenuItem.DropDownItems.Add(item)
		Next index
	End Sub

	''' <summary>
	'''  アクティベーションのチェック
	''' </summary>
	Private Sub CheckActivation()
		Using dialog As New ActivationDialog
			' remainDays is -1 when there is no limit, 0 when expired, and otherwise the days
			' left; the controller is kept for the license dialog and UpdateActivation.
			remainDays = dialog.GetRemainDays()
			controller = dialog.Controller
		End Using
		ChangeActivationControl(remainDays)
	End Sub

	''' <summary>
	'''  アクティベーションの状態に応じたコントロールの状態変更
	''' </summary>
	''' <param name="remainDays">使用期限までの残日数</param>
	Private Sub ChangeActivationControl(remainDays As Integer)
		' Any negative value enables everything, disables the license menu item and shows no
		' message.
		If remainDays < 0 Then
			ChangeControlEnabled(True)
			HelpLicenseToolStripMenuItem.Enabled = False
			Return
		End If

		' With 0 the controls are disabled before the message; a positive value such as 30 leaves
		' the controls as they are and shows message 9009 formatted with 30.
		If remainDays = 0 Then
			ChangeControlEnabled(False)
		End If

		' 残り日数のメッセージ表示
		Me.BringToForeground()
		MessageBox.Show(Me _
						, String.Format(MessageManager.GetMessage(9009), remainDays) _
						, MessageManager.GetMessage(9010) _
						, MessageBoxButtons.OK _
						, MessageBoxIcon.Exclamation)
	End Sub

	''' <summary>
	'''  コントロールの使用可否状態変更
	''' </summary>
	''' <param name="isEnabled">True:有効、False:無効</param>
	Private Sub ChangeControlEnabled(isEnabled As Boolean)

		' The File new/open/recent items and the whole Tool menu are toggled, while the Help menu
		' stays usable so license activation remains reachable.
		Array.ForEach(Of ToolStripMenuItem)({FileNewToolStripMenuItem, FileOpenToolStripMenuItem, FileRecentUseToolStripMenuItem, ToolToolStripMenuItem},
											 New Action(Of ToolStripMenuItem)(Sub(x) x.Enabled = isEnabled)
										   )

		' Disabling the content panel also disables every control placed inside it.
		ToolStripContainer1.ContentPanel.Enabled = isEnabled

		For Each item As ToolStripItem In ToolStrip1.Items
			'  [終了]は常に有効
			If item Is ExitToolStripButton Then Continue For
			' Every toolbar item except the exit button follows isEnabled.
			item.Enabled = isEnabled
		Next
	End Sub

	''' <summary>
	'''  アクティベーション情報を更新
	''' </summary>
	Private Sub UpdateActivation()
		' Uses the controller stored by CheckActivation, and is called only from FormClosed.
		controller.Update()
	End Sub

End Class
