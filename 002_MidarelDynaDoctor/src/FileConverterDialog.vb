' Lets the user pick .ddw files from a drive-and-folder tree and converts them into .dat files of
' the SWRT file type through a ConvertController. Initialize fills the tree with ready drives,
' expanding a node loads its subfolders on demand, and selecting a node fills the file list. Two
' radio buttons choose the mode: folder mode converts every listed file into the folder named in
' FolderTextBox, and file mode converts only the selected items to the paths in OutputTextBox. The
' OK button runs Check, asks for confirmation, then runs Execute, which shows a progress window
' while the controller's state changes are logged to the result box.
#Region " Imports "

Imports System.ComponentModel
Imports System.IO
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.Common.Util

#End Region

Public Class FileConverterDialog

#Region " Private Enums "

	''' <summary>
	''' Positions in the tree's image list; the expand and collapse handlers compare a node's
	''' ImageIndex with Drive so drive icons never switch to folder icons.
	''' </summary>
	Private Enum ImageIndex As Integer
		''' <summary>
		''' ドライブ
		''' </summary>
		Drive

		''' <summary>
		''' 閉じたフォルダ
		''' </summary>
		ClosedFolder

		''' <summary>
		''' 開いたフォルダ
		''' </summary>
		OpenedFolder
	End Enum

#End Region

#Region " Event Handlers "

	Private Sub FolderButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderButton.Click
		Using dialog As New FolderBrowserDialog
			dialog.Description = Me.MessageManager.GetMessage(3)
			' Seeds the browser with the current text; on cancel the text box keeps its old value.
			dialog.SelectedPath = Me.FolderTextBox.Text

			If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				Me.FolderTextBox.Text = dialog.SelectedPath
			End If
		End Using
	End Sub

	Private Sub OutputButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutputButton.Click
		Using dialog As New OpenFileDialog
			dialog.Filter = "SWRT Files(*.dat)|*.dat"
			dialog.Multiselect = False
			' With CheckFileExists off, the open dialog also accepts a name for a .dat file that
			' does not exist yet, so it serves as an output picker.
			dialog.CheckFileExists = False
			dialog.FileName = OutputTextBox.Text

			If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				Me.OutputTextBox.Text = dialog.FileName
			End If
		End Using
	End Sub

	Private Sub TargetRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderRadioButton.CheckedChanged, FileRadioButton.CheckedChanged
		' Both radio buttons raise CheckedChanged on a switch, one clearing and one setting, so
		' acting only for the checked sender runs ChangeControlEnabled once.
		If CType(sender, RadioButton).Checked Then
			Me.ChangeControlEnabled()
		End If
	End Sub

	Private Sub DirectoryTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DirectoryTreeView.AfterSelect
		Try
			' The Tag holds the full folder path, set by Initialize for drives and by
			' GetDirectories for folders.
			Dim path As String = CType(e.Node.Tag, String)

			FileListView.BeginUpdate()
			FileListView.Items.Clear()

			' GetFiles catches and traces listing errors, so an unreadable folder just shows an
			' empty list; columns are resized only when items were added.
			Dim list() As ListViewItem = Me.GetFiles(path)
			If list.Length > 0 Then
				FileListView.Items.AddRange(list)
				FileListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
			End If

		Catch ex As Exception
			Me.ShowException(ex)
		Finally
			FileListView.EndUpdate()
		End Try
	End Sub

	Private Sub DirectoryTreeView_BeforeCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles DirectoryTreeView.BeforeCollapse
		Try
			Dim node As TreeNode = e.Node
			' Drive nodes keep the drive icon; folder nodes go back to the closed icon. Their
			' loaded children stay until the next expand reloads them.
			If node.ImageIndex <> ImageIndex.Drive Then
				node.ImageIndex = ImageIndex.ClosedFolder
				node.SelectedImageIndex = ImageIndex.ClosedFolder
			End If
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	Private Sub DirectoryTreeView_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles DirectoryTreeView.BeforeExpand
		Try
			Dim node As TreeNode = e.Node
			Dim path As String = CType(node.Tag, String)

			DirectoryTreeView.BeginUpdate()
			' Clearing first drops the empty placeholder from GetDirectories, or children from an
			' earlier expand, so each expand shows the folder's current subfolders.
			node.Nodes.Clear()
			node.Nodes.AddRange(Me.GetDirectories(path))
			If node.ImageIndex <> ImageIndex.Drive Then
				node.ImageIndex = ImageIndex.OpenedFolder
				node.SelectedImageIndex = ImageIndex.OpenedFolder
			End If
		Catch ex As Exception
			Me.ShowException(ex)
		Finally
			DirectoryTreeView.EndUpdate()
		End Try
	End Sub

	Private Sub FileListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileListView.SelectedIndexChanged
		Try
			' The output box is editable only for zero or one selected item. With several, it
			' holds a combined string from FileUtils.ToMultiFileString, which Check later splits
			' with ToMultiFileArray and compares against the selection count.
			Dim enable As Boolean = (FileListView.SelectedItems.Count <= 1)
			Me.OutputTextBox.Enabled = enable
			Me.OutputButton.Enabled = enable

			Dim filePaths As New List(Of String)()
			For Each item As ListViewItem In FileListView.SelectedItems
				Dim filePath As String = CType(item.Tag, String)
				' Each output keeps the source folder and name with the extension swapped, e.g.
				' C:\data\a.ddw gives C:\data\a.dat.
				filePaths.Add(String.Format("{0}\{1}.dat", Path.GetDirectoryName(filePath), Path.GetFileNameWithoutExtension(filePath)))
			Next
			OutputTextBox.Text = FileUtils.ToMultiFileString(filePaths.ToArray())
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	Private Sub OkActionButton_Click_(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkActionButton.Click
		Try
			' Check throws ApplicationException with a user message on bad input, shown by
			' ShowApplicationException; other exceptions go to ShowException. Nothing is converted
			' unless the confirmation box returns OK.
			Me.Check()

			Dim state As DialogResult = Me.MessageManager.Show(1006, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
			If state = Windows.Forms.DialogResult.OK Then
				Me.Execute()
			End If
		Catch ex As ApplicationException
			Me.ShowApplicationException(ex)
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	''' <summary>
	''' 変換状態の変化を変換結果欄に出力します。
	''' </summary>
	Private Sub ConvertStateChanged(ByVal sender As Object, ByVal e As Controller.ConvertStateChangedEventArgs)
		Try
			' Registered only while Execute shows its progress window. Each handled state appends
			' one line prefixed with the time, e.g. "14:05:09 " plus the message; NowConvert and
			' Cancel insert just the source file name, Cancel also traces e.Exception, and any
			' other state adds nothing.
			Select Case e.State
				Case VALRIVIA.Framework.UI.Forms.Control.ProcessState.BeginConvert
					Dim message As String = Me.MessageManager.GetMessage(1007)
					Me.ResultTextBox.AppendText(DateTime.Now.ToString("HH:mm:ss ") + message + vbCrLf)

				Case VALRIVIA.Framework.UI.Forms.Control.ProcessState.NowConvert
					Dim message As String = String.Format(Me.MessageManager.GetMessage(1008), System.IO.Path.GetFileName(e.Source))
					Me.ResultTextBox.AppendText(DateTime.Now.ToString("HH:mm:ss ") + message + vbCrLf)

				Case VALRIVIA.Framework.UI.Forms.Control.ProcessState.Cancel
					Me.TraceWrite(e.Exception)
					Dim message As String = String.Format(Me.MessageManager.GetMessage(1009), System.IO.Path.GetFileName(e.Source))
					Me.ResultTextBox.AppendText(DateTime.Now.ToString("HH:mm:ss ") + message + vbCrLf)

				Case VALRIVIA.Framework.UI.Forms.Control.ProcessState.Suspend
					Dim message As String = Me.MessageManager.GetMessage(1010)
					Me.ResultTextBox.AppendText(DateTime.Now.ToString("HH:mm:ss ") + message + vbCrLf)

			End Select
		Catch ex As Exception
			Me.ShowException(ex)
		End Try
	End Sub

	''' <summary>
	''' オーバーライドされたイニシャライザです。ドライブ一覧を読み込みます。
	''' </summary>
	''' <remarks></remarks>
	Protected Overrides Sub Initialize()
		' Drives that are not ready are skipped. Each drive node gets its first-level folders
		' right away, each with a placeholder child if it has subfolders, so drives can be
		' expanded from the start.
		MyBase.Initialize()

		Me.DirectoryTreeView.Nodes.Clear()

		For Each info As DriveInfo In DriveInfo.GetDrives()
			If info.IsReady Then
				Dim node As New TreeNode(info.Name, ImageIndex.Drive, ImageIndex.Drive)
				node.Tag = info.Name
				node.Nodes.AddRange(Me.GetDirectories(info.Name))
				DirectoryTreeView.Nodes.Add(node)
			End If
		Next info

		' Setting Checked raises CheckedChanged only when the value changes, so the explicit call
		' below sets the control states even if the folder button was already checked.
		FolderRadioButton.Checked = True

		Me.ChangeControlEnabled()
	End Sub

