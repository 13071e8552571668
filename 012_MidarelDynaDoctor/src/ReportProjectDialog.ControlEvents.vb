' Handles the report project dialog's control events and sets the dialog up. Initialize prepares
' the database, protocol analyzer, recorder, sheet editors and combo box sources, then loads the
' report and attaches shared handlers to the four graph sheets. The event handlers fill the tester
' fields, enable or disable the proposal group, import graph data through ImportWindow into the
' outdoor result editor, choose a calculation dialog by system unit and group, and autofill
' outdoor and indoor results. The cooling and heating radio buttons keep each other valid as the
' model type changes. The graph sheet handlers keep _graphItems as an ordered selection of at most
' six checked rows.
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing
Imports System.IO

Imports GrapeCity.Win.ElTabelleSheet

Imports VALRIVIA.Framework.Util
Imports VALRIVIA.Framework.UI.Forms.Control

Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Database.Migrations
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Entity.Interfaces
Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Table.DataSet
Imports Midarel.DynaDoctor.UI.Forms.Control

''' <summary>
''' レポートプロジェクトのダイアログ
''' </summary>
Partial Public NotInheritable Class ReportProjectDialog
    Inherits BaseWindow

#Region "テスター"

    ''' <summary>
    ''' テスターコンボボックスのSelectedIndexChangedイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub TesterListComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles TesterListComboBox.SelectedIndexChanged

        ' A selection that is not a Tester, including no selection at all since TypeOf Nothing is
        ' never a Tester, blanks all nine contact fields and stops; otherwise each field is copied
        ' from the matching Tester property.
        Try
            If TypeOf TesterListComboBox.SelectedValue IsNot Tester Then
                TesterCompanyTextBox.Text = String.Empty
                TesterSectionTextBox.Text = String.Empty
                TesterNameTextBox.Text = String.Empty
                TesterMailTextBox.Text = String.Empty
                TesterTelephoneTextBox.Text = String.Empty
                TesterFacsimileTextBox.Text = String.Empty
                TesterPostCodeTextBox.Text = String.Empty
                TesterAddress1TextBox.Text = String.Empty
                TesterAddress2TextBox.Text = String.Empty
                '入力項目をクリア
                Return
            End If
            Dim selectedTester As Tester = DirectCast(TesterListComboBox.SelectedValue, Tester)
            TesterCompanyTextBox.Text = selectedTester.Company
            TesterSectionTextBox.Text = selectedTester.Section
            TesterNameTextBox.Text = selectedTester.ContactName
            TesterMailTextBox.Text = selectedTester.MailAddress
            TesterTelephoneTextBox.Text = selectedTester.TelephoneNo
            TesterFacsimileTextBox.Text = selectedTester.FacsimileNo
            TesterPostCodeTextBox.Text = selectedTester.PostCode
            TesterAddress1TextBox.Text = selectedTester.Address1
            TesterAddress2TextBox.Text = selectedTester.Address2

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "提案書"

    Private Sub ProposalCheckBox_CheckedChanged(sender As Object, e As EventArgs) _
        Handles ProposalCheckBox.CheckedChanged

        Try
            ' Checking enables the proposal group and unchecking disables it. Only the checking
            ' direction compares the comment's line count with MaxCommentLineCount: with a limit
            ' of 5 and six lines a warning is shown, but the box stays checked and the text is
            ' left as is.
            ProposalGroupBox.Enabled = ProposalCheckBox.Checked

            If ProposalCheckBox.Checked AndAlso CommentTextBox.Lines.Length > MaxCommentLineCount Then
                Dim message As String = String.Format(MessageManager.GetMessage(2810), MaxCommentLineCount)
                MessageBox.Show(message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "測定データ"

    ''' <summary>
    ''' グラフ取込ボタンのClickイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub GraphButton_Click(sender As Object, e As EventArgs) _
        Handles GraphButton.Click

        Try
            ' The measurement file must be named and must exist on disk before the import window
            ' opens; otherwise the ApplicationException goes straight to the catch below and
            ' ShowException reports it.
            If String.IsNullOrEmpty(FileNameTextBox.Text) OrElse
                Not System.IO.File.Exists(FileNameTextBox.Text) Then
                '測定ファイル名が未入力またはファイルが存在しない場合
                Throw New ApplicationException(MessageManager.GetMessage(2816))
            End If
            Using dialog As New ImportWindow
                dialog.Parameter = Parameter
                dialog.Recorder = _recorder
                dialog.DisplayType = DisplayTypes.Graph
                ' The section prefix follows the pressure or temperature choice, and one graph
                ' item is built per outdoor unit in the combination, so a combination of 3 with
                ' pressure selected builds items for PressureGraphSection with the suffixes 1, 2
                ' and 3.
                Dim section As String = If(PressureRadioButton.Checked, PressureGraphSection, TemperatureGraphSection)
                Dim setting As New GraphSettingEntity
                '組合せ数よりグラフ設定を作成
                For count As Integer = 1 To Convert.ToInt32(CombinationComboBox.SelectedValue)
                    setting.Items.Add(CreateGraphItem(section & count.ToString))
                Next
                dialog.GraphSetting = setting
                dialog.CreateMode = False
                dialog.RetrieveMode = RetrieveMode.Grouping
                Dim dr As DialogResult = dialog.ShowDialog(Me)
                ' Cancelling leaves the outdoor results untouched; only OK passes the retrieved
                ' values on, and the Using block disposes the window either way.
                If dr <> Windows.Forms.DialogResult.OK Then Return
                'データの取り込み
                _outdoorResultEditor.SetRetrieveValue(dialog.RetrieveValues)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "室外機"

    Private Sub CalculationButton_Click(sender As Object, e As EventArgs) _
        Handles CalculationButton.Click

        Try

            Dim manager As New ModelManager
            ' Read() may return Nothing, and ?. then leaves outdoor as Nothing; FirstOrDefault
            ' also gives Nothing when no outdoor model has the unit's number as its system type.
            Dim outdoor As Entity.OutdoorModel = manager.Read()?.OutdoorModels.FirstOrDefault(Function(o) o.SystemType = Parameter.SystemUnit.No)
            ' The group is captured before any dialog runs, so a group change made by the
            ' calculation dialog can be detected afterwards.
            Dim oldGroup As Integer = Parameter.SystemUnit.Group
            Dim defaults As DefaultsEntity = New DefaultsManager().Read().GetDefault(Parameter.SystemUnit.No)

            Dim calcDialog As Object
            ' outdoor?.Groups.Any() is a nullable Boolean; when outdoor is Nothing it is Nothing,
            ' which If treats as False. With groups, the dialog type comes from the defaults entry
            ' for the current group, where the lambda asks for a group whose CalculateDialogType
            ' is nonzero. Without groups, only a Multi default selects the corrective multi
            ' dialog, and every other value falls back to CalculateDialog.
            If outdoor?.Groups.Any() Then
                Select Case defaults.GetGroupOrDefault(oldGroup, Function(g) g.CalculateDialogType <> 0).CalculateDialogType
                    Case CalculateDialogType.Default
                        calcDialog = New AdditionalCalculateDialog
                    Case CalculateDialogType.Single
                        calcDialog = New CalculateCorrectiveSingleOutdoorDialog
                    Case CalculateDialogType.Multi
                        calcDialog = New CalculateCorrectiveMultiOutdoorDialog
                    Case CalculateDialogType.Normal
                        calcDialog = New CalculateDialog
                    Case CalculateDialogType.MultiModel
                        calcDialog = New CalculateMultiModelDialog
                    Case CalculateDialogType.Chiller
                        calcDialog = New RefrigerantPerCapacityDialog
                    Case Else
                        calcDialog = Nothing
                End Select
            Else
                Select Case defaults.CalculateDialogType
                    Case CalculateDialogType.Multi
                        calcDialog = New CalculateCorrectiveMultiOutdoorDialog
                    Case Else
                        calcDialog = New CalculateDialog
                End Select
            End If

            Using calcDialog
                ' The dialog works on the same Parameter and the shared _dataSet as this form.
                calcDialog.Parameter = Parameter
                calcDialog.Dataset = _dataSet
                ' Only an OK result reloads the refrigerant sheet and, when
                ' Parameter.SystemUnit.Group differs from the captured group, clears the report
                ' display; a cancelled dialog leaves both as they were.
                If calcDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
                'データ設定後、冷媒項目を再表示
                _outdoorRefrigerantEditor.Load()
                'グループが変わった場合表示内容をクリア
                If oldGroup <> Parameter.SystemUnit.Group Then ClearReportDisplay()
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 室外データ貼付ボタンのClickイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub OutdoorAutofillButton_Click(sender As Object, e As EventArgs) _
        Handles OutdoorAutofillButton.Click

        Try

            Dim combination As Integer = Convert.ToInt32(CombinationComboBox.SelectedValue)

            ' A combination of exactly 4 fills at once. Any other count asks first, with the count
            ' formatted into the message, and Cancel returns without filling.
            If combination <> 4 AndAlso
                MessageBox.Show(String.Format(MessageManager.GetMessage(2827), combination),
                    Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Return

            _outdoorResultEditor.AutoFill(combination)

        Catch ex As Exception

            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "室内機"

    Private Sub QuantityTextBox_Validating(sender As Object, e As CancelEventArgs) _
        Handles QuantityTextBox.Validating

        ' Rejects text that does not parse as an integer or lies outside 0 to IndoorMaxCount. For
        ' example, "abc" and "-1" are refused and "0" is accepted. Cancelling Validating keeps the
        ' focus in the box, and SelectAll highlights the entry so it can be retyped.
        Try
            Dim quantity As Integer = 0
            If Not Int32.TryParse(QuantityTextBox.Text, quantity) Then
                e.Cancel = True
            ElseIf quantity < 0 OrElse quantity > IndoorMaxCount Then
                e.Cancel = True
            End If
            If e.Cancel Then
                QuantityTextBox.SelectAll()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' モデルコードNoのSelectedValueChangedイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub ModelTypeComboBox_SelectedValueChanged(sender As Object, e As EventArgs) _
        Handles ModelTypeComboBox.SelectedValueChanged

        Try
            ' SelectedValue is the Integer from the bound KeyValuePair list, so other values are
            ' ignored. Value 0 enables both buttons, 1 only cooling and 2 only heating. A checked
            ' button that becomes disabled passes its check to the other one through the
            ' EnabledChanged handlers below.
            If TypeOf ModelTypeComboBox.SelectedValue IsNot Integer Then Return
            Dim value As Integer = Convert.ToInt32(ModelTypeComboBox.SelectedValue)
            CoolingRadioButton.Enabled = (value = 0) OrElse (value = 1)
            HeatingRadioButton.Enabled = (value = 0) OrElse (value = 2)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' 冷房ラジオボタンのCheckedChangedイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub CoolingRadioButton_CheckedChanged(sender As Object, e As EventArgs) _
        Handles CoolingRadioButton.CheckedChanged

        Try
            If CoolingRadioButton.Checked Then
                ' The checked state is shown by colour, and clearing the check restores the system
                ' control colour.
                CoolingRadioButton.BackColor = Color.Aquamarine
            Else
                CoolingRadioButton.BackColor = SystemColors.Control
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 冷房ラジオボタンのEnabledChangedイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub CoolingRadioButton_EnabledChanged(sender As Object, e As EventArgs) _
        Handles CoolingRadioButton.EnabledChanged

        Try
            ' Disabling the checked cooling button moves the check to heating. For value 2,
            ' heating is enabled on the next line of the model type handler, so the pair ends with
            ' the enabled button checked.
            If Not CoolingRadioButton.Enabled AndAlso CoolingRadioButton.Checked Then
                '無効になりかつチェック状態の場合
                HeatingRadioButton.Checked = True
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' 暖房ラジオボタンのCheckedChangedイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub HeatingRadioButton_CheckedChanged(sender As Object, e As EventArgs) _
        Handles HeatingRadioButton.CheckedChanged

        Try
            ' Heating uses its own colour, mirroring the cooling handler.
            If HeatingRadioButton.Checked Then
                HeatingRadioButton.BackColor = Color.HotPink
            Else
                HeatingRadioButton.BackColor = SystemColors.Control
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' 暖房ラジオボタンのEnabledChangedイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub HeatingRadioButton_EnabledChanged(sender As Object, e As EventArgs) _
        Handles HeatingRadioButton.EnabledChanged

        Try
            ' This mirrors the cooling case: disabling the checked heating button (value 1) moves
            ' the check to cooling, which stays enabled.
            If Not HeatingRadioButton.Enabled AndAlso HeatingRadioButton.Checked Then
                '無効になりかつチェック状態の場合
                CoolingRadioButton.Checked = True
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 室内機データ貼付ボタンのClickイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub IndoorAutofillButton_Click(sender As Object, e As EventArgs) _
        Handles IndoorAutofillButton.Click

        Try

            Dim quantity As Integer = 0
            ' TryParse leaves quantity at 0 when parsing fails, so empty or non-numeric text
            ' returns here just as zero or negative counts do.
            Int32.TryParse(QuantityTextBox.Text, quantity)
            If quantity <= 0 Then
                Return
            End If

            ' Exactly IndoorMaxCount units fill at once; any smaller positive count asks for
            ' confirmation with the count in the message first.
            If quantity <> IndoorMaxCount AndAlso
                MessageBox.Show(String.Format(MessageManager.GetMessage(2828), quantity),
                    Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Return

            _indoorResultEditor.AutoFill(quantity)

        Catch ex As Exception

            ShowException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' 室内結果のシートのValueChangedイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub IndoorResultSheet_ValueChanged(sender As Object, e As ValueChangedEventArgs) _
        Handles IndoorResultSheet.ValueChanged

        Try

            ' Only rows 0 and 1 feed the calculation, so a change in row 2 (including the
            ' difference written below) never recomputes.
            If e.Position.Row = 0 OrElse
                e.Position.Row = 1 Then
            Else
                Return
            End If
            ' Both values of the edited column must be present before the difference is taken.
            If String.IsNullOrEmpty(IndoorResultSheet.GetText(e.Position.Column, 0)) OrElse
                String.IsNullOrEmpty(IndoorResultSheet.GetText(e.Position.Column, 1)) Then
                Return
            End If

            'かい離数値を計算
            Dim deviationLow As Double = IndoorResultSheet.GetValue(Of Double)(e.Position.Column, 0)
            Dim deviationHigh As Double = IndoorResultSheet.GetValue(Of Double)(e.Position.Column, 1)
            ' Row 2 gets high minus low, so 12.5 in row 0 and 15.0 in row 1 give 2.5; a lower row
            ' 1 gives a negative result.
            IndoorResultSheet.SetValue(e.Position.Column, 2, deviationHigh - deviationLow)

        Catch ex As Exception

            ShowException(ex)

        End Try

    End Sub

#End Region

#Region "表示/取込"

    ''' <summary>
    ''' シートセルのCheckedChangedイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub DisplaySheet_CellCheckedChanged(sender As Object, e As CellNotifyEventArgs) _
        Handles DisplaySheet.CellCheckedChanged

        Try
            ' The new state is read from the active cell and Convert.ToBoolean turns it into the
            ' flag, where a Nothing value becomes False; the display import editor then applies it
            ' to the notified row.
            _displayImportEditor.ChangeCellEnabled(e.Position.Row, Convert.ToBoolean(DisplaySheet.ActiveCell.Value))

        Catch ex As Exception

            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' シートセルのCellNotifyClickイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub DisplaySheet_CellNotifyClick(sender As Object, e As CellNotifyEventArgs) _
        Handles DisplaySheet.CellNotifyClick

        Try
            ' Column 2 imports and column 3 previews, and each runs its check first, so an
            ' exception from a check skips the action after it. Clicks in other columns do
            ' nothing.
            If e.Position.Column = 2 Then
                ' 取込クリックの場合
                CheckImport(e.Position.Row)
                'データの取込
                ImportDisplay(e.Position.Row)
            ElseIf e.Position.Column = 3 Then
                ' プレビュークリックの場合
                CheckPreview(e.Position.Row)
                'プレビューの表示
                PreviewDisplay(e.Position.Row)
            End If
        Catch ex As ApplicationException
            ' This catch must stay ahead of the general Exception catch, because the first
            ' matching Catch wins.
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' シートセルのClickイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub Sheet_CellClick(sender As Object, e As ClickEventArgs)
        ' Attached in Initialize to the header and three follower sheets rather than through
        ' Handles. Clicking column 1 toggles the column 0 value of the same row, but only when
        ' that cell has a checkbox editor.
        Try
            Dim targetSheet As BasicSheet = DirectCast(sender, BasicSheet)
            Select Case e.Column
                Case 1
                    Dim editor As Editors.CheckBoxEditor = TryCast(targetSheet(0, e.Row).Editor, Editors.CheckBoxEditor)
                    ' チェックボックスの場合
                    If editor IsNot Nothing Then
                        Dim bCheck As Boolean = Convert.ToBoolean(targetSheet.GetValue(0, e.Row))
                        targetSheet.SetValue(0, e.Row, Not bCheck)
                    End If
            End Select

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' シートセルのCheckedChangedイベントを処理します。
    ''' </summary>
    ''' <param name="sender">イベントの発生源。</param>
    ''' <param name="e">イベントデータを格納しているEventArgs。</param>
    Private Sub Sheet_CellCheckedChanged(sender As Object, e As CellNotifyEventArgs)
        Try
            Dim targetSheet As BasicSheet = DirectCast(sender, BasicSheet)
            ' Writes the active cell's value to the notified position, so the sheet's stored value
            ' follows the checkbox toggle.
            targetSheet.SetValue(e.Position, targetSheet.ActiveCell.Value)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps _graphItems as an ordered selection of checked column 0 checkboxes across all four
    ''' graph sheets. Changes in other columns, or in cells without a checkbox editor, are ignored.
    ''' A seventh check is reverted instead of added. Unchecking removes the matching entry, if
    ''' there is one, and blanks that row's order cell in column 2. Every remaining item is then
    ''' renumbered in column 2.
    ''' </summary>
    Private Sub Sheet_ValueChanged(sender As Object, e As ValueChangedEventArgs)

        Try

            Dim targetSheet As BasicSheet = DirectCast(sender, BasicSheet)

            If e.Position.Column <> 0 Then
                Return
            End If

            If TypeOf targetSheet(e.Position.Column, e.Position.Row).Editor IsNot Editors.CheckBoxEditor Then
                '名称選択チェックボックス表示でない場合
                Return
            End If

            If Convert.ToBoolean(targetSheet.GetValue(e.Position.Column, e.Position.Row)) Then
                If _graphItems.Count = 6 Then
                    ' At the limit of six, the active cell is also reset when it is in column 0,
                    ' so the editor shown does not stay checked while the stored value goes back
                    ' to False.
                    If targetSheet.ActivePosition.Column = 0 Then
                        targetSheet.ActiveCell.Value = False
                    End If
                    targetSheet.SetValue(e.Position.Column, e.Position.Row, False)
                Else
                    _graphItems.Add(New GraphItemEntity(targetSheet, e.Position))
                End If
            Else
                Dim item As GraphItemEntity = _graphItems.GetEntity(targetSheet, e.Position)
                If item IsNot Nothing Then
                    _graphItems.Remove(item)
                End If
                targetSheet.SetValue(2, e.Position.Row, String.Empty)
            End If

            '並び順
            For i As Integer = 0 To _graphItems.Count - 1
                ' Numbers are 1-based and follow the order in which boxes were checked, so with
                ' items A, B and C, unchecking B moves C from 3 to 2.
                _graphItems(i).Sheet.SetValue(2, _graphItems(i).Position.Row, i + 1)
            Next

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region "Initialize"

    Protected Overrides Sub Initialize()
        ' Order matters. The database comes first. _unitStatus and _analyzer must exist before
        ' InitializeEditor, which builds the four TableGridSheets from _analyzer. _graphItems is
        ' created before the sheet handlers that change it are attached at the end.
        MyBase.Initialize()
        ' データベース
        InitializeDatabase()

        'ステータス
        _unitStatus = New UnitStatusEntity
        '通信解析
        _analyzer = New EnhancedProtocolAnalyzer(Parameter.SystemUnit, _unitStatus)
        ' The drawing buffer is built from the record file type and the serial communication
        ' format, the same format that picks the recorder below.
        _analyzer.DrawingBuffer = New DrawingBuffer(Parameter.RecordSetting.FileType, Parameter.SerialSetting.CommunicationFormat)
        ' レコーダ
        _recorder = RecordControllerFactory.Create(Parameter.SerialSetting.CommunicationFormat)
        ' The recorder shares the parameter's histories, record and serial settings, and
        ' GraphButton_Click hands it to ImportWindow.
        _recorder.HistoryCollection = Parameter.Histories
        _recorder.ProjectEntity = New ProjectEntity With {.SystemType = SystemType.Library}
        _recorder.RecordEntity = Parameter.RecordSetting
        _recorder.SerialSetting = Parameter.SerialSetting
        _recorder.SynchronizingObject = Me
        _recorder.BufferPool = New BufferPool()
        _recorder.IsCompactable = True

        InitializeEditor()

        ' メニューの初期化
        InitializeModelMenu()
        LoadIntication()

        'グラフ定義リスト
        _graphItems = New GraphItemCollection
        ' The designer leaves these combo boxes empty: the outdoor combination (1 to OutdoorMaxCount),
        ' the model type (0 cool and heat, 1 cool only, 2 heat only) and the supported refrigerants.
        For Each target In {New With {.Box = CombinationComboBox, .Values = Enumerable.Range(1, OutdoorMaxCount)}, New With {.Box = ModelTypeComboBox, .Values = Enumerable.Range(0, 3)}}
            ' Each source is a list of KeyValuePair whose Key is the text shown and whose Value is
            ' the integer that SelectedValue returns. This is why the handlers read SelectedValue
            ' with Convert.ToInt32, and why the model type handler tests for Integer.
            target.Box.DisplayMember = "Key"
            target.Box.ValueMember = "Value"
            target.Box.DataSource = target.Values.Select(Function(n) New KeyValuePair(Of String, Integer)(n.ToString(), n)).ToList()
        Next
        RefrigerantComboBox.Items.AddRange(New Object() {"R410A", "R32", "R22"})
        ' コンボボックスの基本設定
        SetComboBoxItem()
        ' 基本表示としてテスト後の内容
        ClearReport()

        ' The data set is created after ClearReport and before LoadReport, and the capacity and
        ' weight unit enums are stored on the report as integers.
        _dataSet = New ReportDataSet
        _dataSet.Report.PowerUnit = CInt(Parameter.CapacityUnit)
        _dataSet.Report.WeightUnit = CInt(Parameter.WeightUnit)
        LoadReport(_dataSet)
        '測定ファイル絡みコントロールの使用制御
        ChangeTestFileControl(Not String.IsNullOrEmpty(FileNameTextBox.Text))

        ' The four graph sheets share one set of handlers, which tell the sheets apart by sender.
        For Each targetSheet As BaseSheet In {HeaderSheet, Follower1Sheet, Follower2Sheet, Follower3Sheet}
            AddHandler targetSheet.CellClick, AddressOf Sheet_CellClick
            AddHandler targetSheet.CellCheckedChanged, AddressOf Sheet_CellCheckedChanged
            AddHandler targetSheet.ValueChanged, AddressOf Sheet_ValueChanged
        Next
    End Sub

    ''' <summary>
    ''' アップグレードDB クエリ実行
    ''' </summary>
    Private Sub InitializeDatabase()

        ' The database path is the application document folder joined with the Database app
        ' setting. An existing file is upgraded through MigrationManager.Up. Otherwise the file
        ' shipped under the application path is copied there, after creating the folder if needed,
        ' and that fresh copy is not migrated in this call. Nothing here catches, so a failed copy
        ' propagates out of Initialize.
        Dim filePath As String = Path.Combine(Common.Util.AppUtils.GetAppDocumentPath(), VALRIVIA.Framework.Util.AppUtils.GetAppSetting("Database"))

        If System.IO.File.Exists(filePath) Then
            Dim manager As New MigrationManager()
            manager.Up()
        Else
            Dim openPath As String = Path.Combine(
                VALRIVIA.Framework.Util.AppUtils.GetAppPath(), VALRIVIA.Framework.Util.AppUtils.GetAppSetting("Database"))
            Dim folderPath As String = Path.GetDirectoryName(filePath)
            If Not (Directory.Exists(folderPath)) Then
                Directory.CreateDirectory(folderPath)
            End If
            System.IO.File.Copy(openPath, filePath)
        End If
    End Sub

    Private Sub InitializeEditor()

        ' Each editor wraps one sheet. The refrigerant editor also gets the unit info. The result,
        ' judge and display editors get the system unit and equipment list, and the outdoor result
        ' and judge editors also receive their resource creators.
        _outdoorPlaceEditor = New OutdoorPlaceEditor(OutdoorPlaceSheet)
        _outdoorModelEditor = New OutdoorModelEditor(OutdoorModelSheet)
        _outdoorRefrigerantEditor = New OutdoorRefrigerantEditor(RefrigerantSheet, Parameter.UnitInfo)
        _outdoorResultEditor = New OutdoorResultEditor(OutdoorResultSheet, Parameter.SystemUnit, Parameter.Equipments, CreateUnitResource, CreateTotalResource)
        _indoorJudgeEditor = New IndoorJudgeEditor(IndoorJudgeSheet, Parameter.SystemUnit, Parameter.Equipments, CreateBreakerResource)
        _indoorModelEditor = New IndoorModelEditor(IndoorModelSheet)
        _indoorResultEditor = New IndoorResultEditor(IndoorResultSheet, Parameter.SystemUnit, Parameter.Equipments)
        _displayImportEditor = New DisplayImportEditor(DisplaySheet, Parameter.SystemUnit, Parameter.Equipments)
        ' Each graph sheet becomes a TableGridSheets fed by _analyzer with its own GridAnimator
        ' and section name. Sheet_CellClick, Sheet_CellCheckedChanged and Sheet_ValueChanged act
        ' on these same four sheets.
        _headerSheets = New TableGridSheets(HeaderSheet, _analyzer, New GridAnimator) With {.Section = "GraphOutdoorHeader"}
        _follower1Sheets = New TableGridSheets(Follower1Sheet, _analyzer, New GridAnimator) With {.Section = "GraphOutdoorFollower1"}
        _follower2Sheets = New TableGridSheets(Follower2Sheet, _analyzer, New GridAnimator) With {.Section = "GraphOutdoorFollower2"}
        _follower3Sheets = New TableGridSheets(Follower3Sheet, _analyzer, New GridAnimator) With {.Section = "GraphOutdoorFollower3"}

        For Each targetSheets As GridSheets In {_headerSheets, _follower1Sheets, _follower2Sheets, _follower3Sheets}
            ' All four share the Graph hidden target and the hidden mode from the record setting.
            targetSheets.HiddenTarget = HiddenTarget.Graph
            targetSheets.HiddenMode = Parameter.RecordSetting.HiddenMode
        Next
    End Sub

#End Region

End Class
