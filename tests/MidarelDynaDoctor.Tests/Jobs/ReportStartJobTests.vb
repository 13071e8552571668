Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Tests.Jobs.ProgramSession
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' The test-run report as the menu's report button starts it: the model chosen in ReportTypeDialog, then
    ''' ReportProjectDialog.
    ''' </summary>
    Public Class ReportStartJobTests

        <Fact>
        Public Sub ReportButton_OpensTheReportForTheChosenModel()
            RunInProgram(AddressOf ReportStart)
        End Sub
        Private Shared Sub ReportStart()
            ' Outdoor B's model has two groups: the second is clicked in the capacity group dialog.
            AnswerCapacityGroup(1)
            Dim report = OpenReport("Outdoor B")
            Assert.Equal({2, 2}, {report.Parameter.SystemUnit.No, report.Parameter.SystemUnit.Group})
            Assert.False(Application.OpenForms.OfType(Of MenuWindow)().Single().Visible)
            Assert.Empty(Messages)
            ' The calculation adds the models of its combination (8 + 8 HP); saving keeps them in the model sheet's rows.
            Dim dataset = Member(Of Table.DataSet.ReportDataSet)(report, "_dataSet")
            dataset.Outdoor.Models.Add(New Table.OutdoorModel With {.Horsepower = 8})
            dataset.Outdoor.Models.Add(New Table.OutdoorModel With {.Horsepower = 8})
            Invoke(report, "SaveReport", dataset)
            Assert.Equal({8.0, 8.0, 0.0, 0.0}, dataset.Outdoor.Models.Select(Function(m) m.Horsepower).ToArray())
        End Sub

        <Fact>
        Public Sub SearchingARecordFile_PutsItsUnitCountsInTheReport()
            RunInProgram(AddressOf LoadRecord)
        End Sub
        Private Shared Sub LoadRecord()
            Dim report = OpenReport("Outdoor A")
            AnswerFileDialog(WriteRecord())
            Find(Of Button)(report, "SearchButton").PerformClick()

            Dim quantity = Find(Of TextBox)(report, "QuantityTextBox")
            WaitFor(Function() quantity.Text <> "")
            Assert.Equal({"2", "1"}, {CStr(Find(Of ComboBox)(report, "CombinationComboBox").SelectedValue), quantity.Text})
        End Sub

    End Class
End Namespace
