' Lets the user pick up to six outdoor-unit data rows, spread over a header sheet and three
' follower sheets, and turns those picks into graph settings. Initialize attaches the same three
' handlers to all four sheets, fills them through SetGridItem and then sets which controls are
' enabled. Ticking or clearing a checkbox in column 0 updates the shared ordered list _graphItems
' and rewrites the order numbers in column 2. Reading Setting later converts that list, in order,
' into one GraphSettingItem per linked indication section.
Imports VALRIVIA.Framework.Collections
Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.UI.Forms
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports GrapeCity.Win.ElTabelleSheet

''' <summary>
''' 室外機データグラフの項目選択用ダイアログクラスです。
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class GraphOutdoorItemDialog

#Region "Declare"

    ''' <summary>
    ''' Wrappers that load each sheet from its own indication section; they are Nothing until
    ''' SetGridItem runs from Initialize.
    ''' </summary>
    Private _headerSheets As TableGridSheets

    Private _follower1Sheets As TableGridSheets

    Private _follower2Sheets As TableGridSheets

    Private _follower3Sheets As TableGridSheets

    ''' <summary>
    ''' Ticked cells in the order they were ticked, across all four sheets; Sheet_ValueChanged keeps
    ''' it at six or fewer, and its order gives the numbers in column 2.
    ''' </summary>
    Private _graphItems As GraphItemCollection = New GraphItemCollection()

#End Region

#Region "Constructors"

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' 設定値をアクセスします。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property Setting As GraphSettingEntity
        Get
            ' A new entity is built on every read, so it reflects the selection at that moment.
            Dim result As New GraphSettingEntity
            Dim indications As New IndicationCollection
            For Each item As GraphItemEntity In _graphItems
                ' The ticked cell's Tag holds an IndicationItem whose Links name sections, and
                ' each link becomes its own graph, so one row can add several graphs.
                Dim header As IndicationItem = CType(item.Sheet(item.Position.Column, item.Position.Row).Tag, IndicationItem)
                For Each link As String In header.Links
                    Dim bankIndicator As IndicationEntity = IndicationCollection.GetEntityBySection(link)
                    Dim settingItem As GraphSettingItem = New GraphSettingItem(bankIndicator.Name)
                    settingItem.LeftAxis.AutoMatic = False
                    For Each channel As IndicationItem In bankIndicator.Items
                        ' A channel titled Hidden that has an Animation is kept only as a hidden
                        ' indication and gets no series.
                        If channel.Title.Equals("Hidden", StringComparison.OrdinalIgnoreCase) AndAlso Not String.IsNullOrEmpty(channel.Animation) Then
                            settingItem.HiddenIndications.Add(channel)
                            Continue For
                        End If

                        ' Each qualifying channel overwrites the left axis range, so the last one
                        ' wins: ranges 0 to 100 and then 0 to 50 leave 0 to 50, while a channel
                        ' whose minimum equals its maximum is skipped.
                        If Not channel.SeriesAppearance.UseCustomAxis Then
                            If Not channel.SeriesAppearance.Minimum = channel.SeriesAppearance.Maximum Then
                                settingItem.LeftAxis.Minimum = channel.SeriesAppearance.Minimum
                                settingItem.LeftAxis.Maximum = channel.SeriesAppearance.Maximum
                                settingItem.LeftAxis.DivideCount = channel.SeriesAppearance.DefaultDivide
                            End If
                        End If
                        ' Every channel not caught by the Hidden check becomes a series, whatever
                        ' its axis settings.
                        settingItem.Series.Add(New SeriesSetting(channel.Name, channel.No, bankIndicator.Section))
                    Next
                    ' The bottom axis spans the view buffer's indices. For example, 600 records
                    ' give 0 to 599. It scales automatically and uses a time-of-day format only in
                    ' record mode.
                    settingItem.BottomAxis.AutoMatic = Parameter.RecordSetting.OperatingMode = OperatingMode.Record
                    settingItem.BottomAxis.Minimum = 0
                    settingItem.BottomAxis.Maximum = Recorder.ViewBuffer.Count - 1
                    settingItem.BottomAxis.ValidMinimum = 0
                    settingItem.BottomAxis.ValidMaximum = Recorder.ViewBuffer.Count - 1
                    settingItem.BottomAxis.DateTimeFormat = If(Parameter.RecordSetting.OperatingMode = OperatingMode.Record, "HH:mm:ss.ff", "%m")
                    settingItem.BottomAxis.DateTimeStep = DateTimeSteps.OneSecond
                    settingItem.BottomAxis.DivideCount = 10
                    ' Graphs are added in selection order, then link order.
                    result.Items.Add(settingItem)
                Next
            Next
            Return result
        End Get
    End Property

#End Region

