''' <summary>
''' Works out the additional refrigerant charge for a single outdoor unit from a capacity correction
''' table, a pipe length table and three indoor refrigerant tables. Each table is driven by a sheet
''' editor that Initialize builds against the shared Dataset and loads from it. The Start button
''' runs Execute, which puts the total pipe length and the summed refrigerant amount into labels and
''' then enables OK. OK saves every editor back into Dataset and parses those label texts into the
''' outdoor information. The formula button opens a formula dialog with the same Parameter.
''' </summary>
Public NotInheritable Class CalculateCorrectiveSingleOutdoorDialog
    Inherits BaseWindow
    Implements IRefrigerantDialog

    ''' <summary>
    ''' Editor for the capacity correction sheet; Execute takes the capacity row it reports as
    ''' selected.
    ''' </summary>
    Private _correctionEditor As Sheets.OutdoorCapacityCorrectionEditor

    Private _pipeLengthEditor As Sheets.PipeLengthEditor

    ''' <summary>
    ''' The two standard tables and the DX coil table each have their own editor, but all three edit
    ''' the same Indoor.Capacities collection.
    ''' </summary>
    Private _indoorStandard1Editor As Sheets.IndoorCorrectiveAmountEditor

    Private _indoorStandard2Editor As Sheets.IndoorCorrectiveAmountEditor

    Private _indoorDxCoilEditor As Sheets.IndoorCorrectiveAmountEditor

