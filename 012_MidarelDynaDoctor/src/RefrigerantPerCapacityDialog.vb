' Lets the user choose an outdoor-unit capacity correction row, enter pipe lengths and indoor-unit
' capacities, and compute the total additional refrigerant, which is then written back into the
' report dataset. Initialize builds five sheet editors over the dataset and then fills in unit
' captions, layout and model-group tabs. The two correction sheets share one check column, and
' _selectedAllFreshAir records which sheet holds the current choice. Execute writes its totals
' into labels and the Start button then enables OK. SetValues saves the editors and parses those
' label texts back into the dataset, so Start must run before OK, and a model-group change
' disables OK until Start runs again.
Imports System.ComponentModel

Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.Extensions

Public Class RefrigerantPerCapacityDialog
    Implements IRefrigerantDialog

    ''' <summary>
    ''' Decides which correction editor Execute reads and SetValues saves. Initialize seeds it from
    ''' the dataset's AllFreshAir flag, and each sheet's CellCheckedChanged handler overwrites it.
    ''' </summary>
    Private _selectedAllFreshAir As Boolean = False

#Region " Property "

    ''' <summary>
    ''' Both correction editors edit the same Dataset.Outdoor.Capacity entity; the second is loaded
    ''' with OnlyAllFreshAir set to True.
    ''' </summary>
    Private _correctionEditor As OutdoorCapacityCorrectionEditor
    Private _correctionAllFreshAirEditor As OutdoorCapacityCorrectionEditor
    Private _pipeLengthEditor As PipeLengthEditor
    ''' <summary>
    ''' Both indoor editors share Dataset.Indoor.Capacities and differ in their sheet and their last
    ''' constructor argument (0 or 1). Execute sums both totals, but only the second follows
    ''' model-group changes.
    ''' </summary>
    Private _indoorEditor As IndoorCapacityQuontityEditor
    Private _indoorEditorGroup1 As IndoorCapacityQuontityEditor

    ''' <summary>
    ''' Must be assigned before Initialize runs, because Initialize dereferences it to load every
    ''' editor.
    ''' </summary>
    Private _Dataset As Table.DataSet.ReportDataSet
    <Browsable(False)>
    Public Property Dataset() As Table.DataSet.ReportDataSet Implements IRefrigerantDialog.Dataset
        Get
            Return _Dataset
        End Get
        Set(ByVal Value As Table.DataSet.ReportDataSet)
            _Dataset = Value
        End Set
    End Property

#End Region

#Region " Method "

    ''' <summary>
    ''' Gives the formula dialog the same Parameter; the dialog is shown modally and disposed when
    ''' the Using block ends.
    ''' </summary>
    Private Sub FormulaButton_Click(sender As Object, e As EventArgs) Handles FormulaButton.Click
        Using dialog As CalculateFormulaDialog = New CalculateFormulaDialog()
            dialog.Parameter = Me.Parameter
            dialog.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Only column 4 reacts. The all-fresh-air editor gets ExclusiveCheck(-1), the active cell is
    ''' set True, and this sheet's editor gets the clicked row, so the choice behaves as one
    ''' selection across both sheets and later steps read this sheet.
    ''' </summary>
    Private Sub CorrectionSheet_CellCheckedChanged(sender As Object, e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs) Handles CorrectionSheet.CellCheckedChanged
        Try
            If e.Position.Column <> 4 Then
                Exit Sub
            End If
            _correctionAllFreshAirEditor.ExclusiveCheck(-1)
            Me.CorrectionSheet.ActiveCell.Value = True
            _correctionEditor.ExclusiveCheck(e.Position.Row)
            _selectedAllFreshAir = False
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the normal sheet's handler: the normal editor gets ExclusiveCheck(-1), and the
    ''' flag becomes True so Execute and SetValues use the all-fresh-air editor.
    ''' </summary>
    Private Sub CorrectionAllFreshAirSheet_CellCheckedChanged(sender As Object, e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs) Handles CorrectionAllFreshAirSheet.CellCheckedChanged
        Try
            If e.Position.Column <> 4 Then
                Return
            End If
            _correctionEditor.ExclusiveCheck(-1)
            Me.CorrectionAllFreshAirSheet.ActiveCell.Value = True
            _correctionAllFreshAirEditor.ExclusiveCheck(e.Position.Row)
            _selectedAllFreshAir = True
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when a column-4 cell becomes True. The row's Tag holds its OutdoorCapacity. If
    ''' that capacity does not allow per-capacity refrigerant, the indoor panel is hidden and both
    ''' indoor editors are cleared; the ?. operator skips an editor that is still Nothing.
    ''' </summary>
    Private Sub CorrectionSheet_ValueChanged(sender As Object, e As GrapeCity.Win.ElTabelleSheet.ValueChangedEventArgs) Handles CorrectionSheet.ValueChanged
        Try
            If e.Position.Column <> 4 Then
                Exit Sub
            End If
            If Me.CorrectionSheet.GetValue(Of Boolean)(e.Position) Then
                Dim entity As OutdoorCapacity = CorrectionSheet.Rows(e.Position.Row).Tag
                Me.IndoorSheetPanel.Visible = entity.SelectableRefrigerantPerCapacity
                If Not entity.SelectableRefrigerantPerCapacity Then
                    _indoorEditor?.Clear()
                    _indoorEditorGroup1?.Clear()
                End If
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the normal sheet, this toggles IndoorLabel and IndoorCapacityQuantitySheet directly
    ''' rather than IndoorSheetPanel, which InitializeLayout hides whenever this sheet is shown.
    ''' </summary>
    Private Sub CorrectionAllFreshAirSheet_ValueChanged(sender As Object, e As GrapeCity.Win.ElTabelleSheet.ValueChangedEventArgs) Handles CorrectionAllFreshAirSheet.ValueChanged
        Try
            If e.Position.Column <> 4 Then
                Return
            End If
            If Me.CorrectionAllFreshAirSheet.GetValue(Of Boolean)(e.Position) Then
                Dim entity As OutdoorCapacity = CorrectionAllFreshAirSheet.Rows(e.Position.Row).Tag
                IndoorLabel.Visible = entity.SelectableRefrigerantPerCapacity
                IndoorCapacityQuantitySheet.Visible = entity.SelectableRefrigerantPerCapacity
                If Not entity.SelectableRefrigerantPerCapacity Then
                    _indoorEditor?.Clear()
                    _indoorEditorGroup1?.Clear()
                End If
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Execute runs outside any Try, so if it throws, the exception leaves this handler and OK
    ''' stays in its previous state.
    ''' </summary>
    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        Me.Execute()
        Me.OkActionButton.Enabled = True
    End Sub

    ''' <summary>
    ''' SetValues reads the label texts that Execute produced. Setting DialogResult closes the modal
    ''' form, and if SetValues throws, the form stays open after the message.
    ''' </summary>
    Private Sub OkActionButton_Click(sender As Object, e As EventArgs) Handles OkActionButton.Click
        Try
            Me.SetValues()
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' SettingPanel is a single control shared by all tabs. Adding it to the selected page
    ''' re-parents it there, because a WinForms control has only one parent, and the chosen page's
    ''' model group is then applied.
    ''' </summary>
    Private Sub ModelTabControl_Selected(sender As Object, e As System.Windows.Forms.TabControlEventArgs) Handles ModelTabControl.Selected
        Try
            e.TabPage.Controls.Add(Me.SettingPanel)
            ChangeModelGroupView(e.TabPage)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#Region " Shared "

