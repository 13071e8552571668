' Lets the user check indoor-unit rows and contents rows in two grid sheets and turns those
' choices into graph settings. The ValueChanged handlers keep _indoorItems and _contentsItems in
' step with the check boxes in column 0. After each change, ChangeControlEnabled works out which
' contents check boxes are allowed and whether OK can be pressed. Initialize must load defaults,
' build the grids and fill them before enabling or hiding anything. The read-only properties read
' each recorded cell's Tag back as an IndicationItem to produce their results.
Imports System.ComponentModel
Imports VALRIVIA.Framework.Collections
Imports VALRIVIA.Framework.UI.Forms.Control
Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Editors

Partial Public NotInheritable Class GraphIndoorItemDialog
    Inherits ChildWindow

    ''' <summary>
    ''' Upper limit on checked indoor rows, enforced both by IndoorChecked and by the
    ''' AllSelectButton loop.
    ''' </summary>
    Private Const IndoorMaxCount As Integer = 20
    ''' <summary>
    ''' Column 0 holds the check-box editors in both sheets; every handler and button reads and
    ''' writes only this column.
    ''' </summary>
    Private Const CheckEditorColumn As Integer = 0

    ''' <summary>
    ''' 室内一覧表シート情報
    ''' </summary>
    Private _indoorSheets As Sheets.TableGridSheets

    ''' <summary>
    ''' Contents一覧表シート情報
    ''' </summary>
    Private _contentsSheets As Sheets.TableGridSheets

    ''' <summary>
    ''' 室内選択コレクション
    ''' </summary>
    Private _indoorItems As New Entity.GraphItemCollection

    ''' <summary>
    ''' Contents選択コレクション
    ''' </summary>
    Private _contentsItems As New Entity.GraphItemCollection

    <Browsable(False)>
    Public ReadOnly Property SelectedGraphAttribute() As GraphAttribute
        Get
            ' Only the first recorded contents item counts: the loop returns on its first pass,
            ' and Nothing is returned when no contents item is checked.
            For Each contents As Entity.GraphItemEntity In _contentsItems
                Return CType(contents.Sheet.Cell(contents.Position.Column, contents.Position.Row).Tag, Entity.IndicationItem).GraphAttribute
            Next
            Return Nothing
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property SelectedIndoorNo As IEnumerable(Of Integer)
        Get
            ' Orders are collected in the order the indoor rows were checked, not in row order.
            Dim result As New List(Of Integer)
            For Each indoor As Entity.GraphItemEntity In _indoorItems
                Dim item As Entity.IndicationItem = CType(indoor.Sheet.Cell(indoor.Position.Column, indoor.Position.Row).Tag, Entity.IndicationItem)
                result.Add(item.Order)
            Next
            Return result
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property Setting As Entity.GraphSettingEntity
        Get
            Dim result As New Entity.GraphSettingEntity
            ' Copied into a list so that Contains can be used on it for each child below.
            Dim SelectNos As New List(Of Integer)(SelectedIndoorNo)
            Dim info As New Entity.IndicationCollection

            ' One GraphSettingItem is produced for each section link of each checked contents
            ' item, so two items with three links in total give three settings.
            For Each Contents As Entity.GraphItemEntity In _contentsItems
                Dim item As Entity.IndicationItem = CType(Contents.Sheet.Cell(Contents.Position.Column, Contents.Position.Row).Tag, Entity.IndicationItem)

                For Each address In item.Links
                    Dim group As Entity.IndicationEntity = IndicationCollection.GetEntityBySection(address)
                    Dim s As New Entity.GraphSettingItem(group.Name)

                    ' The left axis stays manual even when no child below supplies a range.
                    s.LeftAxis.AutoMatic = False

                    For Each child In group.Items
                        ' Children with Order 0 are included whatever indoor rows are selected;
                        ' other children need their Order among the selected indoor orders.
                        If SelectNos.Contains(child.Order) OrElse child.Order = 0 Then
                            ' Each qualifying child overwrites the range, so the last one wins:
                            ' children with 0–100 and then 0–50 leave 0–50. A child whose minimum
                            ' equals its maximum leaves the earlier values in place.
                            If Not child.SeriesAppearance.UseCustomAxis AndAlso _
                                child.SeriesAppearance.Minimum <> child.SeriesAppearance.Maximum Then

                                s.LeftAxis.Minimum = child.SeriesAppearance.Minimum
                                s.LeftAxis.Maximum = child.SeriesAppearance.Maximum
                                s.LeftAxis.DivideCount = child.SeriesAppearance.DefaultDivide
                            End If

                            s.Series.Add(New Entity.SeriesSetting(child.Name, child.No, group.Section))
                        End If
                    Next

                    ' Only record mode lets the time axis scale itself.
                    s.BottomAxis.AutoMatic = Parameter.RecordSetting.OperatingMode = OperatingMode.Record
                    ' The time axis spans the indices of Recorder.ViewBuffer: 600 entries give 0
                    ' to 599.
                    s.BottomAxis.Minimum = 0
                    s.BottomAxis.Maximum = Recorder.ViewBuffer.Count - 1
                    s.BottomAxis.ValidMinimum = 0
                    s.BottomAxis.ValidMaximum = Recorder.ViewBuffer.Count - 1
                    ' Record mode shows clock time to hundredths of a second; any other mode shows
                    ' minutes.
                    s.BottomAxis.DateTimeFormat = If(Parameter.RecordSetting.OperatingMode = OperatingMode.Record, "HH:mm:ss.ff", "%m")
                    s.BottomAxis.DateTimeStep = DateTimeSteps.OneMinute
                    s.BottomAxis.DivideCount = 10

                    result.Items.Add(s)
                Next
            Next

            Return result
        End Get
    End Property

    ''' <summary>
    ''' A click in columns 1–3 toggles the nearest check box at or above the clicked row. Clicking
    ''' row 5 when only row 3 has a check box flips row 3. If no such row exists, nothing changes.
    ''' </summary>
    Private Sub Sheet_CellClick(ByVal sender As Object, ByVal e As ClickEventArgs)
        Try
            Dim sheet = DirectCast(sender, BasicSheet)
            Select Case e.Column
                Case 1, 2, 3
                    For row = e.Row To 0 Step -1
                        If TypeOf sheet.Cell(CheckEditorColumn, row).Editor Is CheckBoxEditor Then
                            Dim value = Convert.ToBoolean(sheet.GetValue(CheckEditorColumn, row))
                            sheet.SetValue(CheckEditorColumn, row, Not value)
                            Exit For
                        End If
                    Next
            End Select
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub Sheet_CellCheckedChanged(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
        Try
            Dim sheet = DirectCast(sender, BasicSheet)
            ' Writes the active cell's current value to the notified position, so the check state
            ' is stored in the sheet when it changes.
            sheet.SetValue(e.Position, sheet.ActiveCell.Value)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub IndoorSheet_ValueChanged(ByVal sender As Object, ByVal e As ValueChangedEventArgs) Handles IndoorSheet.ValueChanged
        Try
            ' 列番号が 0 以外の場合は終了
            If e.Position.Column <> 0 Then Exit Sub

            ' Checked adds the row to the selection; unchecked removes it.
            If IndoorSheet.GetValue(Of Boolean)(e.Position) Then
                IndoorChecked(e)
            Else
                IndoorUnchecked(e)
            End If

            ' コントロールの有効無効状態を設定
            ChangeControlEnabled()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub IndoorChecked(ByVal e As ValueChangedEventArgs)
        ' At the limit the new check is undone in both the active cell and the sheet, and no
        ' entity is added.
        If _indoorItems.Count = IndoorMaxCount Then
            IndoorSheet.ActiveCell.Value = False
            IndoorSheet.SetValue(e.Position, False)
        Else
            _indoorItems.Add(New Entity.GraphItemEntity(IndoorSheet, e.Position))
        End If
    End Sub

    Private Sub IndoorUnchecked(ByVal e As ValueChangedEventArgs)
        Dim TargetEntity As Entity.GraphItemEntity

        ' GetEntity gives Nothing when the position was never recorded, for example a check that
        ' IndoorChecked undid.
        TargetEntity = _indoorItems.GetEntity(IndoorSheet, e.Position)
        If Not TargetEntity Is Nothing Then
            _indoorItems.Remove(TargetEntity)
        End If
    End Sub

    Private Sub ContentsSheet_ValueChanged(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelleSheet.ValueChangedEventArgs) Handles ContentsSheet.ValueChanged
        Try
            ' 列番号が 0 以外の場合は終了
            If e.Position.Column <> 0 Then Exit Sub

            ' チェック対象でない場合は終了
            If TypeOf Me.ContentsSheet.Cell(e.Position.Column, e.Position.Row).Editor Is CheckBoxEditor = False Then Exit Sub

            If Me.ContentsSheet.GetValue(Of Boolean)(e.Position) Then
                ContentsChecked(e)
            Else
                ContentsUnchecked(e)
            End If

            ' コントロールの有効無効状態を設定
            ChangeControlEnabled()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Records the item, then clears other check boxes in the same column. A FilterApply item is
    ''' exclusive and clears every other check box. Any other item clears only checked FilterApply
    ''' items, so plain items can be combined.
    ''' </summary>
    Private Sub ContentsChecked(e As ValueChangedEventArgs)
        _contentsItems.Add(New Entity.GraphItemEntity(ContentsSheet, e.Position))

        Dim item = CType(ContentsSheet.Cell(e.Position.Column, e.Position.Row).Tag,
            Entity.IndicationItem)

        ' Every row except the one just checked is scanned, and only cells with check-box editors
        ' are kept.
        Dim targets = (From row As Integer In Enumerable.Range(0, ContentsSheet.MaxRows)
                       Where row <> e.Position.Row
                       Select row, cell = ContentsSheet.Cell(e.Position.Column, row)).Where(
            Function(c)
                Return TypeOf c.cell.Editor Is CheckBoxEditor
            End Function).Select(
            Function(c)
                Return c.cell
            End Function)

        For Each tar In targets
            If Not item.GraphAttribute.HasFlag(GraphAttribute.FilterApply) Then
                If CType(tar.Tag, Entity.IndicationItem).GraphAttribute.HasFlag(GraphAttribute.FilterApply) Then tar.Value = False
            Else
                tar.Value = False
            End If
        Next
    End Sub

    Private Sub ContentsUnchecked(ByVal e As ValueChangedEventArgs)
        Dim TargetEntity As Entity.GraphItemEntity

        TargetEntity = _contentsItems.GetEntity(ContentsSheet, e.Position)
        If Not TargetEntity Is Nothing Then
            _contentsItems.Remove(TargetEntity)
        End If
    End Sub

    ''' <summary>
    ''' Checks visible check-box rows from the top and stops after 20. Rows already checked count
    ''' toward the 20, so with 25 visible rows only the first 20 end up checked.
    ''' </summary>
    Private Sub AllSelectButton_Click(sender As Object, e As EventArgs) Handles AllSelectButton.Click
        Try
            IndoorSheet.BeginUpdate()
            Dim count As Integer = 0
            For row As Integer = 0 To IndoorSheet.MaxRows - 1
                If Not IndoorSheet.Rows(row).Hidden Then
                    If TypeOf IndoorSheet.Cell(CheckEditorColumn, row).Editor Is CheckBoxEditor Then
                        If Not Convert.ToBoolean(IndoorSheet.GetValue(CheckEditorColumn, row)) Then
                            IndoorSheet.SetValue(CheckEditorColumn, row, True)
                        End If
                        count += 1
                    End If
                    If count = IndoorMaxCount Then Exit For
                End If
            Next
        Catch ex As Exception
            ShowException(ex)
        Finally
            ' EndUpdate sits in Finally so the sheet resumes drawing even after an exception.
            IndoorSheet.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Only visible checked rows are cleared; hidden rows keep their state.
    ''' </summary>
    Private Sub AllClearButton_Click(sender As Object, e As EventArgs) Handles AllClearButton.Click
        Try
            IndoorSheet.BeginUpdate()
            For row As Integer = 0 To IndoorSheet.MaxRows - 1
                If Not IndoorSheet.Rows(row).Hidden AndAlso
                    TypeOf IndoorSheet.Cell(CheckEditorColumn, row).Editor Is CheckBoxEditor AndAlso
                    Convert.ToBoolean(IndoorSheet.GetValue(CheckEditorColumn, row)) Then
                    IndoorSheet.SetValue(CheckEditorColumn, row, False)
                End If
            Next
        Catch ex As Exception
            ShowException(ex)
        Finally
            IndoorSheet.EndUpdate()
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        ' Order matters here. ChangeControlEnabled reads _defaultSetting, which LoadDefaultSetting
        ' sets. SetGridValue uses _indoorSheets, which SetGridItem creates.
        ' ChangeControlVisibleForIndoor presses AllSelect, which skips the rows SetGridValue has
        ' hidden.
        MyBase.Initialize()

        LoadDefaultSetting()

        ' Both sheets share the same click and check-changed handlers, which use sender to find
        ' their sheet.
        For Each sheet In New UI.Forms.Control.BaseSheet() {IndoorSheet, ContentsSheet}
            AddHandler sheet.CellClick, AddressOf Sheet_CellClick
            AddHandler sheet.CellCheckedChanged, AddressOf Sheet_CellCheckedChanged
        Next

        SetGridItem()
        SetGridValue()

        ChangeControlEnabled()
        ChangeControlVisibleForIndoor()
    End Sub

    ''' <summary>
    ''' 室内個別時の表示調整を行う
    ''' </summary>
    Private Sub ChangeControlVisibleForIndoor()
        ' In indoor mode the indoor rows are selected automatically and then locked, and the
        ' selection buttons are hidden. Contents rows not visible under the current hidden mode
        ' are hidden. Visible rows take their height from the first SubParameter when it parses as
        ' an integer.
        If Parameter.IsIndoor Then
            AllSelectButton.PerformClick()
            IndoorSheet.Enabled = False
            AllSelectButton.Visible = False
            AllClearButton.Visible = False

            Try
                _contentsSheets.BaseSheets.BeginUpdate()
                For row As Integer = 0 To _contentsSheets.BaseSheets.MaxRows - 1
                    Dim item As Entity.IndicationItem = TryCast(_contentsSheets.BaseSheets.Cell(0, row).Tag, Entity.IndicationItem)
                    ' A row whose Tag is not an IndicationItem yields Nothing here and is hidden.
                    If item?.Visible(Parameter.RecordSetting.HiddenMode) Then
                        Dim height As Integer = 0
                        If Integer.TryParse(item.SubParameter.FirstOrDefault, height) Then
                            _contentsSheets.BaseSheets.Rows(row).Height = height
                        End If
                    Else
                        _contentsSheets.BaseSheets.Rows(row).Hidden = True
                    End If
                Next
            Finally
                _contentsSheets.BaseSheets.EndUpdate()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' デフォルト設定
    ''' </summary>
    Private _defaultSetting As Entity.DefaultsEntity

    Private Sub LoadDefaultSetting()
        Dim defaultManager As New Manager.DefaultsManager
        Dim defaultsCollection As Entity.DefaultsCollection = defaultManager.Read()
        ' Picks the defaults for the current system unit's number; ChangeControlEnabled reads the
        ' hot-water type codes from them.
        _defaultSetting = defaultsCollection.GetDefault(Parameter.SystemUnit.No)
    End Sub

    Private Sub SetGridItem()
        ' Each sheet gets its own Section; the contents sheet also gets an animator and a hidden
        ' target.
        _indoorSheets = New Sheets.TableGridSheets(IndoorSheet, Analyzer) With {.Section = "GraphIndoor"}
        _indoorSheets.SetItem(IndicationCollection)

        _contentsSheets = New Sheets.TableGridSheets(ContentsSheet, Analyzer, New Sheets.GridAnimator) With {.Section = "GraphIndoorContents", .HiddenTarget = HiddenTarget.TableSetting}
        _contentsSheets.SetItem(IndicationCollection)
    End Sub

    Private Sub SetGridValue()
        ' Static locals persist for the dialog instance, so this array keeps the _indoorSheets
        ' reference taken on the first call. SetGridItem must therefore run first.
        Static targets As Sheets.TableGridSheets() = {_indoorSheets}
        For Each target In targets
            target.SetValue()
        Next

        ' Starting at -1 forces a row-visibility refresh on the first call; later calls refresh
        ' only when the unit's indoor count changes.
        Static indoorCount As Integer = -1
        If indoorCount <> UnitStatus.IndoorCount Then
            indoorCount = UnitStatus.IndoorCount
            Try
                _indoorSheets.BaseSheets.BeginUpdate()
                For row As Integer = 0 To _indoorSheets.BaseSheets.MaxRows - 1
                    ' Row index maps directly to the UnitStatus.Indoors index, and rows for
                    ' unconnected indoors are hidden.
                    _indoorSheets.BaseSheets.Rows(row).Hidden = Not UnitStatus.Indoors(row).Connect
                Next
            Finally
                _indoorSheets.BaseSheets.EndUpdate()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Items with no attribute are allowed only when exactly one indoor row is checked.
    ''' HotwaterSelect items are allowed only when every checked indoor's type is a hot-water code.
    ''' Other items stay enabled but are unchecked while no indoor is checked. With two indoors
    ''' checked, plain items are disabled and cleared.
    ''' </summary>
    Private Sub ChangeControlEnabled()
        Dim enabledContents As Boolean = _indoorItems.Count = 1
        Dim enabledContentsExceptFilterItem As Boolean = _indoorItems.Count <> 0

        ' The Count guard is needed because All returns True on an empty selection, which would
        ' otherwise enable the hot-water items with nothing checked.
        Dim isHotwater As Boolean = _indoorItems.Count > 0 AndAlso _indoorItems.Select(Function(item) item.Position.Row).Select(
            Function(index)
                Return UnitStatus.Indoors(index)
            End Function).All(
            Function(unit)
                Return _defaultSetting.HotwaterTypeCode.Contains(unit.Type)
            End Function)

        For row = 0 To ContentsSheet.MaxRows - 1
            Dim cell = ContentsSheet.Cell(0, row)
            If TypeOf cell.Editor Is CheckBoxEditor AndAlso
                TypeOf cell.Tag Is Entity.IndicationItem Then
                Dim iItem = CType(cell.Tag, Entity.IndicationItem)
                If iItem.GraphAttribute = GraphAttribute.None Then
                    cell.Enabled = enabledContents
                    ' A disallowed item is forced unchecked, not just disabled.
                    cell.Value = Convert.ToBoolean(cell.Value) And enabledContents
                ElseIf iItem.GraphAttribute.HasFlag(GraphAttribute.HotwaterSelect) Then
                    cell.Enabled = isHotwater
                    cell.Value = Convert.ToBoolean(cell.Value) And isHotwater
                Else
                    cell.Value = Convert.ToBoolean(cell.Value) And enabledContentsExceptFilterItem
                End If
            End If
        Next

        ContentsSheet.Enabled = _indoorItems.Count > 0
        ' OK needs at least one indoor row and one contents row.
        OkActionButton.Enabled = _indoorItems.Count > 0 And _contentsItems.Count > 0
    End Sub

End Class
