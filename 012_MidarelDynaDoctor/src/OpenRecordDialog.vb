' Shows a modal dialog for choosing a recorded data file, either to open it or to edit its file
' information, depending on the flag passed to ShowDialog. Choosing a file with Browse runs
' GetFileInformation before the path goes into the text box, and a non-empty path enables OK. OK
' runs Check and then SetValues, which either writes the file information back or stores the file
' type and name in Parameter.RecordSetting.
Imports DynaDoctor.Library.Exceptions

''' <summary>
''' 測定データダイアログ
''' </summary>
Public NotInheritable Class OpenRecordDialog : Inherits BaseWindow

    Private _editable As Boolean = False
    ''' <summary>
    ''' Keyed by the exact file path text. In open mode, SetValues reads the entry for the current
    ''' text box value.
    ''' </summary>
    Private _historiesCache As New Dictionary(Of String, Entity.FileRecognizedHistory)

    Public Sub New()
        Me.InitializeComponent()
    End Sub

#Region " Control "

    Private Sub FileNameTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FileNameTextBox.TextChanged

        Try
            '「OK」ボタンの可否
            Me.OkActionButton.Enabled = Not String.IsNullOrEmpty(Me.FileNameTextBox.Text)
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    Private Sub BrowseButton_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs)  Handles BrowseButton.Click

        Try

            Using dialog As New OpenFileDialog

                If Not String.IsNullOrEmpty(Me.FileNameTextBox.Text) Then
                    ' Only an existing folder becomes the start folder, so a stale or partly typed
                    ' path still opens the dialog.
                    Dim directory As String = IO.Path.GetDirectoryName(Me.FileNameTextBox.Text)
                    If IO.Directory.Exists(directory) Then
                        dialog.InitialDirectory = directory
                    End If
                End If

                dialog.Filter = GetCompatibleFileFilter()

                If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    ' If this throws, the text box keeps its old path and the error is shown.
                    GetFileInformation(dialog.FileName)

                    Me.FileNameTextBox.Text = dialog.FileName

                End If
            End Using

        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try

    End Sub

    Private Sub OkActionButton_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles OkActionButton.Click

        Try

            Check()
            SetValues()
            ' Setting DialogResult closes the modal dialog. It is reached only when Check and
            ' SetValues succeed.
            DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try

    End Sub


#End Region

    ''' <summary>
    ''' 測定データダイアログを表示します。
    ''' </summary>
    ''' <param name="owner">オーナー ウィンドウ</param>
    ''' <returns>ダイアログ ボックスの戻り値を表す System.Windows.Forms.DialogResult のエニュメレーション定数</returns>
    Public Overloads Function ShowDialog(ByVal owner As IWin32Window, ByVal editable As Boolean) As DialogResult

        ' Stored before the base ShowDialog call because Initialize reads it to choose the
        ' captions.
        Me._editable = editable

        Return MyBase.ShowDialog(owner)

    End Function

    Protected Overrides Sub Initialize()

        MyBase.Initialize()

        ' Messages 401 to 403 label open mode, and 404 to 406 label edit mode.
        If Not _editable Then
            Me.Text = MyBase.MessageManager.GetMessage(401)
            Me.BrowseButton.Text = MyBase.MessageManager.GetMessage(402)
            Me.MessageToolStripStatusLabel.Text = MyBase.MessageManager.GetMessage(403)
        Else
            Me.Text = MyBase.MessageManager.GetMessage(404)
            Me.BrowseButton.Text = MyBase.MessageManager.GetMessage(405)
            Me.MessageToolStripStatusLabel.Text = MyBase.MessageManager.GetMessage(406)
        End If

        ' The intervals are filled as the Save dialog fills them: the Interval values with messages 223 to 231.
        Me.DataSamplingComboBox.DisplayMember = "Value"
        Me.DataSamplingComboBox.ValueMember = "Key"
        ' Distinct drops enum aliases that share a value. The message number follows position, not
        ' value: the third distinct value gets message 225.
        Me.DataSamplingComboBox.DataSource = [Enum].GetValues(GetType(Interval)).Cast(Of Integer)().Distinct().Select(Function(value, index) New KeyValuePair(Of Integer, String)(value, MyBase.MessageManager.GetMessage(223 + index))).ToArray()

        ' OK stays disabled until the text box holds a path.
        Me.OkActionButton.Enabled = False
    End Sub

    ''' <summary>
    ''' 整合性をチェックします。
    ''' </summary>
    Private Sub Check()

    End Sub

    Private Sub SetValues()
        If _editable Then
            Me.SetFileInformation(Me.FileNameTextBox.Text)
        Else
            ' ファイルタイプを記憶
            Parameter.RecordSetting.FileType = Me._historiesCache(Me.FileNameTextBox.Text).FileType
            Parameter.RecordSetting.FileName = Me.FileNameTextBox.Text
        End If
    End Sub

End Class