#Region " Initialize "

    ''' <summary>
    ''' The order matters. The editors must be loaded before InitializeLayout, which tests the
    ''' all-fresh-air sheet's row count, and before InitializeModelGroup, which reads
    ''' _correctionEditor.TargetGroupNo and calls ChangeModelGroupView.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        _correctionEditor = New OutdoorCapacityCorrectionEditor(Me.CorrectionSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo)
        _correctionEditor.EditEntity = Me.Dataset.Outdoor.Capacity
        _correctionEditor.Load()
        _correctionAllFreshAirEditor = New OutdoorCapacityCorrectionEditor(Me.CorrectionAllFreshAirSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo)
        _correctionAllFreshAirEditor.EditEntity = Dataset.Outdoor.Capacity
        _correctionAllFreshAirEditor.OnlyAllFreshAir = True
        _correctionAllFreshAirEditor.Load()
        _pipeLengthEditor = New PipeLengthEditor(Me.PipeLengthSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, MessageManager.GetMessage(3409))
        _pipeLengthEditor.EditCollection = Dataset.Pipes
        _pipeLengthEditor.Load()
        _indoorEditor = New IndoorCapacityQuontityEditor(Me.IndoorCapacityQuantitySheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, MessageManager.GetMessage(4501), 0)
        _indoorEditor.EditCollection = Dataset.Indoor.Capacities
        _indoorEditor.Load()
        _indoorEditorGroup1 = New IndoorCapacityQuontityEditor(Me.IndoorCapacityQuantityGroup1Sheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, MessageManager.GetMessage(4501), 1)
        _indoorEditorGroup1.EditCollection = Dataset.Indoor.Capacities
        _indoorEditorGroup1.Load()


        ' アクセサリへの追加に利用する
        _selectedAllFreshAir = Dataset.Outdoor.Capacity.AllFreshAir
        InitializeUnitString()
        InitializeLayout()
        InitializeModelGroup()
    End Sub

