' Computes the additional refrigerant charge for a multi-outdoor system from several sheet editors
' bound to a report dataset, and writes the result back to that dataset. Initialize creates one
' editor per sheet, binds each to a dataset collection and loads it, then sets the layout from
' what those editors report. Start runs Execute, which adds the selected combination's volume, the
' pipe refrigerant, and the three indoor totals, shows the sums in labels and enables OK. OK saves
' every editor and parses the two labels into the dataset's outdoor information. Dataset must be
' assigned before Initialize runs.
Imports GrapeCity.Win.ElTabelleSheet
Imports VALRIVIA.Windows.Forms
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports Midarel.DynaDoctor.UI.Forms.Control.Extensions

Public NotInheritable Class CalculateCorrectiveMultiOutdoorDialog
    Inherits BaseWindow
    Implements IRefrigerantDialog

#Region "Field"
    Private _correctionEditor As CorrectionTextCombinationEditor
    Private _pipeLengthEditor As PipeLengthEditor
    ''' <summary>
    ''' The three indoor editors differ only in their sheet, two numeric arguments and the second
    ''' message text.
    ''' </summary>
    Private _indoorStandard1Editor As IndoorCorrectiveAmountEditor
    Private _indoorStandard2Editor As IndoorCorrectiveAmountEditor
    Private _indoorDxCoilEditor As IndoorCorrectiveAmountEditor

