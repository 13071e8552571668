' Lets the user browse ready drives and folders, pick files whose extensions are listed in
' UseExtensions, and build a ZIP archive from them, optionally split into parts of a chosen byte
' size. DirectoryTreeView fills its folders only when they are expanded, and selecting a node
' fills FileListView. Files move between FileListView and CompressListView by buttons,
' double-click or drag, and each list item's Tag holds the full path that filtering, moving and
' compressing all rely on. The split setting exists twice, in the menu and on the toolbar, and
' each pair of controls copies its state to the other. Compressing runs Check, then a
' confirmation, then Execute, which hands the chosen paths to a CompressController and shows a
' ProgressWindow while it runs.
Imports VALRIVIA.Framework.UI.Forms.Control

Public Class CompressDialog
    Inherits BaseWindow

    '定数定義
    Private Const ZipMaximumSize As Long = 2147483648

#Region " Fields "
    ''' <summary>
    ''' Left-button press position shared by the drag handlers of both list views; Point.Empty means
    ''' no drag may start, so a press exactly at (0,0) never begins a drag.
    ''' </summary>
    Private _mouseDownPoint As Point
#End Region

#Region " Properties "
    ''' <summary>
    ''' The message IDs in this group are set by the caller and are only passed to MessageManager,
    ''' which supplies the text for the error, confirmation and completion messages.
    ''' </summary>
    Public Property NotSpecifiedMessageID As Integer

    Public Property NotSelectedMessageID As Integer

    Public Property ConfirmMessageID As Integer

    Public Property CompletedMessageID As Integer

    Public Property CompressErrorMessageID As Integer

    Public Property NotNumericValueMessageID As Integer

    Public Property FileSizeOverMessageID As Integer

    '使用可能な拡張子
    Public Property UseExtensions As New List(Of String)

    ''' <summary>
    ''' Shows or hides the whole toolbar; the menu offers the same compress, close and split
    ''' commands, so the dialog still works with the toolbar hidden.
    ''' </summary>
    Public Property UseToolBar As Boolean
        Get
            Return MasterToolStrip.Visible
        End Get
        Set(ByVal value As Boolean)
            MasterToolStrip.Visible = value
        End Set
    End Property
#End Region

#Region " メニュー "
    ''' <summary>
    ''' Menu commands go through PerformClick on the matching toolbar button, so each command's
    ''' checks and error handling live in one place.
    ''' </summary>
    Private Sub FileCloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileCloseToolStripMenuItem.Click
        CloseToolStripButton.PerformClick()
    End Sub

    Private Sub ToolCompressToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolCompressToolStripMenuItem.Click
        CompressToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Copies the menu's split check state onto the toolbar button. The inequality test ends the
    ''' echo: the button's own handler writes back the same value and finds nothing to change. Only
    ''' the menu's combo box is enabled or disabled here; the toolbar's combo box is handled by the
    ''' button's handler.
    ''' </summary>
    Private Sub ToolSplitSettingToolStripMenuItem_CheckStateChanged(sender As Object, e As EventArgs) Handles ToolSplitSettingToolStripMenuItem.CheckStateChanged
        Try
            If SplitSettingToolStripButton.Checked <> ToolSplitSettingToolStripMenuItem.Checked Then
                SplitSettingToolStripButton.Checked = ToolSplitSettingToolStripMenuItem.Checked
            End If

            ToolSplitSettingToolStripComboBox.Enabled = ToolSplitSettingToolStripMenuItem.Checked
        Catch ex As Exception
            TraceWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Indexes are copied only when both combo boxes hold the same number of entries, so an index
    ''' always refers to the same entry in each.
    ''' </summary>
    Private Sub ToolSplitSettingToolStripComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolSplitSettingToolStripComboBox.SelectedIndexChanged
        Try
            If SplitSettingToolStripComboBox.Items.Count <> ToolSplitSettingToolStripComboBox.Items.Count Then Exit Sub

            If SplitSettingToolStripComboBox.SelectedIndex <> ToolSplitSettingToolStripComboBox.SelectedIndex Then
                SplitSettingToolStripComboBox.SelectedIndex = ToolSplitSettingToolStripComboBox.SelectedIndex
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Free text is copied only while neither combo box has a selected entry; once an entry is
    ''' selected, the index handlers keep the two boxes in step instead.
    ''' </summary>
    Private Sub ToolSplitSettingToolStripComboBox_TextChanged(sender As Object, e As EventArgs) Handles ToolSplitSettingToolStripComboBox.TextChanged
        Try
            If SplitSettingToolStripComboBox.SelectedIndex <> -1 OrElse ToolSplitSettingToolStripComboBox.SelectedIndex <> -1 Then Exit Sub

            If Not String.Equals(SplitSettingToolStripComboBox.Text, ToolSplitSettingToolStripComboBox.Text) Then
                SplitSettingToolStripComboBox.Text = ToolSplitSettingToolStripComboBox.Text
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub HelpVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpVersionToolStripMenuItem.Click
        Using window = New SplashWindow()
            window.ShowDialog(Me)
        End Using
    End Sub
