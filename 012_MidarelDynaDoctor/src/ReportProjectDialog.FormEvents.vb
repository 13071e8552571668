' Event handlers for the report project dialog, wiring its menus, text boxes and file picker to
' shared form state: the loaded `_dataSet`, the current `_reportNo` and the `Parameter` settings
' object. Creating, retrieving, registering and printing a report all read or replace `_dataSet`
' and then redisplay it. Printing runs a fixed sequence: confirm, validate, register, build print
' data, back up, then open the printing dialog. Choosing a test file records its name and type in
' `Parameter` before opening it. Closing asks for confirmation, then clears the recorded file
' name, releases the database and shows the owner window again.
Imports System.IO
Imports C1.C1Zip
Imports valriviaFramework.Common
Imports valriviaFramework.UI.Forms
Imports Midarel.DynaDoctor.Database
Imports Midarel.DynaDoctor.Manager.Report
Imports Midarel.DynaDoctor.Manager.Report.PrintData
Imports Midarel.DynaDoctor.UI.Forms.Control

Partial Public NotInheritable Class ReportProjectDialog
    Inherits BaseWindow

#Region "プロパティ"

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Comment line limit, which drops from 11 to 5 while ProposalCheckBox is checked.
    ''' </summary>
    Private ReadOnly Property MaxCommentLineCount() As Integer
        Get
            If ProposalCheckBox.Checked Then
                Return 5
            End If

            '最大行数
            Return 11
        End Get
    End Property

    ''' <summary>
    ''' The proposal line limit is a fixed 5, regardless of any check box.
    ''' </summary>
    Private ReadOnly Property MaxProposalLineCount() As Integer
        Get
            '最大行数
            Return 5
        End Get
    End Property

#End Region

