' Lets the user edit a graph setting's axes: the left axis of each selectable item and, in history
' mode, the bottom axis shared by all items. The caller assigns Setting, IndicationCollection and
' ViewBuffer before the form initializes. Initialize then builds a LabelCreator over the buffer,
' fills the combo boxes and loads the current values from the first item's bottom axis. Vertical
' edits are checked and written into the selected item only when Set is pressed. OK checks the
' horizontal inputs and writes them into every item's bottom axis. Horizontal minimum and maximum
' are typed as time labels in the chosen unit and mapped back to buffer positions by scanning the
' label LabelCreator produces for each position.
Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.Globalization.Formatter
Imports VALRIVIA.Framework.Globalization
Imports VALRIVIA.Framework.UI.Forms
Imports Midarel.DynaDoctor.UI.Forms
Imports Midarel.DynaDoctor.Utils
Imports Midarel.DynaDoctor.Functions
Imports CommonUtils = VALRIVIA.Framework.Util.NumberUtils
Imports DynaDoctor.Utils
Imports Midarel.DynaDoctor.Graphics.ChartAxis
Imports Midarel.DynaDoctor.Graphics

''' <summary>
''' Indicationで使用するGraphの設定用クラス
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class GraphSettingDialog
    Inherits BaseWindow

#Region " field "

    'Operation
    Private _setting As GraphSettingEntity
    ''' <summary>
    ''' Looked up by each setting item's Name to find the series behind it, both when listing
    ''' selectable items and when restoring defaults.
    ''' </summary>
    Private _indicationCollection As IndicationCollection
    ''' <summary>
    ''' Its Count bounds the record-number inputs, and its positions are scanned to turn typed time
    ''' labels back into positions.
    ''' </summary>
    Private _frame As Buffer.ViewBuffer
    ''' <summary>
    ''' Nothing until Initialize builds it from the buffer held at that moment; assigning ViewBuffer
    ''' afterwards does not rebuild it, and while it is Nothing GetTimeLabelText falls back to plain
    ''' numbers.
    ''' </summary>
    Private _creator As LabelCreator
#End Region

#Region " Property "
    ''' <summary>
    ''' Hidden from the designer's property grid; must be assigned before the form initializes,
    ''' because Initialize reads Items(0) and GetChangeableItem walks all items.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Property Setting() As GraphSettingEntity
        Get
            Return _setting
        End Get
        Set(ByVal value As GraphSettingEntity)
            _setting = value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before initialization; GetChangeableItem calls GetEntityByName on it for
    ''' every setting item.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Property IndicationCollection() As IndicationCollection
        Get
            Return _indicationCollection
        End Get
        Set(ByVal value As IndicationCollection)
            _indicationCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before initialization: it is handed to the LabelCreator, and in history
    ''' mode its Count becomes the upper bound of both record-number inputs.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Property ViewBuffer() As Buffer.ViewBuffer
        Get
            Return _frame
        End Get
        Set(ByVal value As Buffer.ViewBuffer)
            _frame = value
        End Set
    End Property
#End Region

#Region " Method "

