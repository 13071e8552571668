''' <summary>
''' EEPROM確認ダイアログフォームクラス
''' </summary>
Partial Public Class EepromConfirmationDialog
    Inherits BaseWindow

#Region " 初期化・終了処理 "

    ''' <summary>
    ''' Focus finally rests on the file name text box.
    ''' </summary>
    Private Sub EepromConfirmationDialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.BrowseButton.Focus()
        Me.FileNameTextBox.Focus()
    End Sub

#End Region

#Region " 操作 "

    ''' <summary>
    ''' ファイル名のテキストの状態を検査します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub FileNameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileNameTextBox.TextChanged
        ' Start is enabled only while a file name is present. Because setting FilePath changes the
        ' text, this runs both after typing and after browsing.
        Me.StartActionButton.Enabled = (Not String.IsNullOrEmpty(Me.FileNameTextBox.Text))
    End Sub

    ''' <summary>
    ''' ファイル名を指定するダイアログボックスを表示します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Using dialog As New SaveFileDialog()
            dialog.Filter = Me.MessageManager.GetMessage(MessageID.M4101)
            ' The dialog opens with the current path. Cancelling leaves that path unchanged.
            dialog.FileName = Me.FilePath
            If (dialog.ShowDialog(Me) = DialogResult.OK) Then
                ' Assigning the path updates the text box, which raises TextChanged and re-enables
                ' Start.
                Me.FilePath = dialog.FileName
            End If
        End Using
    End Sub

#End Region

#Region " 初期化 "

    ''' <summary>フォームの他、コントロール等の初期化を行います。</summary>
    Protected Overrides Sub Initialize()
        ' 基底クラスの処理実行
        Call MyBase.Initialize()

        ' 開始ボタンの初期化
        Me.StartActionButton.Enabled = False
    End Sub

#End Region

#Region " プロパティ "

    ''' <summary>
    ''' ファイルパスを表す文字列を取得・設定します。
    ''' </summary>
    ''' <value>ファイルパスを表す文字列</value>
    ''' <returns>ファイルパスを表す文字列</returns>
    <ComponentModel.Browsable(False)> _
    Public Property FilePath As String
        Get
            ' The text box is the only store for the path, so typed and browsed names are read the
            ' same way.
            Return Me.FileNameTextBox.Text
        End Get
        Set(ByVal value As String)
            Me.FileNameTextBox.Text = value
        End Set
    End Property

#End Region

End Class