#End Region

    ''' <see cref="Table.DataSet.ReportDataSet"/>
    <ComponentModel.Browsable(False)>
    Public Property Dataset As Table.DataSet.ReportDataSet Implements IRefrigerantDialog.Dataset

    Private Sub FormulaButton_Click(sender As Object, e As EventArgs) Handles FormulaButton.Click
        Try
            ' The Using block disposes the modal formula dialog once it closes, even if ShowDialog
            ' throws.
            Using dialog = New CalculateFormulaDialog
                dialog.Parameter = Me.Parameter
                dialog.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        Try
            ' If Execute throws, the enabling line below is skipped, so OK keeps whatever state it
            ' had before.
            Call Execute()
            Me.OkActionButton.Enabled = True
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#Region "シート用イベント"
    Private Sub CorrectionSheet_CellCheckedChanged(sender As Object, e As CellNotifyEventArgs) Handles CorrectionSheet.CellCheckedChanged
        Try
            ' Only the checkbox in column 6 matters, and setting the cell back to True means a
            ' click can never leave it unchecked.
            If e.Position.Column <> 6 Then Exit Sub
            Me.CorrectionSheet.ActiveCell.Value = True
            'チェックボックスで排他処理
            Call Me._correctionEditor.ExclusiveCheck(e.Position.Row)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region
    Private Sub OkActionButton_Click(sender As Object, e As EventArgs) Handles OkActionButton.Click
        Try
            Call SetValues()
            ' DialogResult is set only after SetValues succeeds, so a failed save leaves the
            ' dialog open.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        '補正能力テキストの表示
        Me._correctionEditor = New CorrectionTextCombinationEditor(Me.CorrectionSheet, MyBase.Parameter.SystemUnit, MyBase.Parameter.UnitInfo)
        ' Each editor gets its collection before Load, because Load fills the sheet from that
        ' collection.
        Me._correctionEditor.EditCollection = Me.Dataset.Outdoor.Models
        Me._correctionEditor.Load()

        '配管長表示
        Me._pipeLengthEditor = New PipeLengthEditor(Me.PipeLengthSheet, MyBase.Parameter.SystemUnit, MyBase.Parameter.UnitInfo, MyBase.MessageManager.GetMessage(3409))
        Me._pipeLengthEditor.EditCollection = Me.Dataset.Pipes
        Me._pipeLengthEditor.Load()

        '追加アマウント表示
        Me._indoorStandard1Editor = New IndoorCorrectiveAmountEditor(Me.IndoorRefrigerantStandard1Sheet, MyBase.Parameter.SystemUnit, MyBase.Parameter.UnitInfo, 0, 1, MyBase.MessageManager.GetMessage(4502), "")
        Me._indoorStandard2Editor = New IndoorCorrectiveAmountEditor(Me.IndoorRefrigerantStandard2Sheet, MyBase.Parameter.SystemUnit, MyBase.Parameter.UnitInfo, 0, 2, MyBase.MessageManager.GetMessage(4502), "")
        Me._indoorDxCoilEditor = New IndoorCorrectiveAmountEditor(Me.IndoorRefrigerantDxcoilSheet, MyBase.Parameter.SystemUnit, MyBase.Parameter.UnitInfo, 1, 0, MyBase.MessageManager.GetMessage(4502), MyBase.MessageManager.GetMessage(4503))
        '各専用のInterfaceを設定する
        Me._indoorStandard1Editor.EditCollection = Me.Dataset.Indoor.Capacities
        Me._indoorStandard1Editor.Load()
        Me._indoorStandard2Editor.EditCollection = Me.Dataset.Indoor.Capacities
        Me._indoorStandard2Editor.Load()
        Me._indoorDxCoilEditor.EditCollection = Me.Dataset.Indoor.Capacities
        Me._indoorDxCoilEditor.Load()


        'レイアウト
        Call InitializeLayout()
        Call InitializeUnitString()
    End Sub

    Private Sub InitializeLayout()
        ' Defaults are looked up by the system unit's number.
        Dim defaults = (New DefaultsManager).Read().GetDefault(MyBase.Parameter.SystemUnit.No)

        '追加冷媒表示設定
        Me.IndoorLabel.Visible = defaults.SelectableIndoorRefrigerant
        Me.IndoorRefrigerantStandard1Sheet.Visible = Me._indoorStandard1Editor.HasDataColumn
        Me.IndoorRefrigerantStandard2Sheet.Visible = Me._indoorStandard2Editor.HasDataColumn
        Me.IndoorRefrigerantDxcoilSheet.Visible = Me._indoorDxCoilEditor.HasDataColumn

        ' The shared standard label follows only the first standard sheet's visibility, not the
        ' second's.
        Me.IndoorStandardLabel.Visible = Me.IndoorRefrigerantStandard1Sheet.Visible

        Me.IndoorDxcoilLabel.Visible = Me.IndoorRefrigerantDxcoilSheet.Visible

        ' Counts the visible columns of the first standard sheet.
        Dim showCount = Enumerable.Range(0, Me.IndoorRefrigerantStandard1Sheet.MaxColumns).Count(Function(ci) Not Me.IndoorRefrigerantStandard1Sheet.Columns(ci).Hidden)

        If showCount > 1 Then
            ' The width assumes every visible column after the first is as wide as column 1. For
            ' example, with column 0 at 120, column 1 at 60 and 4 visible columns, the width is
            ' 120 + 3 × 60 = 300. With one or no visible columns, the label keeps its current
            ' width.
            Me.IndoorLabel.Width = Me.IndoorRefrigerantStandard1Sheet.Columns(0).Width + (showCount - 1) * Me.IndoorRefrigerantStandard1Sheet.Columns(1).Width
        End If

        Call Me.SetOwnerCenterPosition()
    End Sub

    Private Sub InitializeUnitString()
        Me.LengthUnitLabel.Text = Parameter.UnitInfo.PipeLength.Caption
        Me.RefrigerantUintLabel.Text = Parameter.UnitInfo.Refrigerant.Caption
    End Sub

    Private Sub Execute()
        '配管長を取得
        Me.TotalLengthLabel.Text = Me._pipeLengthEditor.GetTotalLength().ToString

        Dim refrigerant = Me._correctionEditor.GetSelectedRefrigerant()

        ' The coefficient depends on the horsepower, its unit and how many units make up the
        ' selected combination.
        Dim coefficient = Me._pipeLengthEditor.GetCoefficient(refrigerant.Horsepower, refrigerant.HorsepowerUnit, refrigerant.CombinationDetail.Count)

        ' For example, a volume of 2.0, a pipe total of 3.5 and indoor totals of 0.4, 0.2 and 0.1
        ' give 6.2.
        Dim totalRefrigerant = refrigerant.Volume + Me._pipeLengthEditor.GetTotalRefrigerant(coefficient) + Me._indoorStandard1Editor.GetTotalRefrigerant() + Me._indoorStandard2Editor.GetTotalRefrigerant() + Me._indoorDxCoilEditor.GetTotalRefrigerant()

        Me.AdditionalRefrigerantLabel.Text = totalRefrigerant.ToString
    End Sub

    Private Sub SetValues()
        Me._correctionEditor.Save()
        Me._pipeLengthEditor.Save()
        Me._indoorStandard1Editor.Save()
        Me._indoorStandard2Editor.Save()
        Me._indoorDxCoilEditor.Save()

        '配管長
        Double.TryParse(Me.TotalLengthLabel.Text, Me.Dataset.Outdoor.Information.PipeLength)

        '追加冷媒量
        Double.TryParse(Me.AdditionalRefrigerantLabel.Text, Me.Dataset.Outdoor.Information.AdditionalRefrigerant)

    End Sub
End Class
