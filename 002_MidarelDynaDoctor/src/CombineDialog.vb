' This form lets the user pick data files from a drive and folder tree, build an ordered list of
' them, and hand that list to a combine controller that writes one destination file while a
' progress window is shown. Selecting a tree node fills FileListView through GetFiles, which keeps
' only files with an allowed extension, not already chosen, and whose date range GetRange can
' read. AppendFile and RemoveFile move rows between FileListView and CombineListView, and the Up
' and Down buttons reorder CombineListView. The Combine button runs Check, asks for confirmation,
' then Execute rebuilds source entities from each row's Tag values. The caller must set
' UseExtensions, UseFileFilter, the file type and version, and the message IDs before the dialog
' is used.
Option Strict On
Option Explicit On
Option Infer Off

Public Class CombineDialog

#Region "定数"

    ''' <summary>
    ''' Values index the tree's image list. They are also compared with a node's ImageIndex to tell
    ''' drive nodes apart, because drive nodes keep their icon when expanded or collapsed.
    ''' </summary>
    Private Enum ImageIndex
        Drive
        ClosedFolder
        OpenedFolder
    End Enum

#End Region

#Region "フィールド"

    ''' <summary>
    ''' Drag start point shared by both list views. Point.Empty means no drag is pending; MouseDown
    ''' sets it, and MouseMove, MouseUp and a started drag clear it.
    ''' </summary>
    Private _mouseDownPoint As Point

    ''' <summary>
    ''' Message IDs passed to MessageManager by Check, by the confirmation in the Combine handler
    ''' and by ProcessStateChanged; they stay 0 unless the caller assigns them.
    ''' </summary>
    Private _NotSpecifiedMessageID As Integer
    Private _NotSelectedMessageID As Integer
    Private _ConfirmMessageID As Integer
    Private _CompletedMessageID As Integer
    Private _CombineErrorMessageID As Integer

    ''' <summary>
    ''' Entries are compared case-insensitively with IO.Path.GetExtension results, which include the
    ''' leading dot, so entries need the dot to match. The first entry also sets the save dialog's
    ''' default, so the list must not be empty when Browse is clicked.
    ''' </summary>
    Private _UseExtensions As New List(Of String)
    Private _UseFileFilter As String

    ''' <summary>
    ''' Defaults that GetRange passes to FileStreamFactory and Execute passes to the controller; the
    ''' caller sets the real type and version.
    ''' </summary>
    Private _CombineFileType As FileType = FileType.NoSet
    Private _CombineFileVersion As Integer = 0

#End Region

#Region "プロパティ"

    Public Property NotSpecifiedMessageID() As Integer
        Get
            Return Me._NotSpecifiedMessageID
        End Get
        Set(ByVal value As Integer)
            Me._NotSpecifiedMessageID = value
        End Set
    End Property

    Public Property NotSelectedMessageID() As Integer
        Get
            Return Me._NotSelectedMessageID
        End Get
        Set(ByVal value As Integer)
            Me._NotSelectedMessageID = value
        End Set
    End Property

    Public Property ConfirmMessageID() As Integer
        Get
            Return Me._ConfirmMessageID
        End Get
        Set(ByVal value As Integer)
            Me._ConfirmMessageID = value
        End Set
    End Property

    Public Property CompletedMessageID() As Integer
        Get
            Return Me._CompletedMessageID
        End Get
        Set(ByVal value As Integer)
            Me._CompletedMessageID = value
        End Set
    End Property

    Public Property CombineErrorMessageID() As Integer
        Get
            Return Me._CombineErrorMessageID
        End Get
        Set(ByVal value As Integer)
            Me._CombineErrorMessageID = value
        End Set
    End Property

    ''' <summary>使用可能なファイルの拡張子一覧を取得・設定します。</summary>
    ''' <value>使用可能なファイルの拡張子一覧が設定されます。</value>
    ''' <returns>使用可能なファイルの拡張子一覧が返ります。</returns>
    Public Property UseExtensions() As List(Of String)
        Get
            Return Me._UseExtensions
        End Get
        Set(ByVal value As List(Of String))
            Me._UseExtensions = value
        End Set
    End Property

    ''' <summary>ファイル選択ダイアログに使用するフィルタを取得・設定します。</summary>
    ''' <value>ファイル選択ダイアログに使用するフィルタが設定されます。</value>
    ''' <returns>ファイル選択ダイアログに使用するフィルタが返ります。</returns>
    Public Property UseFileFilter() As String
        Get
            Return Me._UseFileFilter
        End Get
        Set(ByVal value As String)
            Me._UseFileFilter = value
        End Set
    End Property

    ''' <summary>ツールバーを使用するかどうかを取得・設定します。</summary>
    ''' <value>ツールバーを使用するかどうかを表す<see cref="Boolean"/>値が設定されます。</value>
    ''' <returns>ツールバーを使用するかどうかを表す<see cref="Boolean"/>値が返ります。</returns>
    Public Property UseToolBar() As Boolean
        Get
            ' No backing field: the value is the tool strip's own visibility, so it also reflects
            ' changes made directly to the strip.
            Return Me.MasterToolStrip.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.MasterToolStrip.Visible = value
        End Set
    End Property

    ''' <summary>結合元のデータファイルの種類を取得・設定します。</summary>
    ''' <value>結合元データファイルタイプが設定されます。</value>
    ''' <returns>結合元データファイルタイプが返ります。</returns>
    <System.ComponentModel.Browsable(False)> _
    Public Property CombineFileType() As FileType
        Get
            Return Me._CombineFileType
        End Get
        Set(ByVal value As FileType)
            Me._CombineFileType = value
        End Set
    End Property

    ''' <summary>結合元のデータファイルのバージョンを取得・設定します。</summary>
    ''' <value>結合元データファイルのバージョンが設定されます。</value>
    ''' <returns>結合元データファイルのバージョンが返ります。</returns>
    <System.ComponentModel.Browsable(False)> _
    Public Property CombineFileVersion() As Integer
        Get
            Return Me._CombineFileVersion
        End Get
        Set(ByVal value As Integer)
            Me._CombineFileVersion = value
        End Set
    End Property