#Region "定義フィールド"

    ''' <summary>
    ''' データセット領域を参照・設定します。
    ''' </summary>
    Private _Dataset As Table.DataSet.ReportDataSet
    <System.ComponentModel.Browsable(False)> _
    Public Property Dataset() As Table.DataSet.ReportDataSet Implements IRefrigerantDialog.Dataset
        Get
            Return Me._Dataset
        End Get
        Set(ByVal value As Table.DataSet.ReportDataSet)
            Me._Dataset = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' フォーミュラボタンをクリック時に実行されます。
    ''' </summary>
    Private Sub FormulaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormulaButton.Click
        Try
            Using f As New CalculateFormulaDialog
                f.Parameter = Me.Parameter
                f.ShowDialog(Me)
            End Using
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 計算開始ボタンをクリック時に実行されます。
    ''' </summary>
    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        Try
            Me.Execute()
            ' OK is enabled only after Execute returns without an exception, so the labels already
            ' hold computed values when SetValues parses them.
            Me.OkActionButton.Enabled = True
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 能力補正表 セルのチェックが変更された時に実行されます。
    ''' </summary>
    Private Sub CorrectionSheet_CellCheckedChanged(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs) Handles CorrectionSheet.CellCheckedChanged
        Try
            ' Setting the cell back to True keeps a click on the check column from clearing it.
            ' The row is then passed to ExclusiveCheck, which keeps the selection that
            ' GetSelectedCapacity reads tied to this row.
            If e.Position.Column = 4 Then
                Me.CorrectionSheet.ActiveCell.Value = True
                Me._correctionEditor.ExclusiveCheck(e.Position.Row)
            End If
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' OKボタンをクリック時に実行されます。
    ''' </summary>
    Private Sub OkActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkActionButton.Click
        Try
            ' SetValues runs before DialogResult is set, so a failure while saving leaves the
            ' dialog open with no OK result.
            Me.SetValues()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MyBase.ShowException(ex)
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ' 能力補正表
        Me._correctionEditor = New Sheets.OutdoorCapacityCorrectionEditor(Me.CorrectionSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo)
        ' Dataset is read here, so it must be assigned before Initialize runs.
        Me._correctionEditor.EditEntity = Dataset.Outdoor.Capacity
        Me._correctionEditor.Load()
        ' 冷媒管長さテーブル
        Me._pipeLengthEditor = New Sheets.PipeLengthEditor(Me.PipeLengthSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, MyBase.MessageManager.GetMessage(3409))
        Me._pipeLengthEditor.EditCollection = Dataset.Pipes
        Me._pipeLengthEditor.Load()
        ' 標準冷媒量
        Me._indoorStandard1Editor = New Sheets.IndoorCorrectiveAmountEditor(Me.IndoorRefrigerantStandard1Sheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, 0, 1, MyBase.MessageManager.GetMessage(4502), "")
        Me._indoorStandard2Editor = New Sheets.IndoorCorrectiveAmountEditor(Me.IndoorRefrigerantStandard2Sheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, 0, 2, MyBase.MessageManager.GetMessage(4502), "")
        Me._indoorDxCoilEditor = New Sheets.IndoorCorrectiveAmountEditor(Me.IndoorRefrigerantDxcoilSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, 1, 0, MyBase.MessageManager.GetMessage(4502), MyBase.MessageManager.GetMessage(4503))
        Me._indoorStandard1Editor.EditCollection = Dataset.Indoor.Capacities
        Me._indoorStandard1Editor.Load()
        Me._indoorStandard2Editor.EditCollection = Dataset.Indoor.Capacities
        Me._indoorStandard2Editor.Load()
        Me._indoorDxCoilEditor.EditCollection = Dataset.Indoor.Capacities
        Me._indoorDxCoilEditor.Load()

        ' レイアウトの初期化
        Me.InitializeLayout()
        ' ラベルの文字列設定
        Me.InitializeUnitString()
    End Sub

    ''' <summary>
    ''' 画面レイアウトを初期化します。
    ''' </summary>
    Private Sub InitializeLayout()
        '-----------------------------------------------------------------------
        ' 室内機冷媒量
        '-----------------------------------------------------------------------
        Dim defaultsEntity As Entity.DefaultsEntity = (New Manager.DefaultsManager()).Read().GetDefault(Me.Parameter.SystemUnit.No)
        ' Whether the indoor heading shows depends on the defaults entry for the current system
        ' unit number.
        Me.IndoorLabel.Visible = defaultsEntity.SelectableIndoorRefrigerant

        ' 標準冷媒量(表1)
        Me.IndoorRefrigerantStandard1Sheet.Visible = Me._indoorStandard1Editor.HasDataColumn
        Me.IndoorRefrigerantStandard2Sheet.Visible = Me._indoorStandard2Editor.HasDataColumn
        ' The standard heading follows sheet 1 only when sheet 2 is hidden; otherwise it keeps its
        ' existing visibility.
        If Not Me.IndoorRefrigerantStandard2Sheet.Visible Then
            Me.IndoorStandardLabel.Visible = Me.IndoorRefrigerantStandard1Sheet.Visible
        End If
        ' dxコイル冷媒量（表2）
        Me.IndoorRefrigerantDxcoilSheet.Visible = Me._indoorDxCoilEditor.HasDataColumn
        Me.IndoorDxcoilLabel.Visible = Me.IndoorRefrigerantDxcoilSheet.Visible

        ' The width is the first column plus the remaining visible columns, each counted at column
        ' 1's width. For example, with 4 visible columns, column 0 at 80 and column 1 at 50, the
        ' width is 80 + 3×50 = 230.
        Dim ColumnCount = Enumerable.Range(0, Me.IndoorRefrigerantStandard1Sheet.MaxColumns).Count(Function(ci) Not Me.IndoorRefrigerantStandard1Sheet.Columns(ci).Hidden)
        Me.IndoorLabel.Width = Me.IndoorRefrigerantStandard1Sheet.Columns(0).Width + (ColumnCount - 1) * Me.IndoorRefrigerantStandard1Sheet.Columns(1).Width
        ' The dialog is centred only after the sheet visibility and label width have been settled.
        SetOwnerCenterPosition()
    End Sub
    ''' <summary>
    ''' 単位文字列を設定します。
    ''' </summary>
    Private Sub InitializeUnitString()
        Me.LengthUnitLabel.Text = Parameter.UnitInfo.PipeLength.Caption
        Me.RefrigerantUintLabel.Text = Parameter.UnitInfo.Refrigerant.Caption
    End Sub

    ''' <summary>
    ''' 計算を実行します。
    ''' </summary>
    Private Sub Execute()
        ' 冷媒管長さ
        Me.TotalLengthLabel.Text = _pipeLengthEditor.GetTotalLength().ToString()
        Dim capacity As Entity.OutdoorCapacity = _correctionEditor.GetSelectedCapacity()
        Dim co As Double
        ' A coefficient stored on the selected capacity row takes priority. Otherwise the pipe
        ' editor derives one from the row's power, expressed in the unit's horsepower kind.
        If (capacity.Coefficient IsNot Nothing) Then
            co = capacity.Coefficient.SuitableValue(False)
        Else
            co = Me._pipeLengthEditor.GetCoefficient(capacity.Power.GetValue(Me.Parameter.UnitInfo.Horsepower.Kind), Parameter.UnitInfo.Horsepower.Kind, 1)
        End If
        ' 冷媒充填量 - 冷媒不足量
        Dim refrigerant As Double = capacity.Refrigerant + Me._pipeLengthEditor.GetTotalRefrigerant(co) + Me._indoorStandard1Editor.GetTotalRefrigerant() + Me._indoorStandard2Editor.GetTotalRefrigerant() + Me._indoorDxCoilEditor.GetTotalRefrigerant()
        Me.AdditionalRefrigerantLabel.Text = refrigerant.ToString()
    End Sub

    ''' <summary>
    ''' 計算結果をデータセットに設定します。
    ''' </summary>
    Private Sub SetValues()
        ' 画面の状態をデータセットに反映
        Me._correctionEditor.Save()
        Me._pipeLengthEditor.Save()
        Me._indoorStandard1Editor.Save()
        Me._indoorStandard2Editor.Save()
        Me._indoorDxCoilEditor.Save()

        ' 計算結果をデータセットに反映
        Double.TryParse(Me.TotalLengthLabel.Text, Me.Dataset.Outdoor.Information.PipeLength)
        Double.TryParse(Me.AdditionalRefrigerantLabel.Text, Me.Dataset.Outdoor.Information.AdditionalRefrigerant)
    End Sub
End Class