#End Region

#Region " ツールバー "
    ''' <summary>
    ''' Check throws an ApplicationException carrying a user message, which is shown by
    ''' ShowApplicationException; any other failure goes to ShowException. Any answer other than OK
    ''' in the confirmation returns without compressing.
    ''' </summary>
    Private Sub CompressToolStripButton_Click(sender As Object, e As EventArgs) Handles CompressToolStripButton.Click
        Try
            Check()

            Dim dr As DialogResult = MessageManager.Show(Me.ConfirmMessageID, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If dr <> DialogResult.OK Then Exit Sub
            Execute()
        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Toolbar side of the split mirroring; the inequality test stops the menu handler's echo from
    ''' looping.
    ''' </summary>
    Private Sub SplitSettingToolStripButton_CheckStateChanged(sender As Object, e As EventArgs) Handles SplitSettingToolStripButton.CheckStateChanged
        If ToolSplitSettingToolStripMenuItem.Checked <> SplitSettingToolStripButton.Checked Then
            ToolSplitSettingToolStripMenuItem.Checked = SplitSettingToolStripButton.Checked
        End If

        SplitSettingToolStripComboBox.Enabled = SplitSettingToolStripButton.Checked
    End Sub

    Private Sub SplitSettingToolStripComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SplitSettingToolStripComboBox.SelectedIndexChanged
        Try
            If SplitSettingToolStripComboBox.Items.Count <> ToolSplitSettingToolStripComboBox.Items.Count Then
                Exit Sub
            End If

            If ToolSplitSettingToolStripComboBox.SelectedIndex <> SplitSettingToolStripComboBox.SelectedIndex Then
                ToolSplitSettingToolStripComboBox.SelectedIndex = SplitSettingToolStripComboBox.SelectedIndex
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub SplitSettingToolStripComboBox_TextChanged(sender As Object, e As EventArgs) Handles SplitSettingToolStripComboBox.TextChanged
        Try
            If SplitSettingToolStripComboBox.SelectedIndex <> -1 OrElse ToolSplitSettingToolStripComboBox.SelectedIndex <> -1 Then Exit Sub

            If Not String.Equals(ToolSplitSettingToolStripComboBox.Text, SplitSettingToolStripComboBox.Text) Then
                ToolSplitSettingToolStripComboBox.Text = SplitSettingToolStripComboBox.Text
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub CloseToolStripButton_Click(sender As Object, e As EventArgs) Handles CloseToolStripButton.Click
        Try
            Close()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region " Form "
    ''' <summary>
    ''' Any file name already entered opens the dialog on that path; the text box changes only when
    ''' the user confirms.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Using dialog = New SaveFileDialog()
            dialog.AddExtension = True
            dialog.DefaultExt = "*.zip"
            dialog.Filter = "ZIP Files (*.zip)|*.zip"
            If Not String.IsNullOrEmpty(FileNameTextBox.Text) Then
                dialog.FileName = FileNameTextBox.Text
            End If

            If dialog.ShowDialog(Me) = DialogResult.OK Then
                FileNameTextBox.Text = dialog.FileName
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The node Tag is a full drive or folder path, and the file list is rebuilt from it, leaving
    ''' out files already chosen for compression. Columns are sized to content only when there are
    ''' rows. EndUpdate in Finally keeps the control repainting after a failure.
    ''' </summary>
    Private Sub DirectoryTreeView_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles DirectoryTreeView.AfterSelect
        Try
            Dim itemTag As String = CType(e.Node.Tag, String)
            FileListView.BeginUpdate()
            FileListView.Items.Clear()
            FileListView.Items.AddRange(GetFiles(itemTag))
            If FileListView.Items.Count <> 0 Then
                FileListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
        Catch ex As Exception
            ShowException(ex)
        Finally
            FileListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Drive nodes keep their drive icon, and folders switch to the closed icon. Children are not
    ''' cleared here; BeforeExpand reloads them on the next expand.
    ''' </summary>
    Private Sub DirectoryTreeView_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs) Handles DirectoryTreeView.BeforeCollapse
        Try
            Dim node As TreeNode = e.Node

            If node.ImageIndex <> ImageIndex.Drive Then
                node.ImageIndex = ImageIndex.ClosedFolder
                node.SelectedImageIndex = ImageIndex.ClosedFolder
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the placeholder or older children with a fresh listing, so each expand shows the
    ''' disk as it is now. A folder that fails to list ends up with no children.
    ''' </summary>
    Private Sub DirectoryTreeView_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles DirectoryTreeView.BeforeExpand
        Try
            Dim node As TreeNode = e.Node
            Dim itemTag As String = CType(node.Tag, String)

            DirectoryTreeView.BeginUpdate()

            node.Nodes.Clear()
            node.Nodes.AddRange(GetDirectories(itemTag))

            If node.ImageIndex <> ImageIndex.Drive Then
                node.ImageIndex = ImageIndex.OpenedFolder
                node.SelectedImageIndex = ImageIndex.OpenedFolder
            End If
        Catch ex As Exception
            ShowException(ex)
        Finally
            DirectoryTreeView.EndUpdate()
        End Try
    End Sub

    Private Sub AppendButton_Click(sender As Object, e As EventArgs) Handles AppendButton.Click
        Try
            AppendFile()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub RemoveButton_Click(sender As Object, e As EventArgs) Handles RemoveButton.Click
        Try
            RemoveFile()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region " list "
    ''' <summary>
    ''' Double-click moves the selected files to the compress list; errors here are only traced, not
    ''' shown.
    ''' </summary>
    Private Sub FileListView_DoubleClick(sender As Object, e As EventArgs) Handles FileListView.DoubleClick
        Try
            AppendFile()
        Catch ex As Exception
            TraceWrite(ex)
        End Try
    End Sub

    Private Sub FileListView_DragDrop(sender As Object, e As DragEventArgs) Handles FileListView.DragDrop
        Try
            ' Drops from the compress list arrive here. A drop whose data is this list's own
            ' SelectedItems comes from its own drag and is ignored. RemoveFile then acts on the
            ' compress list's current selection, which is the dragged set.
            If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) AndAlso e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)) IsNot FileListView.SelectedItems Then
                RemoveFile()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only ListView selections are accepted; other data, such as files dragged from outside,
    ''' leaves the effect at None, so no drop happens.
    ''' </summary>
    Private Sub FileListView_DragEnter(sender As Object, e As DragEventArgs) Handles FileListView.DragEnter
        Try
            If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
                e.Effect = DragDropEffects.Move
            End If
        Catch ex As Exception
            TraceWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A press on an empty list stores Point.Empty, so no drag can start from it.
    ''' </summary>
    Private Sub FileListView_MouseDown(sender As Object, e As MouseEventArgs) Handles FileListView.MouseDown
        If e.Button = MouseButtons.Left AndAlso FileListView.Items.Count <> 0 Then
            _mouseDownPoint = New Point(e.X, e.Y)
        Else
            _mouseDownPoint = Point.Empty
        End If
    End Sub

    Private Sub FileListView_MouseMove(sender As Object, e As MouseEventArgs) Handles FileListView.MouseMove
        Try
            If _mouseDownPoint.IsEmpty Then Exit Sub
            If e.Button <> MouseButtons.Left Then Exit Sub

            ' The drag box is the system drag size centred on the press point. With DragSize 4×4
            ' and a press at (100,50), x=98 and y=48, so the box covers x 98..101 and y 48..51,
            ' and a move to (102,50) starts the drag.
            Dim x As Integer = CInt(_mouseDownPoint.X - (SystemInformation.DragSize.Width / 2))
            Dim y As Integer = CInt(_mouseDownPoint.Y - (SystemInformation.DragSize.Height / 2))

            Dim dragBox As Rectangle = New Rectangle(x, y, SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
            If Not dragBox.Contains(e.X, e.Y) Then
                FileListView.DoDragDrop(FileListView.SelectedItems, DragDropEffects.Move)
                ' DoDragDrop returns only when the drag ends; clearing the point stops the next
                ' move from starting another drag.
                _mouseDownPoint = Point.Empty
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FileListView_MouseUp(sender As Object, e As MouseEventArgs) Handles FileListView.MouseUp
        _mouseDownPoint = Point.Empty
    End Sub

    ''' <summary>
    ''' Double-click returns the selected entries to the file list.
    ''' </summary>
    Private Sub CompressListView_DoubleClick(sender As Object, e As EventArgs) Handles CompressListView.DoubleClick
        Try
            RemoveFile()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub CompressListView_DragDrop(sender As Object, e As DragEventArgs) Handles CompressListView.DragDrop
        Try
            ' Drops from the file list add that list's current selection through AppendFile; the
            ' reference test ignores a drag that started in this list.
            If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) AndAlso e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)) IsNot CompressListView.SelectedItems Then
                AppendFile()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub CompressListView_DragEnter(sender As Object, e As DragEventArgs) Handles CompressListView.DragEnter
        Try
            If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
                e.Effect = DragDropEffects.Move
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub CompressListView_MouseDown(sender As Object, e As MouseEventArgs) Handles CompressListView.MouseDown
        If e.Button = MouseButtons.Left AndAlso CompressListView.Items.Count <> 0 Then
            _mouseDownPoint = New Point(e.X, e.Y)
        Else
            _mouseDownPoint = Point.Empty
        End If
    End Sub

    Private Sub CompressListView_MouseMove(sender As Object, e As MouseEventArgs) Handles CompressListView.MouseMove
        Try
            If _mouseDownPoint.IsEmpty Then Exit Sub
            If e.Button <> MouseButtons.Left Then Exit Sub

            Dim x As Integer = CInt(_mouseDownPoint.X - (SystemInformation.DragSize.Width / 2))
            Dim y As Integer = CInt(_mouseDownPoint.Y - (SystemInformation.DragSize.Height / 2))

            Dim dragBox As Rectangle = New Rectangle(x, y, SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
            If Not dragBox.Contains(e.X, e.Y) Then
                CompressListView.DoDragDrop(CompressListView.SelectedItems, DragDropEffects.Move)
                _mouseDownPoint = Point.Empty
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub CompressListView_MouseUp(sender As Object, e As MouseEventArgs) Handles CompressListView.MouseUp
        _mouseDownPoint = Point.Empty
    End Sub
#End Region

#Region " イベント制御 "
    ''' <summary>
    ''' Compression state callback from the controller. Only failure and completion produce a
    ''' message, and a failure's exception is traced before the error message appears. Doing, Cancel
    ''' and Cancelled need no action here, because the progress window receives its own state
    ''' events.
    ''' </summary>
    Private Sub CompressStateChanged(sender As Object, e As Controller.CompressStateChangedEventArgs)
        Try
            Select Case e.State
                Case ProcessState.Failed    '失敗
                    TraceWrite(e.Exception)
                    MessageManager.Show(Me.CompressErrorMessageID)
                Case ProcessState.Done   '完了
                    MessageManager.Show(Me.CompletedMessageID)
                Case ProcessState.Doing   '実行中
                Case ProcessState.Cancel   'キャンセル中
                Case ProcessState.Cancelled   'キャンセル
            End Select
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Lists only ready drives, so drives without media do not appear. Each drive node gets its
    ''' first level of folders at once, and deeper levels load in BeforeExpand. Both split combo
    ''' boxes start without a selection and are enabled only if their check is set.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        DirectoryTreeView.Nodes.Clear()

        For Each drive As IO.DriveInfo In IO.DriveInfo.GetDrives()
            If drive.IsReady Then
                Dim node As New TreeNode(drive.Name, ImageIndex.Drive, ImageIndex.Drive)
                node.Tag = drive.Name

                node.Nodes.AddRange(GetDirectories(drive.Name))

                DirectoryTreeView.Nodes.Add(node)
            End If
        Next drive

        ToolSplitSettingToolStripComboBox.Enabled = ToolSplitSettingToolStripMenuItem.Checked
        ToolSplitSettingToolStripComboBox.SelectedIndex = -1

        SplitSettingToolStripComboBox.Enabled = SplitSettingToolStripButton.Checked
        SplitSettingToolStripComboBox.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Builds folder nodes for the level just below path, each tagged with its full path. A folder
    ''' that has subfolders gets one empty child so the tree draws an expand glyph, and BeforeExpand
    ''' replaces it with real nodes. Failures, for instance on a folder that cannot be read, are
    ''' traced. An inner failure leaves the node without a glyph, and an outer failure returns the
    ''' nodes collected so far, possibly none.
    ''' </summary>
    Private Function GetDirectories(path As String) As TreeNode()
        Dim dirs As New List(Of TreeNode)

        Try
            For Each p As String In IO.Directory.GetDirectories(path)
                Dim node As New TreeNode(IO.Path.GetFileName(p), ImageIndex.ClosedFolder, ImageIndex.ClosedFolder)
                node.Tag = p

                Try
                    If IO.Directory.GetDirectories(p).Length > 0 Then
                        node.Nodes.Add(String.Empty)
                    End If
                Catch ex As Exception
                    Trace.TraceError(ex.ToString())
                End Try

                dirs.Add(node)
            Next p
        Catch ex As Exception
            Trace.TraceError(ex.ToString())
        End Try


        Return dirs.ToArray()
    End Function

    ''' <summary>
    ''' Returns one item for each file directly in rootPath, not in subfolders, whose extension is
    ''' accepted and which is not already in CompressListView. The columns are name, size in bytes
    ''' and last write time, and Tag holds the full path. On failure, the items gathered so far are
    ''' returned.
    ''' </summary>
    Private Function GetFiles(rootPath As String) As ListViewItem()
        Dim files As New List(Of ListViewItem)

        Try
            For Each filePath As String In IO.Directory.GetFiles(rootPath)
                'パラメータのルートフォルダ以下のファイルリストを取得

                If IsTargetExtension(filePath) AndAlso Not IsSelectedFile(filePath) Then
                    Dim info As IO.FileInfo = New IO.FileInfo(filePath)

                    Dim item As New ListViewItem(info.Name, 0)
                    item.SubItems.Add(info.Length.ToString())
                    item.SubItems.Add(info.LastWriteTime.ToString())
                    item.Tag = filePath

                    files.Add(item)
                End If
            Next filePath
        Catch ex As Exception
            Trace.TraceError(ex.ToString())
        End Try


        Return files.ToArray()
    End Function

    ''' <summary>
    ''' Compares the file's extension with UseExtensions, ignoring case. For ".cfg" files the
    ''' extension in front of it is used instead: "data.xml.cfg" becomes "data.xml", which gives
    ''' ".xml", so such a file is accepted only when ".xml" is in the list.
    ''' </summary>
    Private Function IsTargetExtension(ByVal filePath As String) As Boolean
        Dim extension As String = IO.Path.GetExtension(filePath)

        '拡張子"cfg"は、二重拡張子になっている可能性があるため特別な処理を行う。
        If String.Equals(extension, ".cfg", StringComparison.InvariantCultureIgnoreCase) Then
            extension = IO.Path.GetExtension(IO.Path.GetFileNameWithoutExtension(filePath))
        End If

        '拡張子の比較
        For Each ex As String In UseExtensions
            If String.Equals(extension, ex, StringComparison.InvariantCultureIgnoreCase) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Linear, case-insensitive path match against every Tag in CompressListView; GetFiles uses it
    ''' so a file never shows in both lists.
    ''' </summary>
    Private Function IsSelectedFile(ByVal filePath As String) As Boolean
        For Each itm As ListViewItem In CompressListView.Items
            Dim path As String = CType(itm.Tag, String)

            If String.Equals(filePath, path, StringComparison.InvariantCultureIgnoreCase) Then
                Return True
            End If
        Next itm

        Return False
    End Function

    ''' <summary>
    ''' Validates in order and stops at the first problem by throwing an ApplicationException with
    ''' the message for its ID, focusing the control at fault where there is one. The split size is
    ''' checked only when splitting is on and the text was typed rather than picked. For example,
    ''' "1048576" passes, "abc" fails as non-numeric, and "3000000000" fails as larger than
    ''' ZipMaximumSize.
    ''' </summary>
    Private Sub Check()
        '出力先ファイルの（拡張子は呼ばれる先で設定されます）名前を入力して下さい。
        If String.IsNullOrEmpty(FileNameTextBox.Text) Then
            FileNameTextBox.Focus()
            Throw New ApplicationException(MessageManager.GetMessage(Me.NotSpecifiedMessageID))
        End If

        If CompressListView.Items.Count = 0 Then
            Throw New ApplicationException(MessageManager.GetMessage(Me.NotSelectedMessageID))
        End If

        If SplitSettingToolStripButton.Checked AndAlso SplitSettingToolStripComboBox.SelectedIndex < 0 Then
            Dim buffer As String = SplitSettingToolStripComboBox.Text
            Dim bit As Long = 0

            '数値以外が入力されていたらエラーを標示する
            If Not Long.TryParse(buffer, bit) Then
                SplitSettingToolStripComboBox.Focus()
                Throw New ApplicationException(MessageManager.GetMessage(Me.NotNumericValueMessageID))
            End If

            'ファイルの最大サイズ(2GByte)を超えてしまう場合はエラーを標示する
            If Long.Parse(SplitSettingToolStripComboBox.Text) > ZipMaximumSize Then
                SplitSettingToolStripComboBox.Focus()
                Throw New ApplicationException(MessageManager.GetMessage(Me.FileSizeOverMessageID))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The part size is -1 when splitting is off. Otherwise it comes from the typed text, which
    ''' Check has already validated, or from the selected entry's SelectedValue.
    ''' </summary>
    Private Sub Execute()
        Dim splitSettingled As Boolean = SplitSettingToolStripButton.Checked
        Dim partialSizeValue As Long = 0

        If splitSettingled Then
            If SplitSettingToolStripComboBox.SelectedIndex < 0 Then
                partialSizeValue = Long.Parse(SplitSettingToolStripComboBox.Text)
            Else
                partialSizeValue = Convert.ToInt64(SplitSettingToolStripComboBox.ComboBox.SelectedValue)
            End If
        Else
            partialSizeValue = CLng(-1)
        End If

        ' The controller lives only for this call and is disposed once the progress window has
        ' closed.
        Using controller As New Controller.CompressController(FileNameTextBox.Text, splitSettingled, partialSizeValue)
            controller.SetSourceFile(GetTargetFiles())
            ' The form, which implements ISynchronizeInvoke, is passed as SynchronizingObject, the
            ' usual .NET hook for raising a component's events on the UI thread.
            controller.SynchronizingObject = Me

            ' The progress window is given BeginExecute so that it starts the run itself. Handlers
            ' are attached before ShowDialog so no event from the start is missed, and removed
            ' after it returns so the controller no longer refers to the window or this form.
            Using window As New UI.Forms.Control.ProgressWindow(New MethodInvoker(AddressOf controller.BeginExecute))
                AddHandler controller.ZipProgress, AddressOf ZipProgress
                AddHandler controller.CompressStateChanged, AddressOf CompressStateChanged
                AddHandler controller.ProcessStateChanged, AddressOf window.ProcessStateChanged
                AddHandler controller.ProgressChanged, AddressOf window.ProgressChanged

                window.ShowDialog(Me)

                RemoveHandler controller.ZipProgress, AddressOf ZipProgress
                RemoveHandler controller.CompressStateChanged, AddressOf CompressStateChanged
                RemoveHandler controller.ProcessStateChanged, AddressOf window.ProcessStateChanged
                RemoveHandler controller.ProgressChanged, AddressOf window.ProgressChanged
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Traces each file's progress as a percentage: Position 512 of FileLength 2048 gives 0.25,
    ''' written with format p0 as about 25 %. The division is floating point, so an empty file gives
    ''' NaN.
    ''' </summary>
    Private Sub ZipProgress(ByVal sender As Object, ByVal e As C1.C1Zip.ZipProgressEventArgs)
        Trace.WriteLine(String.Format("{0} を圧縮中です：{1:p0}", e.FileName, e.Position / e.FileLength))
    End Sub

    ''' <summary>
    ''' Moves every selected file item to CompressListView. A clone is added and the original
    ''' removed, because a ListViewItem can belong to only one ListView at a time. Both lists
    ''' suspend painting during the move and are resized to their content if they are not empty.
    ''' </summary>
    Private Sub AppendFile()
        Try
            CompressListView.BeginUpdate()
            FileListView.BeginUpdate()

            For Each itm As ListViewItem In FileListView.SelectedItems
                Dim cloneItem As ListViewItem = CType(itm.Clone(), ListViewItem)
                CompressListView.Items.Add(cloneItem)
                FileListView.Items.Remove(itm)
            Next

            If CompressListView.Items.Count <> 0 Then
                CompressListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
            If FileListView.Items.Count <> 0 Then
                FileListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
        Finally
            CompressListView.EndUpdate()
            FileListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Takes the selected items out of CompressListView. Only those whose folder is the one
    ''' selected in the tree go back into FileListView, compared case-sensitively. The others leave
    ''' both lists and reappear when their folder is shown again. A tree node must be selected,
    ''' because the current folder is read from it.
    ''' </summary>
    Private Sub RemoveFile()
        Try
            CompressListView.BeginUpdate()
            FileListView.BeginUpdate()

            Dim currentDirectoryPath As String = CStr(DirectoryTreeView.SelectedNode.Tag)
            Dim removeList As New List(Of ListViewItem)

            For Each itm As ListViewItem In CompressListView.SelectedItems
                CompressListView.Items.Remove(itm)

                If String.Equals(IO.Path.GetDirectoryName(CStr(itm.Tag)), currentDirectoryPath) Then
                    removeList.Add(itm)
                End If
            Next
            FileListView.Items.AddRange(removeList.ToArray())

            If CompressListView.Items.Count <> 0 Then
                CompressListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
            If FileListView.Items.Count <> 0 Then
                FileListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
        Finally
            CompressListView.EndUpdate()
            FileListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Paths come from the item Tags in the list's display order, which is the order handed to the
    ''' controller.
    ''' </summary>
    Private Function GetTargetFiles() As IEnumerable(Of String)
        Dim targetFiles As List(Of String) = New List(Of String)

        For Each itm As ListViewItem In CompressListView.Items
            Dim path As String = CType(itm.Tag, String)
            targetFiles.Add(path)
        Next

        Return targetFiles
    End Function
#End Region

#Region "Nested Types"
    ''' <summary>
    ''' The order must match the keys set on DirectoryImageList (Drive 0, ClosedFolder 1,
    ''' OpenedFolder 2).
    ''' </summary>
    Private Enum ImageIndex As Integer
        Drive
        ClosedFolder
        OpenedFolder
    End Enum
#End Region

End Class
