Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Manager.Report
Imports Midarel.DynaDoctor.Table
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' File &gt; Print: a window's page as PrintingImageDialog draws it, and the report workbook as
    ''' PrintingReportDialog writes it and hands its print document to the printer. The pages are drawn on
    ''' bitmaps instead of a printer.
    ''' </summary>
    Public Class PrintingJobTests

        <Fact>
        Public Sub WindowPageShowsTheWindowsControls()
            Using window As New ChildWindow With {.Size = New Size(300, 200)}
                window.Controls.Add(New Label With {.Text = "TD 60.2", .Location = New Point(40, 50), .AutoSize = True})
                window.Show()
                Using dialog As New PrintingImageDialog With {.Target = window}
                    Dim document As New PrintDocument()
                    Dim handler = GetType(PrintingImageDialog).GetMethod("PrintPage", BindingFlags.NonPublic Or BindingFlags.Instance)
                    AddHandler document.PrintPage, DirectCast([Delegate].CreateDelegate(GetType(PrintPageEventHandler), dialog, handler), PrintPageEventHandler)
                    ' The window's background alone leaves no dark ink: the label's text must be on the page.
                    Assert.True(Ink(Print(document)(0)) > 0, "the page holds no text of the window")
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub UncollatedCopiesAreLeftToThePrinter()
            Using window As New ChildWindow With {.Size = New Size(300, 200)}
                window.Show()
                Using dialog As New PrintingImageDialog With {.Target = window}
                    ' As Execute starts a print run.
                    GetType(PrintingBaseDialog).GetProperty("PageCount", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(dialog, 1)
                    GetType(PrintingBaseDialog).GetProperty("CopiesCount", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(dialog, 1)
                    Dim document As New PrintDocument()
                    Dim handler = GetType(PrintingImageDialog).GetMethod("PrintPage", BindingFlags.NonPublic Or BindingFlags.Instance)
                    AddHandler document.PrintPage, DirectCast([Delegate].CreateDelegate(GetType(PrintPageEventHandler), dialog, handler), PrintPageEventHandler)
                    ' The printer makes the three copies from the settings, so the one page is drawn once.
                    Dim settings As New PageSettings(New PrinterSettings With {.Copies = 3, .Collate = False, .ToPage = 1})
                    Assert.Single(Print(document, settings))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub ReportPagesShowTheReportsEntries()
            Dim template = ShippedData.LocalizedPath("Data/OutdoorA/Report.xlsx")
            Dim output = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xlsx")
            IO.File.Copy(template, output)
            Try
                Dim report As New DataSet.ReportDataSet
                report.ChangeReportNo(7)
                report.Project.Name = "Harbour Tower"
                report.Outdoor.Results.Add(New OutdoorResult With {.UnitNo = 1, .ItemNo = 2, .Result = "2.65"})
                Dim data As New PrintData(report, New Client With {.Company = "Harbour Ltd"}, New Tester With {.Company = "Cool Service"})
                Dim picture As New Bitmap(200, 150)
                Using g = System.Drawing.Graphics.FromImage(picture)
                    g.Clear(Color.Black)
                End Using
                data.AddImage(0, picture)
                Dim generator As New SheetGenerator(New ReportFileManager(ExcelManagerFactory.Create()))
                generator.CheckItemPath = ShippedData.LocalizedPath("Data/OutdoorA/CheckSheet.xml")
                generator.Identifiers.AddRange({"FrontCoverA", "OutdoorData", "Image1"})
                generator.Generate(output, data)

                ' Each filled page carries more ink than the template's labels alone: the entries, the values, the picture.
                For Each sheet In {"Cover", "Outdoor", "Images"}
                    Assert.True(Ink(PrintSheet(output, sheet)) > Ink(PrintSheet(template, sheet)), "the report's entries are not on the page " & sheet)
                Next
            Finally
                IO.File.Delete(output)
            End Try
        End Sub

        Private Shared Function PrintSheet(ByVal filePath As String, ByVal sheet As String) As Bitmap
            Dim manager = ExcelManagerFactory.Create()
            manager.Load(filePath)
            Return Print(manager.GetPrintDocument({sheet}))(0)
        End Function

        ''' <summary>
        ''' Runs a print document's pages onto bitmaps as a print controller does; Mono's PrintDocument.Print
        ''' itself needs an installed printer.
        ''' </summary>
        Private Shared Function Print(ByVal document As PrintDocument, Optional ByVal settings As PageSettings = Nothing) As List(Of Bitmap)
            Dim raise = Sub(name As String, e As EventArgs) GetType(PrintDocument).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(document, {e})
            Dim pages As New List(Of Bitmap)
            Dim args As PrintPageEventArgs
            raise("OnBeginPrint", New PrintEventArgs())
            Do
                pages.Add(New Bitmap(850, 1100))
                Using g = System.Drawing.Graphics.FromImage(pages.Last())
                    g.Clear(Color.White)
                    args = New PrintPageEventArgs(g, New Rectangle(10, 10, 830, 1080), New Rectangle(0, 0, 850, 1100), If(settings, New PageSettings()))
                    raise("OnPrintPage", args)
                End Using
            Loop While args.HasMorePages
            Return pages
        End Function

        ''' <summary>Counts the dark pixels of a page.</summary>
        Private Shared Function Ink(ByVal page As Bitmap) As Integer
            Dim count = 0
            For x = 0 To page.Width - 1
                For y = 0 To page.Height - 1
                    Dim c = page.GetPixel(x, y)
                    If c.A > 0 AndAlso CInt(c.R) + c.G + c.B < 300 Then count += 1
                Next
            Next
            Return count
        End Function

    End Class
End Namespace