#Region " Vertical Method "

    ''' <summary>
    ''' 縦軸設定対象選択時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub VerticalAxisComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerticalAxisComboBox.SelectedIndexChanged
        ' With no GraphSettingItem selected, the vertical inputs are cleared, the divide count is
        ' reset to 1 and the group is disabled, so Set cannot be pressed against no item.
        Try

            '敢えて"-Nothing-"を選択している場合
            If (Me.VerticalAxisComboBox.SelectedItem Is Nothing) OrElse Not (TypeOf Me.VerticalAxisComboBox.SelectedItem Is GraphSettingItem) Then
                '現在の設定値をクリア
                Me.VerticalMinimumTextBox.Text = String.Empty
                Me.VerticalMaximumTextBox.Text = String.Empty
                Me.VerticalDividedNumericUpDown.Value = 1

                '操作禁止にする
                Me.VerticalAxisGroupBox.Enabled = False
                Exit Sub
            End If

            '設定項目を取り出し
            Dim item As GraphSettingItem = DirectCast(Me.VerticalAxisComboBox.SelectedItem, GraphSettingItem)

            '現在の設定値を表示
            SetGraphSettingItem(item)

            '操作可にする
            Me.VerticalAxisGroupBox.Enabled = True

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 縦軸SETボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SetActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetActionButton.Click
        ' Validation runs first so SetVerticalAxis can parse the text without further checks; a
        ' failed check raises ApplicationException, which is shown as a message, and nothing is
        ' written.
        Try
            CheckVerticalAxis()
            SetVerticalAxis()
        Catch ae As ApplicationException
            Me.ShowApplicationException(ae)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 初期値回復ボタンクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RestoreActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreActionButton.Click
        Try

            '設定項目を取り出し
            Dim item As GraphSettingItem = DirectCast(Me.VerticalAxisComboBox.SelectedItem, GraphSettingItem)

            ' DirectCast yields Nothing when no entry is selected, so the button then does
            ' nothing.
            If item Is Nothing Then
                Exit Sub
            End If

            '縦軸の設定を取り出し
            Dim entity As IndicationEntity = Me.IndicationCollection.GetEntityByName(item.Name)

            '軸設定を行う
            For Each series As IndicationItem In entity.Items
                ' Defaults come from the first series of the item's entity whose appearance has a
                ' real range (Minimum differs from Maximum); if all series have equal limits the
                ' item is left unchanged and only redisplayed.
                If (series.SeriesAppearance.Minimum <> series.SeriesAppearance.Maximum) Then
                    item.LeftAxis.Minimum = series.SeriesAppearance.Minimum
                    item.LeftAxis.Maximum = series.SeriesAppearance.Maximum
                    item.LeftAxis.DivideCount = series.SeriesAppearance.DefaultDivide
                    Exit For
                End If
            Next

            '現在の設定項目を表示
            SetGraphSettingItem(item)

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region " Horizontal Method "

    ''' <summary>
    ''' 横軸開始レコード番号変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HorizontalBeginRecordNoNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HorizontalBeginRecordNoNumericUpDown.ValueChanged
        ' Record numbers are shown 1-based while buffer positions are 0-based, so updown value 1
        ' labels position 0; the label is built with digit 1.
        Try
            '時間ラベルの変更を行う
            Me.HorizontalBeginTimeLabel.Text = GetTimeLabelText(Me.HorizontalBeginRecordNoNumericUpDown.Value - 1, 1)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as the begin label: the labelled position is Value - 1.
    ''' </summary>
    Private Sub HorizontalEndRecordNoNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HorizontalEndRecordNoNumericUpDown.ValueChanged
        Try
            '時間表示を変更
            Me.HorizontalEndTimeLabel.Text = GetTimeLabelText(Me.HorizontalEndRecordNoNumericUpDown.Value - 1, 1)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 横軸単位選択時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HorizontalUnitComboBox_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HorizontalUnitComboBox.SelectedValueChanged
        ' LastValue is a Static local, so it keeps the last applied unit across calls on this
        ' form; it starts at -1, so the first valid selection counts as a change unless a unit has
        ' that value.
        Try

            '前回の値を記憶する変数
            Static LastValue As Integer = -1

            ' While the DataSource is being bound, SelectedValue may not yet be an Integer; such
            ' calls are ignored.
            If Not (TypeOf Me.HorizontalUnitComboBox.SelectedValue Is Integer) Then
                Exit Sub
            End If

            '単位表示を変更
            Me.HorizontalTimeUnitLabel.Text = HorizontalUnitComboBox.Text

            '時間表示を変更
            Me.HorizontalBeginTimeLabel.Text = Me.GetTimeLabelText(Me.HorizontalBeginRecordNoNumericUpDown.Value - 1, 1)
            ' The time labels are refreshed on every valid call, even when the unit has not
            ' changed.
            Me.HorizontalEndTimeLabel.Text = Me.GetTimeLabelText(Me.HorizontalEndRecordNoNumericUpDown.Value - 1, 1)

            '選択した単位を代入
            Dim dateTimeStep As DateTimeSteps = CType(Me.HorizontalUnitComboBox.SelectedValue, DateTimeSteps)

            '前回選択(前回の単位選択も含む)された値と異なるか？
            If (LastValue = dateTimeStep) Then
                ' Only a real unit change rescales the typed limits, so selecting the same unit
                ' again leaves them as typed.
                Exit Sub
            End If

            '異なる場合、入力された最大、最小値を変換する
            LastValue = dateTimeStep

            '秒数への変換値を求める
            Dim weight As Double = 0
            ' The weight rescales the typed limits into the new unit: switching to seconds
            ' multiplies by 60, switching to minutes by 1/60; any other unit leaves the weight at
            ' 0.
            Select Case dateTimeStep
                Case DateTimeSteps.Secound
                    weight = 60
                Case DateTimeSteps.Minute
                    weight = 1 / 60
            End Select

            ' Results are rounded down to whole numbers, so 150 seconds becomes 2 minutes, and
            ' switching back gives 120; a round trip can lose the remainder.
            Dim convert As Func(Of Integer, Double) = Function(value As Integer) VALRIVIA.Framework.Util.NumberUtils.RoundDown(value * weight, 0)

            '最小値変換
            Dim minValue As Integer = -1
            ' Text that does not parse as an integer is left untouched.
            If (Integer.TryParse(Me.HorizontalMinimumTextBox.Text, minValue)) Then
                Me.HorizontalMinimumTextBox.Text = convert(minValue).ToString()
            End If

            '最大値変換
            Dim maxValue As Integer = -1
            If (Integer.TryParse(Me.HorizontalMaximumTextBox.Text, maxValue)) Then
                Me.HorizontalMaximumTextBox.Text = convert(maxValue).ToString()
            End If


        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

    Private Sub OkActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkActionButton.Click
        Try
            ' The horizontal axis is applied only in history mode. Vertical values are stored only
            ' by the Set button, so text left in the vertical boxes without pressing Set is not
            ' applied by OK.
            If (Parameter.RecordSetting.OperatingMode = OperatingMode.History) Then
                ' CheckHorizontalAxis throws before any axis is written, so a failed check changes
                ' nothing and the dialog stays open.
                CheckHorizontalAxis()
                SetHorizontalAxis()
            End If

            ' Setting DialogResult closes the modal dialog; it is reached only after validation
            ' has passed.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ae As ApplicationException
            Me.ShowApplicationException(ae)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region " Override "

    ''' <summary>
    ''' Needs Setting with at least one item, IndicationCollection and ViewBuffer already assigned.
    ''' </summary>
    Protected Overrides Sub Initialize()

        '根底の呼び出し
        MyBase.Initialize()

        '時間ラベルクリエータ生成
        _creator = New LabelCreator(_frame)

        '表示対象となるコンテナにデータを表示
        Me.VerticalAxisComboBox.Items.AddRange(Me.GetChangeableItem())

        ' Selecting index 0 raises SelectedIndexChanged, which shows that item's values and
        ' enables the vertical group.
        If (Me.VerticalAxisComboBox.Items.Count > 0) Then
            '0番目を選択
            Me.VerticalAxisComboBox.SelectedIndex = 0
        End If

        ' The horizontal combo boxes offer Integer values, as SelectedValue is read: the record interval
        ' with its display text, and the label unit.
        Me.HorizontalIntervalValueComboBox.DisplayMember = "Key"
        Me.HorizontalIntervalValueComboBox.ValueMember = "Value"
        ' Each field of Interval that carries a ValueAttribute becomes one entry, with the
        ' attribute's Value as display text and the field's integer as SelectedValue; fields
        ' without the attribute are left out.
        Me.HorizontalIntervalValueComboBox.DataSource = (From field In GetType(Interval).GetFields()
                                                         From value In field.GetCustomAttributes(GetType(VALRIVIA.Framework.Attribute.ValueAttribute), False).Cast(Of VALRIVIA.Framework.Attribute.ValueAttribute)()
                                                         Select New KeyValuePair(Of String, Integer)(value.Value, CInt(field.GetValue(Nothing)))).ToList()
        Me.HorizontalUnitComboBox.DisplayMember = "Key"
        Me.HorizontalUnitComboBox.ValueMember = "Value"
        ' NameOf gives the display texts "Second" and "Minute".
        Me.HorizontalUnitComboBox.DataSource = {New KeyValuePair(Of String, Integer)(NameOf(DateTimeSteps.Second), DateTimeSteps.Second), New KeyValuePair(Of String, Integer)(NameOf(DateTimeSteps.Minute), DateTimeSteps.Minute)}

        'バリデーション範囲を設定
        Me.SetValidRange()

        '軸情報を取り出す
        Dim axis As AxisEntity = Me.Setting.Items(0).BottomAxis

        '設定値を表示
        Me.HorizontalIntervalValueComboBox.SelectedValue = CInt(Parameter.RecordSetting.Interval)
        ' Horizontal values are read from the first item only, while SetHorizontalAxis writes to
        ' every item. The unit is set before the limit texts are filled, so the unit handler has
        ' nothing to rescale yet.
        Me.HorizontalUnitComboBox.SelectedValue = CInt(axis.DateTimeStep)

        If Parameter.RecordSetting.OperatingMode = OperatingMode.History Then
            ' The stored valid range is 0-based and the updowns are 1-based. SetValidRange had to
            ' widen their bounds to 1..Count first, because a NumericUpDown rejects a Value
            ' outside its Minimum and Maximum.
            Me.HorizontalBeginRecordNoNumericUpDown.Value = axis.ValidMinimum + 1
            Me.HorizontalEndRecordNoNumericUpDown.Value = axis.ValidMaximum + 1
            ' Limits are stored as positions and shown as the label of that position in the
            ' current unit, using digit 0 to match what GetLabelWrittenPosition compares against.
            Me.HorizontalMinimumTextBox.Text = Me.GetTimeLabelText(axis.Minimum, 0)
            Me.HorizontalMaximumTextBox.Text = Me.GetTimeLabelText(axis.Maximum, 0)
        End If
        Me.HorizontalDividedNumericUpDown.Value = axis.DivideCount

        '制御可能なコントロールの設定
        Me.ChangeControlEnabled()
    End Sub

