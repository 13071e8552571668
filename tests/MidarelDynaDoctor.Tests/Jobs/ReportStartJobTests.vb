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
