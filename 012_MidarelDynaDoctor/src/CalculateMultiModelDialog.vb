' Lets the user edit outdoor model corrections, pipe lengths and indoor refrigerant amounts for a
' report dataset, and computes the total pipe length and the additional refrigerant from them.
' Initialize builds three sheet editors bound to collections of Dataset, then builds one tab per
' model group and shows the matching group in two of the editors. The Start button runs Execute,
' which adds up the editors' results into two labels and enables OK. OK saves the editors and
' parses the label texts back into the dataset.
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Table.DataSet
Imports Midarel.DynaDoctor.Extensions

Partial Public NotInheritable Class CalculateMultiModelDialog
    Implements IRefrigerantDialog

    ''' <summary>
    ''' Created in Initialize and shared by Execute, SetValues and the tab handlers, so none of
    ''' those may run before Initialize.
    ''' </summary>
    Private _correctionEditor As Sheets.CorrectionEditor
    Private _pipeLengthEditor As Sheets.PipeLengthEditor
    Private _indoorRefrigerantEditor As Sheets.IndoorRefrigerantEditor

#Region " Dataset "

    ''' <summary>
    ''' Must be assigned before Initialize runs, because Initialize reads its Outdoor, Pipes and
    ''' Indoor collections.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property Dataset() As ReportDataSet Implements IRefrigerantDialog.Dataset

#End Region


#Region " Initialize "

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' Correcion
        _correctionEditor = New Sheets.CorrectionEditor(CorrectionSheet, Parameter.SystemUnit, Parameter.UnitInfo)
        ' EditCollection is set before Load so that Load has the dataset collection to fill the
        ' sheet from.
        _correctionEditor.EditCollection = Dataset.Outdoor.Models
        _correctionEditor.Load()

        ' Pipe Leng
        _pipeLengthEditor = New Sheets.PipeLengthEditor(PipeLengthSheet, Parameter.SystemUnit, Parameter.UnitInfo, MessageManager.GetMessage(3409))
        _pipeLengthEditor.EditCollection = Dataset.Pipes
        _pipeLengthEditor.Load()

        ' Indoor Refrigerant
        _indoorRefrigerantEditor = New Sheets.IndoorRefrigerantEditor(IndoorRefrigerantSheet, Parameter.SystemUnit, Parameter.UnitInfo)
        _indoorRefrigerantEditor.EditCollection = Dataset.Indoor.Refrigerants
        _indoorRefrigerantEditor.Load()

        ' Runs after the editors exist because it reads _correctionEditor.TargetGroupNo and passes
        ' the chosen group to the editors.
        InitializeModelGroup()
        InitializeUnitString()
        SetOwnerCenterPosition()
    End Sub

    Private Sub InitializeModelGroup()
        Dim targetPage As TabPage = Nothing
        Dim defaults = New Manager.DefaultsManager().Read().GetDefault(Parameter.SystemUnit.No)
        ' Only groups whose volume unit matches the current refrigerant unit become tabs. The
        ' first reuses the designer's standard page and the rest are added as new pages. For
        ' example, three matching groups give the renamed standard page plus two new tabs. Each
        ' page's Tag keeps its group for ChangeModelGroupView.
        defaults.ModelGroup.Where(Function(x) x.VolumeUnit = Parameter.UnitInfo.Refrigerant.Kind).Iterate(Sub(item, i)
                                                                                                              If i = 0 Then
                                                                                                                  StandardModelTabPage.Name = item.Key
                                                                                                                  StandardModelTabPage.Text = item.Name
                                                                                                                  StandardModelTabPage.Tag = item
                                                                                                              Else
                                                                                                                  Me.ModelTabControl.TabPages.Add(item.Key, item.Name)
                                                                                                                  Me.ModelTabControl.TabPages(item.Key).Tag = item
                                                                                                              End If

                                                                                                              ' If several groups share the editor's target
                                                                                                              ' number, the last one wins.
                                                                                                              If (item.No = _correctionEditor.TargetGroupNo) Then
                                                                                                                  targetPage = ModelTabControl.TabPages(item.Key)
                                                                                                              End If
                                                                                                          End Sub)
        ' Falls back to the standard page when no group matched the target number.
        targetPage = If(targetPage, StandardModelTabPage)
        ' The explicit call below still updates the editors when the selected tab does not change
        ' and no Selected event fires.
        ModelTabControl.SelectedTab = targetPage
        ChangeModelGroupView(targetPage)
    End Sub

    Private Sub InitializeUnitString()
        LengthUnitLabel.Text = Parameter.UnitInfo.PipeLength.Caption
        RefrigerantUintLabel.Text = Parameter.UnitInfo.Refrigerant.Caption
    End Sub

    Private Sub ChangeModelGroupView(page As TabPage)
        ' DirectCast requires every tab's Tag to hold a ModelGroup.
        Dim GroupEntity As Entity.ModelGroup = DirectCast(page.Tag, Entity.ModelGroup)
        _correctionEditor.ChangeModelGroupView(GroupEntity)
        _indoorRefrigerantEditor.ChangeModelGroupView(GroupEntity)
    End Sub
#End Region

#Region " Execute "
    Private Sub Execute()
        TotalLengthLabel.Text = _pipeLengthEditor.GetTotalLength.ToString

        ' The result is the selected model's base volume, plus the pipe refrigerant scaled by a
        ' coefficient from horsepower, unit and combination count, plus the indoor total. For
        ' example, 10 + 3.5 + 1.2 gives 14.7.
        Dim Refrigerant = _correctionEditor.GetSelectedRefrigerant()
        Dim correct = _pipeLengthEditor.GetCoefficient(Refrigerant.Horsepower, Refrigerant.HorsepowerUnit, Refrigerant.Combination.Count)
        Dim value = Refrigerant.Volume + _pipeLengthEditor.GetTotalRefrigerant(correct) + _indoorRefrigerantEditor.GetTotalRefrigerant

        AdditionalRefrigerantLabel.Text = value.ToString
    End Sub

    Private Sub SetValues()
        ' The editors write their sheets back to the dataset first, then the two computed figures
        ' are read back from the label texts.
        _correctionEditor.Save()
        _pipeLengthEditor.Save()
        _indoorRefrigerantEditor.Save()

        ' If the text cannot be parsed, TryParse stores 0 in the target.
        Double.TryParse(TotalLengthLabel.Text, Dataset.Outdoor.Information.PipeLength)
        Double.TryParse(AdditionalRefrigerantLabel.Text, Dataset.Outdoor.Information.AdditionalRefrigerant)
    End Sub

#End Region

#Region " Event /  User Operation"
    Private Sub FormulaButton_Click(sender As Object, e As System.EventArgs) Handles FormulaButton.Click
        Try
            ' Using disposes the formula dialog once its modal session closes.
            Using client As New CalculateFormulaDialog
                client.Parameter = Parameter
                client.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub StartButton_Click(sender As System.Object, e As System.EventArgs) Handles StartButton.Click
        Try
            Execute()
            Me.OkActionButton.Enabled = True
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub CorrectionSheet_CellCheckedChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs) Handles CorrectionSheet.CellCheckedChanged
        Try
            Dim position = e.Position

            ' Only the check box in column 6 is handled. The cell is forced back to checked and
            ' the row is passed to ExclusiveCheckVisibleRow.
            If position.Column <> 6 Then
                Return
            End If

            CorrectionSheet.ActiveCell().Value = True
            _correctionEditor.ExclusiveCheckVisibleRow(position.Row)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub OkActionButton_Click(sender As System.Object, e As System.EventArgs) Handles OkActionButton.Click
        Try
            SetValues()
            ' Setting DialogResult closes the form when it is shown modally.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub ModelTabControl_Selected(sender As System.Object, e As System.Windows.Forms.TabControlEventArgs) Handles ModelTabControl.Selected
        Try

            ' A control has a single parent, so this moves the shared settings panel onto the
            ' newly selected page.
            e.TabPage.Controls.Add(SettingPanel)
            ChangeModelGroupView(e.TabPage)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

End Class