#End Region

#Region " Private Method "

    ''' <summary>
    ''' 縦軸で変更可能なリストを取得するメソッド
    ''' </summary>
    ''' <returns>縦軸で変更可能なもの(Array)</returns>
    ''' <remarks></remarks>
    Private Function GetChangeableItem() As Object()
        ' Only items whose entity passes IsChangeableVerticalAxis are offered; the list is
        ' returned as Object() for Items.AddRange.
        Dim items As New List(Of Object)()
        For Each item As GraphSettingItem In Me.Setting.Items
            Dim entity As IndicationEntity = Me.IndicationCollection.GetEntityByName(item.Name)
            If (Me.IsChangeableVerticalAxis(entity)) Then
                items.Add(item)
            End If
        Next
        Return items.ToArray()
    End Function

    ''' <summary>
    ''' 縦軸で変更可能な要素かどうかをチェックするメソッド
    ''' </summary>
    Private Function IsChangeableVerticalAxis(ByVal indicationEntity As IndicationEntity) As Boolean
        ' An entity is editable only if every series is; an entity with no series counts as
        ' editable.
        For Each item As IndicationItem In indicationEntity.Items
            If Not Me.IsChangeableVerticalAxis(item) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' 縦軸で変更可能な要素かどうかをチェックするメソッド
    ''' </summary>
    Private Function IsChangeableVerticalAxis(ByVal indicationItem As IndicationItem) As Boolean
        ' One series with a custom axis or the Temperature graph attribute makes the whole entity
        ' non-editable.
        If (indicationItem.SeriesAppearance.UseCustomAxis) Then
            Return False
        ElseIf (indicationItem.HasGraphAttribute(GraphAttribute.Temperature)) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' バリデーション範囲を設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetValidRange()
        ' Record bounds are set only in history mode, the only mode in which ChangeControlEnabled
        ' enables the horizontal group.
        If (Parameter.RecordSetting.OperatingMode = OperatingMode.History) Then
            Me.HorizontalBeginRecordNoNumericUpDown.Minimum = 1
            Me.HorizontalBeginRecordNoNumericUpDown.Maximum = Me.ViewBuffer.Count
            Me.HorizontalEndRecordNoNumericUpDown.Minimum = 1
            Me.HorizontalEndRecordNoNumericUpDown.Maximum = Me.ViewBuffer.Count
        End If
    End Sub

    ''' <summary>
    ''' 制御可能なコントロールの指定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeControlEnabled()
        ' In record mode the whole horizontal group is read-only.
        Me.HorizontalAxisGroupBox.Enabled = (Parameter.RecordSetting.OperatingMode = OperatingMode.History)
    End Sub

    ''' <summary>
    ''' 設定値チェック（縦軸）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckVerticalAxis()

        '最小値
        Dim minimum As Integer = 0
        ' Rules in order: both limits must be integers (message 1301), the maximum must be
        ' strictly greater than the minimum (1302, so 10 and 10 fail), and the divide count must
        ' lie between 1 and 8 (1303).
        If Not Integer.TryParse(Me.VerticalMinimumTextBox.Text, minimum) Then
            Throw New ApplicationException(Me.MessageManager.GetMessage(1301))
        End If

        '最大値
        Dim maximum As Integer = 0
        If Not Integer.TryParse(Me.VerticalMaximumTextBox.Text, maximum) Then
            Throw New ApplicationException(Me.MessageManager.GetMessage(1301))
        End If

        '大小
        If (maximum <= minimum) Then
            Throw New ApplicationException(Me.MessageManager.GetMessage(1302))
        End If

        '分割数
        If (Me.VerticalDividedNumericUpDown.Value < 1) OrElse (8 < Me.VerticalDividedNumericUpDown.Value) Then
            Throw New ApplicationException(Me.MessageManager.GetMessage(1303))
        End If
    End Sub

    ''' <summary>
    ''' 設定値のチェック（横軸）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckHorizontalAxis()

        '分割数
        If (Me.HorizontalDividedNumericUpDown.Value < 1) Or (10 < Me.HorizontalDividedNumericUpDown.Value) Then
            ' Rules in order: divide count 1 to 10 (1304), end record after begin record (1305),
            ' both limits integers (1301), maximum above minimum (1306); only the first failure is
            ' reported.
            Throw New ApplicationException(Me.MessageManager.GetMessage(1304))
        End If

        '大小
        If (Me.HorizontalEndRecordNoNumericUpDown.Value <= Me.HorizontalBeginRecordNoNumericUpDown.Value) Then
            Throw New ApplicationException(Me.MessageManager.GetMessage(1305))
        End If

        '最小値
        Dim minimum As Integer = 0
        If Not Integer.TryParse(Me.HorizontalMinimumTextBox.Text, minimum) Then
            Throw New ApplicationException(Me.MessageManager.GetMessage(1301))
        End If

        '最大値
        Dim maximum As Integer = 0
        If Not Integer.TryParse(Me.HorizontalMaximumTextBox.Text, maximum) Then
            Throw New ApplicationException(Me.MessageManager.GetMessage(1301))
        End If

        '大小
        If (maximum <= minimum) Then
            Throw New ApplicationException(Me.MessageManager.GetMessage(1306))
        End If
    End Sub

    ''' <summary>
    ''' 起点からのオフセットを求める
    ''' </summary>
    ''' <param name="position">位置</param>
    ''' <returns>起点からのオフセット</returns>
    ''' <remarks></remarks>
    Protected Function GetPassageTimeSpan(ByVal position As Integer) As TimeSpan
        ' Delegates to the view buffer for the offset of the given position from its starting
        ' point.
        Return Me.ViewBuffer.GetPassageTimeSpan(position)
    End Function

    ''' <summary>
    ''' 縦軸設定値をコンポーネントに読込む
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetVerticalAxis()
        ' Relies on CheckVerticalAxis having passed, since Integer.Parse throws on the text it
        ' rejects; the divide count is parsed from the updown's Text.
        Dim item As GraphSettingItem = DirectCast(Me.VerticalAxisComboBox.SelectedItem, GraphSettingItem)
        item.LeftAxis.Minimum = Integer.Parse(Me.VerticalMinimumTextBox.Text)
        item.LeftAxis.Maximum = Integer.Parse(Me.VerticalMaximumTextBox.Text)
        item.LeftAxis.DivideCount = Integer.Parse(Me.VerticalDividedNumericUpDown.Text)
    End Sub

    ''' <summary>
    ''' 横軸設定値をコンポーネントに読込む
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetHorizontalAxis()
        ' Every item receives the same bottom-axis values, with the record numbers turned back
        ' into 0-based positions.
        For Each item As GraphSettingItem In Me.Setting.Items

            '横軸情報の取得
            Dim axis As AxisEntity = item.BottomAxis

            '有効範囲を設定
            axis.ValidMinimum = Integer.Parse(Me.HorizontalBeginRecordNoNumericUpDown.Text) - 1
            axis.ValidMaximum = Integer.Parse(Me.HorizontalEndRecordNoNumericUpDown.Text) - 1

            '表示スタイルを設定
            axis.DateTimeStep = CType(Me.HorizontalUnitComboBox.SelectedValue, DateTimeSteps)
            Dim interval As Interval = CType(Me.HorizontalIntervalValueComboBox.SelectedValue, Interval)

            ' Only the two handled units set a format; any other unit keeps the previous
            ' DateTimeFormat. The minimum becomes the first position labelled with the typed value
            ' (or a neighbour, else 0), and the maximum the last such position (else Count - 1).
            Select Case (axis.DateTimeStep)
                Case DateTimeSteps.Secound
                    axis.DateTimeFormat = "%s"
                Case DateTimeSteps.Minute
                    axis.DateTimeFormat = "%m"
            End Select

            '最小単位
            axis.Minimum = Me.GetLabelWrittenPosition(Me.HorizontalMinimumTextBox.Text, axis.DateTimeStep) _
                            .GetValueOrDefault(0)
            '最大単位
            axis.Maximum = Me.GetLastLabelWrittenPosition(Me.HorizontalMaximumTextBox.Text, axis.DateTimeStep) _
                            .GetValueOrDefault(Me.ViewBuffer.Count - 1)
            '分割数
            axis.DivideCount = Convert.ToInt32(Me.HorizontalDividedNumericUpDown.Value)
        Next
    End Sub

    ''' <summary>
    ''' 設定項目をコンポーネントに読込む
    ''' </summary>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    Private Sub SetGraphSettingItem(ByVal item As GraphSettingItem)

        '縦軸での表示を設定
        Me.VerticalMinimumTextBox.Text = item.LeftAxis.Minimum.ToString()
        Me.VerticalMaximumTextBox.Text = item.LeftAxis.Maximum.ToString()
        ' Assigning Value throws if DivideCount lies outside the updown's Minimum and Maximum; the
        ' error reaches the caller's handler.
        Me.VerticalDividedNumericUpDown.Value = item.LeftAxis.DivideCount

    End Sub

    ''' <summary>
    ''' 単位文字列に対する書式を完了させる位置を取得するメソッド
    ''' </summary>
    ''' <param name="targetLabel">検索文字列(文字列)</param>
    ''' <param name="dateTimeStep">検索する単位</param>
    ''' <returns>位置(Nullable(Of Integer))</returns>
    ''' <remarks></remarks>
    Private Function GetLabelWrittenPosition(ByVal targetLabel As String, _
                                             ByVal dateTimeStep As DateTimeSteps) As Integer?
        Dim result As Integer?
        Dim before As Integer? = Nothing
        Dim after As Integer? = Nothing
        ' The target must be integer text; CheckHorizontalAxis ensures this before OK reaches
        ' here.
        Dim target As Integer = Integer.Parse(targetLabel)

        ' Scans positions in order and compares each label to the target by text first; before
        ' ends as the last position with a smaller number, after as the first with a larger one.
        For index As Integer = 0 To _frame.Count - 1
            Dim label As String = Me._creator.Create(index, 0, dateTimeStep)
            If (label = targetLabel) Then
                result = index
                Exit For
            End If
            ' Labels built with digit 0 are parsed as integers, so they must be whole-number text.
            Dim num As Integer = Integer.Parse(label)
            If (num < target) Then
                before = index
            End If
            If (Not after.HasValue AndAlso target < num) Then
                after = index
            End If
        Next

        ' Without an exact match, the last smaller position wins, otherwise the first larger. With
        ' labels 0,0,1,1,3,3 and target 2, before is 3 and after is 4, so 3 is returned; target 1
        ' returns 2.
        If (Not result.HasValue) Then
            result = If(before.HasValue, before, after)
        End If

        ' Returns Nothing when the buffer is empty, and when no label matches the target's text
        ' and none parses to a different number.
        Return result
    End Function

    ''' <summary>
    ''' 単位文字列に一致する最後の位置を取得するメソッド
    ''' </summary>
    ''' <param name="targetLabel">検索文字列(文字列)</param>
    ''' <param name="dateTimeStep">検索する単位</param>
    ''' <returns>位置(Nullable(Of Integer))</returns>
    ''' <remarks></remarks>
    Private Function GetLastLabelWrittenPosition(ByVal targetLabel As String, _
                                                 ByVal dateTimeStep As DateTimeSteps) As Integer?
        Dim result As Integer? = Me.GetLabelWrittenPosition(targetLabel, dateTimeStep)
        If (result.HasValue AndAlso Me._creator.Create(result.Value, 0, dateTimeStep) = targetLabel) Then
            ' Extends an exact match forward over following positions with the same label. With
            ' labels 0,0,1,1,2 and target 1, the first match is 2 and it advances to 3. A fallback
            ' position from a non-matching target is returned unchanged.
            While (result.Value + 1 < _frame.Count AndAlso Me._creator.Create(result.Value + 1, 0, dateTimeStep) = targetLabel)
                result = result.Value + 1
            End While
        End If
        Return result
    End Function

    ''' <summary>
    ''' 単位に対応するラベル文字列の取得
    ''' </summary>
    ''' <param name="count">取得するカウント数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTimeLabelText(ByVal count As Decimal, ByVal digit As Integer) As String
        ' Value-changed handlers can fire before Initialize builds the creator or while the combos
        ' are still being bound; the raw count is then returned as text.
        If Not (TypeOf Me.HorizontalUnitComboBox.SelectedValue Is Integer) OrElse _
           Not (TypeOf Me.HorizontalIntervalValueComboBox.SelectedValue Is Integer) OrElse _
           Me._creator Is Nothing Then
            Return count.ToString()
        End If
        ' The count arrives as Decimal from a NumericUpDown and is converted to an Integer
        ' position.
        Return Me._creator.Create(Convert.ToInt32(count), digit, CType(Me.HorizontalUnitComboBox.SelectedValue, DateTimeSteps))
    End Function

#End Region

End Class