#Region "Events"

    ''' <summary>
    ''' シートのセルクリック時に呼ばれるイベントプロシージャです。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Sheet_CellClick(ByVal sender As Object, ByVal e As ClickEventArgs)
        Try
            Dim sheet As BasicSheet = DirectCast(sender, BasicSheet)

            ' チェックボックス選択時
            If e.Column = 1 AndAlso TypeOf sheet(0, e.Row).Editor Is CheckBoxEditor Then
                ' Clicking column 1 flips the checkbox in column 0 of the same row.
                Dim checked As Boolean = Convert.ToBoolean(sheet.GetValue(0, e.Row))
                sheet.SetValue(0, e.Row, Not checked)
            End If

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' チェックボックスの値が変更された時に呼ばれるイベントプロシージャです。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Sheet_CellCheckedChanged(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
        Try
            Dim sheet As BasicSheet = DirectCast(sender, BasicSheet)
            ' Copies the active cell's value into the cell that reported the change, so the stored
            ' value that Sheet_ValueChanged reads matches the checkbox.
            sheet.SetValue(e.Position, sheet.ActiveCell.Value)
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub Sheet_ValueChanged(ByVal sender As Object, ByVal e As ValueChangedEventArgs)
        Try
            Dim sheet As BasicSheet = DirectCast(sender, BasicSheet)

            ' Only visible checkbox cells in column 0 count as selections.
            If Not e.Position.Column = 0 Then Return
            If sheet.Rows(e.Position.Row).Hidden Then Return
            If TypeOf sheet(e.Position.Column, e.Position.Row).Editor IsNot CheckBoxEditor Then Return

            If Convert.ToBoolean(sheet.GetValue(e.Position.Column, e.Position.Row)) Then
                ' At six items the new tick is undone instead of added. If the reset raises this
                ' handler again, the else branch finds no entity and only clears column 2.
                If _graphItems.Count = 6 Then
                    ' The active cell is reset too, so the checkbox does not go on showing a tick.
                    If sheet.ActivePosition.Column = 0 Then sheet.ActiveCell.Value = False
                    sheet.SetValue(e.Position.Column, e.Position.Row, False)
                Else
                    _graphItems.Add(New GraphItemEntity(sheet, e.Position))
                End If
            Else
                ' The entity may be missing, for example after a rejected seventh tick, so a null
                ' result is ignored.
                Dim value As GraphItemEntity = _graphItems.GetEntity(sheet, e.Position)
                If Not value Is Nothing Then
                    _graphItems.Remove(value)
                End If

                sheet.SetValue(2, e.Position.Row, String.Empty)
            End If

            ' Renumbers from 1 after every change: with items A, B and C, clearing B leaves A as 1
            ' and C as 2.
            For i As Integer = 0 To _graphItems.Count - 1
                _graphItems(i).Sheet.SetValue(2, _graphItems(i).Position.Row, i + 1)
            Next

            ' The OK button depends on the count that has just changed.
            Me.ChangeControlEnabled()

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 初期化時に呼ばれるイベントプロシージャです。
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' The four sheets share the handlers, so one selection list and one limit of six cover all
        ' of them.
        Dim sheets() As BaseSheet = New BaseSheet() {HeaderSheet, Follower1Sheet, Follower2Sheet, Follower3Sheet}
        For Each s As BaseSheet In sheets
            AddHandler s.CellClick, AddressOf Sheet_CellClick
            AddHandler s.CellCheckedChanged, AddressOf Sheet_CellCheckedChanged
            AddHandler s.ValueChanged, AddressOf Sheet_ValueChanged
        Next

        Me.SetGridItem()
        Me.ChangeControlEnabled()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' コントロールの入力可/不可状態を変更します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeControlEnabled()
        ' AndAlso stops Outdoors from being indexed when too few units exist; follower sheet N
        ' needs at least N+1 units, and that unit must not be disabled.
        Me.Follower1Sheet.Enabled = UnitStatus.OutdoorCountWithBackup >= 2 AndAlso Not UnitStatus.Outdoors(1).Disabled
        Me.Follower2Sheet.Enabled = UnitStatus.OutdoorCountWithBackup >= 3 AndAlso Not UnitStatus.Outdoors(2).Disabled
        Me.Follower3Sheet.Enabled = UnitStatus.OutdoorCountWithBackup >= 4 AndAlso Not UnitStatus.Outdoors(3).Disabled
        Me.OkActionButton.Enabled = _graphItems.Count > 0
    End Sub

    Private Sub SetGridItem()
        ' Each wrapper is tied to its own section name, which SetItem uses to pick rows from
        ' IndicationCollection.
        Me._headerSheets = New TableGridSheets(Me.HeaderSheet, Analyzer, New GridAnimator()) With {.Section = "GraphOutdoorHeader"}
        Me._follower1Sheets = New TableGridSheets(Me.Follower1Sheet, Analyzer, New GridAnimator()) With {.Section = "GraphOutdoorFollower1"}
        Me._follower2Sheets = New TableGridSheets(Me.Follower2Sheet, Analyzer, New GridAnimator()) With {.Section = "GraphOutdoorFollower2"}
        Me._follower3Sheets = New TableGridSheets(Me.Follower3Sheet, Analyzer, New GridAnimator()) With {.Section = "GraphOutdoorFollower3"}

        Dim sheets() As TableGridSheets = New TableGridSheets() {Me._headerSheets, Me._follower1Sheets, Me._follower2Sheets, Me._follower3Sheets}
        ' Rows are loaded and given values before the hidden-display settings are applied.
        For Each item As TableGridSheets In sheets
            item.SetItem(IndicationCollection)
            item.SetValue()

            ' 暗点解除設定を適用
            item.HiddenTarget = HiddenTarget.OutdoorData
            item.HiddenMode = Parameter.RecordSetting.HiddenMode
        Next
    End Sub

#End Region

End Class
