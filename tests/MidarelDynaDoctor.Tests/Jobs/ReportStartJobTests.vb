Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Tests.Jobs.ProgramSession
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' The test-run report as the menu's report button starts it: the model chosen in ReportTypeDialog, then
    ''' ReportProjectDialog.
    ''' </summary>
    Public Class ReportStartJobTests

        ''' <summary>The menu's report button with the model at this place of the type dialog's list.</summary>
        Private Shared Function OpenReport(ByVal model As Integer) As ReportProjectDialog
            Answers("ReportTypeDialog") = Sub(f)
                                              Find(Of ComboBox)(f, "ModelComboBox").SelectedIndex = model
                                              Find(Of Button)(f, "OkActionButton").PerformClick()
                                          End Sub
            Choose(OpenMenu(), "ReportButton_Click")
            Return Application.OpenForms.OfType(Of ReportProjectDialog)().Single()
        End Function

        <Fact>
        Public Sub ReportButton_OpensTheReportForTheChosenModel()
            RunInProgram(AddressOf ReportStart)
        End Sub
        Private Shared Sub ReportStart()
            ' Outdoor B's model has two groups: the second is clicked in the capacity group dialog.
            AnswerCapacityGroup(1)
            Dim report = OpenReport(1)
            Assert.Equal({2, 2}, {report.Parameter.SystemUnit.No, report.Parameter.SystemUnit.Group})
            Assert.False(Application.OpenForms.OfType(Of MenuWindow)().Single().Visible)
            Assert.Empty(Messages)
        End Sub

        <Fact>
        Public Sub SearchingARecordFile_PutsItsUnitCountsInTheReport()
            RunInProgram(AddressOf LoadRecord)
        End Sub
        Private Shared Sub LoadRecord()
            Dim report = OpenReport(0)
            AnswerFileDialog(WriteRecord())
            Find(Of Button)(report, "SearchButton").PerformClick()

            Dim quantity = Find(Of TextBox)(report, "QuantityTextBox")
            WaitFor(Function() quantity.Text <> "")
            Assert.Equal({"2", "1"}, {CStr(Find(Of ComboBox)(report, "CombinationComboBox").SelectedValue), quantity.Text})
        End Sub

    End Class
End Namespace