#End Region

#Region "メニュー イベントハンドラ"

    ''' <summary>
    ''' Delegates to the toolbar button so closing is handled in one place,
    ''' CloseToolStripButton_Click.
    ''' </summary>
    Private Sub FileCloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileCloseToolStripMenuItem.Click
        '閉じるボタンをクリックする
        Me.CloseToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Delegates to the toolbar button so validation, confirmation and execution run only through
    ''' CombineToolStripButton_Click.
    ''' </summary>
    Private Sub ToolCombineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolCombineToolStripMenuItem.Click
        '結合ボタンをクリックする
        Me.CombineToolStripButton.PerformClick()
    End Sub

    Private Sub HelpVersionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpVersionToolStripMenuItem.Click
        '起動画面を表示する
        Using dialg As New SplashWindow
            dialg.ShowDialog(Me)
        End Using
    End Sub

#End Region

#Region "ツールバーボタン イベントハンドラ"

    ''' <summary>
    ''' Check reports validation problems by throwing ApplicationException, and these go to
    ''' ShowApplicationException while any other exception goes to ShowException. Execute runs only
    ''' when the confirmation returns OK.
    ''' </summary>
    Private Sub CombineToolStripButton_Click(sender As Object, e As System.EventArgs) Handles CombineToolStripButton.Click

        Try
            Me.Check()
            If (Me.MessageManager.Show(Me.ConfirmMessageID, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK) Then
                Me.Execute()
            End If
        Catch ex As ApplicationException
            Me.ShowApplicationException(ex)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try

    End Sub

    Private Sub CloseToolStripButton_Click(sender As Object, e As System.EventArgs) Handles CloseToolStripButton.Click
        Me.Close()
    End Sub

#End Region

#Region "参照ボタン イベントハンドラ"

    Private Sub BrowseButton_Click(sender As Object, e As System.EventArgs) Handles BrowseButton.Click
        ' A save dialog is used because the destination is the file to be written. Any path
        ' already typed is offered as the starting file name, and the text box changes only on OK.
        Using dialog As New SaveFileDialog
            dialog.AddExtension = True
            dialog.DefaultExt = "*" + Me.UseExtensions(0)
            dialog.Filter = Me.UseFileFilter
            If Not String.IsNullOrEmpty(Me.FileNameTextBox.Text) Then
                dialog.FileName = Me.FileNameTextBox.Text
            End If
            If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.FileNameTextBox.Text = dialog.FileName
            End If
        End Using
    End Sub

#End Region

#Region "DirectoryListView イベントハンドラ"

    ''' <summary>
    ''' Node.Tag holds the full path of a drive or folder. GetFiles does not catch errors from
    ''' listing the folder itself, such as access denied, so they are shown here. The Finally block
    ''' restores the cursor and balances BeginUpdate even when listing fails.
    ''' </summary>
    Private Sub DirectoryTreeView_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles DirectoryTreeView.AfterSelect
        Dim currentCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim path As String = CStr(e.Node.Tag)
            Me.FileListView.BeginUpdate()
            Me.FileListView.Items.Clear()
            Me.FileListView.Items.AddRange(Me.GetFiles(path))
            If (0 < Me.FileListView.Items.Count) Then
                Me.FileListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
            Cursor.Current = currentCursor
            Me.FileListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Only folder nodes switch to the closed icon; drive nodes are recognised by their Drive image
    ''' index and keep it.
    ''' </summary>
    Private Sub DirectoryTreeView_BeforeCollapse(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles DirectoryTreeView.BeforeCollapse
        Try
            Dim node As TreeNode = e.Node
            If (node.ImageIndex <> ImageIndex.Drive) Then
                node.ImageIndex = ImageIndex.ClosedFolder
                node.SelectedImageIndex = ImageIndex.ClosedFolder
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Children are loaded lazily. Until a node is expanded it holds at most one empty placeholder
    ''' node added by GetDirectories, which only makes the expand glyph appear. Clearing first
    ''' removes that placeholder, or earlier children, and the subfolders are read again on each
    ''' expand.
    ''' </summary>
    Private Sub DirectoryTreeView_BeforeExpand(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles DirectoryTreeView.BeforeExpand
        Try
            Dim node As TreeNode = e.Node
            Dim path As String = CStr(node.Tag)
            Me.DirectoryTreeView.BeginUpdate()
            node.Nodes.Clear()
            node.Nodes.AddRange(Me.GetDirectories(path))
            If (node.ImageIndex <> ImageIndex.Drive) Then
                node.ImageIndex = ImageIndex.OpenedFolder
                node.SelectedImageIndex = ImageIndex.OpenedFolder
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        Finally
            Me.DirectoryTreeView.EndUpdate()
        End Try
    End Sub

    Private Sub AppendButton_Click(sender As Object, e As System.EventArgs) Handles AppendButton.Click
        Try
            Me.AppendFile()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub RemoveButton_Click(sender As Object, e As System.EventArgs) Handles RemoveButton.Click
        Try
            Me.RemoveFile()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub UpToolStripButton_Click(sender As Object, e As System.EventArgs) Handles UpToolStripButton.Click
        Try
            Me.UpListItem()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub DownToolStripButton_Click(sender As Object, e As System.EventArgs) Handles DownToolStripButton.Click
        Try
            DownListItem()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region "ListView イベントハンドラ"

    ''' <summary>
    ''' Double-clicking moves the selected rows into the combine list. Errors here are traced rather
    ''' than shown.
    ''' </summary>
    Private Sub FileListView_DoubleClick(sender As Object, e As System.EventArgs) Handles FileListView.DoubleClick
        Try
            Me.AppendFile()
        Catch ex As Exception
            Me.TraceWrite(ex)
        End Try
    End Sub


    Private Sub FileListView_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles FileListView.DragDrop
        Try
            ' The drag data is used only to check its type and that it is not this list's own
            ' selection. RemoveFile works on the current selection in CombineListView.
            If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) AndAlso e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)) IsNot Me.FileListView.SelectedItems Then
                Me.RemoveFile()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only list-selection payloads from these two list views get a Move effect; other data, such
    ''' as files dragged from outside, gets no effect and cannot be dropped.
    ''' </summary>
    Private Sub FileListView_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles FileListView.DragEnter
        Try
            If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
                e.Effect = DragDropEffects.Move
            End If
        Catch ex As Exception
            Me.TraceWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A drag can start only from a left press on a non-empty list; any other press clears the
    ''' start point so MouseMove ignores it.
    ''' </summary>
    Private Sub FileListView_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FileListView.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left AndAlso 0 < Me.FileListView.Items.Count) Then
            Me._mouseDownPoint = New Point(e.X, e.Y)
        Else
            Me._mouseDownPoint = Point.Empty
        End If
    End Sub

    Private Sub FileListView_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FileListView.MouseMove
        Try
            If Me._mouseDownPoint.IsEmpty OrElse e.Button <> Windows.Forms.MouseButtons.Left Then
                Return
            End If
            ' The drag box is centred on the press point and sized by the system drag size. For
            ' example, with a 4x4 size and a press at (100,50), x = 98 and y = 48, giving a box
            ' that covers x 98 to 101 and y 48 to 51. Moving to (102,50) is outside the box,
            ' because Rectangle.Contains excludes the right and bottom edges, so the drag starts.
            Dim x As Integer = CInt(Me._mouseDownPoint.X - SystemInformation.DragSize.Width / 2)
            Dim y As Integer = CInt(Me._mouseDownPoint.Y - SystemInformation.DragSize.Height / 2)
            Dim dragBox As New Rectangle(x, y, SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
            If Not dragBox.Contains(e.X, e.Y) Then
                ' The payload is this list's SelectedItems collection object itself, which the
                ' DragDrop handlers compare by reference to ignore a drop back onto the same list.
                ' The start point is cleared after the call so further moves in the same press do
                ' not start another drag.
                Me.FileListView.DoDragDrop(Me.FileListView.SelectedItems, DragDropEffects.Move)
                Me._mouseDownPoint = Point.Empty
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub FileListView_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FileListView.MouseUp
        ' Releasing the button ends any pending drag, so later moves without a new press do
        ' nothing.
        Me._mouseDownPoint = Point.Empty
    End Sub

#End Region

#Region "CombineListView イベントハンドラ"

    ''' <summary>
    ''' Double-clicking moves the selected rows back out of the combine list.
    ''' </summary>
    Private Sub CombineListView_DoubleClick(sender As Object, e As System.EventArgs) Handles CombineListView.DoubleClick
        Try
            Me.RemoveFile()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub CombineListView_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles CombineListView.DragDrop
        Try
            ' As with FileListView, the payload is only compared with this list's own selection.
            ' AppendFile moves the current FileListView selection.
            If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) AndAlso e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)) IsNot Me.CombineListView.SelectedItems Then
                Me.AppendFile()
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as FileListView_DragEnter, except that errors are shown instead of traced.
    ''' </summary>
    Private Sub CombineListView_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles CombineListView.DragEnter
        Try
            If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
                e.Effect = DragDropEffects.Move
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same drag-start rules as FileListView, sharing the one _mouseDownPoint field.
    ''' </summary>
    Private Sub CombineListView_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CombineListView.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left AndAlso 0 < Me.CombineListView.Items.Count) Then
            Me._mouseDownPoint = New Point(e.X, e.Y)
        Else
            Me._mouseDownPoint = Point.Empty
        End If
    End Sub

    ''' <summary>
    ''' Same centred drag-box test as FileListView_MouseMove, using this list's selection as the
    ''' payload.
    ''' </summary>
    Private Sub CombineListView_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CombineListView.MouseMove
        Try
            If Me._mouseDownPoint.IsEmpty OrElse e.Button <> Windows.Forms.MouseButtons.Left Then
                Return
            End If
            Dim x As Integer = CInt(Me._mouseDownPoint.X - SystemInformation.DragSize.Width / 2)
            Dim y As Integer = CInt(Me._mouseDownPoint.Y - SystemInformation.DragSize.Height / 2)
            Dim dragBox As New Rectangle(x, y, SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
            If Not dragBox.Contains(e.X, e.Y) Then
                Me.CombineListView.DoDragDrop(Me.CombineListView.SelectedItems, DragDropEffects.Move)
                Me._mouseDownPoint = Point.Empty
            End If
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the shared start point, as FileListView_MouseUp does.
    ''' </summary>
    Private Sub CombineListView_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CombineListView.MouseUp
        Me._mouseDownPoint = Point.Empty
    End Sub

    ''' <summary>
    ''' Any change in selection recomputes whether the selected block can move up or down.
    ''' </summary>
    Private Sub CombineListView_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CombineListView.SelectedIndexChanged
        Try
            Me.ChangeUpDownEnabled()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region "ProcessCopyボタン イベントハンドラ"

    ''' <summary>
    ''' Attached to the controller only while Execute shows the progress window. Only the Error and
    ''' Completed states produce a message; on Error the exception is also traced. Other states are
    ''' ignored here.
    ''' </summary>
    Private Sub ProcessStateChanged(sender As Object, e As VALRIVIA.Framework.UI.Forms.Control.ProcessStateChangedEventArgs)
        Try
            Select Case e.State
                Case VALRIVIA.Framework.UI.Forms.Control.ProcessState.Error
                    Me.TraceWrite(e.Exception)
                    Me.MessageManager.Show(Me.CombineErrorMessageID)
                Case VALRIVIA.Framework.UI.Forms.Control.ProcessState.Completed
                    Me.MessageManager.Show(Me.CompletedMessageID)
            End Select
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' Only drives reporting IsReady get a root node, so drives that are not ready are never
    ''' queried for folders. Each drive node gets its first level of folders straight away so it can
    ''' be expanded, and deeper levels are loaded by BeforeExpand. A drive's Tag is its name, such
    ''' as C:\, which matches what IO.Path.GetDirectoryName returns for a file at the drive root.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        'ドライブ一覧を作成
        Me.DirectoryTreeView.Nodes.Clear()
        For Each drive As IO.DriveInfo In IO.DriveInfo.GetDrives()
            If (drive.IsReady) Then
                Dim node As New TreeNode(drive.Name, ImageIndex.Drive, ImageIndex.Drive)
                node.Tag = drive.Name
                node.Nodes.AddRange(Me.GetDirectories(drive.Name))
                Me.DirectoryTreeView.Nodes.Add(node)
            End If
        Next

        'ユーザーが操作するコントロールの更新
        Me.ChangeUpDownEnabled()
    End Sub

    ''' <summary>指定したパスに含まれるディレクトリへのパスを列挙します。</summary>
    ''' <param name="path">対象になるパス。</param>
    ''' <returns>指定したパスに含まれるディレクトリへのパスを表す<see cref="TreeNode"/>配列。</returns>
    Private Function GetDirectories(path As String) As TreeNode()
        ' Errors are traced and swallowed, so an unreadable path yields an empty or partial array
        ' instead of an exception.
        Dim directories As New List(Of TreeNode)
        Try
            For Each directory As String In IO.Directory.GetDirectories(path)
                Dim node As New TreeNode(IO.Path.GetFileName(directory), ImageIndex.ClosedFolder, ImageIndex.ClosedFolder)
                node.Tag = directory
                Try
                    ' An empty-text child is added only when the folder has subfolders, so only
                    ' those nodes show an expand glyph. The inner Try keeps an unreadable
                    ' subfolder in the list, just without the glyph.
                    If (0 < IO.Directory.GetDirectories(directory).Length) Then node.Nodes.Add(String.Empty)
                Catch ex As Exception
                    Trace.TraceError(ex.ToString())
                End Try
                directories.Add(node)
            Next
        Catch ex As Exception
            Trace.TraceError(ex.ToString())
        End Try
        Return directories.ToArray()
    End Function

    ''' <summary>指定したパスに含まれる結合対象ファイルと結合済みファイルを列挙します。</summary>
    ''' <param name="path">対象になるパス。</param>
    ''' <returns>指定したパスに含まれる結合対象ファイルと結合済みファイルを表す<see cref="ListViewItem"/>配列。</returns>
    Private Function GetFiles(path As String) As ListViewItem()
        ' Unlike GetDirectories, the folder listing itself is not wrapped, so a failure there
        ' reaches the caller. Errors for a single file are swallowed and that file is skipped.
        Dim files As New List(Of ListViewItem)
        For Each filePath As String In IO.Directory.GetFiles(path)
            '決められた拡張子のファイルであり、まだ結合対象に選択されてないことを確認する。
            If (Me.IsTargetExtension(filePath) AndAlso Not Me.IsSelectedFile(filePath)) Then
                Try
                    ' These starting values are overwritten through GetRange's ByRef parameters
                    ' when it succeeds; on failure the file is not listed.
                    Dim startDate As DateTime = DateTime.MinValue
                    Dim finalDate As DateTime = DateTime.MaxValue
                    If (Me.GetRange(filePath, startDate, finalDate)) Then
                        Dim info As New IO.FileInfo(filePath)
                        ' Row layout is name, size, last write time, data start and data end at
                        ' sub-item indices 0 to 4. Execute depends on indices 3 and 4.
                        Dim item As New ListViewItem(info.Name, 0)
                        item.SubItems.Add(info.Length.ToString())
                        item.SubItems.Add(info.LastWriteTime.ToString())            '更新日時
                        item.SubItems.Add(startDate.ToString())                     'データ開始日時
                        item.SubItems.Add(finalDate.ToString())                     'データ終了日時
                        ' The row's Tag holds the full path, used by IsSelectedFile, RemoveFile
                        ' and Execute. The date sub-items keep their DateTime values in Tag, so
                        ' Execute does not have to parse the displayed text.
                        item.Tag = filePath
                        item.SubItems(3).Tag = startDate
                        item.SubItems(4).Tag = finalDate
                        files.Add(item)
                    End If
                Catch ex As Exception
                    '例外発生時は次の処理を行う。
                End Try
            End If
        Next
        Return files.ToArray()
    End Function

    ''' <summary>指定したパスが結合対象ファイルであるかどうかを検査します。</summary>
    ''' <param name="filePath">検査するファイルへのパスを表す文字列。</param>
    ''' <returns>指定したパスが結合対象ファイルである場合、<c>true</c>。それ以外の場合は <c>false</c>。</returns>
    Private Function IsTargetExtension(filePath As String) As Boolean
        ' The comparison ignores case, so a file named A.DAT matches an entry .dat.
        Dim ext As String = IO.Path.GetExtension(filePath)
        For Each item As String In Me.UseExtensions
            If (String.Equals(ext, item, StringComparison.InvariantCultureIgnoreCase)) Then Return True
        Next
        Return False
    End Function

    ''' <summary>指定したパスが結合選択済みのファイルであるかどうかを検査します。</summary>
    ''' <param name="filePath">検査するファイルへのパスを表す文字列。</param>
    ''' <returns>指定したパスが結合選択済のファイルである場合、<c>true</c>。それ以外は <c>false</c>。</returns>
    Private Function IsSelectedFile(filePath As String) As Boolean
        ' A file already in the combine list is left out when its folder is listed again, so the
        ' same path cannot be appended twice. Full paths are compared case-insensitively.
        For Each item As ListViewItem In Me.CombineListView.Items
            Dim itemPath As String = CStr(item.Tag)
            If (String.Equals(filePath, itemPath, StringComparison.InvariantCultureIgnoreCase)) Then Return True
        Next
        Return False
    End Function

#Region "データ開始日時&終了日時取得処理"

    ''' <summary>指定されたデータファイルからデータ開始日時とデータ終了日時を取得します。</summary>
    ''' <param name="path">調査するファイルのパスを表す文字列。</param>
    ''' <param name="startDate">取得した開始日時を表す<see cref="DateTime"/>構造体。</param>
    ''' <param name="finalDate">取得した終了日時を表す<see cref="DateTime"/>構造体。</param>
    ''' <returns>取得できた場合は <c>true</c>。それ以外の場合は <c>false</c>。</returns>
    Private Function GetRange(path As String, ByRef startDate As DateTime, ByRef finalDate As DateTime) As Boolean
        ' A Static local belongs to this form instance and survives between calls, acting as a
        ' cache of date ranges. The key joins the path with the last write time, so a file that
        ' has been modified gets a new key and is read again; older entries stay in the map.
        Static Duration As New VALRIVIA.Framework.Collections.GenericMultiMap(Of String, DateTime)
        Dim info As New IO.FileInfo(path)
        Dim key As String = path + "_" + info.LastWriteTime.ToString()

        ' The values were added start first and end second, so index 0 is read as the start and
        ' index 1 as the end.
        If Duration.ContainsKey(key) Then
            startDate = Duration(key)(0)
            finalDate = Duration(key)(1) : Return True
        End If

        ' The factory chooses the stream from the file type, version and communication format. If
        ' the result is not a DataFileStream, DirectCast throws, and GetFiles skips the file.
        Using abstractStream As File.AbstractFileStream = New File.FileStreamFactory().GetFileStream(Me.CombineFileType, Me.CombineFileVersion, Parameter.SerialSetting.CommunicationFormat, path, IO.FileMode.Open)
            Using fileStream As File.DataFileStream = DirectCast(abstractStream, File.DataFileStream)
                ' A failed read returns False without caching anything, so the file is tried again
                ' the next time its folder is listed.
                If Not fileStream.GetRange(startDate, finalDate) Then Return False

                Duration.Add(key, startDate)
                Duration.Add(key, finalDate)
            End Using

            Return True
        End Using
    End Function

#End Region

    ''' <summary>選択されたファイルを追加します。</summary>
    Private Sub AppendFile()
        ' Each selected row is cloned because a ListViewItem cannot belong to two list views at
        ' once. The clone is added at the end of the combine list and the original is removed from
        ' the browser list. The Finally block balances both BeginUpdate calls.
        Try
            Me.CombineListView.BeginUpdate()
            Me.FileListView.BeginUpdate()

            For Each item As ListViewItem In Me.FileListView.SelectedItems
                Dim sub_item As ListViewItem = CType(item.Clone(), ListViewItem)
                Me.CombineListView.Items.Add(sub_item)
                Me.FileListView.Items.Remove(item)
            Next

            ' Columns are auto-sized only for a list that still has rows.
            If (0 < Me.CombineListView.Items.Count) Then
                Me.CombineListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
            If (0 < Me.FileListView.Items.Count) Then
                Me.FileListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If

            Me.ChangeUpDownEnabled()
        Finally
            Me.CombineListView.EndUpdate()
            Me.FileListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>選択されたファイルを削除します。</summary>
    Private Sub RemoveFile()
        ' A removed row goes back into FileListView only when its folder equals the path of the
        ' selected tree node. For example, with C:\data selected, removing C:\data\a.dat and
        ' D:\x\b.dat puts a.dat back and only drops b.dat. b.dat reappears when its own folder is
        ' listed again, because IsSelectedFile no longer excludes it. A tree node must be
        ' selected, since its Tag is read before any row is removed.
        Try
            Me.CombineListView.BeginUpdate()
            Me.FileListView.BeginUpdate()

            Dim path As String = CStr(Me.DirectoryTreeView.SelectedNode.Tag)
            Dim items As New List(Of ListViewItem)
            For Each item As ListViewItem In Me.CombineListView.SelectedItems
                Me.CombineListView.Items.Remove(item)
                ' String.Equals here is ordinal and case-sensitive, unlike IsSelectedFile, so the
                ' path case must match the tree node's Tag exactly.
                If String.Equals(IO.Path.GetDirectoryName(CStr(item.Tag)), path) Then
                    items.Add(item)
                End If
            Next

            Me.FileListView.Items.AddRange(items.ToArray())

            If (0 < Me.CombineListView.Items.Count) Then
                Me.CombineListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
            If (0 < Me.FileListView.Items.Count) Then
                Me.FileListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If

            Me.ChangeUpDownEnabled()
        Finally
            Me.CombineListView.EndUpdate()
            Me.FileListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>現在の選択状態に応じて、アップ・ダウンボタンの状態を更新します。</summary>
    Private Sub ChangeUpDownEnabled()
        ' The Up and Down buttons are enabled only for a selection that forms one unbroken block
        ' of rows, because the move methods shift the whole block by one place. The check walks
        ' SelectedIndices in ascending order and marks any gap. For example, in six rows a
        ' selection of 2, 3 and 4 enables both buttons, a selection of 1 and 3 enables neither,
        ' and a selection of 0 and 1 enables only Down.
        If (0 < Me.CombineListView.Items.Count AndAlso 0 < Me.CombineListView.SelectedIndices.Count) Then
            Dim index As Integer = -1 : Dim isContiguous As Boolean = True
            For Each item As Integer In Me.CombineListView.SelectedIndices
                If (index = -1) Then
                    index = item
                ElseIf (item - index <> 1) Then
                    isContiguous = False
                End If
                index = item
            Next
            ' Up stays off when the block already includes the first row, and Down stays off when
            ' it includes the last row.
            Me.UpToolStripButton.Enabled = isContiguous And Not Me.CombineListView.SelectedItems.Contains(Me.CombineListView.Items(0))
            Me.DownToolStripButton.Enabled = isContiguous And Not Me.CombineListView.SelectedItems.Contains(Me.CombineListView.Items(Me.CombineListView.Items.Count - 1))
        Else
            Me.UpToolStripButton.Enabled = False
            Me.DownToolStripButton.Enabled = False
        End If
    End Sub

    ''' <summary>選択した項目を上に移動します。</summary>
    Private Sub UpListItem()
        Try
            Me.CombineListView.BeginUpdate()

            ' The block moves up by taking the single row just above it and reinserting it just
            ' below it. With rows 2 to 4 selected, row 1 is removed, the block shifts to 1 to 3,
            ' and inserting at index 4 puts that row after the block. The selected rows stay
            ' selected. ChangeUpDownEnabled keeps this from running when the block starts at row 0
            ' or has gaps.
            Dim start_index As Integer = Me.CombineListView.SelectedIndices(0)
            Dim final_index As Integer = Me.CombineListView.SelectedIndices(Me.CombineListView.SelectedIndices.Count - 1)

            Dim item As ListViewItem = Me.CombineListView.Items(start_index - 1)
            Me.CombineListView.Items.Remove(item)
            Me.CombineListView.Items.Insert(final_index, item)

            Me.ChangeUpDownEnabled()
        Finally
            Me.CombineListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>選択した項目を下に移動します。</summary>
    Private Sub DownListItem()
        Try
            Me.CombineListView.BeginUpdate()

            ' Mirror of UpListItem: the row just below the block is reinserted at the block's
            ' start. With rows 2 to 4 selected, row 5 is inserted at index 2 and the block becomes
            ' rows 3 to 5.
            Dim start_index As Integer = Me.CombineListView.SelectedIndices(0)
            Dim final_index As Integer = Me.CombineListView.SelectedIndices(Me.CombineListView.SelectedIndices.Count - 1)

            Dim item As ListViewItem = Me.CombineListView.Items(final_index + 1)
            Me.CombineListView.Items.Remove(item)
            Me.CombineListView.Items.Insert(start_index, item)

            Me.ChangeUpDownEnabled()
        Finally
            Me.CombineListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' The destination is checked before the list, so an empty path is reported first and gets
    ''' focus. Each failure throws ApplicationException with text from MessageManager. Only
    ''' emptiness is checked here, not whether the path is valid.
    ''' </summary>
    Private Sub Check()
        'パスの文字列が有効かをチェックする。
        If String.IsNullOrEmpty(Me.FileNameTextBox.Text) Then
            Me.FileNameTextBox.Focus()
            Throw New ApplicationException(Me.MessageManager.GetMessage(Me.NotSpecifiedMessageID))
        End If
        '結合するファイルがあることを確認する。
        If Me.CombineListView.Items.Count = 0 Then
            Throw New ApplicationException(Me.MessageManager.GetMessage(Me.NotSelectedMessageID))
        End If
    End Sub

    Private Sub Execute()
        ' One source entity is built per combine-list row, in top-to-bottom order, so the Up and
        ' Down moves decide the order in which sources are handed to the controller. The dates
        ' come from the Tag values stored by GetFiles.
        Dim sources As New Entity.CombineCollection
        For Each item As ListViewItem In Me.CombineListView.Items
            Dim source As New Entity.CombineEntity
            source.FilePath = Convert.ToString(item.Tag)
            source.StartDate = Convert.ToDateTime(item.SubItems(3).Tag)
            source.FinalDate = Convert.ToDateTime(item.SubItems(4).Tag)
            sources.Add(source)
        Next
        Dim combiner As New Controller.CombineController()
        combiner.FileType = Me.CombineFileType
        combiner.FileVersion = Me.CombineFileVersion
        combiner.SystemType = Parameter.RecordSetting.SystemType
        combiner.Format = Parameter.SerialSetting.CommunicationFormat
        combiner.Sources.AddRange(sources.ToArray())
        combiner.Destination = Me.FileNameTextBox.Text
        combiner.SynchronizingObject = Me
        ' The progress window receives the controller's BeginExecute as the work to run. All three
        ' handlers are attached before ShowDialog and removed after it returns, so the controller
        ' keeps no references to the form or the disposed window.
        Using dialog As New UI.Forms.Control.ProgressWindow(AddressOf combiner.BeginExecute)
            AddHandler combiner.ProcessStateChanged, AddressOf Me.ProcessStateChanged
            AddHandler combiner.ProcessStateChanged, AddressOf dialog.ProcessStateChanged
            AddHandler combiner.ProgressChanged, AddressOf dialog.ProgressChanged
            dialog.ShowDialog(Me)
            RemoveHandler combiner.ProcessStateChanged, AddressOf Me.ProcessStateChanged
            RemoveHandler combiner.ProcessStateChanged, AddressOf dialog.ProcessStateChanged
            RemoveHandler combiner.ProgressChanged, AddressOf dialog.ProgressChanged
        End Using
    End Sub

#End Region

End Class