#End Region

#Region " Private Methods "

	''' <summary>
	''' 指定フォルダ直下のフォルダをツリーノードとして取得します。
	''' </summary>
	Private Function GetDirectories(ByVal parentPath As String) As TreeNode()
		' Listing errors are traced, not thrown: if reading parentPath fails, the nodes gathered
		' before the failure are returned, possibly none.
		Dim result As New List(Of TreeNode)()

		Try
			For Each directoryPath As String In Directory.GetDirectories(parentPath)
				Dim info As New DirectoryInfo(directoryPath)

				Dim node As New TreeNode(Path.GetFileName(directoryPath), ImageIndex.ClosedFolder, ImageIndex.ClosedFolder)
				node.Tag = directoryPath

				Try
					' An empty placeholder child makes the tree show an expand marker without
					' loading the subfolder; if this probe fails, the node is still added, just
					' without the marker.
					If Directory.GetDirectories(directoryPath).Length > 0 Then
						'子フォルダーが存在する場合
						node.Nodes.Add(String.Empty)
					End If
				Catch ex As Exception
					Trace.TraceError(ex.ToString())
				End Try

				result.Add(node)
			Next directoryPath
		Catch ex As Exception
			Trace.TraceError(ex.ToString())
		End Try

		Return result.ToArray()
	End Function

	''' <summary>
	''' 指定フォルダ直下の対象ファイルをリスト項目として取得します。
	''' </summary>
	Private Function GetFiles(ByVal folderPath As String) As ListViewItem()
		Dim result As New List(Of ListViewItem)()

		Try
			For Each filePath As String In Directory.GetFiles(folderPath)
				' The extension is lowercased before comparing, so "A.DDW" also matches; all other
				' files are skipped.
				If String.Equals(Path.GetExtension(filePath).ToLower(), ".ddw") Then
					Dim info As New FileInfo(filePath)

					Dim item As New ListViewItem(Path.GetFileName(filePath), 0)
					' Sub-items are the size in bytes and the last write time as text, in column
					' order after the name.
					item.SubItems.Add(info.Length.ToString())
					item.SubItems.Add(info.LastWriteTime.ToString())
					item.Tag = filePath

					result.Add(item)
				End If
			Next filePath
		Catch ex As Exception
			Trace.TraceError(ex.ToString())
		End Try

		Return result.ToArray()
	End Function

	''' <summary>
	''' Executeメソッド実行にあたり値の検証を行います。値が正しくない場合は例外を発生します。
	''' </summary>
	''' <remarks></remarks>
	Private Sub Check()
		' Folder mode needs an existing folder in FolderTextBox (focus moves there on failure) and
		' at least one listed file. File mode needs a selection, one output path per selected item
		' (e.g. two selected with one path throws), and every source file still present.
		If FolderRadioButton.Checked Then
			If Not Directory.Exists(FolderTextBox.Text) Then
				FolderTextBox.Focus()
				Throw New ApplicationException(Me.MessageManager.GetMessage(1001))
			ElseIf Me.FileListView.Items.Count < 1 Then
				Throw New ApplicationException(Me.MessageManager.GetMessage(1002))
			End If

		Else
			If Me.FileListView.SelectedItems.Count < 1 Then
				Throw New ApplicationException(Me.MessageManager.GetMessage(1003))
			End If

			Dim outputPaths() As String = FileUtils.ToMultiFileArray(Me.OutputTextBox.Text)
			If Me.FileListView.SelectedItems.Count <> outputPaths.Length Then
				Throw New ApplicationException(Me.MessageManager.GetMessage(1004))
			End If

			For Each item As ListViewItem In Me.FileListView.SelectedItems
				Dim filePath As String = CType(item.Tag, String)
				If Not IO.File.Exists(filePath) Then
					Throw New ApplicationException(String.Format(Me.MessageManager.GetMessage(1005), Path.GetFileName(filePath)))
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' ファイルの変換を実行します。
	''' </summary>
	Private Sub Execute()
		' Both entities use serial format: the source is read as Binary and the destination
		' written as SWRT. Their path collections are filled in the same order, one destination
		' per source.
		Dim sourceEntity As New Entity.ConvertEntity()
		sourceEntity.CommunicationFormat = CommunicationFormat.Serial
		sourceEntity.FileType = FileType.Binary
		Dim destinationEntity As New Entity.ConvertEntity()
		destinationEntity.CommunicationFormat = CommunicationFormat.Serial
		destinationEntity.FileType = FileType.SWRT

		If FolderRadioButton.Checked Then
			For Each item As ListViewItem In Me.FileListView.Items
				Dim filePath As String = CType(item.Tag, String)

				sourceEntity.FilePathCollection.Add(filePath)
				' The destination folder comes from FolderTextBox, not the source folder:
				' C:\in\a.ddw with D:\out gives D:\out\a.dat.
				destinationEntity.FilePathCollection.Add(String.Format("{0}\{1}.dat", Me.FolderTextBox.Text, Path.GetFileNameWithoutExtension(filePath)))
			Next
		Else
			For Each item As ListViewItem In Me.FileListView.SelectedItems
				sourceEntity.FilePathCollection.Add(CType(item.Tag, String))
			Next
			destinationEntity.FilePathCollection.AddRange(FileUtils.ToMultiFileArray(Me.OutputTextBox.Text))
		End If
		Dim convertController As New Controller.ConvertController()
		convertController.SourceEntity = sourceEntity
		convertController.DestinationEntity = destinationEntity
		convertController.SynchronizingObject = Me
		' The progress window gets BeginExecute as the delegate to start. Handlers are attached
		' before ShowDialog so no early event is missed, and removed after it returns so the
		' disposed window stops receiving controller events.
		Using progressWindow As New Midarel.DynaDoctor.UI.Forms.Control.ProgressWindow(New MethodInvoker(AddressOf convertController.BeginExecute))
			AddHandler convertController.ConvertStateChanged, AddressOf Me.ConvertStateChanged
			AddHandler convertController.ProcessStateChanged, AddressOf progressWindow.ProcessStateChanged
			AddHandler convertController.ProgressChanged, AddressOf progressWindow.ProgressChanged

			progressWindow.ShowDialog(Me)

			RemoveHandler convertController.ConvertStateChanged, AddressOf Me.ConvertStateChanged
			RemoveHandler convertController.ProcessStateChanged, AddressOf progressWindow.ProcessStateChanged
			RemoveHandler convertController.ProgressChanged, AddressOf progressWindow.ProgressChanged
		End Using
	End Sub

	''' <summary>
	''' 出力テキストファイル、参照ボタンの有効状態を切り替えます。
	''' </summary>
	Private Sub ChangeControlEnabled()
		' Folder mode enables the folder box and button and disables the file list and output
		' controls; file mode reverses this.
		Dim enable As Boolean = Me.FolderRadioButton.Checked
		FolderTextBox.Enabled = enable
		FolderButton.Enabled = enable

		Me.FileListView.Enabled = (Not enable)

		Me.FileListView.Enabled = (Not enable)

		OutputTextBox.Enabled = Not (enable)
		OutputButton.Enabled = Not (enable)
	End Sub

#End Region

End Class