#End Region

    Private Sub InitializeUnitString()
        LengthUnitLabel.Text = Parameter.UnitInfo.PipeLength.Caption
        RefrigerantUintLabel.Text = Parameter.UnitInfo.Refrigerant.Caption
    End Sub

    Private Sub InitializeLayout()
        ' The all-fresh-air sheet appears only if its editor loaded rows. The normal sheet then
        ' shrinks to its content height. For example, two header rows of 20 plus 3 rows of 18 give
        ' 94, so a 150-high sheet becomes 94 and the second sheet sits right below it. An empty
        ' normal sheet uses row height 0 instead of indexing Rows(0).
        CorrectionAllFreshAirSheet.Visible = CorrectionAllFreshAirSheet.MaxRows > 0
        If CorrectionAllFreshAirSheet.Visible Then
            Dim heightRowsCorrection As Int32 = If(CorrectionSheet.MaxRows > 0, CorrectionSheet.Rows(0).Height, 0)
            Dim heightSheetCorrection As Int32 = CorrectionSheet.ColumnHeaders.GetRow(0).Height + CorrectionSheet.ColumnHeaders.GetRow(1).Height + CorrectionSheet.MaxRows * heightRowsCorrection
            CorrectionSheet.Height = If(CorrectionSheet.Height < heightSheetCorrection, CorrectionSheet.Height, heightSheetCorrection)
            CorrectionAllFreshAirSheet.Top = CorrectionSheet.Bottom
            IndoorSheetPanel.Visible = False
        End If
        SetOwnerCenterPosition()
    End Sub

    Private Sub InitializeModelGroup()
        Dim modelTabPage As TabPage = Nothing

        ' Reads the defaults for the current system unit number; its ModelGroup list supplies the
        ' tabs.
        Dim manager As DefaultsManager = New DefaultsManager()
        Dim info = manager.Read()
        Dim table As DefaultsEntity = info.GetDefault(Me.Parameter.SystemUnit.No)

        'Refrigerant Volume Unitでフィルタする。
        table.ModelGroup.Where(Function(x) x.VolumeUnit = Me.Parameter.UnitInfo.Refrigerant.Kind).Iterate(Sub(item, i)
                                                                                                              ' The first matching group renames the existing
                                                                                                              ' StandardModelTabPage, and each later group becomes
                                                                                                              ' a new tab keyed by item.Key. Tag keeps the
                                                                                                              ' ModelGroup for ChangeModelGroupView, and the tab
                                                                                                              ' whose No equals the editor's TargetGroupNo becomes
                                                                                                              ' the initial tab.
                                                                                                              If i = 0 Then
                                                                                                                  Me.StandardModelTabPage.Name = item.Key
                                                                                                                  Me.StandardModelTabPage.Text = item.Name
                                                                                                                  Me.StandardModelTabPage.Tag = item
                                                                                                              Else
                                                                                                                  Me.ModelTabControl.TabPages.Add(item.Key, item.Name)
                                                                                                                  Me.ModelTabControl.TabPages(item.Key).Tag = item
                                                                                                              End If
                                                                                                              If item.No = Me._correctionEditor.TargetGroupNo Then
                                                                                                                  modelTabPage = Me.ModelTabControl.TabPages(item.Key)
                                                                                                              End If
                                                                                                          End Sub)

        ' Falls back to the standard tab when no group number matched, including when no group
        ' passed the filter.
        modelTabPage = If(modelTabPage, Me.StandardModelTabPage)
        Me.ModelTabControl.SelectedTab = modelTabPage
        ' Applied directly so the view matches the chosen tab even when the selection did not
        ' change and no Selected event fires.
        ChangeModelGroupView(modelTabPage)

        'タブが一つなら表示しない
        If Me.ModelTabControl.TabCount = 1 Then
            ' With a single tab, SettingPanel moves onto the form itself and the hidden tab
            ' control's space is trimmed through the padding and height.
            Me.Controls.Add(Me.SettingPanel)
            Me.ModelTabControl.Visible = False
            Me.Padding = New Padding(6)
            Me.Height -= 10
        End If
    End Sub

    ''' <summary>
    ''' Page.Tag is the ModelGroup stored by InitializeModelGroup. Only the correction editor and
    ''' the second indoor editor switch groups; _indoorEditor is left as it is.
    ''' </summary>
    Private Sub ChangeModelGroupView(ByVal page As TabPage)
        '外気屋外合併用のグループは、型により検索するため、モデルグループによる切り替えは対象外とする。
        If Me.CorrectionAllFreshAirSheet.Visible Then
            Exit Sub
        End If
        Dim group As ModelGroup = page.Tag

        Me._correctionEditor.ChangeModelGroupView(group)
        Me._indoorEditorGroup1.ChangeModelGroupView(group)

        'モデルグループに変更があった場合、計算を再実行する必要があるため
        Me.OkActionButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Adds four parts: the outdoor amount from GetRefrigerant (called with the normal editor's
    ''' TargetGroupNo even when the all-fresh-air row is selected), the pipe refrigerant scaled by
    ''' the correction ratio, and the two indoor totals. For example, 1.2 + 3.0 + 0.5 + 0.25 = 4.95.
    ''' </summary>
    Private Sub Execute()

        '配管長合計
        Me.TotalLengthLabel.Text = _pipeLengthEditor.GetTotalLength.ToString
        ' 室外機容量補正係数
        Dim corrected As OutdoorCapacity

        ' Takes the capacity from whichever sheet the flag names.
        corrected = If(_selectedAllFreshAir, _correctionAllFreshAirEditor.GetSelectedCapacity(), _correctionEditor.GetSelectedCapacity())

        Dim correctionRatio As Double
        If corrected.Coefficient IsNot Nothing Then
            '補正係数
            correctionRatio = corrected.Coefficient.SuitableValue(_selectedAllFreshAir)
        Else
            'ここで代用する
            correctionRatio = Me._pipeLengthEditor.GetCoefficient(corrected.Power.GetValue(Me.Parameter.UnitInfo.Horsepower.Kind), Me.Parameter.UnitInfo.Horsepower.Kind, 1)
        End If

        ' 室外機負荷と長さにより出た冷媒量
        Dim calcOutdoorAdditionalRefrigerant As Double? = corrected.GetRefrigerant(_correctionEditor.TargetGroupNo)
        ' 室外機負荷と長さにより出た冷媒量 + 配管の長さにより出た冷媒量 
        Dim calcIndoorAdditionalRefrigerant As Double? = calcOutdoorAdditionalRefrigerant + Me._pipeLengthEditor.GetTotalRefrigerant(correctionRatio)
        ' 室内機(第一系統)追加冷媒量
        Dim group0AdditionalRefrigerant As Double = Me._indoorEditor.GetTotalRefrigerant
        ' The sum is Nullable: if GetRefrigerant returns Nothing, every later sum is Nothing too,
        ' and the label shows an empty string.
        Dim group1AdditionalRefrigerant As Double? = calcIndoorAdditionalRefrigerant + group0AdditionalRefrigerant

        Dim group2AdditionalRefrigerant As Double = Me._indoorEditorGroup1.GetTotalRefrigerant
        Dim additionalRefrigerant As Double? = group1AdditionalRefrigerant + group2AdditionalRefrigerant

        ' 追加冷媒量合計
        Me.AdditionalRefrigerantLabel.Text = additionalRefrigerant.ToString

    End Sub

    ''' <summary>
    ''' Only the correction editor named by the flag is saved. The pipe editor and both indoor
    ''' editors are always saved.
    ''' </summary>
    Private Sub SetValues()
        If _selectedAllFreshAir Then
            _correctionAllFreshAirEditor.Save()
        Else
            _correctionEditor.Save()
        End If

        Me._pipeLengthEditor.Save()

        Me._indoorEditor.Save()

        _indoorEditorGroup1.Save()

        '配管長合計
        Double.TryParse(TotalLengthLabel.Text, Me.Dataset.Outdoor.Information.PipeLength)

        ' TryParse writes into the dataset values by reference. Text it cannot parse, such as the
        ' empty string from a Nothing total, stores 0.
        Double.TryParse(AdditionalRefrigerantLabel.Text, Me.Dataset.Outdoor.Information.AdditionalRefrigerant)

    End Sub

#End Region


#End Region

End Class
