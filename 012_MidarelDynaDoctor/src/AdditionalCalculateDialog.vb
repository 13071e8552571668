''' <summary>
''' Calculates the additional refrigerant charge for an outdoor unit and stores the result in the
''' shared report dataset. The inputs are pipe lengths, a selected correction row in the liquid and
''' gas pipe sheets, and indoor unit capacities. Initialize binds four sheet editors to the dataset,
''' so Dataset and Parameter must be set before it runs. The Start button runs the calculation and
''' enables OK. OK saves the editors and copies the displayed totals into Outdoor.Information.
''' </summary>
Public Class AdditionalCalculateDialog
    Inherits BaseWindow
    Implements IRefrigerantDialog

#Region "フィールド"

    ''' <summary>
    ''' Both correction editors edit the same Outdoor.Capacity entity, but only the liquid pipe
    ''' editor's selection is read when calculating.
    ''' </summary>
    Private _correctionPipeEditor As Midarel.DynaDoctor.Sheets.AdditionalCorrectionEditor
    Private _correctionGasEditor As Midarel.DynaDoctor.Sheets.AdditionalCorrectionEditor
    Private _pipeLengthEditor As Midarel.DynaDoctor.Sheets.PipeLengthEditor
    Private _indoorEditor As Midarel.DynaDoctor.Sheets.IndoorCapacityQuontityEditor
    Private _Dataset As Table.DataSet.ReportDataSet

#End Region

#Region "プロパティー"

    ''' <summary>
    ''' データセット
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property Dataset As Table.DataSet.ReportDataSet Implements IRefrigerantDialog.Dataset
        Get
            Return Me._Dataset
        End Get
        Set(value As Table.DataSet.ReportDataSet)
            Me._Dataset = value
        End Set
    End Property

#End Region

#Region "イベントハンドラー"

    Private Sub FormulaButton_Click(sender As System.Object, e As System.EventArgs) Handles FormulaButton.Click
        ' The four label texts are passed as table names so the formula dialog shows the same
        ' captions, and Using disposes it after the modal display closes.
        Using dlg As New CalculateFormulaDialog()
            dlg.Parameter = Me.Parameter
            dlg.Table1Name = Me.LiquidLabel.Text
            dlg.Table2Name = Me.CorrectionPipeLabel.Text
            dlg.Table3Name = Me.CorrectionGasLabel.Text
            dlg.Table4Name = Me.IndoorCapacityQuantityLabel.Text

            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub CorrectionPipeSheet_CellCheckedChanged(sender As Object, e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs) Handles CorrectionPipeSheet.CellCheckedChanged
        Try
            ' Only the check box in column 3 matters, and changes in any other column are ignored.
            If e.Position.Column <> 3 Then Exit Sub

            ' The clicked cell is forced back to checked, so clicking an already checked box
            ' cannot leave the sheet with no selection. The same row is then applied to both
            ' editors so the liquid and gas sheets stay in step.
            Me.CorrectionPipeSheet.ActiveCell.Value = True
            Me._correctionGasEditor.ExclusiveCheck(e.Position.Row)
            Me._correctionPipeEditor.ExclusiveCheck(e.Position.Row)
            ' The selected capacity may have changed, so the indoor sheet's visibility is
            ' recomputed.
            Me.UpdateIndoorCapacityQuantitySheet()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub CorrectionGasSheet_CellCheckedChanged(sender As Object, e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs) Handles CorrectionGasSheet.CellCheckedChanged
        Try
            If e.Position.Column <> 3 Then Exit Sub

            ' This mirrors the liquid pipe handler, so a choice made in either sheet gives the
            ' same result in both.
            Me.CorrectionGasSheet.ActiveCell.Value = True
            Me._correctionGasEditor.ExclusiveCheck(e.Position.Row)
            Me._correctionPipeEditor.ExclusiveCheck(e.Position.Row)
            Me.UpdateIndoorCapacityQuantitySheet()
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        Me.Execute()
        ' OK becomes usable only after at least one calculation run, even one that found no
        ' selected row.
        Me.OkActionButton.Enabled = True
    End Sub

    Private Sub OkActionButton_Click(sender As Object, e As EventArgs) Handles OkActionButton.Click
        Try
            Me.SetValues()
            ' Setting DialogResult closes the modal dialog with OK, but only when SetValues did
            ' not throw.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

#End Region

#Region "メソッド"

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        '液管用エディタ
        Me._correctionPipeEditor = New Sheets.AdditionalCorrectionEditor(Me.CorrectionPipeSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo)
        Me._correctionPipeEditor.EditEntity = Me.Dataset.Outdoor.Capacity
        Me._correctionPipeEditor.Load()

        'ガス管用エディタ
        Me._correctionGasEditor = New Sheets.AdditionalCorrectionEditor(Me.CorrectionGasSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo)
        ' This flag is the only setting that makes the gas editor differ from the liquid editor
        ' built the same way.
        Me._correctionGasEditor.IsGasSheet = True
        Me._correctionGasEditor.EditEntity = Me.Dataset.Outdoor.Capacity
        Me._correctionGasEditor.Load()

        '配管長エディタ
        Me._pipeLengthEditor = New Sheets.PipeLengthEditor(Me.LiquidPipeLengthSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, Me.MessageManager.GetMessage(3409))
        Me._pipeLengthEditor.EditCollection = Me.Dataset.Pipes
        Me._pipeLengthEditor.Load()

        '室内機容量エディタ
        Me._indoorEditor = New Sheets.IndoorCapacityQuontityEditor(Me.IndoorCapacityQuantitySheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, String.Empty, 0)
        Me._indoorEditor.EditCollection = Me.Dataset.Indoor.Capacities
        Me._indoorEditor.Load()

        '単位文字列の設定
        Me.InitializeUnitString()

        ' This must run after the editors are loaded, because it reads the liquid editor's current
        ' selection.
        Me.UpdateIndoorCapacityQuantitySheet()

        '画面中央に表示
        Me.SetOwnerCenterPosition()
    End Sub

    ''' <summary>
    ''' 単位文字列の設定
    ''' </summary>
    Private Sub InitializeUnitString()
        Me.LengthUnitLabel.Text = Me.Parameter.UnitInfo.PipeLength.Caption
        Me.RefrigerantUintLabel.Text = Me.Parameter.UnitInfo.Refrigerant.Caption
    End Sub

    ''' <summary>
    ''' 実行
    ''' </summary>
    Private Sub Execute()
        '総配管長の計算
        Me.TotalLengthLabel.Text = Me._pipeLengthEditor.GetTotalLength().ToString()

        '補正冷媒量
        Dim select_capacity As Entity.OutdoorCapacity = Me._correctionPipeEditor.GetSelectedCapacity()
        ' With no selected row, the total length stays displayed but the refrigerant label is
        ' cleared, which later makes SetValues store 0.
        If select_capacity Is Nothing Then
            Me.AdditionalRefrigerantLabel.Text = String.Empty
            Exit Sub
        End If

        ' The total is the pipe refrigerant at the capacity's standard coefficient, plus the
        ' capacity's own refrigerant amount, plus the indoor total. For example, 3.2 + 1.5 + 0.4
        ' gives 5.1.
        Dim totalamount As Double = Me._pipeLengthEditor.GetTotalRefrigerant(select_capacity.Coefficient.Standard) + select_capacity.Refrigerant + Me._indoorEditor.GetTotalRefrigerant()

        '補充冷媒量の算出
        Me.AdditionalRefrigerantLabel.Text = totalamount.ToString()
    End Sub

    ''' <summary>
    ''' 値のセット
    ''' </summary>
    Private Sub SetValues()
        '配管長の更新
        Me._pipeLengthEditor.Save()

        '液管の更新
        Me._correctionPipeEditor.Save()

        '室内機／用量の更新
        Me._indoorEditor.Save()

        '総配管長のセット
        Dim totallength As String = Me.TotalLengthLabel.Text
        Dim info As Table.OutdoorInformation
        info = Me.Dataset.Outdoor.Information
        ' The value is parsed from the label text rather than recomputed. Empty or non-numeric
        ' text makes TryParse fail and set the target to 0 without raising an error.
        Double.TryParse(totallength, info.PipeLength)

        '補充冷媒量のセット
        Dim additional As String = Me.AdditionalRefrigerantLabel.Text
        info = Me.Dataset.Outdoor.Information
        ' When Execute cleared this label because nothing was selected, the stored additional
        ' refrigerant becomes 0.
        Double.TryParse(additional, info.AdditionalRefrigerant)
    End Sub

    ''' <summary>
    ''' 液・ガスシートの選択状態により室内機シートの表示・非表示を切り替える
    ''' </summary>
    Private Sub UpdateIndoorCapacityQuantitySheet()
        Dim capacity As Entity.OutdoorCapacity = Me._correctionPipeEditor.GetSelectedCapacity()
        ' The indoor sheet is shown only when a capacity is selected and that capacity allows
        ' refrigerant per capacity. The caption label always follows the sheet's visibility.
        Me.IndoorCapacityQuantitySheet.Visible = capacity IsNot Nothing AndAlso capacity.SelectableRefrigerantPerCapacity
        Me.IndoorCapacityQuantityLabel.Visible = Me.IndoorCapacityQuantitySheet.Visible
    End Sub

#End Region

End Class