#Region "フォームイベント"

    Private Sub ReportProjectDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Do ... Loop While False runs the body once, so Exit Do acts as an early leave.
            Do
                'メッセージ表示
                Dim result As DialogResult = MessageManager.Show(2809, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                ' Any answer other than OK, including Cancel or dismissing the message box, keeps
                ' the form open.
                If (result <> DialogResult.OK) Then
                    e.Cancel = True
                End If
                Exit Do
            Loop While False

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only after closing was confirmed. Any exception here, including from a missing Owner,
    ''' is caught and shown instead of propagating.
    ''' </summary>
    Private Sub ReportProjectDialog_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Parameter.RecordSetting.FileName = String.Empty
            FinalizeDatabase()
            'シェルウィンドウ表示
            Owner.Show()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "メニューイベント"

    ''' <summary>
    ''' レポート印刷イベントハンドラー
    ''' </summary>
    Private Sub FilePrintToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FilePrintToolStripMenuItem.Click
        Try
            'ダイアログを表示
            Dim result As DialogResult = MessageManager.Show(2814, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            ' Declining stops before any validation, registration or backup takes place.
            If (result <> DialogResult.OK) Then
                Return
            End If

            '入力値チェック
            CheckInput()

            ' Registration runs before CreatePrintData, so the print data is built from the state
            ' left after registering.
            RegisterForPrint()

            Dim printData As Manager.Report.PrintData = CreatePrintData()

            'バックアップファイル作成
            CreateBackupFile()

            Using dialog As New PrintingReportDialog
                dialog.Parameter = Parameter
                dialog.PrintData = printData
                ' The template is chosen by the version number stored on the report row of the
                ' print data.
                dialog.ReportTemplatePath = GetReportTemplatePath(printData.Report.Report.VersionNo)
                ' Checked cooling radio gives Cooling; any other state gives Heating.
                dialog.TestModel = (If(CoolingRadioButton.Checked, TestModelType.Cooling, TestModelType.Heating))
                If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Return
                End If
            End Using
        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            'トレースログ
            TraceWrite(ex)
            'メッセージ表示
            MessageManager.Show(2826, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' 終了イベントハンドラ
    ''' </summary>
    Private Sub FileExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FileExitToolStripMenuItem.Click
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' レポート作成イベントハンドラ
    ''' </summary>
    Private Sub ReportCreateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReportCreateToolStripMenuItem.Click
        Try
            ' Only when a report number is already displayed does the user confirm and the form
            ' reset. With an empty number box, a new number is fetched against the existing
            ' `_dataSet`.
            If Not String.IsNullOrEmpty(ReportNoTextBox.Text) Then
                Dim result As DialogResult = MessageManager.Show(2824, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                ' Cancelling leaves the current report and its number untouched.
                If result <> DialogResult.OK Then
                    Return
                End If

                ClearReport()
                ' A fresh data set gets its power and weight units from `Parameter` before it is
                ' loaded into the controls.
                _dataSet = New Table.DataSet.ReportDataSet
                _dataSet.Report.PowerUnit = Parameter.CapacityUnit
                _dataSet.Report.WeightUnit = Parameter.WeightUnit
                LoadReport(_dataSet)
                ' Test file controls are re-enabled according to whether a file name is still
                ' present.
                ChangeTestFileControl(Not String.IsNullOrEmpty(FileNameTextBox.Text))
            End If

            Using accessor As New Database.SQLiteAccess
                Dim reportAccess As New Database.ReportAccess(accessor)
                ' The database accessor is disposed as soon as the new number has been read.
                _reportNo = reportAccess.GetNewNo
            End Using

            'レポート管理番号の再表示
            ChangeReportNo(_reportNo, _dataSet)

        Catch ex As Exception
            'トレースログ
            TraceWrite(ex)
            'メッセージ表示
            MessageManager.Show(2825, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' レポート登録イベントハンドラー
    ''' </summary>
    Private Sub ReportRegistrationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReportRegistrationToolStripMenuItem.Click
        Try
            '登録確認ダイアログを表示
            Dim result As DialogResult = MessageManager.Show(2819, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            ' Declining skips validation, registration and the backup.
            If result <> DialogResult.OK Then
                Return
            End If

            '入力値チェック
            CheckInput()

            'レポート登録
            Register()

            'リストの再設定
            SetClientComboBoxItem(_dataSet.Project.ClientID)
            ' Both lists are rebuilt and pointed at the client and tester IDs now held in
            ' `_dataSet.Project`.
            SetTesterComboBoxItem(_dataSet.Project.TesterID)

            'バックアップファイル作成
            CreateBackupFile()

            ' The completion message is reached only if validation, registration, list refresh and
            ' backup all finished without throwing.
            MessageManager.Show(2823, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        Catch ex As ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' レポート検索イベントハンドラー
    ''' </summary>
    Private Sub ReportRetrievalToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReportRetrievalToolStripMenuItem.Click
        Try
            'レポート検索処理
            '選択ダイアログを表示
            Using dialog As New ReportListDialog()
                dialog.Parameter = Parameter
                ' Cancelling leaves `_dataSet` and `_reportNo` as they were.
                If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Return
                End If

                Using accessor As New SQLiteAccess()
                    Dim access As New DataSetAccess(accessor)
                    ' The whole data set is replaced by the one stored under the selected number.
                    ' `_reportNo` is then taken from its report row.
                    _dataSet = access.GetData(dialog.SelectedReportNo)
                End Using

                _reportNo = _dataSet.Report.No
                '取得データの反映
                LoadReport(_dataSet)
            End Using

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 計算ボタンイベントハンドラーを呼び出す
    ''' </summary>
    Private Sub RefrigerantToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RefrigerantToolStripMenuItem.Click
        ' The menu item reuses the calculation button handler with the same sender and arguments.
        CalculationButton_Click(sender, e)
    End Sub

    Private Sub MenuSelectModelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuSelectModelToolStripMenuItem.Click
        ' The group is remembered before the dialog, which may change
        ' `Parameter.SystemUnit.Group`. The display is cleared only if the value differs
        ' afterwards, for example 2 before and 3 after. This handler has no exception handling.
        Dim capacity As Integer = Parameter.SystemUnit.Group
        Using dialog As New CapacityGroupDialog With {.Parameter = Parameter}
            dialog.ShowDialog(Me)
            If capacity <> Parameter.SystemUnit.Group Then
                ClearReportDisplay()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' バージョン情報表示処理イベントハンドラー
    ''' </summary>
    Private Sub HelpAboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpAboutToolStripMenuItem.Click
        Try
            Using dialog As New SplashWindow
                dialog.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region


#Region "テキスト入力"

    ''' <summary>
    ''' Focus loss copies the edited value into its paired control, so both always show the same
    ''' text.
    ''' </summary>
    Private Sub ProjectNameTextBox_LostFocus(sender As System.Object, e As System.EventArgs) Handles ProjectNameTextBox.LostFocus
        Try
            ProjectTextBox.Text = ProjectNameTextBox.Text
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ProjectSystemTextBox_LostFocus(sender As System.Object, e As System.EventArgs) Handles ProjectSystemTextBox.LostFocus
        Try
            SystemTextBox.Text = ProjectSystemTextBox.Text
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The picker's formatted Text, not its Value, is copied, so the text box gets the picker's
    ''' display format.
    ''' </summary>
    Private Sub StartDateDateTimePicker_LostFocus(sender As System.Object, e As System.EventArgs) Handles StartDateDateTimePicker.LostFocus
        Try
            StartDateTextBox.Text = StartDateDateTimePicker.Text
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub FinalDateDateTimePicker_LostFocus(sender As System.Object, e As System.EventArgs) Handles FinalDateDateTimePicker.LostFocus
        Try
            FinalDateTextBox.Text = FinalDateDateTimePicker.Text
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#Region "ファイル入力タブイベント"

    Private Sub FileNameTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles FileNameTextBox.TextChanged
        Try
            ' Any change, including clearing the box, switches the test file controls on or off to
            ' match whether a name is present.
            ChangeTestFileControl(Not String.IsNullOrEmpty(FileNameTextBox.Text))
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub SearchButton_Click(sender As System.Object, e As System.EventArgs) Handles SearchButton.Click
        Try

            Using dialog As New OpenFileDialog()
                ' The dialog opens in the current file's folder only when that folder still
                ' exists. An invalid path makes GetDirectoryName throw, which is caught below.
                If Not String.IsNullOrEmpty(FileNameTextBox.Text) Then
                    Dim directoryPath As String = Path.GetDirectoryName(FileNameTextBox.Text)
                    If Directory.Exists(directoryPath) Then
                        dialog.InitialDirectory = directoryPath
                    End If
                End If
                dialog.Filter = GetCompatibleFileFilter()
                ' Returns when the dialog is cancelled or the same file is picked again, so
                ' reselecting the current file neither reloads it nor clears the report.
                If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK OrElse
                        FileNameTextBox.Text.Equals(dialog.FileName) Then
                    Return
                End If
                FileNameTextBox.Text = dialog.FileName
                ' File name and recognized type are stored in `Parameter` before OpenFile runs,
                ' and the report display is cleared only after opening.
                Parameter.RecordSetting.FileName = FileNameTextBox.Text
                Parameter.RecordSetting.FileType = Midarel.DynaDoctor.File.FileTypeRecognizer.Recognize(FileNameTextBox.Text)
                OpenFile()
                ClearReportDisplay()
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "UI上の、レポートのヘッダー部分にアクセスするコード"

    Private Sub ClientListComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles ClientListComboBox.SelectedValueChanged
        Try
            ' Any selection that is not a Client, including Nothing, blanks all eight contact
            ' fields.
            If Not TypeOf ClientListComboBox.SelectedValue Is Table.Client Then
                ClientCompanyTextBox.Text = String.Empty
                ClientSectionTextBox.Text = String.Empty
                ClientPersonTextBox.Text = String.Empty
                ClientMailTextBox.Text = String.Empty
                ClientTelephoneTextBox.Text = String.Empty
                ClientPostCodeTextBox.Text = String.Empty
                ClientAddress1TextBox.Text = String.Empty
                ClientAddress2TextBox.Text = String.Empty
            Else
                ' Each contact field is filled straight from the matching property of the selected
                ' client.
                Dim selectedClient As Table.Client = DirectCast(ClientListComboBox.SelectedValue, Table.Client)
                ClientCompanyTextBox.Text = selectedClient.Company
                ClientSectionTextBox.Text = selectedClient.Section
                ClientPersonTextBox.Text = selectedClient.ContactName
                ClientMailTextBox.Text = selectedClient.MailAddress
                ClientTelephoneTextBox.Text = selectedClient.TelephoneNo
                ClientPostCodeTextBox.Text = selectedClient.PostCode
                ClientAddress1TextBox.Text = selectedClient.Address1
                ClientAddress2TextBox.Text = selectedClient.Address2
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#End Region

End Class
