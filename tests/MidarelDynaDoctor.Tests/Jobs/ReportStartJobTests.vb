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
            Dim report = OpenReportWithRecord()
            Assert.Equal({"2", "1"}, {CStr(Find(Of ComboBox)(report, "CombinationComboBox").SelectedValue), Find(Of TextBox)(report, "QuantityTextBox").Text})
        End Sub

        ''' <summary>The Outdoor A report with a record chosen by its file button, once the loader has put in the unit counts.</summary>
        Private Shared Function OpenReportWithRecord() As ReportProjectDialog
            Dim report = OpenReport("Outdoor A")
            AnswerFileDialog(WriteRecord())
            Find(Of Button)(report, "SearchButton").PerformClick()
            WaitFor(Function() Find(Of TextBox)(report, "QuantityTextBox").Text <> "")
            Return report
        End Function

        <Fact>
        Public Sub RetrievingAReport_KeepsItsDisplayRowsAndGraphChoice()
            RunInProgram(AddressOf Retrieve)
        End Sub
        Private Shared Sub Retrieve()
            Dim report = OpenReportWithRecord()
            ' Two display rows imported (as the row's Import keeps them) and one graph item chosen.
            Dim display = Find(Of GrapeCity.Win.ElTabelleSheet.Sheet)(report, "DisplaySheet")
            Dim editor = Member(Of Sheets.DisplayImportEditor)(report, "_displayImportEditor")
            For Each row In {1, 2}
                display.SetValue(0, row, True)
                editor.AddCache(CType(row, DisplayTypes), 0, Nothing)
                editor.SetResult(row, True)
            Next
            Dim header = Find(Of GrapeCity.Win.ElTabelleSheet.Sheet)(report, "HeaderSheet")
            header.SetValue(0, 0, True)
            Dim no = Register(report)
            ' Report > Registration then lists the stored client and tester, which the retrieval selects.
            Dim registered = Member(Of Table.DataSet.ReportDataSet)(report, "_dataSet")
            Invoke(report, "SetClientComboBoxItem", registered.Project.ClientID)
            Invoke(report, "SetTesterComboBoxItem", registered.Project.TesterID)

            Answers("ReportListDialog") = Sub(f)
                                              Find(Of TextBox)(f, "StartNoTextBox").Text = CStr(no)
                                              Find(Of Button)(f, "SearchButton").PerformClick()
                                              Find(Of Button)(f, "SelectButton").PerformClick()
                                          End Sub
            Invoke(report, "ReportRetrievalToolStripMenuItem_Click", report, EventArgs.Empty)
            ' The record file's loader thread runs on after the wait dialog closes: it is let end before the check.
            Dim settled = DateTime.Now.AddSeconds(3)
            WaitFor(Function() DateTime.Now > settled)
            Assert.Equal({True, True, True}, {display.GetValue(0, 1), display.GetValue(0, 2), header.GetValue(0, 0)}.Select(AddressOf Convert.ToBoolean))
            ' The list's confirmation is the only message: the retrieval itself shows no error.
            Assert.Single(Messages)
            ' Modify keeps them in the database.
            Invoke(report, "Register")
            Using access As New Database.SQLiteAccess()
                Dim saved = New Database.DataSetAccess(access).GetData(no)
                Assert.Equal({2, 1}, {saved.Import.Displays.Count, saved.Import.Graphs.Count})
            End Using
        End Sub

        <Fact>
        Public Sub SearchByDate_FindsReportsWithDefaultAndChosenDates()
            RunInProgram(AddressOf DateSearch)
        End Sub
        Private Shared Sub DateSearch()
            Dim report = OpenReport("Outdoor A")
            ' The first report keeps the pickers' default dates (now, local); the second has dates chosen (unspecified).
            Dim today As New Date(Now.Year, Now.Month, Now.Day)
            Dim numbers As New List(Of Integer) From {Register(report), Register(report, today.AddDays(-3), today.AddDays(-2))}

            ' The search's start date is chosen; its final date is chosen or left at the default (now).
            Dim found = Function(first As Date, last As Date?) As IEnumerable(Of Integer)
                            Using list As New ReportListDialog With {.Parameter = report.Parameter}
                                list.Show()
                                Find(Of RadioButton)(list, "OtherRadioButton").Checked = True
                                Find(Of CheckBox)(list, "DateCheckBox").Checked = True
                                Find(Of DateTimePicker)(list, "StartDateTimePicker").Value = first
                                If last.HasValue Then Find(Of DateTimePicker)(list, "FinalDateTimePicker").Value = last.Value
                                Find(Of Button)(list, "SearchButton").PerformClick()
                                Dim sheet = Find(Of GrapeCity.Win.ElTabelleSheet.Sheet)(list, "ReportListSheet")
                                Return Enumerable.Range(0, sheet.MaxRows).Select(Function(r) CType(sheet.Rows(r).Tag, Table.SearchResultEntity).No).Intersect(numbers).ToArray()
                            End Using
                        End Function
            Assert.Equal(numbers, found(today.AddDays(-5), Nothing))
            Assert.Empty(found(today.AddDays(-30), today.AddDays(-10)))
        End Sub

        ''' <summary>Report &gt; New's number, the test dates if given, then the registration that Report &gt; Registration runs.</summary>
        Private Shared Function Register(report As ReportProjectDialog, ParamArray dates As Date()) As Integer
            Invoke(report, "ReportCreateToolStripMenuItem_Click", report, EventArgs.Empty)
            For Each picker In dates.Zip({"StartDateDateTimePicker", "FinalDateDateTimePicker"}, Function(d, name) New With {d, name})
                Find(Of DateTimePicker)(report, picker.name).Value = picker.d
            Next
            Invoke(report, "Register")
            Return CInt(Find(Of TextBox)(report, "ReportNoTextBox").Text)
        End Function

    End Class
End Namespace
