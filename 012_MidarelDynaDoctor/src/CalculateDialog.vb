' Computes the additional refrigerant charge for one outdoor system. Initialize builds three sheet
' editors over the assigned dataset's outdoor models, pipes and indoor refrigerants and loads
' them. The Start button then writes the total pipe length and refrigerant into labels and enables
' OK. OK saves the editors and parses those label texts back into the dataset's outdoor
' information, so the labels carry the results between the two steps. Dataset must be set before
' Initialize runs, because every editor reads its collection from it.
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Sheets
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Table.DataSet

''' <summary>
''' [ダイアログ]フロン計算書
''' </summary>
Public NotInheritable Class CalculateDialog
    Inherits BaseWindow
    Implements IRefrigerantDialog

#Region " defines "

    ''' <summary>
    ''' Each editor wraps one sheet and is created in Initialize; Execute reads results from them
    ''' and SetValues saves them back.
    ''' </summary>
    Private _correctionEditor As CorrectionEditor
    Private _pipeLengthEditor As PipeLengthEditor
    Private _indoorRefrigerantEditor As IndoorRefrigerantEditor

#End Region

#Region "properties"

    ''' <summary>
    ''' Backing store for Dataset; it is read in Initialize and written in SetValues, so it must be
    ''' assigned before the dialog initializes.
    ''' </summary>
    Private _dataset As ReportDataSet
    <System.ComponentModel.Browsable(False)>
    Public Property Dataset As ReportDataSet Implements IRefrigerantDialog.Dataset
        Get
            Return Me._dataset
        End Get
        Set(value As ReportDataSet)
            Me._dataset = value
        End Set
    End Property
#End Region

#Region "Constructors"

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region


#Region "Control Events"


    Private Sub FormulaButton_Click(sender As Object, e As System.EventArgs) Handles FormulaButton.Click
        Try
            Using wnd As New CalculateFormulaDialog()
                wnd.Parameter = Me.Parameter
                wnd.Table1Name = Me.LiquidLabel.Text
                wnd.Table2Name = Me.GasLabel.Text
                wnd.Table3Name = Me.GasLabel.Text
                ' When the indoor refrigerant table is hidden, the fourth table gets an empty
                ' name.
                wnd.Table4Name = If(Me.IndoorLabel.Visible, Me.IndoorLabel.Text, String.Empty)
                wnd.ShowDialog(Me)
            End Using

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub StartButton_Click(sender As Object, e As System.EventArgs) Handles StartButton.Click
        Try
            Me.Execute()
            ' OK is enabled only after a calculation succeeds; if Execute throws, this line is
            ' skipped.
            OkActionButton.Enabled = True
        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub CorrectionSheet_CellCheckedChanged(sender As Object, e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs) Handles CorrectionSheet.CellCheckedChanged
        Try
            ' Only the check box in column 6 is handled; check changes in other columns are
            ' ignored.
            If e.Position.Column <> 6 Then
                Exit Sub
            End If

            ' Forcing the active cell back to True means clicking an already checked box cannot
            ' clear it; ExclusiveCheck then receives that row.
            Me.CorrectionSheet.ActiveCell.Value = True
            Me._correctionEditor.ExclusiveCheck(e.Position.Row)

        Catch ex As Exception
            Me.ShowException(ex)
        End Try
    End Sub

    Private Sub OkActionButton_Click(sender As Object, e As System.EventArgs) Handles OkActionButton.Click
        Try
            ' Saving happens before DialogResult is set, so a failed save shows the error and
            ' leaves the dialog open.
            Me.SetValues()
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            Me.ShowException(ex)
        End Try

    End Sub

#End Region



#Region "Overrids"

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        'CorrectionEditor
        Me._correctionEditor = New CorrectionEditor(Me.CorrectionSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo)
        Me._correctionEditor.EditCollection = Me._dataset.Outdoor.Models
        Me._correctionEditor.Load()

        'PipeLengthEditor
        Me._pipeLengthEditor = New PipeLengthEditor(Me.PipeLengthSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo, Me.MessageManager.GetMessage(3409))
        Me._pipeLengthEditor.EditCollection = Me._dataset.Pipes
        Me._pipeLengthEditor.Load()

        Me._indoorRefrigerantEditor = New IndoorRefrigerantEditor(Me.IndoorRefrigerantSheet, Me.Parameter.SystemUnit, Me.Parameter.UnitInfo)
        Me._indoorRefrigerantEditor.EditCollection = Me._dataset.Indoor.Refrigerants
        Me._indoorRefrigerantEditor.Load()

        Me.InitializeLayout()
        Me.InitializeUnitString()
    End Sub

#End Region

#Region "Methods"

    Private Sub InitializeLayout()

        ' Defaults are looked up by the system unit number; SelectableIndoorRefrigerant decides
        ' whether the indoor label and sheet are shown.
        Dim defaults = New Manager.DefaultsManager().Read().GetDefault(Me.Parameter.SystemUnit.No)

        Me.IndoorLabel.Visible = defaults.SelectableIndoorRefrigerant
        Me.IndoorRefrigerantSheet.Visible = defaults.SelectableIndoorRefrigerant

        ' Sums the widths of hidden columns only, as visible ones add 0; for example, hidden
        ' columns of 40 and 60 give 100, which shrinks the label and the form.
        Dim width = Enumerable.Range(0, Me.IndoorRefrigerantSheet.MaxColumns).Sum(
            Function(ci)
                Return If(Me.IndoorRefrigerantSheet.Columns(ci).Hidden,
                      Me.IndoorRefrigerantSheet.Columns(ci).Width,
                        0)
            End Function)

        Me.IndoorLabel.Width -= width


        If defaults.SelectableIndoorRefrigerant Then
            ' With the indoor sheet shown, the form reaches its right edge plus both frame
            ' borders, minus the hidden width; otherwise it ends at the pipe length sheet.
            Me.Width = Me.IndoorRefrigerantSheet.Right + Windows.Forms.SystemInformation.FrameBorderSize.Width * 2 - width
        Else
            Me.Width = Me.PipeLengthSheet.Right + Windows.Forms.SystemInformation.FrameBorderSize.Width * 2
        End If
        Me.SetOwnerCenterPosition()

    End Sub

    Private Sub InitializeUnitString()
        Me.LengthUnitLabel.Text = Me.Parameter.UnitInfo.PipeLength.Caption
        Me.RefrigerantUintLabel.Text = Me.Parameter.UnitInfo.Refrigerant.Caption
    End Sub

    Private Sub Execute()

        Me.TotalLengthLabel.Text = Me._pipeLengthEditor.GetTotalLength().ToString()

        Dim refrigerant As RefrigerantEntity = Me._correctionEditor.GetSelectedRefrigerant()

        ' The pipe coefficient depends on the selected model's horsepower, its unit and how many
        ' units are in its combination.
        Dim coefficient As Double = Me._pipeLengthEditor.GetCoefficient(refrigerant.Horsepower,
                                                                        refrigerant.HorsepowerUnit,
                                                                        refrigerant.Combination.Count)

        ' The total is model volume plus pipe refrigerant plus indoor refrigerant; for example,
        ' 2.0 + 1.5 + 0.3 gives 3.8.
        Dim additionalRefrigerant As Double = refrigerant.Volume +
                                              Me._pipeLengthEditor.GetTotalRefrigerant(coefficient) +
                                              Me._indoorRefrigerantEditor.GetTotalRefrigerant()

        Me.AdditionalRefrigerantLabel.Text = additionalRefrigerant.ToString()
    End Sub

    Private Sub SetValues()

        Me._correctionEditor.Save()
        Me._pipeLengthEditor.Save()
        Me._indoorRefrigerantEditor.Save()

        ' Results are parsed back from the label text; if a label holds no number, TryParse stores
        ' 0 in the field.
        Double.TryParse(Me.TotalLengthLabel.Text, Me._dataset.Outdoor.Information.PipeLength)
        Double.TryParse(Me.AdditionalRefrigerantLabel.Text, Me._dataset.Outdoor.Information.AdditionalRefrigerant)
    End Sub

#End Region

End Class
