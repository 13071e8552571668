' Collects a file name, sampling interval and comment for the current recording, and writes them
' into Parameter.RecordSetting. Initialize fills the interval list and disables OK. The file name
' then comes from typing or from a save dialog, and OK is enabled only while it is non-empty. OK
' runs Check, then SetValues, then closes with an OK result, and errors are shown to the user
' instead of propagating.
Imports C1.C1Zip

Imports DynaDoctor.Library.ValueTable

''' <summary>
''' 現在記録中のデータをファイルに書くダイアログです。
''' </summary>
Public NotInheritable Class SaveRecordDialog
    Inherits BaseWindow

#Region "プロパティ"

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタです。
    ''' </summary>    
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region "イベント制御"

    Private Sub FileNameTextBox_TextChanged(sender As Object, e As EventArgs) Handles FileNameTextBox.TextChanged
        Try
            ' Re-evaluated on every edit, so clearing the box disables OK again.
            OkActionButton.Enabled = Not String.IsNullOrEmpty(FileNameTextBox.Text)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub


    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Try
            Using dialog As New SaveFileDialog()
                If Not String.IsNullOrEmpty(FileNameTextBox.Text) Then
                    ' A bare file name has an empty directory part, which Directory.Exists
                    ' rejects, so the dialog then opens at its default folder.
                    Dim basePath As String = IO.Path.GetDirectoryName(FileNameTextBox.Text)
                    If IO.Directory.Exists(basePath) Then
                        dialog.InitialDirectory = basePath
                    End If
                End If
                dialog.Filter = GetFileFilter()
                If dialog.ShowDialog(Me) = DialogResult.OK Then
                    ' Assigning the text raises TextChanged, which enables OK.
                    FileNameTextBox.Text = dialog.FileName
                End If
            End Using
        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub OkActionButton_Click(sender As Object, e As EventArgs) Handles OkActionButton.Click
        Try
            ' DialogResult is set last, so any exception from Check or SetValues leaves the dialog
            ' open.
            Check()
            SetValues()
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
#End Region

#Region "内部処理"

    ''' <summary>
    ''' ダイアログを初期化します。
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ' The intervals are the Interval values in order, shown by messages 223 to 231 as the status bar shows them.
        DataSamplingComboBox.DisplayMember = "Value"
        DataSamplingComboBox.ValueMember = "Key"
        ' Distinct drops enum members that share a value, so each value is listed once and its
        ' index picks the message, e.g. the third value gets message 225.
        DataSamplingComboBox.DataSource = [Enum].GetValues(GetType(Interval)).Cast(Of Integer)().Distinct().Select(Function(value, index) New KeyValuePair(Of Integer, String)(value, MessageManager.GetMessage(223 + index))).ToArray()
        DataSamplingComboBox.SelectedValue = Convert.ToInt32(Parameter.RecordSetting.Interval)
        OkActionButton.Enabled = False
    End Sub

    ''' <summary>
    ''' データをチェックします
    ''' </summary>
    Private Sub Check()
    End Sub

    ''' <summary>
    ''' 設定を保存する
    ''' </summary>    
    Private Sub SetValues()

        ' The file type is fixed regardless of the filter chosen in the save dialog.
        Parameter.RecordSetting.FileType = FileType.DynaDoctorData
        Parameter.RecordSetting.FileName = FileNameTextBox.Text
        ' SelectedValue yields the Key integer, which is cast back to Interval.
        Parameter.RecordSetting.Interval = CType(CInt(DataSamplingComboBox.SelectedValue), Interval)
        Parameter.RecordSetting.Comment = CommentTextBox.Text
    End Sub
#End Region


End Class
