Imports System.IO
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Manager.Report
Imports Midarel.DynaDoctor.Table
Imports Xunit

Namespace Report
    ''' <summary>
    ''' The report workbook as PrintingReportDialog.Generate writes it: the template copied to the output file, then
    ''' filled by SheetGenerator through the check sheet map and saved in place.
    ''' </summary>
    Public Class ReportWorkbookTests

        <Fact>
        Public Sub Generated_workbook_holds_the_report_values_beside_the_template_labels()
            Dim output = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xlsx")
            ' Generate fills and saves an existing file, so the template copy must exist first;
            ' the Finally block deletes it even when an assertion fails.
            IO.File.Copy(ShippedData.LocalizedPath("Data/OutdoorA/Report.xlsx"), output)
            Try
                Dim report As New DataSet.ReportDataSet
                ' Report number 7 is expected back as the text "7" in column 1, row 1 of the Cover
                ' sheet.
                report.ChangeReportNo(7)
                report.Project.Name = "Harbour Tower"
                ' The client and tester companies are expected on Cover rows 4 and 5, column 1.
                Dim data As New PrintData(report, New Client With {.Company = "Harbour Ltd"}, New Tester With {.Company = "Cool Service"})

                Dim generator As New SheetGenerator(New ReportFileManager(ExcelManagerFactory.Create()))
                generator.CheckItemPath = ShippedData.LocalizedPath("Data/OutdoorA/CheckSheet.xml")
                generator.Identifiers.Add("FrontCoverA")
                generator.Generate(output, data)

                ' Read back from the saved file: values at the map's cells, the template's label column untouched.
                Dim workbook As New ReportFileManager(ExcelManagerFactory.Create())
                workbook.Load(output)
                ' GetText takes the sheet name, then the column, then the row; column 0 holds the
                ' template's labels.
                Assert.Equal("7", workbook.GetText("Cover", 1, 1))
                Assert.Equal("Harbour Tower", workbook.GetText("Cover", 1, 2))
                Assert.Equal("Harbour Ltd", workbook.GetText("Cover", 1, 4))
                Assert.Equal("Cool Service", workbook.GetText("Cover", 1, 5))
                ' Row 2's label still sits beside the project name, so filling the values left the
                ' label column as it was.
                Assert.NotEqual("", workbook.GetText("Cover", 0, 2))
            Finally
                IO.File.Delete(output)
            End Try
        End Sub

        <Fact>
        Public Sub Ice_information_items_print_the_ice_information()
            Dim report As New DataSet.ReportDataSet
            ' The indoor quantity 5 differs from the ice quantity 3, so the check shows that an
            ' "iceinformation" item reads the Ice section and not Indoor.
            report.Indoor.Information.Quantity = 5
            report.Ice.Information.Quantity = 3
            Dim data As New PrintData(report, New Client, New Tester)

            Assert.Equal("3", data.GetData(New Entity.Report.CheckItemEntity With {.Type = "iceinformation", .Name = "Quantity"}))
        End Sub

    End Class
End Namespace
