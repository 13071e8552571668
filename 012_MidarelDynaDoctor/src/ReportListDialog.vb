' Searches saved reports, then lets the user delete them or pick one and close the dialog with OK.
' Searches use either a report-number range or any mix of project name, test date range and
' customer name. Check validates the inputs, Search packs them into a SearchConditionEntity, and a
' ReportListViewer fills ReportListSheet from it and also handles deletion and the selected
' number. Control enablement is recomputed whenever a radio button, check box, grid selection or
' search result changes. Initialize must run first, because every handler goes through _viewer.
Imports Midarel.DynaDoctor.Database
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.UI.Forms.Control

''' <summary>
''' 報告書一覧画面
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class ReportListDialog
    Inherits BaseWindow

    ''' <summary>
    ''' Created in Initialize, so the property below and ChangeSelectItemEnabled need Initialize to
    ''' have run first.
    ''' </summary>
    Private _viewer As ReportListViewer
    ''' <summary>
    ''' 選択報告書No
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property SelectedReportNo() As Integer
        Get
            ' Read by the caller after SelectButton_Click has set DialogResult to OK; the viewer
            ' works out which row is meant.
            Return _viewer.SelectedReportNo
        End Get
    End Property


    ''' <summary>
    ''' 一覧シート選択時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub ReportListSheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportListSheet.Click
        ' A click can change which row is selected, and the viewer's CanSelect depends on that, so
        ' the button states are recomputed.
        Try
            'アイテム変更
            ChangeSelectItemEnabled()

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 一覧選択範囲変更時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub ReportListSheet_SelectionSizeChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelleSheet.SelectionSizeChangedEventArgs) Handles ReportListSheet.SelectionSizeChanged
        ' Same recomputation as a click, for selections changed by dragging or the keyboard.
        Try
            'アイテム変更
            ChangeSelectItemEnabled()

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタンチェック変更時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportNoRadioButton.CheckedChanged, OtherRadioButton.CheckedChanged
        ' Bound to both radio buttons, so one switch fires it twice; reading
        ' ReportNoRadioButton.Checked each time gives the same final state either way.
        Try
            'グループ有効
            ChangeConditionEnabled(ReportNoRadioButton.Checked)

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' チェック変更時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectNameCheckBox.CheckedChanged, CustomerNameCheckBox.CheckedChanged, DateCheckBox.CheckedChanged
        ' Shared by all three check boxes; the enablement rules depend on their combination, not
        ' on which one changed.
        Try
            'アイテム変更
            ChangeSearchItemEnabled()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 検索ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        ' Check throws ApplicationException with a user message, which is caught below, so an
        ' invalid condition never reaches Search.
        Try
            'チェック
            Check()
            '検索
            Search()
            '検索結果がない場合メッセージを表示
            If ReportListSheet.MaxRows = 0 Then
                ' An empty result only informs the user; the button states are still refreshed
                ' afterwards.
                MessageManager.Show(2905, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If
            'アイテム変更
            ChangeSelectItemEnabled()
        Catch ex As System.ApplicationException
            ShowApplicationException(ex)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 削除ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Any failure in the viewer's delete is traced and reported with one generic error
        ' message, not the exception text.
        Try
            'メッセージ表示
            If MessageManager.Show(2901, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            '削除
            Delete()
            '完了メッセージ表示
            MessageManager.Show(2903, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            TraceWrite(ex)
            MessageManager.Show(2902, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 選択ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        Try
            'メッセージ表示
            If MessageManager.Show(2904, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' Setting DialogResult closes the modal dialog, after which the caller reads
            ' SelectedReportNo.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize()
        ' The viewer is built after the base initialisation and before the default selections,
        ' because those selections can raise handlers that use it.
        MyBase.Initialize()
        'データグリッドビュアの作成
        _viewer = New ReportListViewer(ReportListSheet, Parameter.Equipments, Parameter.SystemUnit)
        'デフォルト選択
        ReportNoRadioButton.Checked = True
        ' Both combination methods default to And.
        DateAndRadioButton.Checked = True
        CustomerAndRadioButton.Checked = True
        'グループ有効
        ChangeConditionEnabled(ReportNoRadioButton.Checked)
        'グループ有効
        ChangeSearchItemEnabled()
        'アイテム有効
        ChangeSelectItemEnabled()
    End Sub


    ''' <summary>
    ''' 検索条件グループの有効状態を変更
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeConditionEnabled(ByVal isReportNo As Boolean)
        ' Exactly one of the two condition groups is ever enabled.
        ReportNoGroupBox.Enabled = isReportNo
        OtherGroupBox.Enabled = Not isReportNo
    End Sub

    ''' <summary>
    ''' 検索項目の有効状態を変更
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeSearchItemEnabled()
        ProjectNameTextBox.Enabled = ProjectNameCheckBox.Checked
        ' The date And/Or panel is enabled only when the project is combined with another item.
        ' Example: project and customer checked, date not, enables this panel while the customer
        ' panel below stays disabled.
        DateConditionFlowLayoutPanel.Enabled = ProjectNameCheckBox.Checked And (DateCheckBox.Checked Or CustomerNameCheckBox.Checked)
        StartDateTimePicker.Enabled = DateCheckBox.Checked
        FinalDateTimePicker.Enabled = DateCheckBox.Checked
        ' The customer And/Or panel needs both date and customer checked.
        CustomerFlowLayoutPanel.Enabled = DateCheckBox.Checked And CustomerNameCheckBox.Checked
        CustomerNameTextBox.Enabled = CustomerNameCheckBox.Checked
    End Sub
    ''' <summary>
    ''' アイテムの有効状態を変更
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeSelectItemEnabled()
        'アイテム有効
        DeleteButton.Enabled = ReportListSheet.MaxRows <> 0
        ' Selection is allowed only when the viewer says so, which depends on the current sheet
        ' selection.
        SelectButton.Enabled = _viewer.CanSelect
    End Sub

    ''' <summary>
    ''' チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check()
        ' Report-number searches skip validation; non-numeric numbers become 0 in Search.
        If ReportNoRadioButton.Checked Then
            Return
        End If
        '単一検索時の検索項目チェック
        If Not ProjectNameCheckBox.Checked AndAlso _
            Not DateCheckBox.Checked AndAlso _
            CustomerNameCheckBox.Checked Then
            ' Only a customer name on its own is rejected; with no item checked, the check passes.
            Throw New System.ApplicationException(MessageManager.GetMessage(2906))
        End If
        '検索項目-Project/Site名
        If ProjectNameCheckBox.Checked AndAlso String.IsNullOrEmpty(ProjectNameTextBox.Text) Then
            ' Focus goes to the offending field before throwing, so the user lands on what must be
            ' fixed.
            ProjectNameTextBox.Focus()
            Throw New System.ApplicationException(MessageManager.GetMessage(2907))
        End If
        '検索項目-Test日付
        If DateCheckBox.Checked Then
            ' This fails only when both pickers are empty; one filled date is accepted.
            If String.IsNullOrEmpty(StartDateTimePicker.Text) AndAlso String.IsNullOrEmpty(FinalDateTimePicker.Text) Then
                StartDateTimePicker.Focus()
                Throw New System.ApplicationException(MessageManager.GetMessage(2908))
            End If
            ' An end date earlier than the start date is rejected.
            If FinalDateTimePicker.Value < StartDateTimePicker.Value Then
                StartDateTimePicker.Focus()
                Throw New System.ApplicationException(MessageManager.GetMessage(2909))
            End If
        End If
        '検索項目-顧客名
        If CustomerNameCheckBox.Checked AndAlso String.IsNullOrEmpty(CustomerNameTextBox.Text) Then
            CustomerNameTextBox.Focus()
            Throw New System.ApplicationException(MessageManager.GetMessage(2910))
        End If
    End Sub

    ''' <summary>
    ''' 検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Search()
        ' A fresh condition is built on each search, so values from the other mode never carry
        ' over.
        Dim condition As New SearchConditionEntity
        '報告書検索
        If ReportNoRadioButton.Checked Then
            ' TryParse leaves 0 when the text is empty or not a number.
            Integer.TryParse( _
                StartNoTextBox.Text, _
                condition.StartNo)
            Integer.TryParse( _
                FinalNoTextBox.Text, _
                condition.FinalNo)
        Else
            'その他の検索
            'プロジェクト検索
            condition.Project.Use = ProjectNameCheckBox.Checked
            ' The text is copied even when the item is unchecked; the Use flag tells the viewer
            ' whether it applies.
            condition.Project.Name = ProjectNameTextBox.Text

            '日付検索
            condition.TestDate.Use = DateCheckBox.Checked
            ' Both dates are always copied; TestDate.Use decides whether they count.
            condition.TestDate.StartDate = StartDateTimePicker.Value
            condition.TestDate.FinalDate = FinalDateTimePicker.Value
            '項目検索
            condition.TestDate.Method = IIf(DateAndRadioButton.Checked, SearchMethods.And_, SearchMethods.Or_)

            '顧客検索
            condition.Customer.Use = CustomerNameCheckBox.Checked
            ' With project and customer checked but no date, the customer panel is disabled, so
            ' the customer join method is taken from the date And/Or radio instead. Otherwise it
            ' comes from the customer radio.
            condition.Customer.Name = CustomerNameTextBox.Text
            '日付条件が有効でかつ顧客条件が無効
            If DateConditionFlowLayoutPanel.Enabled AndAlso Not CustomerFlowLayoutPanel.Enabled Then
                '時は、日付付き項目の選択状態を利用
                condition.Customer.Method = IIf(DateAndRadioButton.Checked, SearchMethods.And_, SearchMethods.Or_)
            Else
                '上記以外は、顧客項目の選択状態を使用
                condition.Customer.Method = IIf(CustomerAndRadioButton.Checked, SearchMethods.And_, SearchMethods.Or_)
            End If
        End If
        '検索結果設定
        _viewer.SearchCondition = condition
        ' SetValue reads SearchCondition, so the condition must be assigned first.
        _viewer.SetValue()
    End Sub

    ''' <summary>
    ''' 削除
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Delete()
        ' The viewer decides which rows are removed from the current sheet.
        _viewer.Delete()
    End Sub

End Class
